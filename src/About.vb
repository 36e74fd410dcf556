''' <summary>
''' Form that fills two labels with the title and version read from AssemblyInfo on load, and closes
''' when its back menu item is clicked.
''' </summary>
Public Class About

    Private Sub mnuBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim info As AssemblyInfo = New AssemblyInfo
        Me.lblAppInfo.Text = info.Title
        ' The version goes in its own label, after a leading space and "v".
        Me.lblAppInfo2.Text = " v" + info.Version
    End Sub
End Class
