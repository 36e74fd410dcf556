<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtChatText = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnInboxFolder = New System.Windows.Forms.Button
        Me.txtInboxFolder = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblDiscoveryLength = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudRememberTimer = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkDiscoverDelay = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudDiscoverTimer = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.nudConnReceive = New System.Windows.Forms.NumericUpDown
        Me.nudConnSend = New System.Windows.Forms.NumericUpDown
        Me.nudConnDiscover = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblConnTimeout = New System.Windows.Forms.Label
        Me.TrackBarConn = New System.Windows.Forms.TrackBar
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkReceiveUnique = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudSendingPause = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.lvwWelcomeFiles = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.btnWelcomeFile = New System.Windows.Forms.Button
        Me.txtWelcomeFile = New System.Windows.Forms.TextBox
        Me.rbSendSingleRandom = New System.Windows.Forms.RadioButton
        Me.rbSendRandom = New System.Windows.Forms.RadioButton
        Me.rbSendMulti = New System.Windows.Forms.RadioButton
        Me.rbSendSingle = New System.Windows.Forms.RadioButton
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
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
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(36, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 20)
        Me.Label1.Text = "Chat text:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtChatText
        '
        Me.txtChatText.Location = New System.Drawing.Point(105, 42)
        Me.txtChatText.MaxLength = 12
        Me.txtChatText.Name = "txtChatText"
        Me.txtChatText.Size = New System.Drawing.Size(94, 21)
        Me.txtChatText.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 268)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnInboxFolder)
        Me.TabPage1.Controls.Add(Me.txtInboxFolder)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.lblDiscoveryLength)
        Me.TabPage1.Controls.Add(Me.TrackBar1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.nudRememberTimer)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.chkDiscoverDelay)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.nudDiscoverTimer)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(240, 245)
        Me.TabPage1.Text = "Discover"
        '
        'btnInboxFolder
        '
        Me.btnInboxFolder.Location = New System.Drawing.Point(192, 216)
        Me.btnInboxFolder.Name = "btnInboxFolder"
        Me.btnInboxFolder.Size = New System.Drawing.Size(20, 20)
        Me.btnInboxFolder.TabIndex = 17
        Me.btnInboxFolder.Text = "..."
        '
        'txtInboxFolder
        '
        Me.txtInboxFolder.BackColor = System.Drawing.Color.White
        Me.txtInboxFolder.Location = New System.Drawing.Point(18, 216)
        Me.txtInboxFolder.Name = "txtInboxFolder"
        Me.txtInboxFolder.ReadOnly = True
        Me.txtInboxFolder.Size = New System.Drawing.Size(168, 21)
        Me.txtInboxFolder.TabIndex = 16
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(18, 193)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 20)
        Me.Label13.Text = "Inbox folder:"
        '
        'lblDiscoveryLength
        '
        Me.lblDiscoveryLength.Location = New System.Drawing.Point(199, 139)
        Me.lblDiscoveryLength.Name = "lblDiscoveryLength"
        Me.lblDiscoveryLength.Size = New System.Drawing.Size(24, 20)
        Me.lblDiscoveryLength.Text = "10"
        Me.lblDiscoveryLength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 8
        Me.TrackBar1.Location = New System.Drawing.Point(18, 136)
        Me.TrackBar1.Maximum = 60
        Me.TrackBar1.Minimum = 4
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(168, 36)
        Me.TrackBar1.TabIndex = 8
        Me.TrackBar1.TickFrequency = 4
        Me.TrackBar1.Value = 10
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(18, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.Text = "Discovery length:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(194, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 20)
        Me.Label5.Text = "min."
        '
        'nudRememberTimer
        '
        Me.nudRememberTimer.Location = New System.Drawing.Point(123, 64)
        Me.nudRememberTimer.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudRememberTimer.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudRememberTimer.Name = "nudRememberTimer"
        Me.nudRememberTimer.Size = New System.Drawing.Size(63, 22)
        Me.nudRememberTimer.TabIndex = 5
        Me.nudRememberTimer.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 20)
        Me.Label4.Text = "Remember period:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkDiscoverDelay
        '
        Me.chkDiscoverDelay.Location = New System.Drawing.Point(64, 35)
        Me.chkDiscoverDelay.Name = "chkDiscoverDelay"
        Me.chkDiscoverDelay.Size = New System.Drawing.Size(122, 20)
        Me.chkDiscoverDelay.TabIndex = 3
        Me.chkDiscoverDelay.Text = "1 second delay"
        Me.chkDiscoverDelay.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(194, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 20)
        Me.Label3.Text = "sec."
        '
        'nudDiscoverTimer
        '
        Me.nudDiscoverTimer.Location = New System.Drawing.Point(123, 7)
        Me.nudDiscoverTimer.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudDiscoverTimer.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDiscoverTimer.Name = "nudDiscoverTimer"
        Me.nudDiscoverTimer.Size = New System.Drawing.Size(63, 22)
        Me.nudDiscoverTimer.TabIndex = 1
        Me.nudDiscoverTimer.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 20)
        Me.Label2.Text = "Discover every:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.nudConnReceive)
        Me.TabPage2.Controls.Add(Me.nudConnSend)
        Me.TabPage2.Controls.Add(Me.nudConnDiscover)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.lblConnTimeout)
        Me.TabPage2.Controls.Add(Me.TrackBarConn)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.chkReceiveUnique)
        Me.TabPage2.Controls.Add(Me.txtChatText)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(0, 0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(232, 242)
        Me.TabPage2.Text = "Receive/Connect"
        '
        'nudConnReceive
        '
        Me.nudConnReceive.Location = New System.Drawing.Point(134, 181)
        Me.nudConnReceive.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudConnReceive.Name = "nudConnReceive"
        Me.nudConnReceive.Size = New System.Drawing.Size(47, 22)
        Me.nudConnReceive.TabIndex = 13
        '
        'nudConnSend
        '
        Me.nudConnSend.Location = New System.Drawing.Point(134, 209)
        Me.nudConnSend.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudConnSend.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudConnSend.Name = "nudConnSend"
        Me.nudConnSend.Size = New System.Drawing.Size(47, 22)
        Me.nudConnSend.TabIndex = 12
        Me.nudConnSend.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'nudConnDiscover
        '
        Me.nudConnDiscover.Enabled = False
        Me.nudConnDiscover.Location = New System.Drawing.Point(134, 151)
        Me.nudConnDiscover.Name = "nudConnDiscover"
        Me.nudConnDiscover.Size = New System.Drawing.Size(47, 22)
        Me.nudConnDiscover.TabIndex = 11
        Me.nudConnDiscover.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(28, 211)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 20)
        Me.Label11.Text = "Send:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(28, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 20)
        Me.Label10.Text = "Receive:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(28, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 20)
        Me.Label9.Text = "Discover:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblConnTimeout
        '
        Me.lblConnTimeout.Location = New System.Drawing.Point(202, 105)
        Me.lblConnTimeout.Name = "lblConnTimeout"
        Me.lblConnTimeout.Size = New System.Drawing.Size(24, 20)
        Me.lblConnTimeout.Text = "50"
        Me.lblConnTimeout.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TrackBarConn
        '
        Me.TrackBarConn.Location = New System.Drawing.Point(22, 100)
        Me.TrackBarConn.Maximum = 60
        Me.TrackBarConn.Minimum = 5
        Me.TrackBarConn.Name = "TrackBarConn"
        Me.TrackBarConn.Size = New System.Drawing.Size(168, 36)
        Me.TrackBarConn.TabIndex = 5
        Me.TrackBarConn.TickFrequency = 5
        Me.TrackBarConn.Value = 50
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(20, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 20)
        Me.Label8.Text = "Connection timeout:"
        '
        'chkReceiveUnique
        '
        Me.chkReceiveUnique.Location = New System.Drawing.Point(45, 7)
        Me.chkReceiveUnique.Name = "chkReceiveUnique"
        Me.chkReceiveUnique.Size = New System.Drawing.Size(136, 20)
        Me.chkReceiveUnique.TabIndex = 3
        Me.chkReceiveUnique.Text = "Unique receiving"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.nudSendingPause)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.lvwWelcomeFiles)
        Me.TabPage3.Controls.Add(Me.btnWelcomeFile)
        Me.TabPage3.Controls.Add(Me.txtWelcomeFile)
        Me.TabPage3.Controls.Add(Me.rbSendSingleRandom)
        Me.TabPage3.Controls.Add(Me.rbSendRandom)
        Me.TabPage3.Controls.Add(Me.rbSendMulti)
        Me.TabPage3.Controls.Add(Me.rbSendSingle)
        Me.TabPage3.Location = New System.Drawing.Point(0, 0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(232, 242)
        Me.TabPage3.Text = "Send"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(195, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 20)
        Me.Label7.Text = "ms"
        '
        'nudSendingPause
        '
        Me.nudSendingPause.Location = New System.Drawing.Point(124, 220)
        Me.nudSendingPause.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudSendingPause.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudSendingPause.Name = "nudSendingPause"
        Me.nudSendingPause.Size = New System.Drawing.Size(63, 22)
        Me.nudSendingPause.TabIndex = 9
        Me.nudSendingPause.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 222)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(111, 20)
        Me.Label12.Text = "Sending pause:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lvwWelcomeFiles
        '
        Me.lvwWelcomeFiles.Columns.Add(Me.ColumnHeader1)
        Me.lvwWelcomeFiles.Columns.Add(Me.ColumnHeader2)
        Me.lvwWelcomeFiles.FullRowSelect = True
        Me.lvwWelcomeFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwWelcomeFiles.Location = New System.Drawing.Point(37, 82)
        Me.lvwWelcomeFiles.Name = "lvwWelcomeFiles"
        Me.lvwWelcomeFiles.Size = New System.Drawing.Size(196, 68)
        Me.lvwWelcomeFiles.TabIndex = 6
        Me.lvwWelcomeFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File name"
        Me.ColumnHeader1.Width = 121
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "File length"
        Me.ColumnHeader2.Width = 63
        '
        'btnWelcomeFile
        '
        Me.btnWelcomeFile.Location = New System.Drawing.Point(213, 29)
        Me.btnWelcomeFile.Name = "btnWelcomeFile"
        Me.btnWelcomeFile.Size = New System.Drawing.Size(20, 20)
        Me.btnWelcomeFile.TabIndex = 5
        Me.btnWelcomeFile.Text = "..."
        '
        'txtWelcomeFile
        '
        Me.txtWelcomeFile.Location = New System.Drawing.Point(37, 29)
        Me.txtWelcomeFile.Name = "txtWelcomeFile"
        Me.txtWelcomeFile.Size = New System.Drawing.Size(170, 21)
        Me.txtWelcomeFile.TabIndex = 4
        '
        'rbSendSingleRandom
        '
        Me.rbSendSingleRandom.Location = New System.Drawing.Point(16, 182)
        Me.rbSendSingleRandom.Name = "rbSendSingleRandom"
        Me.rbSendSingleRandom.Size = New System.Drawing.Size(141, 20)
        Me.rbSendSingleRandom.TabIndex = 3
        Me.rbSendSingleRandom.TabStop = False
        Me.rbSendSingleRandom.Text = "Single + random"
        '
        'rbSendRandom
        '
        Me.rbSendRandom.Location = New System.Drawing.Point(16, 156)
        Me.rbSendRandom.Name = "rbSendRandom"
        Me.rbSendRandom.Size = New System.Drawing.Size(100, 20)
        Me.rbSendRandom.TabIndex = 2
        Me.rbSendRandom.TabStop = False
        Me.rbSendRandom.Text = "Random"
        '
        'rbSendMulti
        '
        Me.rbSendMulti.Location = New System.Drawing.Point(16, 56)
        Me.rbSendMulti.Name = "rbSendMulti"
        Me.rbSendMulti.Size = New System.Drawing.Size(100, 20)
        Me.rbSendMulti.TabIndex = 1
        Me.rbSendMulti.TabStop = False
        Me.rbSendMulti.Text = "Multi file"
        '
        'rbSendSingle
        '
        Me.rbSendSingle.Checked = True
        Me.rbSendSingle.Location = New System.Drawing.Point(16, 3)
        Me.rbSendSingle.Name = "rbSendSingle"
        Me.rbSendSingle.Size = New System.Drawing.Size(100, 20)
        Me.rbSendSingle.TabIndex = 0
        Me.rbSendSingle.Text = "Single file"
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.KeyPreview = True
        Me.Menu = Me.mainMenu1
        Me.Name = "Options"
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuOk As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtChatText As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkDiscoverDelay As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudDiscoverTimer As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudRememberTimer As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDiscoveryLength As System.Windows.Forms.Label
    Friend WithEvents lblConnTimeout As System.Windows.Forms.Label
    Friend WithEvents TrackBarConn As System.Windows.Forms.TrackBar
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkReceiveUnique As System.Windows.Forms.CheckBox
    Friend WithEvents nudConnReceive As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudConnSend As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudConnDiscover As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lvwWelcomeFiles As System.Windows.Forms.ListView
    Friend WithEvents btnWelcomeFile As System.Windows.Forms.Button
    Friend WithEvents txtWelcomeFile As System.Windows.Forms.TextBox
    Friend WithEvents rbSendSingleRandom As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendRandom As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendMulti As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendSingle As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudSendingPause As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtInboxFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnInboxFolder As System.Windows.Forms.Button
End Class
