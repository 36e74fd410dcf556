' A form whose only behaviour is closing itself from the back menu.
Imports System.Windows.Forms

Public Class Register

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

End Class
