' Main form of a Bluetooth client that reaches a registered server over OBEX, sends it text
' commands as small beamed files, and saves files the server pushes back into an inbox folder.
' Load switches the local radio to discoverable and keeps its earlier mode, which Closing
' restores. Connect starts an ObexListener, serviced by DealWithRequest on a background thread,
' then picks the server among discovered devices and stores its address for BeamFile. Replies such
' as ReadFileList.txt land in the inbox and are shown in lstFileList. Menu enablement follows
' three named states, and status text from the listener thread reaches the UI through
' UpdateStatusBar.
Imports System.IO
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net
Imports Registration
Imports System.Threading

Public Class SelbeFen
    ''' <summary>
    ''' Created in Load only when a primary radio exists, so every later use assumes Load found a
    ''' radio.
    ''' </summary>
    Dim btClient As BluetoothClient
    Dim btRadio As BluetoothRadio
    ''' <summary>
    ''' Replaced on each Connect and stopped on Disconnect or Closing; DealWithRequest loops for as
    ''' long as it is listening.
    ''' </summary>
    Dim btListener As ObexListener
    Dim thrListener As Thread
    Dim strMoRserverAddress As String

    ''' <summary>
    ''' Supplies the install path, inbox folder, chat prefix and saved server address used
    ''' throughout the form.
    ''' </summary>
    Dim BTsettings As New clsBT
    Dim boolRegd As Boolean = False


    ''' <summary>
    ''' Holds the server addresses Connect accepts and the client addresses CheckReged accepts.
    ''' </summary>
    Dim Reg As Registration.Registration = New Registration.Registration("00000000-0000-0000-0000-000000000000")

    ''' <summary>
    ''' Radio mode captured in Load before it is forced to Discoverable, so Closing can put it back.
    ''' </summary>
    Dim startRadioMode As RadioMode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets each teardown step run even when earlier steps fail or fields are
    ''' still Nothing, for example when no radio was found or Connect never ran.
    ''' </summary>
    Private Sub TelneVo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        On Error Resume Next
        If Not btRadio Is Nothing Then btRadio.Mode = startRadioMode
        thrListener.Abort()
        btListener.Stop()
        thrListener = Nothing
        btListener = Nothing
        btClient.Close()
        Reg = Nothing
        btClient = Nothing
        BTsettings = Nothing
        btRadio = Nothing
    End Sub

    Private Sub TelneVo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frm As New SplashScreen

        frm.Show()
        frm.Refresh()
        frm.pbMain.Value = 33
        Threading.Thread.Sleep(500)

        'start and/or initialize objects
        modErrorCatcher.sPath = BTsettings.InstallPath
        ' Menus start in the Disconnected state and move to CanConnect only after a radio is
        ' confirmed.
        MenuCmdsEnablePropery("Disconnected")

        frm.pbMain.Value = 66
        Threading.Thread.Sleep(500)
        ' This must come before CheckReged, which reads the local radio address; with no radio
        ' that check returns False.
        btRadio = BluetoothRadio.PrimaryRadio
        If Not btRadio Is Nothing Then
            startRadioMode = btRadio.Mode
            btRadio.Mode = RadioMode.Discoverable
            btClient = New BluetoothClient
            UpdateStatusBar("Not connected.")
            MenuCmdsEnablePropery("CanConnect")
        Else
            UpdateStatusBar("Unsupported BT stack")
            MenuCmdsEnablePropery("Disconnected")
        End If
        ' Registration gates the extra tools: a registered client gets SuperBeamer and admin
        ' control, and the Register item is locked.
        If CheckReged() Then
            mnuRegister.Text = "Registered!"
            mnuRegister.Enabled = False
            mnuSuperBeamer.Enabled = True
            mnuServerAdminControl.Enabled = True
        Else
            mnuSuperBeamer.Enabled = False
            mnuServerAdminControl.Enabled = False
        End If

        frm.pbMain.Value = 100
        Threading.Thread.Sleep(500)

        frm.Close()
        Me.Activate()

    End Sub
    ''' <summary>
    ''' Applies one of three named menu states; any other string leaves every menu unchanged.
    ''' </summary>
    Private Sub MenuCmdsEnablePropery(ByVal state As String)
        Select Case state
            Case "Disconnected"         ' no bt connection
                mnuServerConnect.Enabled = False
                mnuServerDisconnect.Enabled = False
                mnuCmdReadFileList.Enabled = False
                mnuCmdRefreshFileList.Enabled = False
                mnuCmdDownloadFile.Enabled = False
                mnuCmdOpenFile.Enabled = False
                mnuChat.Enabled = False
                mnuServerAdminControl.Enabled = True
            Case "CanConnect"            'bt connection, but no dorbeLia connection
                mnuServerConnect.Enabled = True
                mnuServerDisconnect.Enabled = False
                mnuCmdReadFileList.Enabled = False
                mnuCmdRefreshFileList.Enabled = False
                mnuCmdDownloadFile.Enabled = False
                mnuCmdOpenFile.Enabled = False
                ' Chat is unchecked and its panel hidden, with its history cleared, before the
                ' chat menu is disabled, so no chat controls stay visible without a connection.
                mnuChat.Checked = False
                ChatCommandsEnableChange()
                mnuChat.Enabled = False
                mnuServerAdminControl.Enabled = True
            Case "Connected"            'bt connection, dorbeLia connection
                mnuServerConnect.Enabled = False
                mnuServerDisconnect.Enabled = True
                mnuCmdReadFileList.Enabled = True
                mnuCmdRefreshFileList.Enabled = True
                mnuCmdDownloadFile.Enabled = True
                mnuCmdOpenFile.Enabled = True
                mnuChat.Enabled = True
                mnuServerAdminControl.Enabled = False
        End Select
    End Sub

    Private Sub mnuServerConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerConnect.Click
        Dim Devices As BluetoothDeviceInfo()
        Dim i As Integer
        Dim strFileToBeam As String
        Dim response As System.Net.WebResponse
        Dim listReq As ObexWebRequest
        Dim myWriter As System.IO.StreamWriter

        Cursor.Current = Cursors.WaitCursor
        ' A listener that an earlier Connect started is stopped first.
        If thrListener IsNot Nothing Then thrListener.Abort()
        If btListener IsNot Nothing Then btListener.Stop()
        ' The listener starts before discovery, so files the server pushes back after the first
        ' command already have a receiver.
        btListener = New ObexListener(ObexTransport.Bluetooth)
        btListener.Start()

        thrListener = New Thread(AddressOf DealWithRequest)
        thrListener.Start()
        ' Discovery blocks the UI thread until it ends; the wait cursor set above covers that
        ' time.
        Devices = btClient.DiscoverDevices()

        For i = 0 To Devices.Length - 1
            ' The first discovered device whose address string is found in the registered server
            ' list is taken as the server.
            If Reg.BTserveraddress.Contains(Devices(i).DeviceAddress.ToString) Then
                strMoRserverAddress = Devices(i).DeviceAddress.ToString
                strFileToBeam = "PPC_cmd.txt"
                Dim listUri As Uri = New Uri("obex://" + strMoRserverAddress + "/" + strFileToBeam)
                listReq = New ObexWebRequest(listUri)
                ' The old probe file is deleted first so AppendText starts empty and the beamed
                ' file holds just the one "Connection..." line.
                File.Delete(strFileToBeam)
                myWriter = File.AppendText(strFileToBeam)
                myWriter.WriteLine("Connection...")
                myWriter.Flush()
                myWriter.Close()
                Try

                    listReq.ReadFile(strFileToBeam)
                    response = listReq.GetResponse()
                    ' The case value is the bitwise combination of OK and Final, so only a status
                    ' equal to that combined code counts as connected; any other code reports
                    ' failure.
                    Select Case DirectCast(response, ObexWebResponse).StatusCode
                        Case ObexStatusCode.OK Or ObexStatusCode.Final
                            UpdateStatusBar("Connected to: " + Devices(i).DeviceName)
                            MenuCmdsEnablePropery("Connected")
                            ' This shows only the list file already in the inbox at this moment;
                            ' it does not ask the server for a new one.
                            ReadFileList()
                            BTsettings.ServerAddress = Devices(i).DeviceAddress.ToString
                        Case Else
                            UpdateStatusBar("Conection failed.")
                    End Select
                    ' Both this exit and the one after the Try stop the loop, so only the first
                    ' matching device is tried, whether it succeeds or fails.
                    Exit For
                Catch ex As Exception
                    UpdateStatusBar("Conection failed.")
                Finally
                    ' The response is Nothing here if GetResponse threw; the temporary probe file
                    ' is deleted in every case.
                    If response IsNot Nothing Then DirectCast(response, ObexWebResponse).Close()
                    File.Delete(strFileToBeam)
                End Try
                Exit For
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends one text command by writing it to PPC_cmd.txt and pushing that file to the stored
    ''' server address. The outcome shows only in the status bar, and exceptions from the push are
    ''' caught here. Callers are menu items and chat, which are enabled only in the Connected state.
    ''' </summary>
    Private Sub BeamFile(ByVal command As String)
        Dim response As System.Net.WebResponse
        Dim listReq As ObexWebRequest

        Cursor.Current = Cursors.WaitCursor
        Dim strFileToBeam = "PPC_cmd.txt"
        Dim listUri As Uri = New Uri("obex://" + strMoRserverAddress + "/" + strFileToBeam)
        listReq = New ObexWebRequest(listUri)
        File.Delete(strFileToBeam)

        ' The command is encoded with the system default code page; Write with a byte array writes
        ' those raw bytes, so the writer's Unicode encoding does not change the content. For
        ' example "PPC:ReadFileList" gives 16 bytes in a single-byte code page.
        Dim val As Byte() = System.Text.Encoding.Default.GetBytes(command)
        Dim objWriter As New BinaryWriter(File.Open(strFileToBeam, FileMode.Create), System.Text.Encoding.Unicode)

        Try
            objWriter.Write(val)
        Finally
            objWriter.Close()
        End Try


        Try

            listReq.ReadFile(strFileToBeam)
            response = listReq.GetResponse()
            Select Case DirectCast(response, ObexWebResponse).StatusCode
                Case ObexStatusCode.OK Or ObexStatusCode.Final
                    UpdateStatusBar("Command sent.")
                Case Else
                    UpdateStatusBar("Command Not sent.")
            End Select
        Catch ex As Exception
            UpdateStatusBar("Command Not sent.")
        Finally
            If response IsNot Nothing Then DirectCast(response, ObexWebResponse).Close()
            File.Delete(strFileToBeam)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Beam()
        If ofdFileToBeam.ShowDialog = DialogResult.OK Then
            Dim response As System.Net.WebResponse
            Dim listReq As ObexWebRequest

            Cursor.Current = Cursors.WaitCursor
            Dim listUri As Uri = New Uri("obex://" + strMoRserverAddress + "/" + Path.GetFileName(ofdFileToBeam.FileName))
            listReq = New ObexWebRequest(listUri)
            listReq.ReadFile(ofdFileToBeam.FileName)
            response = listReq.GetResponse()
            MessageBox.Show(DirectCast(response, ObexWebResponse).StatusCode.ToString)
            DirectCast(response, ObexWebResponse).Close()

            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Runs on thrListener. GetContext blocks until a push arrives; each accepted file is written
    ''' into the inbox under its request name. Exceptions are dropped so one bad transfer does not
    ''' end the loop, which exits only once the listener stops listening.
    ''' </summary>
    Public Sub DealWithRequest()
        While btListener.IsListening
            Dim FileName As String

            Try
                Dim context As ObexListenerContext = btListener.GetContext()
                Dim request As ObexListenerRequest = context.Request

                ' Write the file to the file system.

                FileName = request.RawUrl2.TrimStart(New Char() {"/"c})
                If IsInboxRelativeName(FileName) Then
                    request.WriteFile(BTsettings.InboxFolderPath & "\" & FileName)
                    ' This runs on the listener thread, which is why UpdateStatusBar must marshal
                    ' to the UI thread.
                    UpdateStatusBar("Received file:" & FileName)
                End If
            Catch ex As Exception
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Accepts only non-empty names that are not rooted, contain no colon, and have no segment
    ''' equal to ".." after trimming. For example "sub/a.txt" passes, while "../a.txt", "\a.txt" and
    ''' "C:a.txt" fail.
    ''' </summary>
    Private Function IsInboxRelativeName(ByVal name As String) As Boolean
        If name Is Nothing OrElse name.Length = 0 Then Return False
        If Path.IsPathRooted(name) OrElse name.IndexOf(":"c) >= 0 Then Return False
        For Each part As String In name.Split(New Char() {"/"c, "\"c})
            If part.Trim() = ".." Then Return False
        Next
        Return True
    End Function

    Private Sub mnuServerDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerDisconnect.Click
        ' Errors are ignored so Disconnect still resets the UI when the listener or its thread was
        ' never created.
        On Error Resume Next
        thrListener.Abort()
        btListener.Stop()
        UpdateStatusBar("Not connected.")
        lstFileList.Items.Clear()
        MenuCmdsEnablePropery("CanConnect")
    End Sub

    Private Sub mnuCmdReadFileList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCmdReadFileList.Click
        lstFileList.Items.Clear()
        ' The old list file is removed before the request, so a later refresh shows only a list
        ' the server sent after this command.
        File.Delete(BTsettings.INBOXFolderpath & "\" & "ReadFileList.txt")

        BeamFile("PPC:ReadFileList")
    End Sub

    Private Sub mnuCmdDownloadFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCmdDownloadFile.Click

        Try
            ' The command carries the selected item text, so "a.txt" sends "PPC:Download-a.txt";
            ' with nothing selected the name part is empty.
            BeamFile("PPC:Download-" + lstFileList.Text)
            ' This reloads the list from the inbox file, which clears the current selection.
            ReadFileList()
        Catch ex As Exception
            UpdateStatusBar("Select file first.")
        End Try
    End Sub

    Private Sub mnuCmdRefreshFileList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCmdRefreshFileList.Click
        ReadFileList()
    End Sub

    ''' <summary>
    ''' Rebuilds lstFileList from the inbox's ReadFileList.txt, one item per line in file order; a
    ''' missing file leaves the list empty. Read errors are ignored, and the reader is closed in
    ''' every case.
    ''' </summary>
    Private Sub ReadFileList()
        Dim objReader As StreamReader
        Dim line As String

        Dim strFileFolder As String = BTsettings.InboxFolderPath & "\" & "ReadFileList.txt"
        lstFileList.Items.Clear()

        If Not File.Exists(strFileFolder) Then
            Exit Sub
        End If

        lstFileList.BeginUpdate()
        Try
            objReader = New StreamReader(strFileFolder)
            Dim i As Int16 = 0
            Do
                line = objReader.ReadLine
                If line Is Nothing Then
                    Exit Do
                End If
                ' Inserting at a rising index appends each line, so item order matches line order.
                lstFileList.Items.Insert(i, line)
                i = i + 1
            Loop Until (line Is Nothing)
        Catch
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try

        lstFileList.EndUpdate()
    End Sub

    ''' <summary>
    ''' Opens the selected inbox file with its shell-associated program; any failure is reported as
    ''' a missing file.
    ''' </summary>
    Private Sub mnuCmdOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCmdOpenFile.Click
        Try
            Dim psi As New System.Diagnostics.ProcessStartInfo()
            psi.FileName = BTsettings.InboxFolderPath & "\" & lstFileList.Text
            psi.UseShellExecute = True
            System.Diagnostics.Process.Start(psi)
        Catch ex As Exception
            UpdateStatusBar("File not exists.")
        End Try
    End Sub

    ''' <summary>
    ''' Open is enabled only when the selected item already exists in the inbox; this narrows the
    ''' Connected state, which enables Open for every item.
    ''' </summary>
    Private Sub lstFileList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFileList.SelectedIndexChanged
        If File.Exists(BTsettings.InboxFolderPath & "\" & lstFileList.Text) Then
            UpdateStatusBar("File already downloaded.")
            mnuCmdOpenFile.Enabled = True
        Else
            UpdateStatusBar("File not downloaded yet.")
            mnuCmdOpenFile.Enabled = False
        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmAbout As New About
        frmAbout.Show()
    End Sub

    Private Sub mnuChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChat.Click
        mnuChat.Checked = Not mnuChat.Checked
        ChatCommandsEnableChange()
    End Sub

    ''' <summary>
    ''' Swaps the file list for the chat controls when chat is checked, and back when it is not;
    ''' switching back also clears the chat history.
    ''' </summary>
    Private Sub ChatCommandsEnableChange()
        If mnuChat.Checked Then
            lstFileList.Visible = False
            txtChat.Visible = True
            btnChat.Visible = True
            lblHistory.Visible = True
            lstChatBox.Visible = True
            pboChat.Visible = True
            txtChat.Focus()
        Else
            lstFileList.Visible = True
            txtChat.Visible = False
            btnChat.Visible = False
            lblHistory.Visible = False
            lstChatBox.Items.Clear()
            lstChatBox.Visible = False
            pboChat.Visible = False
        End If
    End Sub

    Private Sub btnChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChat.Click
        Chat()
    End Sub

    Private Sub txtChat_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChat.KeyUp
        ' Enter sends the message, the same as pressing the Chat button.
        If e.KeyCode = Keys.Enter Then
            Chat()
        End If
    End Sub

    ''' <summary>
    ''' Empty text sends nothing. A message is beamed as the configured chat prefix, a space, then
    ''' the text, so prefix P and text "hi" send "P hi". It is logged at the top of the history with
    ''' the local time.
    ''' </summary>
    Private Sub Chat()
        If txtChat.Text.Length > 0 Then
            BeamFile(BTsettings.ChatText & " " & txtChat.Text)
            lstChatBox.Items.Insert(0, System.DateTime.Now.ToLongTimeString & " " & txtChat.Text)
            txtChat.Text = ""
            txtChat.Focus()
        End If
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        Dim frm_Options As New Options

        frm_Options.ShowDialog()

        ' Settings are reloaded only when the options dialog closes with OK.
        Select Case frm_Options.DialogResult
            Case Windows.Forms.DialogResult.OK
                BTsettings.ReReadValues()
        End Select
    End Sub

    Private Sub mnuBeamer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeamer.Click
        Dim frm_Beamer As New Beamer

        frm_Beamer.Show()

    End Sub
    'This delegate enables calls from other threads for setting
    'the text property on the StatusBar control.
    Delegate Sub StatusChangedCallback(ByVal [text] As String)

    ' Thread-safe update of the status bar.
    '
    ' If the calling thread is different than the thread that
    ' created the StatusBar control, this method creates a
    ' StatusChangedCallback and calls itself through the
    ' Invoke method.
    '
    ' If the calling thread is the same as the thread that created
    ' the StatusBar control, the Text property is set directly.
    Private Sub UpdateStatusBar(ByVal [text] As String)

        ' InvokeRequired compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If StatusBar1.InvokeRequired Then
            Dim d As New StatusChangedCallback(AddressOf UpdateStatusBar)
            StatusBar1.Invoke(d, New Object() {[text]})
        Else
            StatusBar1.Text = [text]
        End If
    End Sub

    Private Sub mnuSuperBeamer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuperBeamer.Click
        Dim frmSuperBeamer As New SuperBeamer
        frmSuperBeamer.Show()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Dim frmRegister As New Register
        ' The register form is prefilled with the local radio address, the same value CheckReged
        ' later looks for in the client list.
        frmRegister.txtRadioBtAddress.Text = btRadio.LocalAddress.ToString
        frmRegister.Show()
    End Sub
    ''' <summary>
    ''' Returns True only when the local radio address is non-empty and found in the registered
    ''' client addresses. Without a radio the address read fails, becomes empty, and the result is
    ''' False; any error during the lookup also gives False.
    ''' </summary>
    Private Function CheckReged() As Boolean
        Dim strRadio As String
        Try
            strRadio = btRadio.LocalAddress.ToString
        Catch
            strRadio = ""
        End Try

        Try
            If strRadio.Length > 0 AndAlso Reg.BTclientaddress.Contains(strRadio) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function

    Private Sub mnuServerAdminControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerAdminControl.Click
        Dim frmAdmin As New Admin
        frmAdmin.Show()
    End Sub

    Private Sub mnuRSSI_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRSSI.Click
        Dim frmRSSI As New RSSI
        frmRSSI.Show()
    End Sub

    Private Sub SelbeFen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Up Then
        End If
        If e.KeyCode = Keys.Down Then
        End If
        If e.KeyCode = Keys.Left Then
        End If
        If e.KeyCode = Keys.Right Then
        End If
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

End Class
