<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectFolder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuOk = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.lstFolders = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuOk)
        Me.mainMenu1.MenuItems.Add(Me.mnuCancel)
        '
        'mnuOk
        '
        Me.mnuOk.Text = "OK"
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'txtFolder
        '
        Me.txtFolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.TabIndex = 0
        '
        'lstFolders
        '
        Me.lstFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFolders.Name = "lstFolders"
        Me.lstFolders.TabIndex = 1
        '
        'SelectFolder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.lstFolders)
        Me.Controls.Add(Me.txtFolder)
        Me.Menu = Me.mainMenu1
        Me.Name = "SelectFolder"
        Me.Text = "Inbox folder"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuOk As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lstFolders As System.Windows.Forms.ListBox
End Class
