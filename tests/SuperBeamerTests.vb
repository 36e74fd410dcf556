' Runs the Super Beamer server against the radio world under Air, where each folder in devices is
' a phone and files pushed to a phone land in its received folder. Settings go into the registry
' before the main window and the beamer start. The server then discovers, sends and logs on its
' own threads. Each test waits on the form's count labels or the XML logs in the install folder,
' then lets the last updates land with Settle. Dispose stops a running server before closing the
' forms.
Imports Microsoft.Win32
Imports TelneVo

''' <summary>
''' Super Beamer, opened from a started main window as the program does.
''' The stand-in's pushes end at once, so a round may leave a phone to the next one: the tests wait
''' for the state that the rounds come to.
''' </summary>
Public Class SuperBeamerTests
    Implements IDisposable

    Private Const PhoneOne As String = "00A0C6123456"
    Private Const PhoneTwo As String = "00A0C6654321"
    Private Const Refusing As String = "00A0C6ABCDEF"
    ''' <summary>
    ''' Three phones take pushes, and Refusing turns them down, so four devices are found in the
    ''' shipped air.
    ''' </summary>
    Private ReadOnly Accepting As String() = {PhoneOne, PhoneTwo, ServerAddress}

    ''' <summary>Stops a running server from its menu first, so that its threads end before the form closes.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim beamer As SuperBeamer = OpenForm(Of SuperBeamer)()
        ' An enabled Stop menu means the server is running.
        If beamer IsNot Nothing AndAlso beamer.mnuServerStop.Enabled Then
            beamer.mnuServerStop.PerformClick()
            Settle()
        End If
        CloseAll()
    End Sub

    Private Shared Function Settings() As RegistryKey
        ' CreateSubKey opens the existing key or creates it, and each call returns a new handle.
        Return Registry.LocalMachine.CreateSubKey(SettingsKey)
    End Function

    ''' <summary>Starts the server with the settings in milliseconds, as clsBT stores them.</summary>
    Private Shared Function StartServer(ByVal sendingType As clsBT.eSendingType, Optional ByVal discoverMs As Integer = 500) As SuperBeamer
        ' The values are written before the main window and beamer are created. A 10 ms sending
        ' pause keeps the rounds short.
        Settings().SetValue("Sending type", CInt(sendingType))
        Settings().SetValue("DiscoverDevicesTimer", discoverMs)
        Settings().SetValue("SendingPause", 10)
        StartMain()
        Dim beamer As New SuperBeamer
        beamer.Show()
        beamer.mnuServerStart.PerformClick()
        Return beamer
    End Function

    ''' <summary>Lets the senders' last updates reach the form.</summary>
    Private Shared Sub Settle()
        Dim deadline As DateTime = DateTime.Now.AddMilliseconds(300)
        ' The condition is only a clock, so WaitFor pumps messages for about 300 ms, letting
        ' updates posted from sender threads reach the labels.
        WaitFor(Function() DateTime.Now > deadline)
    End Sub

    Private Shared Function Received(ByVal address As String) As String()
        Dim folder As String = Path.Combine(Path.Combine(Path.Combine(Air, "devices"), address), "received")
        If Not Directory.Exists(folder) Then Return New String() {}
        Dim names As String() = Array.ConvertAll(Directory.GetFiles(folder), Function(f) Path.GetFileName(f))
        ' The sort is ordinal, so an uppercase first letter comes before a lowercase one: the
        ' welcome image sorts before prices.txt and offer.txt, as the expected arrays assume.
        Array.Sort(names, StringComparer.Ordinal)
        Return names
    End Function

    Private Shared Function Rows(ByVal log As String, ByVal statusId As Integer) As Integer
        Dim xml As New Xml.XmlDocument
        xml.Load(Path.Combine(Install, log))
        ' The file is reloaded on each call, so WaitFor can poll it while the server keeps writing
        ' rows.
        Return xml.SelectNodes("/NewDataSet/Table[StatusID='" & statusId & "']").Count
    End Function

    Private Shared Function Logged(ByVal beamer As SuperBeamer, ByVal line As String) As Boolean
        ' Only an exact, whole log line matches.
        Return beamer.lstLog.Items.Contains(line)
    End Function

    <Fact>
    Public Sub SingleFileGoesToEachPhoneAndARefusingPhoneIsStandByThenNotActive()
        NewWorld()
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.SingleFile)
        ' After the first round the refusing phone counts as forbidden, but no failed file is
        ' counted yet.
        WaitFor(Function() beamer.lblNoForbiddenDev.Text = "1")
        Assert.Equal("0", beamer.lblFilesNoTotalBad.Text)

        ' The next round tries the refusing phone once more.
        WaitFor(Function() beamer.lblNoNotActiveDev.Text = "4" AndAlso beamer.lblFilesNoTotal.Text = "3")
        Settle()
        beamer.mnuServerStop.PerformClick()
        For Each phone As String In Accepting
            Assert.Equal(New String() {"SelbeFen_ppc.jpg"}, Received(phone))
        Next
        Assert.Empty(Received(Refusing))
        Assert.Equal("1", beamer.lblFilesNoTotalBad.Text)
        ' 3 good sends out of 4 devices gives 75 percent.
        Assert.Equal("75", beamer.lblSuccess.Text)
        Assert.True(Logged(beamer, "Send to:Phone One-SelbeFen_ppc.jpg-OK, Final"))
        Assert.True(Logged(beamer, "Send to:Refusing Phone-SelbeFen_ppc.jpg-Forbidden, Final"))
        Assert.True(Logged(beamer, "Done, 4 Devices found. Total: 4"))
        Dim serverLog As String = File.ReadAllText(Path.Combine(Install, "ServerLog.txt"))
        Assert.Contains("Sending, " & PhoneOne & ", SelbeFen_ppc.jpg = OK, Final", serverLog)
        Assert.Contains("Searching, Devices found.: , 4  Total: 8", serverLog)
        Assert.True(Rows("Log_DLOG.xml", 2) >= 2)
        Assert.Equal(4, Rows("Log_RSLOG.xml", 4))
    End Sub

    <Fact>
    Public Sub MultiFileSendsEveryOutboxFile()
        NewWorld()
        File.WriteAllText(Path.Combine(Install, "Outbox/prices.txt"), "1 EUR")
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.MultiFile)
        WaitFor(Function() beamer.lblNoNotActiveDev.Text = "4")
        Settle()
        For Each phone As String In Accepting
            ' Two outbox files go to three phones, 6 in all; the refusing phone fails both, 2.
            Assert.Equal(New String() {"SelbeFen_ppc.jpg", "prices.txt"}, Received(phone))
        Next
        Assert.Equal("6", beamer.lblFilesNoTotal.Text)
        Assert.Equal("2", beamer.lblFilesNoTotalBad.Text)
    End Sub

    <Fact>
    Public Sub RandomSendsOneOutboxFile()
        NewWorld()
        ' With the refusing phone gone, three devices remain and every send succeeds, 100 percent.
        Directory.Delete(Path.Combine(Air, "devices/" & Refusing), True)
        File.WriteAllText(Path.Combine(Install, "Outbox/prices.txt"), "1 EUR")
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.Random)
        WaitFor(Function() beamer.lblNoNotActiveDev.Text = "3")
        Settle()
        For Each phone As String In Accepting
            Assert.Single(Received(phone))
            Assert.Contains(Received(phone)(0), New String() {"SelbeFen_ppc.jpg", "prices.txt"})
        Next
        Assert.Equal("100", beamer.lblSuccess.Text)
    End Sub

    <Fact>
    Public Sub SingleRandomSendsTheWelcomeFileAndOneOutboxFile()
        NewWorld()
        Dim offers As String = Path.Combine(Install, "Offers")
        Directory.CreateDirectory(offers)
        File.WriteAllText(Path.Combine(offers, "offer.txt"), "2 for 1")
        ' The outbox moves to Offers, while the welcome file still comes from Install\Outbox.
        Settings().SetValue("OutboxFolderPath", offers)
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.SingleRandom)
        WaitFor(Function() beamer.lblNoNotActiveDev.Text = "4")
        Settle()
        For Each phone As String In Accepting
            Assert.Equal(New String() {"SelbeFen_ppc.jpg", "offer.txt"}, Received(phone))
        Next
        Assert.Equal("6", beamer.lblFilesNoTotal.Text)
    End Sub

    <Fact>
    Public Sub SmartSendsNothingAndKeepsThePhonesActive()
        NewWorld()
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.Smart)
        ' The test waits for two discovery rounds, since Smart sends nothing that could be
        ' counted.
        WaitFor(Function() Rows("Log_DLOG.xml", 2) = 2)
        Settle()
        For Each phone As String In Accepting
            Assert.Empty(Received(phone))
        Next
        Assert.Equal("4", beamer.lblNoActiveDev.Text)
        Assert.Equal("0", beamer.lblFilesNoTotal.Text)
    End Sub

    <Fact>
    Public Sub WithNoFreeSendSlotNothingIsSent()
        NewWorld()
        Settings().SetValue("Connections send max", 0)
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.SingleFile)
        WaitFor(Function() Rows("Log_DLOG.xml", 2) = 1)
        ' The extra wait gives a send time to happen before the test checks that none did.
        Threading.Thread.Sleep(1500)
        Settle()
        Assert.Empty(Received(PhoneOne))
        Assert.Equal("0", beamer.lblFilesNoTotal.Text)
    End Sub

    <Fact>
    Public Sub ARoundSendsOnceToEachPhoneWhileItWaitsForFreeSendSlots()
        NewWorld()
        For i As Integer = 1 To 6
            ' Six more phones, 00A0C6000001 to 00A0C6000006, join the four shipped ones, 10
            ' devices in all.
            Directory.CreateDirectory(Path.Combine(Air, "devices/00A0C600000" & i))
        Next
        Settings().SetValue("Connections send max", 3)
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.SingleFile, 1000)
        WaitFor(Function() beamer.lblNoNotActiveDev.Text = "10")
        Settle()
        ' 9 = 3 accepting + 6 new phones; only the refusing phone gets no file.
        Assert.Equal("9", beamer.lblFilesNoTotal.Text)
        Assert.Equal(10, Rows("Log_RSLOG.xml", 4))
        Assert.False(File.Exists(Path.Combine(Install, "ErrorLog.txt")))
    End Sub

    <Fact>
    Public Sub ReceivingWritesPushedFilesWithTheirUniquePrefix()
        NewWorld()
        Settings().SetValue("Connections receive max", 1)
        Settings().SetValue("Unique receiving", True)
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.Smart)
        PushToThisMachine(PhoneOne, "photo.jpg")
        ' One receive slot and unique receiving are set above, so the pushed photo should reach
        ' the inbox under a new name.
        WaitFor(Function() Directory.GetFiles(Inbox).Length = 1)
        Settle()
        Dim name As String = Path.GetFileName(Directory.GetFiles(Inbox)(0))
        ' Unique receiving prefixes the name with 12 digits and an underscore.
        Assert.Matches("^\d{12}_photo\.jpg$", name)
        Assert.True(Logged(beamer, "Received: " & PhoneOne & " - Name:" & name))
        Assert.Equal(1, Rows("Log_RSLOG.xml", 3))
    End Sub

    <Fact>
    Public Sub WithoutReceiveConnectionsNoListenerRuns()
        NewWorld()
        Settings().SetValue("Connections receive max", 0)
        StartServer(clsBT.eSendingType.Smart)
        PushToThisMachine(PhoneOne, "photo.jpg")
        ' With no listener, nothing can move the pushed file, so a short wait is enough to show
        ' the inbox stays empty.
        Threading.Thread.Sleep(500)
        Settle()
        Assert.Empty(Directory.GetFiles(Inbox))
    End Sub

    <Fact>
    Public Sub StopClearsTheListsAndCountsAndBackClosesWithTheServerStopped()
        NewWorld()
        ' A 1500 ms discovery pause leaves time to stop between rounds.
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.SingleFile, 1500)
        WaitFor(Function() beamer.lblFilesNoTotal.Text = "3")
        Settle()
        beamer.mnuServerStop.PerformClick()
        Settle()
        Assert.Equal("0", beamer.lblNoActiveDev.Text)
        Assert.Equal("0", beamer.lblNoForbiddenDev.Text)
        Assert.Equal("0", beamer.lblNoNotActiveDev.Text)
        Assert.Equal("0", beamer.lblNoTotalDev.Text)
        Assert.Empty(beamer.lstActiveDevices.Items)
        Assert.Empty(beamer.lstNotActiveDevices.Items)
        Assert.True(beamer.mnuServerStart.Enabled)
        Dim rounds As Integer = Rows("Log_DLOG.xml", 2)
        Threading.Thread.Sleep(2000)
        ' An unchanged round count two seconds later shows discovery has ended.
        Assert.Equal(rounds, Rows("Log_DLOG.xml", 2))

        ' The phones that took the file are no longer remembered.
        beamer.mnuServerStart.PerformClick()
        ' 6 = 3 + 3: after a restart the same phones get the file again.
        WaitFor(Function() beamer.lblFilesNoTotal.Text = "6")
        ' Back while the discoverer sleeps between rounds, once the round's senders are done.
        Dim sleeping As Reflection.FieldInfo = GetType(SuperBeamer).GetField("boolDiscoveringStateSleep", Hidden)
        ' The private flag is read through reflection, waiting until the discoverer is between
        ' rounds.
        WaitFor(Function() CBool(sleeping.GetValue(beamer)))
        Settle()
        beamer.mnuBack.PerformClick()
        ' Back closes and disposes the form, and the round count below confirms no discovery
        ' continues afterwards.
        Assert.True(beamer.IsDisposed)
        rounds = Rows("Log_DLOG.xml", 2)
        Threading.Thread.Sleep(2000)
        Assert.Equal(rounds, Rows("Log_DLOG.xml", 2))
    End Sub

    <Fact>
    Public Sub AFailedPushIsLoggedInTheErrorLog()
        NewWorld()
        ' The welcome file points to a file that does not exist, so every push fails.
        Settings().SetValue("WelcomeFile", Path.Combine(Install, "Outbox/missing.jpg"))
        Dim beamer As SuperBeamer = StartServer(clsBT.eSendingType.SingleFile)
        WaitFor(Function() beamer.lblFilesNoTotalBad.Text <> "0")
        Settle()
        Assert.True(Logged(beamer, "Error sending."))
        Assert.Equal("0", beamer.lblSuccess.Text)
        ' The error log names the method where the send failed.
        Assert.Contains("SuperBeamer_BtRadioServerWelcomeSending", File.ReadAllText(Path.Combine(Install, "ErrorLog.txt")))
    End Sub
End Class
