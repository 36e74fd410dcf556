' Runs a Windows Forms server that repeatedly discovers nearby Bluetooth devices, pushes files to
' them over OBEX, and can also accept files pushed to it. ServerStart starts a listener thread
' running DealWithRequest and a discovery thread running BtDeviceDiscover, which loops while the
' tDiscoverDevices timer is enabled. Each discovery round fills the active device list and starts
' one sender thread per active device, named with its address and capped at
' BTConnections.Send.Max. Senders run BtRadioServerWelcomeSending, move their device among the
' active, not-active and forbidden lists, and lower the open-send count under oSendLock. Worker
' threads reach controls only through Invoke-based helpers, while tRememberDevices periodically
' empties the not-active list so served devices become eligible again.
Imports System.Threading
Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports System.IO
Imports System.Xml


Public Class SuperBeamer

    ''' <summary>
    ''' Each delegate matches one UI helper below, which re-invokes itself through it when called
    ''' from a worker thread.
    ''' </summary>
    Delegate Sub AddToListCallback(ByVal text As String, ByVal status As ObexStatusCode)
    Delegate Sub TdiscoverCallback()
    Delegate Sub RefreshDevLstCallback()
    Delegate Sub StatusChangedCallback(ByVal state As eBTStatus)
    Delegate Sub StatusCounterCallback(ByVal BTstatus As eBTStatus, ByVal FileSize As Long, ByVal status As ObexStatusCode)
    Delegate Sub cbDevicesCallback(ByVal datasource As Object)
    Delegate Sub SOconnsCallback(ByVal text As String)
    ''' <summary>
    ''' Set only when a primary radio exists; ServerStart refuses to run while it is Nothing, and
    ''' both XML loggers read its Name.
    ''' </summary>
    Dim br As BluetoothRadio
    ''' <summary>
    ''' Created in RadioInitialization with the configured inquiry length and reused by the
    ''' discovery thread for every round.
    ''' </summary>
    Dim bc As BluetoothClient
    ''' <summary>
    ''' Result of the latest discovery round, also bound as the data source of cbDevices.
    ''' </summary>
    Dim bdi As BluetoothDeviceInfo()
    ''' <summary>
    ''' Created and started only when ConnsReceiveMax is above zero; DealWithRequest keeps looping
    ''' while it is listening.
    ''' </summary>
    Dim btListener As ObexListener
    Dim thrListener As Thread 'Listener for receiving
    Dim thrDiscovering As Thread 'device discoverer
    ''' <summary>
    ''' Holds the most recently started sender thread. alSendingThreads holds every sender that is
    ''' still running.
    ''' </summary>
    Dim thrSending As Thread 'sending
    ''' <summary>
    ''' Synchronized because the discovery thread adds senders while each sender removes itself;
    ''' Stop and closing abort a ToArray snapshot so removals during the loop do not disturb it.
    ''' </summary>
    Dim alSendingThreads As ArrayList = ArrayList.Synchronized(New ArrayList)
    ''' <summary>
    ''' Guards the Send.Open counter, which the discovery thread raises and senders lower, and also
    ''' serializes every rewrite of Log_RSLOG.xml.
    ''' </summary>
    Dim oSendLock As New Object
    ''' <summary>
    ''' Supplies the timers, limits, folder paths and sending mode read throughout the form.
    ''' </summary>
    Private BTsettings As New clsBT
    ''' <summary>
    ''' Active devices are queued for sending. Not-active devices are skipped until tRememberDevices
    ''' clears them, and forbidden devices have refused once. The sender threads change them at the
    ''' same time, so they are synchronized.
    ''' </summary>
    Dim alActiveBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)
    Dim alNotActiveBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)
    ''' <summary>
    ''' Forbidden devices are put back in the active list at the start of each discovery round, so a
    ''' device that refused once gets exactly one retry before it is moved to not-active.
    ''' </summary>
    Dim alForbiddenBTdevices As ArrayList = ArrayList.Synchronized(New ArrayList)
    Dim strAppPath As String
    ''' <summary>
    ''' Drives the status bar text and is also written as the service type in the text log and as
    ''' its integer value in the XML logs.
    ''' </summary>
    Enum eBTStatus As Short
        NotConnected
        Connected
        Searching
        Receiving
        Sending
        Connecting
    End Enum
    ''' <summary>
    ''' Each of these structures pairs a count of operations in progress with the limit for that
    ''' kind of operation.
    ''' </summary>
    Structure sDiscover
        Dim Open As Short
        Dim Max As Short
    End Structure
    Structure sReceive
        Dim Open As Short
        Dim Max As Short
    End Structure
    Structure sSend
        Dim Open As Short
        Dim Max As Short
    End Structure
    ''' <summary>
    ''' BTConnections is a structure field, so its counters are updated in place through the field
    ''' rather than through a copy.
    ''' </summary>
    Structure sConnections
        Dim Discover As sDiscover
        Dim Receive As sReceive
        Dim Send As sSend
    End Structure
    ''' <summary>
    ''' Holds the last state passed to StatusChanged.
    ''' </summary>
    Dim BTRadioStatus As eBTStatus
    Dim BTConnections As sConnections
    Dim strLogPath As String
    ''' <summary>
    ''' Sum of the devices found in each round, so a device seen in three rounds counts three times;
    ''' rounds finding 3 and then 2 devices give 5.
    ''' </summary>
    Dim iDevicesDiscoveredTotal As Long
    ''' <summary>
    ''' True only while the discovery thread sleeps between rounds; tDiscoverPause_Tick reads it to
    ''' choose which countdown to run.
    ''' </summary>
    Dim boolDiscoveringStateSleep As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "    Discoverer for Receiving"

    ''' <summary>
    ''' Runs on thrDiscovering: each pass discovers devices, binds them to cbDevices, merges them
    ''' into the active list, logs, requeues forbidden devices, starts a sender per active device,
    ''' then sleeps DiscoverDevicesTimer milliseconds. The loop checks tDiscoverDevices.Enabled,
    ''' which ServerStop clears before aborting this thread.
    ''' </summary>
    Private Sub BtDeviceDiscover()
        While tDiscoverDevices.Enabled = True
            ' Cleared before the inquiry so the countdown ticks track the inquiry length rather
            ' than the pause.
            boolDiscoveringStateSleep = False
            StatusChanged(eBTStatus.Searching)
            AddToList("Discovering Devices...", ObexStatusCode.NoContent)
            Try
                ' Paired with the decrement in Finally, so the counter returns to its previous
                ' value even when discovery throws.
                BTConnections.Discover.Open += 1
                bdi = bc.DiscoverDevices
                ' Binding must come first because RefreshDevicesArray reads the newly bound
                ' cbDevices.Items, not bdi.
                UpdateCbDevices(bdi)
                iDevicesDiscoveredTotal += bdi.Length
                RefreshDevicesArray()

                AddToList("Done, " & bdi.Length & " Devices found. Total: " & iDevicesDiscoveredTotal, ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Searching, "Devices found.: ", bdi.Length & "  Total: " & iDevicesDiscoveredTotal)
                ' The active and not-active counts logged here are taken before forbidden devices
                ' are requeued below.
                AddToXMLd(eBTStatus.Searching, bdi.Length, alActiveBTdevices.Count, alNotActiveBTdevices.Count, True, "server")
                StatusChanged(eBTStatus.Connected)
                RefreshDevicesList()

                Try
                    ' A forbidden device not already active is added back while keeping its
                    ' forbidden entry; if it refuses again, the sender sees that entry and moves
                    ' it to not-active instead.
                    For I As Integer = 0 To alForbiddenBTdevices.Count - 1
                        If Not alActiveBTdevices.Contains(alForbiddenBTdevices(I)) Then alActiveBTdevices.Add(alForbiddenBTdevices(I))
                    Next
                Catch ex As Exception
                    ExLogger("SuperBeamer_BtDeviceDiscover_ForbiddenList", Err, ex)
                End Try

                ' Exit Try skips starting senders but still runs Finally and the pause sleep
                ' below.
                If alActiveBTdevices.Count = 0 Then Exit Try
                ' Each device active when the round starts gets one sender, even as the senders
                ' remove devices from the list. While every send slot is busy the round waits, and
                ' each one-second wait also adds one to the discover countdown label.
                Dim aRoundDevices() As Object = alActiveBTdevices.ToArray()
                For i As Integer = 0 To aRoundDevices.Length - 1
                    ' Only this thread raises Send.Open and senders only lower it, so the wait
                    ' ends once a sender finishes; with Max 2 and five devices, two start and the
                    ' third waits for a free slot.
                    While BTConnections.Send.Open >= BTConnections.Send.Max
                        Thread.Sleep(1000)
                        UpdateLblTdiscover()
                    End While
                    Try
                        Dim strAddress As String
                        ' The device address travels to the sender as the thread name, which the
                        ' sender parses back, so the name must be set before Start.
                        strAddress = CType(aRoundDevices(i), BluetoothDeviceInfo).DeviceAddress.ToString
                        thrSending = New Thread(AddressOf BtRadioServerWelcomeSending)
                        thrSending.Name = strAddress
                        thrSending.Start()
                        ' Registered so that ServerStop and ExitCleanout can abort it.
                        alSendingThreads.Add(thrSending)
                        SyncLock oSendLock
                            ' Raised under oSendLock because senders lower the same counter from
                            ' their own threads.
                            BTConnections.Send.Open += 1
                        End SyncLock
                        UpdateLblSOconns(BTConnections.Send.Open)
                        ' SendingPause milliseconds separate consecutive sender starts.
                        Thread.Sleep(BTsettings.SendingPause)
                    Catch ex As Exception
                        ExLogger("SuperBeamer_BtDeviceDiscover_ThreadStart", Err, ex)
                    End Try
                Next

            Catch ex As ThreadAbortException
                ' Aborted by Stop or closing, which is no failed discovery.
            Catch ex As Exception
                ' The error path logs an unsuccessful zero-count XML entry and puts the status
                ' back to Connected so the bar does not stay on the searching text.
                AddToList("Error in devices discover!", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Searching, "Error in devices discover!", "")

                AddToXMLd(eBTStatus.Searching, 0, 0, 0, False, "server")
                StatusChanged(eBTStatus.Connected)
                ExLogger("SuperBeamer_BtDeviceDiscover", Err, ex)
            Finally
                BTConnections.Discover.Open -= 1
            End Try
            ' True only for the duration of the sleep, which tDiscoverPause_Tick uses to run the
            ' pause countdown.
            boolDiscoveringStateSleep = True
            Threading.Thread.Sleep(BTsettings.DiscoverDevicesTimer)
            boolDiscoveringStateSleep = False
        End While
    End Sub
    ''' <summary>
    ''' Adds each bound device that is in neither the active nor the not-active list; forbidden
    ''' devices are not checked here. Matching uses the items' own equality, and any error is logged
    ''' and the round continues.
    ''' </summary>
    Private Sub RefreshDevicesArray()
        Dim icbDevicesCount As Integer
        Try

            For icbDevicesCount = 0 To cbDevices.Items.Count - 1
                If Not alActiveBTdevices.Contains(cbDevices.Items.Item(icbDevicesCount)) And Not alNotActiveBTdevices.Contains(cbDevices.Items.Item(icbDevicesCount)) Then
                    alActiveBTdevices.Add(cbDevices.Items.Item(icbDevicesCount))
                End If
            Next
        Catch ex As Exception
            ErrorLogger("SuperBeamer_RefreshDevicesArray", Err)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both list boxes from the device lists, showing addresses, and updates the counters,
    ''' marshalling to the UI thread first. The active label counts active plus forbidden, so a
    ''' device in both lists counts twice; 2 active and 1 forbidden show 3. Errors on single items
    ''' are skipped by On Error Resume Next.
    ''' </summary>
    Private Sub RefreshDevicesList()
        On Error Resume Next
        If lstActiveDevices.InvokeRequired Then
            Dim d As New RefreshDevLstCallback(AddressOf RefreshDevicesList)
            Invoke(d, New Object() {})
        Else
            Dim i As Integer
            lstActiveDevices.Items.Clear()
            lstNotActiveDevices.Items.Clear()
            For i = 0 To alActiveBTdevices.Count - 1
                lstActiveDevices.Items.Add(CType(alActiveBTdevices.Item(i), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next
            i = 0
            For i = 0 To alNotActiveBTdevices.Count - 1
                lstNotActiveDevices.Items.Add(CType(alNotActiveBTdevices.Item(i), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next
            lblNoActiveDev.Text = (alActiveBTdevices.Count + alForbiddenBTdevices.Count).ToString
            lblNoForbiddenDev.Text = (alForbiddenBTdevices.Count).ToString
            lblNoNotActiveDev.Text = (alNotActiveBTdevices.Count).ToString
            lblNoTotalDev.Text = (alActiveBTdevices.Count + alNotActiveBTdevices.Count + alForbiddenBTdevices.Count).ToString
        End If
    End Sub
    ''' <summary>
    ''' Adds one to the number in the discover countdown label, marshalling to the UI thread; the
    ''' discovery thread calls it once per second while waiting for a free send slot.
    ''' </summary>
    Private Sub UpdateLblTdiscover()
        If lblTdiscover.InvokeRequired Then
            Dim d As New TdiscoverCallback(AddressOf UpdateLblTdiscover)
            lblTdiscover.Invoke(d, New Object() {})
        Else
            lblTdiscover.Text = CType(lblTdiscover.Text, Integer) + 1
        End If
    End Sub
    ''' <summary>
    ''' Binds the discovered array so each entry shows its DeviceName and carries its DeviceAddress
    ''' as the value; the member names are set before the data source.
    ''' </summary>
    Private Sub UpdateCbDevices(ByVal datasource As Object)
        If cbDevices.InvokeRequired Then
            Dim d As New cbDevicesCallback(AddressOf UpdateCbDevices)
            cbDevices.Invoke(d, New Object() {datasource})
        Else
            cbDevices.DisplayMember = "DeviceName"
            cbDevices.ValueMember = "DeviceAddress"
            cbDevices.DataSource = datasource
        End If
    End Sub
    ''' <summary>
    ''' Shows the number of open senders; callers pass the integer counter, which converts to the
    ''' string parameter.
    ''' </summary>
    Private Sub UpdateLblSOconns(ByVal text As String)
        If lblSOconns.InvokeRequired Then
            Dim d As New SOconnsCallback(AddressOf UpdateLblSOconns)
            lblSOconns.Invoke(d, New Object() {text})
        Else
            lblSOconns.Text = text
        End If
    End Sub

#End Region
#Region "    Listener for receiving"

    ''' <summary>
    ''' Runs on thrListener: GetContext blocks until a device pushes a file, which is saved into the
    ''' inbox folder and logged. Any exception is swallowed and the loop goes on until
    ''' btListener.Stop makes IsListening false.
    ''' </summary>
    Public Sub DealWithRequest()
        While btListener.IsListening
            Dim ber As BluetoothEndPoint
            Dim strFileName As String
            Dim objContext As ObexListenerContext
            Dim myRequest As ObexListenerRequest
            Try
                objContext = btListener.GetContext()
                myRequest = objContext.Request
                ber = objContext.Request.RemoteEndPoint

                ' Leading slashes are trimmed and only the file name part is kept, so "/a/b.jpg"
                ' is saved as "b.jpg" directly in the inbox.
                strFileName = Path.GetFileName(myRequest.RawUrl2.TrimStart(New Char() {"/"c}))
                If BTsettings.UniqueReceiving Then
                    ' With unique receiving on, a twelve-digit timestamp down to the second plus
                    ' an underscore is prefixed, so files of the same name received in different
                    ' seconds do not overwrite each other.
                    strFileName = strFileName.Insert(0, DateTime.Now.ToString("yyMMddHHmmss") & "_")
                End If
                myRequest.WriteFile(BTsettings.InboxFolderPath & "\" & strFileName)

                AddToList("Received: " & ber.Address.ToString & " - Name:" & strFileName, ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Receiving, ber.Address.ToString, strFileName & " = OK")

                ' Reached only when WriteFile did not throw, and then always recorded with the
                ' Accepted status and the request's ContentLength64.
                AddToXMLrs(eBTStatus.Receiving, ber.Address.ToString, strFileName, myRequest.ContentLength64, ObexStatusCode.Accepted, "receiving")

            Catch ex As Exception
            End Try
        End While
    End Sub

#End Region
#Region "   Sender "
    ''' <summary>
    ''' One sender runs per device: it reads the address from its thread name, pushes files
    ''' according to SendingType, and moves the device among the three lists by the response.
    ''' Finally always lowers Send.Open, unregisters the thread and refreshes the UI, including
    ''' after an abort.
    ''' </summary>
    Private Sub BtRadioServerWelcomeSending()
        Dim bdiRemote As BluetoothDeviceInfo = Nothing
        Try
            StatusChanged(eBTStatus.Sending)
            ' The list lookups below match this new object against the ones stored by discovery,
            ' so they depend on how BluetoothDeviceInfo compares for equality.
            Dim ba As BluetoothAddress = BluetoothAddress.Parse(Thread.CurrentThread.Name)
            bdiRemote = New BluetoothDeviceInfo(ba)

            Select Case BTsettings.SendingType
                Case clsBT.eSendingType.SingleFile
                    Dim uri As New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                    Dim request As New ObexWebRequest(uri)
                    Dim response As ObexWebResponse
                    ' ConnectionTimeout is in seconds and Timeout in milliseconds, so a setting of
                    ' 30 gives 30000.
                    request.Timeout = BTsettings.ConnectionTimeout * 1000
                    request.ReadFile(BTsettings.WelcomeFile)
                    ' GetResponse performs the push; a failure to connect or send throws into the
                    ' Catch below.
                    response = DirectCast(request.GetResponse(), ObexWebResponse)

                    Dim boolIgnoreForbidden As Boolean = True
                    ' Success is either plain OK or OK with the Final bit; the device then goes to
                    ' not-active and leaves forbidden and active, so it is skipped until
                    ' tRememberDevices clears not-active.
                    If response.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or response.StatusCode = ObexStatusCode.OK Then
                        If Not alNotActiveBTdevices.Contains(bdiRemote) Then alNotActiveBTdevices.Add(bdiRemote)
                        If alForbiddenBTdevices.Contains(bdiRemote) Then alForbiddenBTdevices.Remove(bdiRemote)
                        alActiveBTdevices.Remove(bdiRemote)
                    Else
                        ' First refusal: a device in neither list becomes forbidden and the ignore
                        ' flag stays True. Second refusal after its requeue: it is already
                        ' forbidden, so it moves to not-active and the flag turns False. A device
                        ' already not-active is never added to forbidden.
                        If Not alForbiddenBTdevices.Contains(bdiRemote) Then
                            If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                                alForbiddenBTdevices.Add(bdiRemote)
                            End If
                            boolIgnoreForbidden = True
                        Else
                            alForbiddenBTdevices.Remove(bdiRemote)
                            If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                                alNotActiveBTdevices.Add(bdiRemote)
                            End If
                            boolIgnoreForbidden = False
                        End If
                        alActiveBTdevices.Remove(bdiRemote)
                    End If
                    ' Logs and counts every response except a Forbidden-with-Final refusal while
                    ' the ignore flag is True, so a device's first such refusal is silent and its
                    ' second is recorded.
                    If response.StatusCode <> (ObexStatusCode.Forbidden Or ObexStatusCode.Final) Or (response.StatusCode = (ObexStatusCode.Forbidden Or ObexStatusCode.Final) And boolIgnoreForbidden = False) Then
                        AddToList("Send to:" & bdiRemote.DeviceName.ToString & "-" & Path.GetFileName(BTsettings.WelcomeFile), response.StatusCode)
                        AddToLog(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = " & response.StatusCode.ToString)
                        AddToXMLrs(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile), request.ContentLength, response.StatusCode, "server single file")
                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)
                    End If
                    response.Close()

                ' Pushes every non-hidden file of the outbox in the order GetFiles returns them,
                ' one request per file; the device then goes to not-active whatever the statuses
                ' were. A file that throws ends the loop and goes to the Catch.
                Case clsBT.eSendingType.MultiFile
                    Dim Dinfo As New DirectoryInfo(BTsettings.OutboxFolderPath)
                    Dim Finfo() As FileInfo = Dinfo.GetFiles
                    Dim fi As FileInfo

                    For Each fi In Finfo
                        ' Hidden files are skipped, whatever other flags they have.
                        If (fi.Attributes And FileAttributes.Hidden) <> FileAttributes.Hidden Then
                            Dim uri As New Uri("obex://" & Thread.CurrentThread.Name & "/" & fi.Name)
                            Dim request As New ObexWebRequest(uri)
                            Dim response As ObexWebResponse
                            request.Timeout = BTsettings.ConnectionTimeout * 1000
                            request.ReadFile(fi.FullName)
                            response = DirectCast(request.GetResponse(), ObexWebResponse)

                            AddToList("Send to:" & bdiRemote.DeviceName.ToString & "-" & fi.Name, response.StatusCode)
                            AddToLog(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, fi.Name & " = " & response.StatusCode.ToString)
                            AddToXMLrs(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, fi.Name, request.ContentLength, response.StatusCode, "server multi file")
                            StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

                            response.Close()

                        End If
                    Next
                    If Not alNotActiveBTdevices.Contains(bdiRemote) Then alNotActiveBTdevices.Add(bdiRemote)
                    alActiveBTdevices.Remove(bdiRemote)

                ' Pushes one randomly chosen outbox file, falling back to the welcome file when
                ' the outbox is empty, and then updates the lists as in the single file case.
                Case clsBT.eSendingType.Random
                    Dim strFiles() As String = Directory.GetFiles(BTsettings.OutboxFolderPath)
                    If strFiles.Length = 0 Then
                        ReDim strFiles(0)
                        strFiles(0) = BTsettings.WelcomeFile
                    End If

                    Dim n As Integer = strFiles.Length
                    Dim i As Integer
                    If n > 1 Then
                        ' Reseeds the generator on each call so separate senders do not repeat one
                        ' sequence.
                        Randomize()
                        ' Rnd returns a value from 0 up to but not including 1, so the index runs
                        ' from 0 to n-1; with n = 4 and Rnd 0.6, Int(2.4) picks index 2.
                        i = Int(n * Rnd())
                    Else
                        i = 0
                    End If
                    Dim uri As New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(strFiles(i)))
                    Dim request As New ObexWebRequest(uri)
                    Dim response As ObexWebResponse
                    request.Timeout = BTsettings.ConnectionTimeout * 1000
                    request.ReadFile(strFiles(i))
                    response = DirectCast(request.GetResponse(), ObexWebResponse)

                    ' Same list rules as the single file case: success moves the device to
                    ' not-active, refusals go through the two-stage forbidden handling.
                    Dim boolIgnoreForbidden As Boolean = True
                    If response.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or response.StatusCode = ObexStatusCode.OK Then
                        If Not alNotActiveBTdevices.Contains(bdiRemote) Then alNotActiveBTdevices.Add(bdiRemote)
                        If alForbiddenBTdevices.Contains(bdiRemote) Then alForbiddenBTdevices.Remove(bdiRemote)
                        alActiveBTdevices.Remove(bdiRemote)
                    Else
                        If Not alForbiddenBTdevices.Contains(bdiRemote) Then
                            If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                                alForbiddenBTdevices.Add(bdiRemote)
                            End If
                            boolIgnoreForbidden = True
                        Else
                            alForbiddenBTdevices.Remove(bdiRemote)
                            If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                                alNotActiveBTdevices.Add(bdiRemote)
                            End If
                            boolIgnoreForbidden = False
                        End If
                        alActiveBTdevices.Remove(bdiRemote)
                    End If
                    If response.StatusCode <> (ObexStatusCode.Forbidden Or ObexStatusCode.Final) Or (response.StatusCode = (ObexStatusCode.Forbidden Or ObexStatusCode.Final) And boolIgnoreForbidden = False) Then
                        AddToList("Send to:" & bdiRemote.DeviceName.ToString & "-" & Path.GetFileName(strFiles(i)), response.StatusCode)
                        AddToLog(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(strFiles(i)) & " = " & response.StatusCode.ToString)
                        AddToXMLrs(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(strFiles(i)), request.ContentLength, response.StatusCode, "server multi file")
                        StatusCounter(eBTStatus.Sending, request.ContentLength, response.StatusCode)

                    End If
                    response.Close()

                ' Pushes the welcome file first and logs it without touching the lists, then
                ' pushes one random outbox file whose response alone decides the list moves. If
                ' the first push throws, the second is not attempted.
                Case clsBT.eSendingType.SingleRandom

                    Dim uri2 As New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(BTsettings.WelcomeFile))
                    Dim request2 As New ObexWebRequest(uri2)
                    Dim response2 As ObexWebResponse
                    request2.Timeout = BTsettings.ConnectionTimeout * 1000
                    request2.ReadFile(BTsettings.WelcomeFile)
                    response2 = DirectCast(request2.GetResponse(), ObexWebResponse)

                    AddToList("Send to:" & bdiRemote.DeviceName.ToString & "-" & Path.GetFileName(BTsettings.WelcomeFile), response2.StatusCode)
                    AddToLog(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = " & response2.StatusCode.ToString)
                    AddToXMLrs(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile), request2.ContentLength, response2.StatusCode, "server singlerandom file")
                    StatusCounter(eBTStatus.Sending, request2.ContentLength, response2.StatusCode)
                    response2.Close()

                    Dim strFiles() As String = Directory.GetFiles(BTsettings.OutboxFolderPath)
                    If strFiles.Length = 0 Then
                        ReDim strFiles(0)
                        strFiles(0) = BTsettings.WelcomeFile
                    End If

                    Dim n As Integer = strFiles.Length
                    Dim i As Integer
                    If n > 1 Then
                        Randomize()
                        ' Same index rule as above: with n = 3 and Rnd 0.5, Int(1.5) picks index
                        ' 1.
                        i = Int(n * Rnd())
                    Else
                        i = 0
                    End If
                    uri2 = New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(strFiles(i)))
                    request2 = New ObexWebRequest(uri2)
                    request2.Timeout = BTsettings.ConnectionTimeout * 1000
                    request2.ReadFile(strFiles(i))
                    response2 = DirectCast(request2.GetResponse(), ObexWebResponse)

                    Dim boolIgnoreForbidden As Boolean = True
                    If response2.StatusCode = (ObexStatusCode.OK Or ObexStatusCode.Final) Or response2.StatusCode = ObexStatusCode.OK Then
                        If Not alNotActiveBTdevices.Contains(bdiRemote) Then alNotActiveBTdevices.Add(bdiRemote)
                        If alForbiddenBTdevices.Contains(bdiRemote) Then alForbiddenBTdevices.Remove(bdiRemote)
                        alActiveBTdevices.Remove(bdiRemote)
                    Else
                        If Not alForbiddenBTdevices.Contains(bdiRemote) Then
                            If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                                alForbiddenBTdevices.Add(bdiRemote)
                            End If
                            boolIgnoreForbidden = True
                        Else
                            alForbiddenBTdevices.Remove(bdiRemote)
                            If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                                alNotActiveBTdevices.Add(bdiRemote)
                            End If
                            boolIgnoreForbidden = False
                        End If
                        alActiveBTdevices.Remove(bdiRemote)
                    End If

                    If response2.StatusCode <> (ObexStatusCode.Forbidden Or ObexStatusCode.Final) Or (response2.StatusCode = (ObexStatusCode.Forbidden Or ObexStatusCode.Final) And boolIgnoreForbidden = False) Then
                        AddToList("Send to:" & bdiRemote.DeviceName.ToString & "-" & Path.GetFileName(strFiles(i)), response2.StatusCode)
                        AddToLog(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(strFiles(i)) & " = " & response2.StatusCode.ToString)
                        AddToXMLrs(eBTStatus.Sending, bdiRemote.DeviceAddress.ToString, Path.GetFileName(strFiles(i)), request2.ContentLength, response2.StatusCode, "server singlerandom file")
                        StatusCounter(eBTStatus.Sending, request2.ContentLength, response2.StatusCode)

                    End If
                    response2.Close()
                Case clsBT.eSendingType.Smart
            End Select

        Catch ex As ThreadAbortException
            ' Aborted by Stop or closing, which is no failed send.
        Catch ex As Exception
            ' bdiRemote is still Nothing when the address failed to parse, and then the lists are
            ' left alone; otherwise the same two-stage rule applies, first failure to forbidden
            ' and second to not-active.
            If Not bdiRemote Is Nothing Then
                If Not alForbiddenBTdevices.Contains(bdiRemote) Then
                    If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                        alForbiddenBTdevices.Add(bdiRemote)
                    End If
                Else
                    alForbiddenBTdevices.Remove(bdiRemote)
                    If Not alNotActiveBTdevices.Contains(bdiRemote) Then
                        alNotActiveBTdevices.Add(bdiRemote)
                    End If
                End If
                alActiveBTdevices.Remove(bdiRemote)
            End If

            ' A thrown send counts as a failed file with size zero in the success percentage.
            StatusCounter(eBTStatus.Sending, 0, ObexStatusCode.InternalServerError)
            AddToList("Error sending.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
            AddToXMLrs(eBTStatus.Sending, "", "", 0, ObexStatusCode.BadRequest, "server error sending")
            ExLogger("SuperBeamer_BtRadioServerWelcomeSending", Err, ex)
        Finally
            SyncLock oSendLock
                ' Finally also runs after an abort, so the slot is released in every case and the
                ' discovery wait loop can continue.
                BTConnections.Send.Open -= 1
            End SyncLock
            ' Unregistered so Stop and closing do not try to abort a thread that has finished.
            alSendingThreads.Remove(Thread.CurrentThread)
            ' A sender aborted as the form closes may find it gone, so a failed update is dropped.
            Try
                UpdateLblSOconns(BTConnections.Send.Open)
                RefreshDevicesList()
                StatusChanged(eBTStatus.Connected)
            Catch ex As Exception
            End Try
        End Try

    End Sub

#End Region
#Region "    Form Load"

    ''' <summary>
    ''' Builds the log path, resets the connection counters and limits, initializes the radio and
    ''' shows the starting countdown values in seconds; a DiscoverDevicesTimer of 60000 shows 60.
    ''' </summary>
    Private Sub SuperBeamer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strAppPath = BTsettings.InstallPath
        strLogPath = strAppPath & "\ServerLog.txt"

        BTConnections.Discover.Open = 0
        ' Only the single discovery thread ever runs a discovery.
        BTConnections.Discover.Max = 1
        BTConnections.Receive.Open = 0
        BTConnections.Receive.Max = BTsettings.ConnsReceiveMax
        BTConnections.Send.Open = 0
        BTConnections.Send.Max = BTsettings.ConnsSendMax

        RadioInitialization()
        lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
        lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
        ' Seconds is the seconds component of the QueryLength TimeSpan, so a 15 second inquiry
        ' shows 15.
        lblTdiscoverL.Text = BTsettings.QueryLength.Seconds
    End Sub

#End Region
#Region "    Closing"

    Private Sub SuperBeamer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The Start menu is disabled only while the server runs, so ServerStop is called only in
        ' that state.
        If Not mnuServerStart.Enabled Then ServerStop()
        ExitCleanout()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets every step run even when an earlier one fails, such as when the
    ''' listener was never created because receiving was off.
    ''' </summary>
    Private Sub ExitCleanout()
        On Error Resume Next
        tDiscoverDevices.Dispose()
        tRememberDevices.Dispose()
        tDiscoverPause.Dispose()
        tRememberPause.Dispose()
        thrListener.Abort()
        btListener.Stop()
        thrListener = Nothing
        btListener = Nothing
        thrDiscovering.Abort()
        ' Aborts a snapshot so senders removing themselves during the loop do not change what is
        ' enumerated.
        For Each thrSender As Thread In alSendingThreads.ToArray()
            thrSender.Abort()
        Next
        thrDiscovering = Nothing
        thrSending = Nothing
        bc = Nothing
        br = Nothing
        bdi = Nothing
        BTsettings = Nothing
        alActiveBTdevices = Nothing
        alNotActiveBTdevices = Nothing
    End Sub

#End Region
#Region "    Menu Back Click"

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

#End Region
#Region "    Others"

    ''' <summary>
    ''' Makes the primary radio discoverable and creates the client used for discovery; with no
    ''' radio br stays Nothing and ServerStart refuses to start.
    ''' </summary>
    Private Sub RadioInitialization()
        Try
            br = BluetoothRadio.PrimaryRadio
            If Not br Is Nothing Then
                br.Mode = RadioMode.Discoverable
                bc = New BluetoothClient
                bc.InquiryLength = BTsettings.QueryLength
                StatusChanged(eBTStatus.Connected)
                AddToList("Device connected!", ObexStatusCode.NoContent)
            Else
                StatusChanged(eBTStatus.NotConnected)
                AddToList("Unsupported Bluetooth dongle, or not connected!", ObexStatusCode.NoContent)
            End If
        Catch ex As Exception
            StatusChanged(eBTStatus.NotConnected)
            AddToList("Error in BT radio initialization!", ObexStatusCode.NoContent)
            ErrorLogger("SuperBeamer_RadioInitialization", Err)
        End Try
    End Sub

    Private Sub ServerStart()
        If br Is Nothing Then
            AddToList("BT radio not initialized!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        Try
            lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
            lblTdiscoverL.Text = BTsettings.QueryLength.Seconds
            ' Progress bar maxima are in seconds, matching the countdown labels that the pause
            ' timers decrease.
            pbDiscoverPause.Maximum = BTsettings.DiscoverDevicesTimer / 1000
            pbRememberPause.Maximum = BTsettings.RememberDevicesTimer / 1000
            pbDiscoverL.Maximum = BTsettings.QueryLength.Seconds
            tDiscoverPause.Enabled = True
            lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
            tRememberPause.Enabled = True
            ' Receiving is set up only when at least one receive connection is allowed.
            If BTsettings.ConnsReceiveMax > 0 Then
                btListener = New ObexListener(ObexTransport.Bluetooth)
                btListener.Start()
                thrListener = New Thread(AddressOf DealWithRequest)
                thrListener.Start()
            End If

            thrDiscovering = New Thread(AddressOf BtDeviceDiscover)
            thrDiscovering.Name = "Discovering"
            ' The interval is the pause plus the inquiry length, so 60000 ms and a 15 second
            ' inquiry give 75000 ms.
            tDiscoverDevices.Interval = BTsettings.DiscoverDevicesTimer + (BTsettings.QueryLength.Seconds * 1000)
            ' Enabled must be True before the thread starts, because BtDeviceDiscover exits at
            ' once when it reads False.
            tDiscoverDevices.Enabled = True
            thrDiscovering.Start()

            tRememberDevices.Interval = BTsettings.RememberDevicesTimer
            tRememberDevices.Enabled = True
        Catch ex As Exception
            ErrorLogger("SuperBeamer_ServerStart", Err)
        End Try
        ' The menus switch even when startup failed, so Stop stays reachable to release whatever
        ' did start.
        mnuServerStart.Enabled = False
        mnuServerStop.Enabled = True
        Me.Update()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets Stop continue when the listener or threads do not exist. Timers
    ''' are disabled before the aborts so the discovery loop condition is already False, then all
    ''' lists and counters are emptied.
    ''' </summary>
    Private Sub ServerStop()
        On Error Resume Next
        thrListener.Abort()
        btListener.Stop()
        thrListener = Nothing
        btListener = Nothing
        tDiscoverPause.Enabled = False
        tRememberPause.Enabled = False

        tDiscoverDevices.Enabled = False
        tRememberDevices.Enabled = False

        thrDiscovering.Abort()
        For Each thrSender As Thread In alSendingThreads.ToArray()
            thrSender.Abort()
        Next

        mnuServerStart.Enabled = True
        mnuServerStop.Enabled = False
        alActiveBTdevices.Clear()
        alForbiddenBTdevices.Clear()
        alNotActiveBTdevices.Clear()
        lstActiveDevices.Items.Clear()
        lstNotActiveDevices.Items.Clear()
        lblNoActiveDev.Text = 0
        lblNoForbiddenDev.Text = 0
        lblNoNotActiveDev.Text = 0
        lblNoTotalDev.Text = 0
    End Sub

#End Region
#Region "    Logging"

    ''' <summary>
    ''' Inserts at the top so the newest message shows first; NoContent marks a plain message that
    ''' gets no status suffix.
    ''' </summary>
    Private Sub AddToList(ByVal message As String, ByVal status As ObexStatusCode)
        If Me.lstLog.InvokeRequired Then
            Dim d As New AddToListCallback(AddressOf AddToList)
            lstLog.Invoke(d, New Object() {message, status})
        Else
            If status = ObexStatusCode.NoContent Then
                lstLog.Items.Insert(0, message)
            Else
                lstLog.Items.Insert(0, message & "-" & status.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one line "time: service, text1, text2" to ServerLog.txt; any file error is ignored.
    ''' </summary>
    Private Sub AddToLog(ByVal servicetype As eBTStatus, ByVal strText1 As String, Optional ByVal strText2 As String = "")
        On Error Resume Next
        Dim w As StreamWriter = File.AppendText(strLogPath)
        w.WriteLine(String.Concat(CStr(DateTime.Now), ": ", servicetype.ToString, ", ", strText1, ", ", strText2))
        w.Flush()
        w.Close()
    End Sub

    ''' <summary>
    ''' Appends one Table element of send or receive details under the NewDataSet root of
    ''' Log_RSLOG.xml; the numeric arguments become text through the string parameter of
    ''' InsertTextNode.
    ''' </summary>
    Private Sub AddToXMLrs(ByVal RadioStatus As Integer, ByVal Device As String, ByVal FileName As String, ByVal FileSize As Long, ByVal oObexStatus As ObexStatusCode, Optional ByVal msg As String = "")
        'Log StatusID, DeviceID (Adr), DateTime, FileName, FileSize, Message
        Dim xm As New XmlDocument
        ' The file must already exist with a NewDataSet root element, or Load or the cast throws
        ' to the caller. Each call reads and rewrites the whole file, one call at a time.
        SyncLock oSendLock
            xm.Load(String.Concat(strAppPath, "\Log_RSLOG.xml"))
            Dim xParent As XmlElement = DirectCast(xm.SelectSingleNode("NewDataSet"), XmlElement)
            Dim xnew As XmlElement = DirectCast(xParent.AppendChild(xm.CreateElement("Table")), XmlElement)
            ' The "o" format writes a round-trip timestamp that sorts and parses back without
            ' loss.
            Me.InsertTextNode(xm, xnew, "DateTime", DateTime.Now.ToString("o"))
            InsertTextNode(xm, xnew, "StatusID", RadioStatus)
            InsertTextNode(xm, xnew, "DeviceID", Device)
            InsertTextNode(xm, xnew, "FileName", FileName)
            InsertTextNode(xm, xnew, "FileSize", FileSize)
            InsertTextNode(xm, xnew, "Message", msg)
            InsertTextNode(xm, xnew, "ObexStatus", oObexStatus)
            InsertTextNode(xm, xnew, "BtRadioName", br.Name)
            xm.Save(String.Concat(strAppPath, "\Log_RSLOG.xml"))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Appends one Table element of discovery counts under the NewDataSet root of Log_DLOG.xml;
    ''' only the discovery thread calls it, and Success is stored as lowercase "true" or "false".
    ''' </summary>
    Private Sub AddToXMLd(ByVal RadioStatus As Integer, ByVal DevFound As Integer, ByVal DevActive As Integer, ByVal DevInactive As Integer, ByVal Success As Boolean, Optional ByVal msg As String = "")
        'Log StatusID, DevFound, DevActive, DevInactive, DateTime, Message
        Dim xm As New XmlDocument
        xm.Load(strAppPath & "\Log_DLOG.xml")
        Dim xParent As XmlElement = DirectCast(xm.SelectSingleNode("NewDataSet"), XmlElement)
        Dim xnew As XmlElement = DirectCast(xParent.AppendChild(xm.CreateElement("Table")), XmlElement)
        Me.InsertTextNode(xm, xnew, "DateTime", DateTime.Now.ToString("o"))
        InsertTextNode(xm, xnew, "StatusID", RadioStatus)
        InsertTextNode(xm, xnew, "DevFound", DevFound)
        InsertTextNode(xm, xnew, "DevActive", DevActive)
        InsertTextNode(xm, xnew, "DevInactive", DevInactive)
        InsertTextNode(xm, xnew, "Message", msg)
        InsertTextNode(xm, xnew, "Success", Success.ToString.ToLower)
        InsertTextNode(xm, xnew, "BtRadioName", br.Name)

        xm.Save(strAppPath & "\Log_DLOG.xml")
    End Sub

    ''' <summary>
    ''' Creates an element named strTag holding strText as its text, appends it to xNode and returns
    ''' it.
    ''' </summary>
    Private Function InsertTextNode(ByVal xDoc As XmlDocument, ByVal xNode As XmlNode, ByVal strTag As String, ByVal strText As String) As XmlElement
        Dim xParent As XmlElement = xDoc.CreateElement(strTag)
        xParent.AppendChild(xDoc.CreateTextNode(strText))
        xNode.AppendChild(xParent)
        Return xParent
    End Function

#End Region

    ''' <summary>
    ''' Sets the status bar text on the UI thread and repaints at once; states without a case here,
    ''' such as Connecting, leave the text unchanged. BTRadioStatus is set by both the marshalled
    ''' call and the original one.
    ''' </summary>
    Private Sub StatusChanged(ByVal state As eBTStatus)
        If Me.StatusBar1.InvokeRequired Then
            Dim d As New StatusChangedCallback(AddressOf StatusChanged)
            StatusBar1.Invoke(d, New Object() {state})
        Else
            Select Case state
                Case eBTStatus.Searching
                    Me.StatusBar1.Text = "Searching for devices..."
                Case eBTStatus.Receiving
                    Me.StatusBar1.Text = "...Receiving"
                Case eBTStatus.Sending
                    Me.StatusBar1.Text = "Sending..."
                Case eBTStatus.Connected
                    Me.StatusBar1.Text = "Connected"
                Case eBTStatus.NotConnected
                    Me.StatusBar1.Text = "Not Connected"
            End Select
            Me.Update()
        End If
        BTRadioStatus = state
    End Sub

    Private Sub tDiscoverDevices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tDiscoverDevices.Tick
    End Sub

    ''' <summary>
    ''' Every RememberDevicesTimer milliseconds the not-active list is emptied, so devices already
    ''' served are picked up again in the next discovery round, and the remember countdown restarts.
    ''' </summary>
    Private Sub tRememberDevices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tRememberDevices.Tick
        On Error Resume Next
        lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
        alNotActiveBTdevices.Clear()
    End Sub

    ''' <summary>
    ''' While discovery sleeps it counts the pause label down to zero and resets the inquiry label;
    ''' during an inquiry it resets the pause label and counts the inquiry label down. Label text
    ''' converts to and from numbers for the arithmetic.
    ''' </summary>
    Private Sub tDiscoverPause_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tDiscoverPause.Tick
        Try
            If boolDiscoveringStateSleep Then
                lblTdiscoverL.Text = BTsettings.QueryLength.Seconds
                pbDiscoverL.Maximum = BTsettings.QueryLength.Seconds
                If CInt(lblTdiscover.Text) > 0 Then
                    lblTdiscover.Text -= 1
                End If
                pbDiscoverPause.Value = CInt(lblTdiscover.Text)
            Else
                lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
                pbDiscoverPause.Maximum = BTsettings.DiscoverDevicesTimer / 1000

                If CInt(lblTdiscoverL.Text) > 0 Then
                    lblTdiscoverL.Text -= 1
                End If
                pbDiscoverL.Value = CInt(lblTdiscoverL.Text)
            End If
        Catch ex As Exception
            ExLogger("SuperBeamer_tDiscoverPause_Tick", Err, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the remember label down to zero, where it stays until tRememberDevices_Tick resets
    ''' it.
    ''' </summary>
    Private Sub tRememberPause_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tRememberPause.Tick
        Try
            If CInt(lblTremember.Text) > 0 Then
                lblTremember.Text -= 1
            End If
            pbRememberPause.Value = CInt(lblTremember.Text)
        Catch ex As Exception
            ExLogger("SuperBeamer_tRememberPause_Tick", Err, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts OK and OK with Final as good files and every other status as bad, then shows the
    ''' success percentage, marshalling to the UI thread first; a conversion error shows 0.
    ''' </summary>
    Private Sub StatusCounter(ByVal BTstatus As eBTStatus, ByVal FileSize As Long, ByVal status As ObexStatusCode)
        If lblSuccess.InvokeRequired Then
            Dim d As New StatusCounterCallback(AddressOf StatusCounter)
            Invoke(d, New Object() {BTstatus, FileSize, status})
        Else
            Select Case status
                Case ObexStatusCode.OK Or ObexStatusCode.Final, ObexStatusCode.OK
                    lblFilesNoTotal.Text += 1
                Case Else
                    lblFilesNoTotalBad.Text += 1
            End Select
            Try
                If lblFilesNoTotal.Text > 0 And lblFilesNoTotalBad.Text = 0 Then
                    lblSuccess.Text = 100
                ElseIf lblFilesNoTotal.Text = 0 And lblFilesNoTotalBad.Text > 0 Then
                    lblSuccess.Text = 0
                Else
                    ' CInt rounds the ratio, so 2 good and 1 bad give 66.67 and show 67, and 3
                    ' good and 1 bad show 75.
                    lblSuccess.Text = CInt((CInt(lblFilesNoTotal.Text) / (CInt(lblFilesNoTotal.Text) + CInt(lblFilesNoTotalBad.Text))) * 100)
                End If
            Catch ex As Exception
                lblSuccess.Text = 0
            End Try
        End If
    End Sub

    Private Sub mnuServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerStart.Click
        ' Starting is refused inside ServerStart when no radio was found.
        ServerStart()
    End Sub

    Private Sub mnuServerStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerStop.Click
        ServerStop()
    End Sub

End Class
