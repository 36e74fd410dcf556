Imports System.IO

''' <summary>
''' Picks the inbox folder. OK saves the folder shown as InboxFolderPath and closes with OK;
''' Cancel closes with Cancel and saves nothing.
''' </summary>
Public Class SelectFolder
    Dim BTsettings As New clsBT

    Private Sub SelectFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowFolder(BTsettings.InboxFolderPath)
    End Sub

    ''' <summary>
    ''' Shows the folder and lists ".." and its subfolders; a folder that cannot be read lists
    ''' nothing beneath it.
    ''' </summary>
    Private Sub ShowFolder(ByVal folder As String)
        txtFolder.Text = folder
        lstFolders.Items.Clear()
        Try
            lstFolders.Items.Add("..")
            For Each subFolder As String In Directory.GetDirectories(folder)
                lstFolders.Items.Add(Path.GetFileName(subFolder))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstFolders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFolders.DoubleClick
        If lstFolders.Text = ".." Then
            ShowFolder(Path.GetDirectoryName(txtFolder.Text))
        ElseIf lstFolders.Text.Length > 0 Then
            ShowFolder(Path.Combine(txtFolder.Text, lstFolders.Text))
        End If
    End Sub

    Private Sub mnuOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOk.Click
        BTsettings.InboxFolderPath = txtFolder.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
