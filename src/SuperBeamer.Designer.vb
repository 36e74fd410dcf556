<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuperBeamer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuServerStart = New System.Windows.Forms.MenuItem
        Me.mnuServerStop = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbRememberPause = New System.Windows.Forms.ProgressBar
        Me.pbDiscoverPause = New System.Windows.Forms.ProgressBar
        Me.pbDiscoverL = New System.Windows.Forms.ProgressBar
        Me.lblTremember = New System.Windows.Forms.Label
        Me.lblTdiscover = New System.Windows.Forms.Label
        Me.lblTdiscoverL = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblNoActiveDev = New System.Windows.Forms.Label
        Me.lblNoForbiddenDev = New System.Windows.Forms.Label
        Me.lblNoNotActiveDev = New System.Windows.Forms.Label
        Me.lblNoTotalDev = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblFilesNoTotal = New System.Windows.Forms.Label
        Me.lblFilesNoTotalBad = New System.Windows.Forms.Label
        Me.lblSuccess = New System.Windows.Forms.Label
        Me.tDiscoverDevices = New System.Windows.Forms.Timer
        Me.tRememberDevices = New System.Windows.Forms.Timer
        Me.tDiscoverPause = New System.Windows.Forms.Timer
        Me.tRememberPause = New System.Windows.Forms.Timer
        Me.cbDevices = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lstActiveDevices = New System.Windows.Forms.ListBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lstNotActiveDevices = New System.Windows.Forms.ListBox
        Me.lblOpenConns = New System.Windows.Forms.Label
        Me.lblSOconns = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuBack)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'mnuBack
        '
        Me.mnuBack.Text = "Back"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.mnuServerStart)
        Me.MenuItem2.MenuItems.Add(Me.mnuServerStop)
        Me.MenuItem2.Text = "Server"
        '
        'mnuServerStart
        '
        Me.mnuServerStart.Text = "Start"
        '
        'mnuServerStop
        '
        Me.mnuServerStop.Enabled = False
        Me.mnuServerStop.Text = "Stop"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(240, 22)
        '
        'lstLog
        '
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstLog.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.lstLog.Location = New System.Drawing.Point(0, 189)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(240, 57)
        Me.lstLog.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 14)
        Me.Label1.Text = "Discovering (s):"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 14)
        Me.Label2.Text = "Discover in (s):"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 14)
        Me.Label3.Text = "Remember (s):"
        '
        'pbRememberPause
        '
        Me.pbRememberPause.Location = New System.Drawing.Point(8, 80)
        Me.pbRememberPause.Name = "pbRememberPause"
        Me.pbRememberPause.Size = New System.Drawing.Size(87, 10)
        '
        'pbDiscoverPause
        '
        Me.pbDiscoverPause.Location = New System.Drawing.Point(8, 50)
        Me.pbDiscoverPause.Maximum = 3600
        Me.pbDiscoverPause.Name = "pbDiscoverPause"
        Me.pbDiscoverPause.Size = New System.Drawing.Size(87, 10)
        '
        'pbDiscoverL
        '
        Me.pbDiscoverL.Location = New System.Drawing.Point(8, 20)
        Me.pbDiscoverL.Maximum = 64
        Me.pbDiscoverL.Name = "pbDiscoverL"
        Me.pbDiscoverL.Size = New System.Drawing.Size(87, 10)
        '
        'lblTremember
        '
        Me.lblTremember.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.lblTremember.Location = New System.Drawing.Point(96, 70)
        Me.lblTremember.Name = "lblTremember"
        Me.lblTremember.Size = New System.Drawing.Size(52, 20)
        Me.lblTremember.Text = "2100"
        Me.lblTremember.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTdiscover
        '
        Me.lblTdiscover.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.lblTdiscover.Location = New System.Drawing.Point(96, 40)
        Me.lblTdiscover.Name = "lblTdiscover"
        Me.lblTdiscover.Size = New System.Drawing.Size(52, 20)
        Me.lblTdiscover.Text = "30"
        Me.lblTdiscover.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTdiscoverL
        '
        Me.lblTdiscoverL.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.lblTdiscoverL.ForeColor = System.Drawing.Color.DeepPink
        Me.lblTdiscoverL.Location = New System.Drawing.Point(96, 10)
        Me.lblTdiscoverL.Name = "lblTdiscoverL"
        Me.lblTdiscoverL.Size = New System.Drawing.Size(52, 20)
        Me.lblTdiscoverL.Text = "16"
        Me.lblTdiscoverL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 14)
        Me.Label4.Text = "Stand-by:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 14)
        Me.Label5.Text = "Not active:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(3, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 14)
        Me.Label6.Text = "Total:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 14)
        Me.Label7.Text = "Active:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoActiveDev
        '
        Me.lblNoActiveDev.Location = New System.Drawing.Point(70, 124)
        Me.lblNoActiveDev.Name = "lblNoActiveDev"
        Me.lblNoActiveDev.Size = New System.Drawing.Size(37, 14)
        Me.lblNoActiveDev.Text = "0"
        Me.lblNoActiveDev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoForbiddenDev
        '
        Me.lblNoForbiddenDev.Location = New System.Drawing.Point(70, 140)
        Me.lblNoForbiddenDev.Name = "lblNoForbiddenDev"
        Me.lblNoForbiddenDev.Size = New System.Drawing.Size(37, 14)
        Me.lblNoForbiddenDev.Text = "0"
        Me.lblNoForbiddenDev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoNotActiveDev
        '
        Me.lblNoNotActiveDev.Location = New System.Drawing.Point(70, 156)
        Me.lblNoNotActiveDev.Name = "lblNoNotActiveDev"
        Me.lblNoNotActiveDev.Size = New System.Drawing.Size(37, 14)
        Me.lblNoNotActiveDev.Text = "0"
        Me.lblNoNotActiveDev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoTotalDev
        '
        Me.lblNoTotalDev.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNoTotalDev.Location = New System.Drawing.Point(70, 172)
        Me.lblNoTotalDev.Name = "lblNoTotalDev"
        Me.lblNoTotalDev.Size = New System.Drawing.Size(37, 14)
        Me.lblNoTotalDev.Text = "0"
        Me.lblNoTotalDev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(123, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 14)
        Me.Label9.Text = "Success:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(123, 156)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 14)
        Me.Label10.Text = "Not sent:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(123, 140)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 14)
        Me.Label11.Text = "Sent:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFilesNoTotal
        '
        Me.lblFilesNoTotal.Location = New System.Drawing.Point(182, 140)
        Me.lblFilesNoTotal.Name = "lblFilesNoTotal"
        Me.lblFilesNoTotal.Size = New System.Drawing.Size(50, 14)
        Me.lblFilesNoTotal.Text = "0"
        Me.lblFilesNoTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFilesNoTotalBad
        '
        Me.lblFilesNoTotalBad.Location = New System.Drawing.Point(182, 156)
        Me.lblFilesNoTotalBad.Name = "lblFilesNoTotalBad"
        Me.lblFilesNoTotalBad.Size = New System.Drawing.Size(50, 14)
        Me.lblFilesNoTotalBad.Text = "0"
        Me.lblFilesNoTotalBad.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSuccess
        '
        Me.lblSuccess.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSuccess.ForeColor = System.Drawing.Color.Red
        Me.lblSuccess.Location = New System.Drawing.Point(182, 172)
        Me.lblSuccess.Name = "lblSuccess"
        Me.lblSuccess.Size = New System.Drawing.Size(36, 14)
        Me.lblSuccess.Text = "0"
        Me.lblSuccess.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tDiscoverDevices
        '
        Me.tDiscoverDevices.Interval = 60000
        '
        'tRememberDevices
        '
        Me.tRememberDevices.Interval = 3600000
        '
        'tDiscoverPause
        '
        Me.tDiscoverPause.Interval = 1000
        '
        'tRememberPause
        '
        Me.tRememberPause.Interval = 1000
        '
        'cbDevices
        '
        Me.cbDevices.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cbDevices.Location = New System.Drawing.Point(3, 101)
        Me.cbDevices.Name = "cbDevices"
        Me.cbDevices.Size = New System.Drawing.Size(140, 20)
        Me.cbDevices.TabIndex = 24
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(221, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 14)
        Me.Label8.Text = "%"
        '
        'lstActiveDevices
        '
        Me.lstActiveDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstActiveDevices.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lstActiveDevices.Location = New System.Drawing.Point(0, 0)
        Me.lstActiveDevices.Name = "lstActiveDevices"
        Me.lstActiveDevices.Size = New System.Drawing.Size(88, 93)
        Me.lstActiveDevices.TabIndex = 49
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.None
        Me.TabControl1.Location = New System.Drawing.Point(149, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(88, 118)
        Me.TabControl1.TabIndex = 50
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lstActiveDevices)
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(88, 95)
        Me.TabPage1.Text = "Act"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lstNotActiveDevices)
        Me.TabPage2.Location = New System.Drawing.Point(0, 0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(80, 92)
        Me.TabPage2.Text = "Unact"
        '
        'lstNotActiveDevices
        '
        Me.lstNotActiveDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstNotActiveDevices.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.lstNotActiveDevices.Location = New System.Drawing.Point(0, 0)
        Me.lstNotActiveDevices.Name = "lstNotActiveDevices"
        Me.lstNotActiveDevices.Size = New System.Drawing.Size(80, 80)
        Me.lstNotActiveDevices.TabIndex = 51
        '
        'lblOpenConns
        '
        Me.lblOpenConns.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lblOpenConns.Location = New System.Drawing.Point(113, 124)
        Me.lblOpenConns.Name = "lblOpenConns"
        Me.lblOpenConns.Size = New System.Drawing.Size(84, 14)
        Me.lblOpenConns.Text = "Open conns:"
        Me.lblOpenConns.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSOconns
        '
        Me.lblSOconns.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lblSOconns.Location = New System.Drawing.Point(197, 124)
        Me.lblSOconns.Name = "lblSOconns"
        Me.lblSOconns.Size = New System.Drawing.Size(21, 14)
        Me.lblSOconns.Text = "0"
        Me.lblSOconns.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SuperBeamer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSOconns)
        Me.Controls.Add(Me.lblOpenConns)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbDevices)
        Me.Controls.Add(Me.lblSuccess)
        Me.Controls.Add(Me.lblFilesNoTotalBad)
        Me.Controls.Add(Me.lblFilesNoTotal)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblNoTotalDev)
        Me.Controls.Add(Me.lblNoNotActiveDev)
        Me.Controls.Add(Me.lblNoForbiddenDev)
        Me.Controls.Add(Me.lblNoActiveDev)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTdiscoverL)
        Me.Controls.Add(Me.lblTdiscover)
        Me.Controls.Add(Me.lblTremember)
        Me.Controls.Add(Me.pbDiscoverL)
        Me.Controls.Add(Me.pbDiscoverPause)
        Me.Controls.Add(Me.pbRememberPause)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.mainMenu1
        Me.Name = "SuperBeamer"
        Me.Text = "Super Beamer"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuServerStart As System.Windows.Forms.MenuItem
    Friend WithEvents mnuServerStop As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbRememberPause As System.Windows.Forms.ProgressBar
    Friend WithEvents pbDiscoverPause As System.Windows.Forms.ProgressBar
    Friend WithEvents pbDiscoverL As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTremember As System.Windows.Forms.Label
    Friend WithEvents lblTdiscover As System.Windows.Forms.Label
    Friend WithEvents lblTdiscoverL As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNoActiveDev As System.Windows.Forms.Label
    Friend WithEvents lblNoForbiddenDev As System.Windows.Forms.Label
    Friend WithEvents lblNoNotActiveDev As System.Windows.Forms.Label
    Friend WithEvents lblNoTotalDev As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblFilesNoTotal As System.Windows.Forms.Label
    Friend WithEvents lblFilesNoTotalBad As System.Windows.Forms.Label
    Friend WithEvents lblSuccess As System.Windows.Forms.Label
    Friend WithEvents tDiscoverDevices As System.Windows.Forms.Timer
    Friend WithEvents tRememberDevices As System.Windows.Forms.Timer
    Friend WithEvents tDiscoverPause As System.Windows.Forms.Timer
    Friend WithEvents tRememberPause As System.Windows.Forms.Timer
    Friend WithEvents cbDevices As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lstActiveDevices As System.Windows.Forms.ListBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lstNotActiveDevices As System.Windows.Forms.ListBox
    Friend WithEvents lblOpenConns As System.Windows.Forms.Label
    Friend WithEvents lblSOconns As System.Windows.Forms.Label
End Class
