' Runs the main window as a client of the server device. Commands leave as PPC_cmd.txt pushes,
' which Server.Answer logs in commands.txt, and replies come back through the inbox the listener
' polls. Tests inspect that log, the Inbox folder and the window's controls. ConnectBehindLicence
' gives a connected window for most tests, while the first test shows that plain Connect reaches
' no server.
Imports TelneVo

''' <summary>The main window as a client of the server stand-in.</summary>
Public Class ClientTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Writing ReadFileList.txt straight into Inbox skips the server round trip, so refresh can be
    ''' tested on any names.
    ''' </summary>
    Private Shared Sub ShowList(ByVal main As SelbeFen, ByVal ParamArray names As String())
        File.WriteAllLines(Path.Combine(Inbox, "ReadFileList.txt"), names)
        main.mnuCmdRefreshFileList.PerformClick()
    End Sub

    <Fact>
    Public Sub ConnectStartsTheListenerButTheLicenceListsNoServer()
        NewWorld()
        Dim main As SelbeFen = StartMain()
        main.mnuServerConnect.PerformClick()
        ' Connect is expected to find no server, so no command is written and Disconnect stays
        ' off.
        Assert.Equal("Not connected.", main.StatusBar1.Text)
        Assert.False(File.Exists(ServerFile("commands.txt")))
        Assert.False(main.mnuServerDisconnect.Enabled)

        ' The listener still runs, so a file pushed from any address still reaches Inbox.
        PushToThisMachine("00A0C6123456", "note.txt")
        WaitFor(Function() main.StatusBar1.Text = "Received file:note.txt")
        Assert.Equal("note", File.ReadAllText(Path.Combine(Inbox, "note.txt")))
    End Sub

    <Fact>
    Public Sub DisconnectStopsTheListenerAndClearsTheList()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        ShowList(main, "hours.txt")
        main.mnuServerDisconnect.PerformClick()
        Assert.Equal("Not connected.", main.StatusBar1.Text)
        Assert.Equal(0, main.lstFileList.Items.Count)
        Assert.True(main.mnuServerConnect.Enabled)
        Assert.False(main.mnuCmdReadFileList.Enabled)

        PushToThisMachine("00A0C6123456", "late.txt")
        ' The 500 ms cover five 100 ms polls, long enough for a running listener to have taken
        ' late.txt.
        Threading.Thread.Sleep(500)
        Application.DoEvents()
        Assert.False(File.Exists(Path.Combine(Inbox, "late.txt")))
    End Sub

    <Fact>
    Public Sub FileListDownloadBringsTheServersList()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        main.mnuCmdReadFileList.PerformClick()
        WaitFor(Function() main.StatusBar1.Text = "Received file:ReadFileList.txt")
        Assert.Equal("Received file:ReadFileList.txt", main.StatusBar1.Text)
        Assert.Equal(New String() {"PPC:ReadFileList"}, File.ReadAllLines(ServerFile("commands.txt")))
        ' Server.Answer sorts file names ordinally, so ServerLog.txt comes first: S (&H53) sorts
        ' before h (&H68).
        Assert.Equal(New String() {"ServerLog.txt", "hours.txt", "prices.txt"}, File.ReadAllLines(Path.Combine(Inbox, "ReadFileList.txt")))
    End Sub

    <Fact>
    Public Sub ACommandToAServerOutOfRangeIsNotSent()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        ' Deleting the server folder makes GetResponse throw a WebException before Answer logs
        ' anything.
        Directory.Delete(ServerFile(""), True)
        main.mnuCmdReadFileList.PerformClick()
        Assert.Equal("Command Not sent.", main.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub RefreshShowsTheListsLinesOrNothing()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        ShowList(main, "hours.txt", "prices.txt")
        Assert.Equal(2, main.lstFileList.Items.Count)
        Assert.Equal("prices.txt", main.lstFileList.Items(1))

        ' The list is still being written.
        Using held As New FileStream(Path.Combine(Inbox, "ReadFileList.txt"), FileMode.Open, FileAccess.Write, FileShare.None)
            ' The list file is locked open with FileShare.None, so the refresh cannot read it and
            ' is expected to leave the list empty rather than stale.
            main.mnuCmdRefreshFileList.PerformClick()
        End Using
        Assert.Equal(0, main.lstFileList.Items.Count)

        File.Delete(Path.Combine(Inbox, "ReadFileList.txt"))
        main.mnuCmdRefreshFileList.PerformClick()
        Assert.Equal(0, main.lstFileList.Items.Count)
    End Sub

    <Fact>
    Public Sub SelectingAnEntryTellsWhetherItIsDownloaded()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        ' Only hours.txt is in Inbox, so it counts as downloaded and prices.txt does not.
        File.WriteAllText(Path.Combine(Inbox, "hours.txt"), "9-17")
        ShowList(main, "hours.txt", "prices.txt")
        main.lstFileList.SelectedIndex = 0
        Assert.Equal("File already downloaded.", main.StatusBar1.Text)
        Assert.True(main.mnuCmdOpenFile.Enabled)
        main.lstFileList.SelectedIndex = 1
        Assert.Equal("File not downloaded yet.", main.StatusBar1.Text)
        Assert.False(main.mnuCmdOpenFile.Enabled)
    End Sub

    <Fact>
    Public Sub FileDownloadBringsTheSelectedFile()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        ShowList(main, "hours.txt", "prices.txt")
        main.lstFileList.SelectedIndex = 1
        main.mnuCmdDownloadFile.PerformClick()
        WaitFor(Function() File.Exists(Path.Combine(Inbox, "prices.txt")))
        Assert.Equal(File.ReadAllText(ServerFile("files/prices.txt")), File.ReadAllText(Path.Combine(Inbox, "prices.txt")))
        Assert.Equal(New String() {"PPC:Download-prices.txt"}, File.ReadAllLines(ServerFile("commands.txt")))
    End Sub

    <Fact>
    Public Sub OpenWithNoProgramToStartSaysTheFileDoesNotExist()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        ShowList(main, "hours.txt")
        main.lstFileList.SelectedIndex = 0
        ' No desktop program can be found to open it.
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Inbox)
        Try
            main.mnuCmdOpenFile.PerformClick()
        Finally
            ' PATH is restored even if the click throws, so later tests still find programs.
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
        Assert.Equal("File not exists.", main.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub ChatSendsTheTextNewestFirstAndNothingWhenEmpty()
        NewWorld()
        Dim main As SelbeFen = ConnectBehindLicence()
        main.mnuChat.PerformClick()
        Assert.True(main.txtChat.Visible)
        main.btnChat.PerformClick()
        ' An empty text sends nothing, so commands.txt is never created.
        Assert.False(File.Exists(ServerFile("commands.txt")))

        main.txtChat.Text = "hello"
        main.btnChat.PerformClick()
        main.txtChat.Text = "again"
        main.btnChat.PerformClick()
        ' Answer logs every command before matching it, so chat lines appear in the log although
        ' no branch handles them.
        Assert.Equal(New String() {"Chat hello", "Chat again"}, File.ReadAllLines(ServerFile("commands.txt")))
        Assert.EndsWith(" again", CStr(main.lstChatBox.Items(0)))
        Assert.EndsWith(" hello", CStr(main.lstChatBox.Items(1)))
        Assert.Equal("", main.txtChat.Text)

        main.mnuChat.PerformClick()
        Assert.False(main.txtChat.Visible)
        Assert.Equal(0, main.lstChatBox.Items.Count)
    End Sub

    <Fact>
    Public Sub TheListenerWritesOnlyNamesThatStayInTheInbox()
        NewWorld()
        Dim main As SelbeFen = StartMain()
        ' Hidden is used because the method is not public. Each case below checks whether a name
        ' stays inside Inbox.
        Dim check As Reflection.MethodInfo = GetType(SelbeFen).GetMethod("IsInboxRelativeName", Hidden)
        Assert.True(CBool(check.Invoke(main, New Object() {"docs/a.txt"})))
        Assert.False(CBool(check.Invoke(main, New Object() {""})))
        Assert.False(CBool(check.Invoke(main, New Object() {"/etc/a.txt"})))
        Assert.False(CBool(check.Invoke(main, New Object() {"C:a.txt"})))
        ' .. climbs twice from docs, landing one folder above Inbox.
        Assert.False(CBool(check.Invoke(main, New Object() {"docs/../../a.txt"})))
    End Sub
End Class
