Imports Microsoft.Win32
Imports TelneVo

''' <summary>
''' Gives each test its own air, install folder, inbox and settings, and drives the forms as a
''' user would: shown, clicked, waited on while their messages are pumped.
''' </summary>
Friend Module Harness
    Public Const SettingsKey As String = "Software\DORLALIA Software Co\SelbeFen for PPC\Settings"
    Public Const RadioAddress As String = "00A0C6E1F2B3"
    Public Const ServerAddress As String = "00A0C6F00D01"
    ''' <summary>Reaches the forms' private members, where a test does what the licence never lets the program do.</summary>
    Public Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Public Air, Install, Inbox As String

    Private ReadOnly Shipped As String = AppDomain.CurrentDomain.BaseDirectory

    Public Sub NewWorld(Optional ByVal withRadio As Boolean = True)
        Dim root As String = Path.Combine(If(Environment.GetEnvironmentVariable("TEST_RUN"), Path.GetTempPath()), Guid.NewGuid().ToString("N"))
        Air = Path.Combine(root, "air")
        Install = Path.Combine(root, "install")
        Inbox = Path.Combine(root, "inbox")
        CopyFolder(Path.Combine(Shipped, "air"), Air)
        CopyFolder(Path.Combine(Shipped, "Install"), Install)
        Directory.CreateDirectory(Inbox)
        ' The program writes its command file into the current folder.
        Environment.CurrentDirectory = root
        If Not withRadio Then File.Delete(Path.Combine(Air, "radio"))
        Environment.SetEnvironmentVariable("BLUETOOTH_AIR", Air)
        Registry.LocalMachine.DeleteSubKeyTree(SettingsKey, False)
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(SettingsKey)
        key.SetValue("Install path", Install)
        key.SetValue("InboxFolderPath", Inbox)
    End Sub

    Private Sub CopyFolder(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each f As String In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    Public Function StartMain() As SelbeFen
        Dim main As New SelbeFen
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Connects as Connect does once the server accepts, which the licence stand-in never lets
    ''' it: the listener started, the server's address set, the menus in the "Connected" state.
    ''' </summary>
    Public Function ConnectBehindLicence() As SelbeFen
        Dim main As SelbeFen = StartMain()
        main.mnuServerConnect.PerformClick()
        GetType(SelbeFen).GetField("strMoRserverAddress", Hidden).SetValue(main, ServerAddress)
        GetType(SelbeFen).GetMethod("MenuCmdsEnablePropery", Hidden).Invoke(main, New Object() {"Connected"})
        Return main
    End Function

    ''' <summary>A file that a device pushes to this machine: it waits in the air's inbox/SENDER/.</summary>
    Public Sub PushToThisMachine(ByVal sender As String, ByVal name As String)
        Directory.CreateDirectory(Path.Combine(Path.Combine(Air, "inbox"), sender))
        File.WriteAllText(Path.Combine(Path.Combine(Path.Combine(Air, "inbox"), sender), name), "note")
    End Sub

    ''' <summary>A small file to send: offer.vcf in the inbox.</summary>
    Public Function WriteOffer() As String
        Dim offer As String = Path.Combine(Inbox, "offer.vcf")
        File.WriteAllText(offer, "BEGIN:VCARD")
        Return offer
    End Function

    Public Function ServerFile(ByVal name As String) As String
        Return Path.Combine(Path.Combine(Path.Combine(Air, "devices"), ServerAddress), name)
    End Function

    ''' <summary>Pumps the forms' messages until the condition holds, for at most ten seconds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As DateTime = DateTime.Now.AddSeconds(10)
        While Not condition() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Runs open, which shows a modal dialog, and hands the dialog to answer once it is up.</summary>
    Public Sub Answer(ByVal open As Action, ByVal answer As Action(Of Form))
        Dim before As New ArrayList(Application.OpenForms)
        Dim timer As New Timer
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Nothing
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso f.Visible AndAlso Not before.Contains(f) Then dialog = f
                                   Next
                                   If dialog IsNot Nothing Then
                                       timer.Stop()
                                       answer(dialog)
                                   End If
                               End Sub
        timer.Start()
        open()
        timer.Dispose()
    End Sub

    ''' <summary>Clicks the dialog's button with this text.</summary>
    Public Sub ClickButton(ByVal dialog As Form, ByVal text As String)
        For Each c As Control In dialog.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then DirectCast(c, Button).PerformClick()
        Next
    End Sub

    ''' <summary>Types the file's full path into a file dialog and opens it.</summary>
    Public Sub ChooseFile(ByVal dialog As Form, ByVal file As String)
        Dim name As Control = Nothing
        For Each c As Control In dialog.Controls
            If c.GetType() Is GetType(ComboBox) AndAlso (name Is Nothing OrElse c.Top < name.Top) Then name = c
        Next
        name.Text = file
        ClickButton(dialog, "Open")
    End Sub

    ''' <summary>Clicks a button on its own page, as a user sees it.</summary>
    Public Sub Press(ByVal button As Button)
        If TypeOf button.Parent Is TabPage Then DirectCast(button.Parent.Parent, TabControl).SelectedTab = DirectCast(button.Parent, TabPage)
        Application.DoEvents()
        button.PerformClick()
    End Sub

    ''' <summary>Clicks a control that has no PerformClick, such as a link label.</summary>
    Public Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T Then Return DirectCast(f, T)
        Next
        Return Nothing
    End Function

    ''' <summary>Closes every form a test left open.</summary>
    Public Sub CloseAll()
        For Each f As Form In New ArrayList(Application.OpenForms)
            f.Close()
        Next
        Application.DoEvents()
    End Sub
End Module
