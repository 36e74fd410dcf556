' Drives the Admin form against the server device in the air folder and checks two things: the
' status bar, and the commands.txt to which Server.Answer appends every command text it receives.
' Each Fact gets a fresh instance from xUnit, starts from OpenAdmin and has its windows closed by
' Dispose. Replies the server pushes back reach the form only through the polled inbox, so those
' checks use WaitFor.
Imports Microsoft.Win32
Imports TelneVo

''' <summary>Admin CTRL against the server stand-in, opened by the test as the licence never lets the program.</summary>
Public Class AdminTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' The registry value is written after NewWorld and before New Admin, so the text box already
    ''' holds it, as the first test asserts. DoEvents lets pending window messages run before the
    ''' controls are touched.
    ''' </summary>
    Private Shared Function OpenAdmin() As Admin
        NewWorld()
        Registry.LocalMachine.CreateSubKey(SettingsKey).SetValue("Server address", ServerAddress)
        Dim admin As New Admin
        admin.Show()
        Application.DoEvents()
        Return admin
    End Function

    ''' <summary>
    ''' With no file, no command ever reached the server, and that reads as an empty list rather
    ''' than an error.
    ''' </summary>
    Private Shared Function Commands() As String()
        If Not File.Exists(ServerFile("commands.txt")) Then Return New String() {}
        Return File.ReadAllLines(ServerFile("commands.txt"))
    End Function

    <Fact>
    Public Sub TheServerAddressIsShownSetAndFound()
        Dim admin As Admin = OpenAdmin()
        Assert.Equal(ServerAddress, admin.txtServerAddress.Text)

        admin.txtServerAddress.Text = "00A0C6123456"
        Press(admin.btnSetServerAddress)
        Assert.Equal("Server address changed!", admin.StatusBar1.Text)
        Assert.Equal("00A0C6123456", New clsBT().ServerAddress)

        ' Discovery lists device folders in ordinal order of address, so index 3 is the fourth
        ' device. The test expects that device to be the server and its address to land back in
        ' the text box.
        Answer(Sub() Press(admin.btnFindServer),
               Sub(dialog)
                   For Each c As Control In dialog.Controls
                       If TypeOf c Is ListBox Then DirectCast(c, ListBox).SelectedIndex = 3
                   Next
                   ClickButton(dialog, "OK")
               End Sub)
        Assert.Equal(ServerAddress, admin.txtServerAddress.Text)

        ' Cancelling the search leaves Admin CTRL open.
        Answer(Sub() Press(admin.btnFindServer), Sub(dialog) dialog.Close())
        Assert.True(admin.Visible)

        admin.txtServerAddress.Text = ""
        Press(admin.btnOrdering)
        Assert.Equal("Server address not set!", admin.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub EachCommandSendsItsTextAndTheServerTakesIt()
        Dim admin As Admin = OpenAdmin()
        Dim sent As New Collections.Generic.List(Of String)
        For index As Integer = 0 To 4
            admin.cboSendingType.SelectedIndex = index
            Press(admin.btnSendingType)
        Next
        sent.AddRange(New String() {"PPC:Command-SendingTypeSingle", "PPC:Command-SendingTypeMulti", "PPC:Command-SendingTypeRandom", "PPC:Command-SendingTypeSMART", "PPC:Command-SendingTypeSingleRandom"})
        Assert.Equal("Command sent.", admin.StatusBar1.Text)

        admin.cboDiscoverDevsTimer.SelectedIndex = 2
        Press(admin.btnDiscoverDevsTimer)
        admin.cboRememberDevsTimer.SelectedIndex = 0
        Press(admin.btnRememberDevsTimer)
        admin.cboDiscoveryLength.SelectedIndex = 3
        Press(admin.btnDiscoveryLength)
        admin.chkOrdering.Checked = True
        Press(admin.btnOrdering)
        Press(admin.btnPersonalSend)
        admin.chkLottery.Checked = True
        Press(admin.btnLottery)
        Press(admin.btnCampaignSend)
        admin.txtDeleteFileName.Text = "prices.txt"
        Press(admin.btnDeleteFile)
        sent.AddRange(New String() {"PPC:Command-DiscoverDevsTimer:120", "PPC:Command-RememberDevsTimer:10", "PPC:Command-DiscoveryLenght:16",
                                    "PPC:Command-Ordering:True", "PPC:Command-PersonalSending:False", "PPC:Command-Lottery:True", "PPC:Command-Campaign:False",
                                    "PPC:DeleteFile-prices.txt"})
        Assert.Equal("Command sent.", admin.StatusBar1.Text)
        Assert.False(File.Exists(ServerFile("files/prices.txt")))

        ' Answering No must send nothing, so RestartReceiving appears once in the expected list
        ' although the button is pressed twice.
        Answer(Sub() Press(admin.btnRestartReceiving), Sub(dialog) ClickButton(dialog, "No"))
        Answer(Sub() Press(admin.btnRestartReceiving), Sub(dialog) ClickButton(dialog, "Yes"))
        Answer(Sub() Press(admin.btnSendingStart), Sub(dialog) ClickButton(dialog, "Yes"))
        Answer(Sub() Press(admin.btnSendingStop), Sub(dialog) ClickButton(dialog, "Yes"))
        sent.AddRange(New String() {"PPC:RestartReceiving", "PPC:SendingStart", "PPC:SendingStop"})
        ' The whole command log is compared in order, so a stray or missing command anywhere above
        ' fails here.
        Assert.Equal(sent.ToArray(), Commands())
        Assert.Equal("Command sent.", admin.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub ACommandToAServerOutOfRangeIsNotSent()
        Dim admin As Admin = OpenAdmin()
        ' Once the server folder is gone, DeviceFolder returns Nothing and GetResponse throws a
        ' WebException instead of recording the command.
        Directory.Delete(ServerFile(""), True)
        Press(admin.btnSendingType)
        Assert.Equal("Command Not sent.", admin.StatusBar1.Text)

        admin.StatusBar1.Text = ""
        ' The status is cleared first so the repeated message is known to be new. 'bad address' is
        ' not twelve hex digits.
        admin.txtServerAddress.Text = "bad address"
        Press(admin.btnSendingType)
        Assert.Equal("Command Not sent.", admin.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub DownloadBringsTheFileAndUploadSendsOne()
        Dim admin As Admin = OpenAdmin()
        ' The file is pushed into inbox/ under the server's address. The form's listener, polling
        ' every 100 ms, then writes it to Inbox, hence the wait.
        admin.cboDownloadFiles.SelectedIndex = 1
        Press(admin.btnDownload)
        WaitFor(Function() admin.StatusBar1.Text = "Received file:ServerLog.txt")
        Assert.Equal(New String() {"PPC:DownloadSpc-ServerLog.txt"}, Commands())
        Assert.Equal(File.ReadAllText(ServerFile("files/ServerLog.txt")), File.ReadAllText(Path.Combine(Inbox, "ServerLog.txt")))

        Dim upload As String = WriteOffer()
        admin.txtFileUpload.Text = upload
        Press(admin.btnUpload)
        Assert.Equal("File uploaded!", admin.StatusBar1.Text)
        Assert.Equal("BEGIN:VCARD", File.ReadAllText(ServerFile("received/Upload_offer.vcf")))

        admin.StatusBar1.Text = ""
        admin.txtFileUpload.Text = Path.Combine(Inbox, "missing.vcf")
        Press(admin.btnUpload)
        Assert.Equal("", admin.StatusBar1.Text)

        admin.txtFileUpload.Text = upload
        Directory.Delete(ServerFile(""), True)
        Press(admin.btnUpload)
        Assert.Equal("Error in uploading!", admin.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub SettingsDownloadAndRefreshShowTheServersSettings()
        Dim admin As Admin = OpenAdmin()
        ' Multi and Ordering True go to the server, then the local controls are reset. After that,
        ' only the downloaded ReadSettings.txt can make the refresh show Multi file and a checked
        ' box.
        admin.cboSendingType.SelectedIndex = 1
        Press(admin.btnSendingType)
        admin.chkOrdering.Checked = True
        Press(admin.btnOrdering)
        admin.cboSendingType.SelectedIndex = 0
        admin.chkOrdering.Checked = False

        admin.mnuSettingsDownload.PerformClick()
        WaitFor(Function() admin.StatusBar1.Text = "Received file:ReadSettings.txt")
        admin.mnuSettingsRefresh.PerformClick()
        Assert.Equal("New settings read!", admin.StatusBar1.Text)
        Assert.Equal("Multi file", admin.cboSendingType.Text)
        Assert.Equal("60", admin.cboDiscoverDevsTimer.Text)
        Assert.Equal("8", admin.cboDiscoveryLength.Text)
        Assert.True(admin.chkOrdering.Checked)
        Assert.False(admin.chkLottery.Checked)
    End Sub

    <Fact>
    Public Sub ABadSettingsFileIsAnErrorInReading()
        Dim admin As Admin = OpenAdmin()
        ' Two lines are far fewer than the eight that SettingNames indexes.
        File.WriteAllLines(Path.Combine(Inbox, "ReadSettings.txt"), New String() {"Multi", "60"})
        admin.mnuSettingsRefresh.PerformClick()
        Assert.Equal("Error in reading!", admin.StatusBar1.Text)

        ' The file is still being written.
        admin.StatusBar1.Text = ""
        ' FileShare.None makes every other open fail until Using ends, so the refresh meets a
        ' locked file.
        Using held As New FileStream(Path.Combine(Inbox, "ReadSettings.txt"), FileMode.Open, FileAccess.Write, FileShare.None)
            admin.mnuSettingsRefresh.PerformClick()
        End Using
        Assert.Equal("Error in reading!", admin.StatusBar1.Text)
    End Sub
End Class
