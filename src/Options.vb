
''' <summary>
''' Edits Bluetooth sending settings held by a clsBT instance and lists the files found in its
''' outbox folder. On load, ReadValues copies each setting into a control, converting stored
''' milliseconds into seconds or minutes, and ReadOutboxFiles fills the welcome-file list. Only
''' mnuOk writes the control values back to clsBT, converting the units in reverse, and then closes
''' with an OK result. Cancel closes without writing anything back. The discovery length is saved
''' from lblDiscoveryLength, which TrackBar1's ValueChanged handler keeps in step with the slider.
''' </summary>
Public Class Options
    Dim BTsettings As New clsBT
    Private Sub btnWelcomeFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWelcomeFile.Click
        ' open dialog
        Dim dlgFile As New OpenFileDialog
        With dlgFile
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)" & _
                   "|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|Video Files " & _
                   "(*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|Audio " & _
                   "Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                   "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                   "All files (*.*)|*.*"
            ' The filter has five label/pattern pairs and FilterIndex counts from 1, so index 5
            ' preselects "All files (*.*)".
            .FilterIndex = 5
        End With
        If dlgFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtWelcomeFile.Text = dlgFile.FileName
        End If
    End Sub

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadValues()
        ReadOutboxFiles()
    End Sub

    Private Sub ReadOutboxFiles()
        ' The list is cleared first, so a missing or unreadable outbox folder leaves it empty
        ' because the Catch below swallows the error.
        lvwWelcomeFiles.Items.Clear()
        Try
            Dim diOutbox As New System.IO.DirectoryInfo(BTsettings.OutboxFolderPath)
            Dim afiOutbox() As System.IO.FileInfo = diOutbox.GetFiles()
            ' ok get the files
            For Each fiOutbox As System.IO.FileInfo In afiOutbox
                ' Add this file to the summary
                Dim vListViewItem As New ListViewItem
                vListViewItem.Text = fiOutbox.Name
                ' The second column is the file length in bytes.
                vListViewItem.SubItems.Add(CStr(fiOutbox.Length))
                Me.lvwWelcomeFiles.Items.Add(vListViewItem)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Options_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        On Error Resume Next
        BTsettings = Nothing
    End Sub

    Private Sub ReadValues()
        Try
            ' The timer is stored in milliseconds and shown in seconds, so 30000 becomes 30. An
            ' out-of-range value throws, and the Catch then skips every assignment after it.
            nudDiscoverTimer.Value = BTsettings.DiscoverDevicesTimer / 1000
            ' The timer is stored in milliseconds and shown in minutes, so 600000 becomes 10.
            nudRememberTimer.Value = BTsettings.RememberDevicesTimer / 60000
            txtWelcomeFile.Text = BTsettings.WelcomeFile
            ' Setting the slider raises ValueChanged, which copies the number into
            ' lblDiscoveryLength, where mnuOk reads it.
            TrackBar1.Value = CInt(BTsettings.QueryLength.TotalSeconds())
            ' A SendingType with no matching case leaves the radio buttons as designed.
            Select Case BTsettings.SendingType
                Case clsBT.eSendingType.SingleFile
                    rbSendSingle.Checked = True
                Case clsBT.eSendingType.MultiFile
                    rbSendMulti.Checked = True
                Case clsBT.eSendingType.Random
                    rbSendRandom.Checked = True
                Case clsBT.eSendingType.SingleRandom
                    rbSendSingleRandom.Checked = True
            End Select
            TrackBarConn.Value = BTsettings.ConnectionTimeout
            nudConnReceive.Value = BTsettings.ConnsReceiveMax
            nudConnSend.Value = BTsettings.ConnsSendMax
            chkReceiveUnique.Checked = BTsettings.UniqueReceiving
            chkDiscoverDelay.Checked = BTsettings.DiscoverDelay
            txtChatText.Text = BTsettings.ChatText
            nudSendingPause.Value = BTsettings.SendingPause
            ' Only the last segment of the inbox path is shown, not the full path.
            txtInboxFolder.Text = System.IO.Path.GetFileName(BTsettings.InboxFolderPath)
        Catch ex As Exception
            ' no settings
        End Try
    End Sub

    Private Sub mnuOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOk.Click
        ' save settings
        BTsettings.DiscoverDevicesTimer = CInt(nudDiscoverTimer.Value) * 1000
        ' CLng makes the multiplication use Long, so 10 minutes gives 600000.
        BTsettings.RememberDevicesTimer = CLng(nudRememberTimer.Value) * 60000
        BTsettings.WelcomeFile = txtWelcomeFile.Text
        ' The value is parsed from the label text, not read from TrackBar1, so the label must hold
        ' a number.
        BTsettings.QueryLength = TimeSpan.FromSeconds(CDbl(lblDiscoveryLength.Text))
        ' When the radio buttons share one group, at most one is checked. If none is checked,
        ' SendingType keeps its old value.
        If rbSendSingle.Checked = True Then BTsettings.SendingType = clsBT.eSendingType.SingleFile
        If rbSendMulti.Checked = True Then BTsettings.SendingType = clsBT.eSendingType.MultiFile
        If rbSendRandom.Checked = True Then BTsettings.SendingType = clsBT.eSendingType.Random
        If rbSendSingleRandom.Checked = True Then BTsettings.SendingType = clsBT.eSendingType.SingleRandom
        BTsettings.ConnectionTimeout = TrackBarConn.Value
        BTsettings.ConnsReceiveMax = CShort(nudConnReceive.Value)
        BTsettings.ConnsSendMax = CShort(nudConnSend.Value)
        BTsettings.UniqueReceiving = chkReceiveUnique.Checked
        BTsettings.DiscoverDelay = chkDiscoverDelay.Checked
        ' Empty chat text keeps the previous ChatText instead of clearing it.
        If txtChatText.Text.Length > 0 Then
            BTsettings.ChatText = txtChatText.Text
        End If
        BTsettings.SendingPause = CInt(nudSendingPause.Value)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        lblDiscoveryLength.Text = CStr(TrackBar1.Value)
    End Sub
    Private Sub TrackBarConn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConn.ValueChanged
        lblConnTimeout.Text = CStr(TrackBarConn.Value)
    End Sub

    Private Sub btnInboxFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInboxFolder.Click
        ' open new form with a browser to select the
        ' desired inbox Dir
        Dim selectFolderForm As New SelectFolder
        selectFolderForm.ShowDialog()
        ' Only an OK result from SelectFolder re-reads clsBT and refreshes the shown inbox name;
        ' any other result leaves it unchanged.
        Select Case selectFolderForm.DialogResult
            Case Windows.Forms.DialogResult.OK
                ' re-read the settings
                BTsettings.ReReadValues()
                ' show the new value
                txtInboxFolder.Text = System.IO.Path.GetFileName(BTsettings.InboxFolderPath)
        End Select
    End Sub
End Class
