' Drives the Options dialog through the main window's menu and checks how it loads settings from
' the registry and writes them back. Each test resets the world with NewWorld and seeds values
' through clsBT properties. It then opens the dialog with WithOptions, which pumps messages until
' the modal dialog is up and hands it to a callback. That callback must close the dialog with
' mnuOk or mnuCancel, or the call never returns. The test then reads the closed form's controls
' and the stored registry values.
Imports Microsoft.Win32
Imports TelneVo

''' <summary>Options (Tools > Options), shown modal from the main window as the program does.</summary>
Public Class OptionsTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes what a test left open, so that Answer and OpenForm in the next test scan only
        ' that test's forms in Application.OpenForms.
        CloseAll()
    End Sub

    ''' <summary>Opens Options from the main window, lets work act on it, and returns it once it has closed.</summary>
    Private Shared Function WithOptions(ByVal main As SelbeFen, ByVal work As Action(Of Options)) As Options
        ' Assigned in the tick handler while the dialog is up; it stays Nothing if no new modal
        ' form ever appears.
        Dim shown As Options = Nothing
        ' The menu click runs the dialog's modal loop, and that loop lets Answer's timer find the
        ' new form and run work on it.
        Answer(AddressOf main.mnuOptions.PerformClick,
               Sub(dialog)
                   shown = DirectCast(dialog, Options)
                   work(shown)
               End Sub)
        ' Returned after the dialog has closed; the tests read its controls afterwards, so they
        ' rely on a closed modal form keeping its control values.
        Return shown
    End Function

    Private Shared Function Stored(ByVal name As String) As String
        ' A missing value comes back as Nothing through CStr. The key itself must exist, which
        ' NewWorld ensures, because OpenSubKey returns Nothing for a missing key and the call
        ' would then throw.
        Return CStr(Registry.LocalMachine.OpenSubKey(SettingsKey).GetValue(name))
    End Function

    <Fact>
    Public Sub OpenShowsEverySettingAndTheOutboxFiles()
        NewWorld()
        ' Each property set goes to the registry, so Options finds these values when it opens.
        Dim settings As New clsBT
        settings.DiscoverDevicesTimer = 30000
        settings.RememberDevicesTimer = 600000
        settings.QueryLength = TimeSpan.FromSeconds(12)
        settings.SendingType = clsBT.eSendingType.Random
        settings.ConnectionTimeout = 20
        settings.ConnsReceiveMax = 1
        settings.ConnsSendMax = 3
        settings.UniqueReceiving = True
        settings.ChatText = "Hey"
        settings.SendingPause = 250
        Dim options As Options = WithOptions(StartMain(), Sub(o) o.mnuCancel.PerformClick())
        ' The timers are stored in milliseconds and shown in larger units: 30000 ms shows as 30
        ' seconds, and 600000 ms as 600 s = 10 minutes.
        Assert.Equal(30D, options.nudDiscoverTimer.Value)
        Assert.Equal(10D, options.nudRememberTimer.Value)
        ' No WelcomeFile value was stored, so the path is built from the install path that
        ' NewWorld wrote.
        Assert.Equal(Install & "\Outbox\SelbeFen_ppc.jpg", options.txtWelcomeFile.Text)
        ' A QueryLength of 12 seconds sets the trackbar to 12.
        Assert.Equal(12, options.TrackBar1.Value)
        Assert.True(options.rbSendRandom.Checked)
        Assert.Equal(20, options.TrackBarConn.Value)
        Assert.Equal(1D, options.nudConnReceive.Value)
        Assert.Equal(3D, options.nudConnSend.Value)
        Assert.True(options.chkReceiveUnique.Checked)
        Assert.Equal("Hey", options.txtChatText.Text)
        Assert.Equal(250D, options.nudSendingPause.Value)
        ' Only the last folder name of InboxFolderPath is shown; NewWorld's Inbox ends in "inbox".
        Assert.Equal("inbox", options.txtInboxFolder.Text)
        Dim welcome As ListViewItem = options.lvwWelcomeFiles.Items(0)
        Assert.Equal("SelbeFen_ppc.jpg", welcome.Text)
        ' The second column is the file's length in bytes, as text.
        Assert.Equal(CStr(New FileInfo(Path.Combine(Install, "Outbox/SelbeFen_ppc.jpg")).Length), welcome.SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub AValueOutOfRangeLeavesTheLaterControlsAtTheirDefaults()
        NewWorld()
        Dim settings As New clsBT
        settings.DiscoverDevicesTimer = 30000
        ' 5 receive connections is the value this test expects the dialog to reject; the settings
        ' loaded after it are expected to stay unset.
        settings.ConnsReceiveMax = 5
        settings.ChatText = "Hey"
        settings.SendingPause = 250
        Dim options As Options = WithOptions(StartMain(), Sub(o) o.mnuCancel.PerformClick())
        Assert.Equal(30D, options.nudDiscoverTimer.Value)
        ' DiscoverDevicesTimer loads before the failing value, while the sending pause, chat text
        ' and inbox folder after it keep their designer values, 1000 for the pause.
        Assert.Equal(1000D, options.nudSendingPause.Value)
        Assert.NotEqual("Hey", options.txtChatText.Text)
        Assert.Equal("", options.txtInboxFolder.Text)
    End Sub

    <Fact>
    Public Sub TheDotsPickTheWelcomeFileAndTheInboxFolder()
        NewWorld()
        Dim received As String = Path.Combine(Inbox, "received")
        Directory.CreateDirectory(received)
        Dim offer As String = WriteOffer()
        Dim welcome As String = Nothing
        Dim folder As String = Nothing
        WithOptions(StartMain(),
                    Sub(o)
                        ' Answer runs inside the Options modal loop, and its before list already
                        ' holds Options, so only the file dialog counts as new.
                        Answer(Sub() Press(o.btnWelcomeFile), Sub(dialog) ChooseFile(dialog, offer))
                        welcome = o.txtWelcomeFile.Text
                        ' The first pick is cancelled and the second confirmed, within one Options
                        ' session.
                        Answer(Sub() Press(o.btnInboxFolder), Sub(dialog) DirectCast(dialog, SelectFolder).mnuCancel.PerformClick())
                        Answer(Sub() Press(o.btnInboxFolder),
                               Sub(dialog)
                                   DirectCast(dialog, SelectFolder).txtFolder.Text = received
                                   DirectCast(dialog, SelectFolder).mnuOk.PerformClick()
                               End Sub)
                        folder = o.txtInboxFolder.Text
                        ' Options is cancelled, yet the assertions expect the new inbox path in
                        ' the registry, so the folder picker's OK stores it at once.
                        o.mnuCancel.PerformClick()
                    End Sub)
        Assert.Equal(offer, welcome)
        ' The text box shows only the folder's name, while the registry holds the full path.
        Assert.Equal("received", folder)
        Assert.Equal(received, Stored("InboxFolderPath"))
    End Sub

    <Fact>
    Public Sub CancelInTheFolderPickerChangesNothing()
        NewWorld()
        Dim folder As String = Nothing
        WithOptions(StartMain(),
                    Sub(o)
                        Answer(Sub() Press(o.btnInboxFolder),
                               Sub(dialog)
                                   ' A folder typed and then cancelled must change neither the
                                   ' text box nor the stored path.
                                   DirectCast(dialog, SelectFolder).txtFolder.Text = Air
                                   DirectCast(dialog, SelectFolder).mnuCancel.PerformClick()
                               End Sub)
                        folder = o.txtInboxFolder.Text
                        o.mnuCancel.PerformClick()
                    End Sub)
        Assert.Equal("inbox", folder)
        Assert.Equal(Inbox, Stored("InboxFolderPath"))
    End Sub

    <Fact>
    Public Sub OkSavesEverySettingInItsUnitsAndTheMainWindowReadsThem()
        NewWorld()
        ' The Connected state is needed so that the chat command below reaches the server's
        ' commands file.
        Dim main As SelbeFen = ConnectBehindLicence()
        WithOptions(main,
                    Sub(o)
                        ' 45 seconds is stored as 45000 ms, and 15 minutes as 15 × 60000 = 900000
                        ' ms.
                        o.nudDiscoverTimer.Value = 45
                        o.nudRememberTimer.Value = 15
                        o.TrackBar1.Value = 20
                        o.rbSendMulti.Checked = True
                        o.TrackBarConn.Value = 30
                        o.nudConnReceive.Value = 1
                        o.nudConnSend.Value = 2
                        o.chkReceiveUnique.Checked = True
                        o.chkDiscoverDelay.Checked = True
                        o.txtChatText.Text = "Hey"
                        o.nudSendingPause.Value = 300
                        o.mnuOk.PerformClick()
                    End Sub)
        Assert.Equal("45000", Stored("DiscoverDevicesTimer"))
        Assert.Equal("900000", Stored("RememberDevicesTimer"))
        ' A fresh instance reads what OK wrote, not the values held by the main window.
        Dim settings As New clsBT
        Assert.Equal(TimeSpan.FromSeconds(20), settings.QueryLength)
        Assert.Equal(clsBT.eSendingType.MultiFile, settings.SendingType)
        Assert.Equal(30, settings.ConnectionTimeout)
        Assert.Equal(1S, settings.ConnsReceiveMax)
        Assert.Equal(2S, settings.ConnsSendMax)
        Assert.True(settings.UniqueReceiving)
        Assert.True(settings.DiscoverDelay)
        Assert.Equal(300, settings.SendingPause)

        ' The main window has read the new chat text.
        main.mnuChat.PerformClick()
        main.txtChat.Text = "hello"
        main.btnChat.PerformClick()
        ' The command file in the server's device folder receives the chat text, a space, then the
        ' typed message: "Hey" + " " + "hello".
        Assert.Equal("Hey hello", File.ReadAllText(ServerFile("commands.txt")).Trim())

        ' The next open shows them in seconds and minutes again.
        Dim reopened As Options = WithOptions(main, Sub(o) o.mnuCancel.PerformClick())
        ' Reading back converts the milliseconds again: 45000 / 1000 = 45 and 900000 / 60000 = 15.
        Assert.Equal(45D, reopened.nudDiscoverTimer.Value)
        Assert.Equal(15D, reopened.nudRememberTimer.Value)
    End Sub

    <Fact>
    Public Sub CancelSavesNothing()
        NewWorld()
        WithOptions(StartMain(),
                    Sub(o)
                        o.nudDiscoverTimer.Value = 45
                        o.txtChatText.Text = "Hey"
                        o.mnuCancel.PerformClick()
                    End Sub)
        ' NewWorld deleted the settings key and wrote only the install and inbox paths, so after
        ' Cancel these names are still absent.
        Assert.Null(Stored("DiscoverDevicesTimer"))
        Assert.Null(Stored("Chat text"))
    End Sub
End Class
