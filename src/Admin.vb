' Remote-controls another device over Bluetooth OBEX and receives files pushed back from it. Each
' button turns a form choice into a text command, and BeamFile pushes that command as a small file
' by OBEX to the address in the text box, reporting the outcome in the status bar. A background
' thread, started at load, accepts incoming pushes and saves them into the settings object's inbox
' folder after checking the name. The settings menu deletes the inbox copy of ReadSettings.txt and
' sends a ReadSettings command; Refresh then parses whatever copy has since arrived. Both threads
' report through UpdateStatusBar, and Closing tears the listener and thread down.
Imports Bluetooth.Net
Imports Bluetooth.Windows.Forms
Imports System.IO

Public Class Admin
    ''' <summary>
    ''' Supplies ServerAddress, which is read at load and written by the Set button, and
    ''' InboxFolderPath, where received files and ReadSettings.txt live.
    ''' </summary>
    Private BTsettings As New clsBT

    ''' <summary>
    ''' Shared between threads: the UI thread starts and stops it, and the listener thread's loop
    ''' runs only while it is listening.
    ''' </summary>
    Private btListener As ObexListener
    Private thrListener As Threading.Thread

    ''' <summary>
    ''' Has the same signature as UpdateStatusBar, so that method can hand itself to Invoke.
    ''' </summary>
    Public Delegate Sub StatusChangedCallback(ByVal text As String)

    ''' <summary>
    ''' Sends one command string to the server address by writing it to a temporary file, pushing
    ''' that file by OBEX, and deleting it again.
    ''' </summary>
    Private Sub BeamFile(ByVal command As String)

        ' Without an address the URI below cannot be built, so nothing is written or sent.
        If txtServerAddress.Text.Length = 0 Then
            UpdateStatusBar("Server address not set!")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        UpdateStatusBar("...")

        Dim strRemoteCommand As String, objFileWriter As BinaryWriter
        Dim byteArrayOfCommand() As Byte
        Dim testReq As ObexWebRequest
        Dim testResp As ObexWebResponse = Nothing

        ' A fixed relative name in the current directory; it is deleted first so that a leftover
        ' copy is never sent.
        strRemoteCommand = "PPC_cmd.txt"
        File.Delete(strRemoteCommand)

        byteArrayOfCommand = System.Text.Encoding.Default.GetBytes(command)

        ' BinaryWriter.Write(Byte()) copies the bytes as they are, so the Unicode encoding given
        ' here does not affect the file; its content is the Default-encoded command.
        objFileWriter = New BinaryWriter(File.Open(strRemoteCommand, FileMode.Create), System.Text.Encoding.Unicode)

        Try
            objFileWriter.Write(byteArrayOfCommand)
        Finally
            objFileWriter.Close()
        End Try


        Try
            testReq = New ObexWebRequest(New Uri("obex://" & txtServerAddress.Text & "/" & strRemoteCommand))
            ' Loads the request body from the local file; GetResponse then performs the transfer.
            testReq.ReadFile(strRemoteCommand)
            testResp = CType(testReq.GetResponse(), ObexWebResponse)
            Select Case testResp.StatusCode
                Case ObexStatusCode.OK Or ObexStatusCode.Final
                    UpdateStatusBar("Command sent.")
                Case Else
                    UpdateStatusBar("Command Not sent.")
            End Select
        Catch oEx As Exception
            UpdateStatusBar("Command Not sent.")
        Finally
            ' Runs on success or failure, so the response is released and the temporary file never
            ' outlives the call.
            If testResp IsNot Nothing Then testResp.Close()
            File.Delete(strRemoteCommand)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on the listener thread. GetContext blocks until a push arrives, and the loop exits once
    ''' the listener has stopped.
    ''' </summary>
    Public Sub DealWithRequest()
        While btListener.IsListening
            Try
                '' Accept a new connection
                Dim context As ObexListenerContext = btListener.GetContext()
                Dim request As ObexListenerRequest = context.Request

                '' Retrieve the filename
                Dim path As String = request.RawUrl2
                ' Strips leading slashes from the request path, so "/report.txt" becomes
                ' "report.txt" before it is joined to the inbox folder.
                Dim filename As String = path.TrimStart(New Char() {"/"c})

                '' Write the request to disk
                If IsInboxRelativeName(filename) Then
                    request.WriteFile(BTsettings.InboxFolderPath & "\" & filename)

                    UpdateStatusBar("Received file:" & filename)
                End If

            Catch ex As Exception
            End Try
        End While
    End Sub


    ''' <summary>
    ''' Accepts a name only if it is non-empty, not rooted, and has no segment made only of dots and
    ''' spaces that contains "..". For example, "a/../b" is rejected because of its ".." segment,
    ''' while "a..b" is kept because trimming dots leaves "a..b".
    ''' </summary>
    Private Shared Function IsInboxRelativeName(ByVal name As String) As Boolean
        If name.Length = 0 OrElse Path.IsPathRooted(name) Then Return False
        ' Splits on both separators, since a pushed name may use either.
        For Each part As String In name.Split(New Char() {"/"c, "\"c})
            If part.IndexOf("..") >= 0 AndAlso part.Trim(New Char() {"."c, " "c}).Length = 0 Then Return False
        Next
        Return True
    End Function

    Private Sub UpdateStatusBar(ByVal text As String)
        ' The listener thread cannot touch the control directly, so the call re-enters this method
        ' on the UI thread; Invoke waits until the text has been set.
        If (Me.StatusBar1.InvokeRequired) Then
            Dim d As New StatusChangedCallback(AddressOf UpdateStatusBar)
            Me.StatusBar1.Invoke(d, New Object() {text})
        Else
            Me.StatusBar1.Text = text
        End If
    End Sub

    Private Sub Admin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Lets each teardown step run even if an earlier one fails.
        On Error Resume Next
        thrListener.Abort()
        btListener.Stop()
        thrListener = Nothing
        btListener = Nothing
        BTsettings = Nothing
    End Sub

    Private Sub Admin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The listener must be started before the thread, otherwise DealWithRequest sees
        ' IsListening as false and returns at once.
        btListener = New ObexListener(ObexTransport.Bluetooth)
        btListener.Start()

        '' Create a thread that handles the Receive stuff
        thrListener = New System.Threading.Thread(AddressOf DealWithRequest)
        thrListener.Start()


        txtServerAddress.Text = BTsettings.ServerAddress
        ' Index 2 is the Random sending type in btnSendingType_Click.
        cboSendingType.SelectedIndex = 2
        cboDiscoverDevsTimer.SelectedIndex = 1
        cboRememberDevsTimer.SelectedIndex = 4
        cboDiscoveryLength.SelectedIndex = 0
        cboDownloadFiles.SelectedIndex = 0
    End Sub

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

    Private Sub btnSendingType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendingType.Click
        ' Indexes 0 to 4 map to the five sending types; with no selection (-1) nothing is sent.
        Select Case cboSendingType.SelectedIndex
            Case 0
                BeamFile("PPC:Command-SendingTypeSingle")
            Case 1
                BeamFile("PPC:Command-SendingTypeMulti")
            Case 2
                BeamFile("PPC:Command-SendingTypeRandom")
            Case 3
                BeamFile("PPC:Command-SendingTypeSMART")
            Case 4
                BeamFile("PPC:Command-SendingTypeSingleRandom")
        End Select
    End Sub

    Private Sub btnDiscoverDevsTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscoverDevsTimer.Click
        ' The combo text is appended as typed, for example "PPC:Command-DiscoverDevsTimer:30".
        BeamFile("PPC:Command-DiscoverDevsTimer:" & cboDiscoverDevsTimer.Text)
    End Sub

    Private Sub btnRememberDevsTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRememberDevsTimer.Click
        BeamFile("PPC:Command-RememberDevsTimer:" & cboRememberDevsTimer.Text)
    End Sub

    Private Sub btnDiscoveryLength_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscoveryLength.Click
        BeamFile("PPC:Command-DiscoveryLenght:" & cboDiscoveryLength.Text)
    End Sub

    Private Sub btnSetServerAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetServerAddress.Click
        ' BeamFile and upload read the text box, not this setting, so saving only affects what is
        ' shown at the next load.
        BTsettings.ServerAddress = txtServerAddress.Text
        UpdateStatusBar("Server address changed!")
    End Sub

    Private Sub btnFindServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindServer.Click
        Dim discoveryDialog As New SelectBluetoothDeviceDialog()
        Dim result As DialogResult = discoveryDialog.ShowDialog()
        Select Case result
            Case DialogResult.OK
                ' Something was selected, we'll assume it is a device in this case:
                Me.txtServerAddress.Text = discoveryDialog.SelectedDevice.DeviceAddress.ToString()
            Case Else
        End Select
    End Sub

    Private Sub btnSelectUploadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectUploadFile.Click
        Dim openFD As New OpenFileDialog()

        With openFD
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
            ' FilterIndex is 1-based, so 5 preselects "All files".
            .FilterIndex = 5
        End With

        If openFD.ShowDialog() = DialogResult.OK Then
            txtFileUpload.Text = openFD.FileName
        End If

    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        BeamFile("PPC:DownloadSpc-" & cboDownloadFiles.Text)
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        ' A missing local file ends the click with no status message.
        If Not File.Exists(txtFileUpload.Text) Then Exit Sub

        Dim strRemoteName As String
        Dim obrReq As ObexWebRequest
        Dim obrResp As ObexWebResponse

        Cursor.Current = Cursors.WaitCursor


        Try
            strRemoteName = "obex://" & txtServerAddress.Text & "/Upload_" & Path.GetFileName(txtFileUpload.Text)

            obrReq = New ObexWebRequest(New Uri(strRemoteName))
            obrReq.ReadFile(txtFileUpload.Text)
            obrResp = CType(obrReq.GetResponse(), ObexWebResponse)
            obrResp.Close()
            UpdateStatusBar("File uploaded!")
        Catch ex As Exception
            UpdateStatusBar("Error in uploading!")
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnDeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFile.Click
        BeamFile("PPC:DeleteFile-" & txtDeleteFileName.Text)

    End Sub

    ''' <summary>
    ''' Expects eight lines in a fixed order: sending-type index, two timer texts, a numeric
    ''' discovery length, then four True/False flags for the check boxes. If parsing fails, fields
    ''' already applied stay changed.
    ''' </summary>
    Private Sub ReadSettings()

        Dim settingsFile As StreamReader
        Dim fileName As String = BTsettings.InboxFolderPath & "\ReadSettings.txt"

        If Not File.Exists(fileName) Then Exit Sub

        Try
            settingsFile = New StreamReader(fileName)

            cboSendingType.SelectedIndex = CInt(settingsFile.ReadLine())
            cboDiscoverDevsTimer.Text = settingsFile.ReadLine()
            cboRememberDevsTimer.Text = settingsFile.ReadLine()
            ' Round-trips through CInt so that a non-numeric line fails here and falls to the
            ' Catch.
            cboDiscoveryLength.Text = CStr(CInt(settingsFile.ReadLine()))
            ' CBool accepts "True" and "False", the same text the flag buttons below send.
            chkOrdering.Checked = CBool(settingsFile.ReadLine())
            chkPersonalSend.Checked = CBool(settingsFile.ReadLine())
            chkLottery.Checked = CBool(settingsFile.ReadLine())
            chkCampaignSend.Checked = CBool(settingsFile.ReadLine())
            UpdateStatusBar("New settings read!")
        Catch
            UpdateStatusBar("Error in reading!")
        Finally
            ' Closes the reader even when parsing fails partway.
            If settingsFile IsNot Nothing Then settingsFile.Close()
        End Try
    End Sub

    Private Sub mnuSettingsDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsDownload.Click
        ' Removing the old copy first keeps Refresh from reading stale settings before a new file
        ' arrives.
        File.Delete(BTsettings.InboxFolderPath & "\ReadSettings.txt")
        BeamFile("PPC:ReadSettings")

    End Sub

    Private Sub mnuSettingsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettingsRefresh.Click
        ' Does nothing if ReadSettings.txt has not yet been received.
        ReadSettings()
    End Sub

    Private Sub btnOrdering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrdering.Click
        ' Concatenating a Boolean gives its text, for example "PPC:Command-Ordering:True".
        BeamFile("PPC:Command-Ordering:" & chkOrdering.Checked)
    End Sub

    Private Sub btnPersonalSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPersonalSend.Click
        BeamFile("PPC:Command-PersonalSending:" & chkPersonalSend.Checked)
    End Sub

    Private Sub btnLottery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLottery.Click
        BeamFile("PPC:Command-Lottery:" & chkLottery.Checked)

    End Sub

    Private Sub btnCampaignSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCampaignSend.Click
        BeamFile("PPC:Command-Campaign:" & chkCampaignSend.Checked)
    End Sub

    Private Sub btnRestartReceiving_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestartReceiving.Click
        Select Case (MsgBox("Realy restart receiving?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or _
                     MsgBoxStyle.Question, "Receiving restart"))

            Case MsgBoxResult.Yes

                BeamFile("PPC:RestartReceiving")

            Case MsgBoxResult.No

            Case Else
        End Select
    End Sub

    Private Sub btnSendingStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendingStart.Click
        Select Case (MsgBox("Realy start sending?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or _
                     MsgBoxStyle.Question, "Sending start"))

            Case MsgBoxResult.Yes

                BeamFile("PPC:SendingStart")

            Case MsgBoxResult.No

            Case Else
        End Select
    End Sub

    Private Sub btnSendingStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendingStop.Click
        Select Case (MsgBox("Realy stop sending?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or _
                      MsgBoxStyle.Question, "Sending stop"))

            Case MsgBoxResult.Yes

                BeamFile("PPC:SendingStop")
            Case MsgBoxResult.No

            Case Else
        End Select
    End Sub
End Class
