<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RSSI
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
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuBack = New System.Windows.Forms.MenuItem()
        Me.mnuReadRssi = New System.Windows.Forms.MenuItem()
        Me.btnDiscover = New System.Windows.Forms.Button()
        Me.lvwDevRSSI = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuBack)
        Me.mainMenu1.MenuItems.Add(Me.mnuReadRssi)
        '
        'mnuBack
        '
        Me.mnuBack.Text = "Back"
        '
        'mnuReadRssi
        '
        Me.mnuReadRssi.Text = "Read signal"
        '
        'btnDiscover
        '
        Me.btnDiscover.Location = New System.Drawing.Point(87, 13)
        Me.btnDiscover.Name = "btnDiscover"
        Me.btnDiscover.Size = New System.Drawing.Size(72, 20)
        Me.btnDiscover.TabIndex = 0
        Me.btnDiscover.Text = "Discover"
        '
        'lvwDevRSSI
        '
        Me.lvwDevRSSI.Columns.Add(Me.ColumnHeader1)
        Me.lvwDevRSSI.Columns.Add(Me.ColumnHeader3)
        Me.lvwDevRSSI.Columns.Add(Me.ColumnHeader2)
        Me.lvwDevRSSI.FullRowSelect = True
        Me.lvwDevRSSI.Location = New System.Drawing.Point(3, 39)
        Me.lvwDevRSSI.Name = "lvwDevRSSI"
        Me.lvwDevRSSI.Size = New System.Drawing.Size(234, 226)
        Me.lvwDevRSSI.TabIndex = 2
        Me.lvwDevRSSI.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "name"
        Me.ColumnHeader1.Width = 92
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "address"
        Me.ColumnHeader3.Width = 82
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "signal"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 46
        '
        'RSSI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lvwDevRSSI)
        Me.Controls.Add(Me.btnDiscover)
        Me.Menu = Me.mainMenu1
        Me.Name = "RSSI"
        Me.Text = "Locator"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDiscover As System.Windows.Forms.Button
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents lvwDevRSSI As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuReadRssi As System.Windows.Forms.MenuItem
End Class
