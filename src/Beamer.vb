' Form that sets the Bluetooth radio to discoverable, lists nearby devices in a combo box, and
' beams a chosen file over OBEX. Discovery fills both the bdi array and the combo box, so it must
' run before sending. Each send runs on its own thread, which learns its target from its Name and
' reads the file path from the shared strFileToSend. Worker results come back through AddToList,
' which moves them onto the UI thread. Closing the form aborts every thread kept in
' alSendingThreads.
Imports System.IO
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net
Imports System.Threading

Public Class Beamer


    Private br As BluetoothRadio
    Private bc As BluetoothClient
    Private bdi() As BluetoothDeviceInfo

    Private strFileToSend As String

    ''' <summary>
    ''' Holds only the most recently started thread; alSendingThreads keeps all of them for
    ''' ExitCleanout.
    ''' </summary>
    Private thrSending As Thread
    Private alSendingThreads As New ArrayList
    ''' <summary>
    ''' Matches AddToList's signature so AddToList can re-invoke itself on the UI thread.
    ''' </summary>
    Delegate Sub AddToListCallback(ByVal message As String, ByVal status As ObexStatusCode)

    Private btSettings As New clsBT
#Region "Form Events"
    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

    Private Sub Beamer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ExitCleanout()
    End Sub

    Private Sub Beamer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PrimaryRadio can be Nothing when no radio is present; discovery checks br and refuses to
        ' run in that case.
        br = BluetoothRadio.PrimaryRadio
        If Not br Is Nothing Then
            br.Mode = RadioMode.Discoverable
        End If
    End Sub
#End Region

#Region "Private Methods"
    Private Sub ExitCleanout()
        ' Keeps cleanup going when a step fails.
        On Error Resume Next
        ' Every sending thread started from this form is aborted.
        For Each thrSender As Thread In alSendingThreads
            thrSender.Abort()
        Next
        thrSending = Nothing
        bc = Nothing
        br = Nothing
        bdi = Nothing
        btSettings = Nothing
    End Sub

    Private Sub btnDiscover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscover.Click

        If br Is Nothing Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Return
        End If

            Cursor.Current = Cursors.WaitCursor

            AddToList("Discovering Devices...", ObexStatusCode.NoContent)

            Try
            ' This local shadows the bc field, which stays unassigned here.
            Dim bc As New BluetoothClient
            bc.InquiryLength = btSettings.QueryLength
            bdi = bc.DiscoverDevices()
            cbDevices.DisplayMember = "DeviceName"
            cbDevices.ValueMember = "DeviceAddress"
            ' Binding the array makes each combo item a BluetoothDeviceInfo, which btnSend_Click
            ' later casts back to read its address.
            cbDevices.DataSource = bdi
            AddToList("Done, " & bdi.Length & " Devices found.", ObexStatusCode.NoContent)
            Catch ex As Exception
                AddToList("Error in devices discover!", ObexStatusCode.NoContent)
            End Try

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub LinkLblSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLblSelectFile.Click
        Dim FD As New OpenFileDialog
        With FD
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
            .FilterIndex = 5
        End With
        If FD.ShowDialog = DialogResult.OK Then
            txtFilePath.Text = FD.FileName
            strFileToSend = FD.FileName
        End If
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        Dim i As Integer
        Try

            If cbDevices.Items.Count > 0 And txtFilePath.TextLength > 0 Then

                If chkToAll.Checked Then
                    ' Caps a broadcast at seven devices, indexes 0 to 6: with 10 found, only the
                    ' first 7 get threads; with 4 found, the Else branch sends to all 4.
                    If cbDevices.Items.Count > 7 Then
                        For i = 0 To 6

                            thrSending = New Thread(AddressOf BtObexSending)
                            thrSending.Name = CType(cbDevices.Items(i), BluetoothDeviceInfo).DeviceAddress.ToString
                            thrSending.Start()
                            alSendingThreads.Add(thrSending)
                            ' Sleeps on the UI thread between starts, so the form stays
                            ' unresponsive for the whole pause sequence.
                            Thread.Sleep(btSettings.SendingPause)
                        Next
                    Else
                        For i = 0 To cbDevices.Items.Count - 1

                            thrSending = New Thread(AddressOf BtObexSending)
                            thrSending.Name = CType(cbDevices.Items(i), BluetoothDeviceInfo).DeviceAddress.ToString
                            thrSending.Start()
                            alSendingThreads.Add(thrSending)
                            Thread.Sleep(btSettings.SendingPause)
                        Next
                    End If

                Else
                    thrSending = New Thread(AddressOf BtObexSending)
                    ' Indexes bdi directly, which lines up with the combo because the same array
                    ' is its DataSource. With no selection, SelectedIndex is -1, the lookup
                    ' throws, and the catch reports the error.
                    thrSending.Name = bdi(cbDevices.SelectedIndex).DeviceAddress.ToString
                    thrSending.Start()
                    alSendingThreads.Add(thrSending)
                End If
            End If
        Catch ex As Exception
            ExLogger("Beamer_btnSend_Click", Err, ex)
            AddToList("Error!", ObexStatusCode.InternalServerError)
        End Try
    End Sub

    Private Sub BtObexSending()
        Try
            Dim NewUri As New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(strFileToSend))

            Dim MyObexRequest As New Bluetooth.Net.ObexWebRequest(NewUri)
            ' Reads strFileToSend when the thread runs, so picking another file while threads are
            ' still paused between starts changes what later threads send.
            MyObexRequest.ReadFile(strFileToSend)


            Dim myObexResponse As Bluetooth.Net.ObexWebResponse = _
                CType(MyObexRequest.GetResponse(), Bluetooth.Net.ObexWebResponse)
            myObexResponse.Close()
            AddToList("Send to:" & Thread.CurrentThread.Name & "-File:" & Path.GetFileName(strFileToSend), myObexResponse.StatusCode)

        Catch ex As ThreadAbortException
            ' Aborted as the form closes, so nothing is added to its list.
        Catch ex As Exception
            AddToList("Error!", ObexStatusCode.InternalServerError)
        End Try

    End Sub

    Private Sub AddToList(ByVal message As String, ByVal status As ObexStatusCode)

        ' Worker threads land here first; the delegate marshals the same call onto the list's
        ' owning thread.
        If lstLog.InvokeRequired Then
            Dim d As New AddToListCallback(AddressOf AddToList)
            lstLog.Invoke(d, New Object() {message, status})
        Else
            ' NoContent marks informational messages, which are shown without a status suffix.
            ' Inserting at 0 keeps the newest entry at the top.
            If status = ObexStatusCode.NoContent Then
                lstLog.Items.Insert(0, message)
            Else
                lstLog.Items.Insert(0, message & "-" & status.ToString)
            End If
        End If

    End Sub
#End Region


End Class
