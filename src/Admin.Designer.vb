<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Admin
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
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSettingsDownload = New System.Windows.Forms.MenuItem
        Me.mnuSettingsRefresh = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtServerAddress = New System.Windows.Forms.TextBox
        Me.btnFindServer = New System.Windows.Forms.Button
        Me.btnSetServerAddress = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboDiscoveryLength = New System.Windows.Forms.ComboBox
        Me.btnDiscoveryLength = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboRememberDevsTimer = New System.Windows.Forms.ComboBox
        Me.btnRememberDevsTimer = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboDiscoverDevsTimer = New System.Windows.Forms.ComboBox
        Me.btnDiscoverDevsTimer = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSendingType = New System.Windows.Forms.Button
        Me.cboSendingType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnSendingStart = New System.Windows.Forms.Button
        Me.btnSendingStop = New System.Windows.Forms.Button
        Me.btnCampaignSend = New System.Windows.Forms.Button
        Me.chkCampaignSend = New System.Windows.Forms.CheckBox
        Me.btnRestartReceiving = New System.Windows.Forms.Button
        Me.btnLottery = New System.Windows.Forms.Button
        Me.btnPersonalSend = New System.Windows.Forms.Button
        Me.btnOrdering = New System.Windows.Forms.Button
        Me.chkLottery = New System.Windows.Forms.CheckBox
        Me.chkPersonalSend = New System.Windows.Forms.CheckBox
        Me.chkOrdering = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtDeleteFileName = New System.Windows.Forms.TextBox
        Me.cboDownloadFiles = New System.Windows.Forms.ComboBox
        Me.btnDeleteFile = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnSelectUploadFile = New System.Windows.Forms.Button
        Me.txtFileUpload = New System.Windows.Forms.TextBox
        Me.btnUpload = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnDownload = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuBack)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'mnuBack
        '
        Me.mnuBack.Text = "Back"
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.mnuSettingsDownload)
        Me.MenuItem1.MenuItems.Add(Me.mnuSettingsRefresh)
        Me.MenuItem1.Text = "Settings"
        '
        'mnuSettingsDownload
        '
        Me.mnuSettingsDownload.Text = "Download"
        '
        'mnuSettingsRefresh
        '
        Me.mnuSettingsRefresh.Text = "Refresh"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(240, 22)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 246)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtServerAddress)
        Me.TabPage2.Controls.Add(Me.btnFindServer)
        Me.TabPage2.Controls.Add(Me.btnSetServerAddress)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.cboDiscoveryLength)
        Me.TabPage2.Controls.Add(Me.btnDiscoveryLength)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.cboRememberDevsTimer)
        Me.TabPage2.Controls.Add(Me.btnRememberDevsTimer)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.cboDiscoverDevsTimer)
        Me.TabPage2.Controls.Add(Me.btnDiscoverDevsTimer)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.btnSendingType)
        Me.TabPage2.Controls.Add(Me.cboSendingType)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(0, 0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(240, 223)
        Me.TabPage2.Text = "Options"
        '
        'txtServerAddress
        '
        Me.txtServerAddress.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtServerAddress.Location = New System.Drawing.Point(67, 23)
        Me.txtServerAddress.MaxLength = 12
        Me.txtServerAddress.Name = "txtServerAddress"
        Me.txtServerAddress.Size = New System.Drawing.Size(111, 21)
        Me.txtServerAddress.TabIndex = 20
        '
        'btnFindServer
        '
        Me.btnFindServer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnFindServer.Location = New System.Drawing.Point(17, 24)
        Me.btnFindServer.Name = "btnFindServer"
        Me.btnFindServer.Size = New System.Drawing.Size(33, 20)
        Me.btnFindServer.TabIndex = 22
        Me.btnFindServer.Text = "Find"
        '
        'btnSetServerAddress
        '
        Me.btnSetServerAddress.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnSetServerAddress.Location = New System.Drawing.Point(198, 24)
        Me.btnSetServerAddress.Name = "btnSetServerAddress"
        Me.btnSetServerAddress.Size = New System.Drawing.Size(33, 20)
        Me.btnSetServerAddress.TabIndex = 21
        Me.btnSetServerAddress.Text = "SET"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(78, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.Text = "Server address:"
        '
        'cboDiscoveryLength
        '
        Me.cboDiscoveryLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboDiscoveryLength.Items.Add("4")
        Me.cboDiscoveryLength.Items.Add("8")
        Me.cboDiscoveryLength.Items.Add("12")
        Me.cboDiscoveryLength.Items.Add("16")
        Me.cboDiscoveryLength.Location = New System.Drawing.Point(143, 176)
        Me.cboDiscoveryLength.Name = "cboDiscoveryLength"
        Me.cboDiscoveryLength.Size = New System.Drawing.Size(49, 22)
        Me.cboDiscoveryLength.TabIndex = 16
        '
        'btnDiscoveryLength
        '
        Me.btnDiscoveryLength.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnDiscoveryLength.Location = New System.Drawing.Point(201, 178)
        Me.btnDiscoveryLength.Name = "btnDiscoveryLength"
        Me.btnDiscoveryLength.Size = New System.Drawing.Size(33, 20)
        Me.btnDiscoveryLength.TabIndex = 15
        Me.btnDiscoveryLength.Text = "Send"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(9, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.Text = "Discovery length (s):"
        '
        'cboRememberDevsTimer
        '
        Me.cboRememberDevsTimer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboRememberDevsTimer.Items.Add("10")
        Me.cboRememberDevsTimer.Items.Add("20")
        Me.cboRememberDevsTimer.Items.Add("30")
        Me.cboRememberDevsTimer.Items.Add("45")
        Me.cboRememberDevsTimer.Items.Add("60")
        Me.cboRememberDevsTimer.Location = New System.Drawing.Point(143, 148)
        Me.cboRememberDevsTimer.Name = "cboRememberDevsTimer"
        Me.cboRememberDevsTimer.Size = New System.Drawing.Size(49, 22)
        Me.cboRememberDevsTimer.TabIndex = 12
        '
        'btnRememberDevsTimer
        '
        Me.btnRememberDevsTimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnRememberDevsTimer.Location = New System.Drawing.Point(201, 150)
        Me.btnRememberDevsTimer.Name = "btnRememberDevsTimer"
        Me.btnRememberDevsTimer.Size = New System.Drawing.Size(33, 20)
        Me.btnRememberDevsTimer.TabIndex = 11
        Me.btnRememberDevsTimer.Text = "Send"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(9, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.Text = "Remember period (min.):"
        '
        'cboDiscoverDevsTimer
        '
        Me.cboDiscoverDevsTimer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboDiscoverDevsTimer.Items.Add("30")
        Me.cboDiscoverDevsTimer.Items.Add("60")
        Me.cboDiscoverDevsTimer.Items.Add("120")
        Me.cboDiscoverDevsTimer.Items.Add("180")
        Me.cboDiscoverDevsTimer.Items.Add("300")
        Me.cboDiscoverDevsTimer.Location = New System.Drawing.Point(143, 120)
        Me.cboDiscoverDevsTimer.Name = "cboDiscoverDevsTimer"
        Me.cboDiscoverDevsTimer.Size = New System.Drawing.Size(49, 22)
        Me.cboDiscoverDevsTimer.TabIndex = 9
        '
        'btnDiscoverDevsTimer
        '
        Me.btnDiscoverDevsTimer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnDiscoverDevsTimer.Location = New System.Drawing.Point(201, 122)
        Me.btnDiscoverDevsTimer.Name = "btnDiscoverDevsTimer"
        Me.btnDiscoverDevsTimer.Size = New System.Drawing.Size(33, 20)
        Me.btnDiscoverDevsTimer.TabIndex = 8
        Me.btnDiscoverDevsTimer.Text = "Send"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(9, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.Text = "Discover devs every (s):"
        '
        'btnSendingType
        '
        Me.btnSendingType.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnSendingType.Location = New System.Drawing.Point(201, 77)
        Me.btnSendingType.Name = "btnSendingType"
        Me.btnSendingType.Size = New System.Drawing.Size(33, 20)
        Me.btnSendingType.TabIndex = 3
        Me.btnSendingType.Text = "Send"
        '
        'cboSendingType
        '
        Me.cboSendingType.Items.Add("Single file")
        Me.cboSendingType.Items.Add("Multi file")
        Me.cboSendingType.Items.Add("Random file")
        Me.cboSendingType.Items.Add("SMART")
        Me.cboSendingType.Items.Add("Single+Random")
        Me.cboSendingType.Location = New System.Drawing.Point(95, 77)
        Me.cboSendingType.Name = "cboSendingType"
        Me.cboSendingType.Size = New System.Drawing.Size(100, 22)
        Me.cboSendingType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(6, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.Text = "Sending type:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnSendingStart)
        Me.TabPage1.Controls.Add(Me.btnSendingStop)
        Me.TabPage1.Controls.Add(Me.btnCampaignSend)
        Me.TabPage1.Controls.Add(Me.chkCampaignSend)
        Me.TabPage1.Controls.Add(Me.btnRestartReceiving)
        Me.TabPage1.Controls.Add(Me.btnLottery)
        Me.TabPage1.Controls.Add(Me.btnPersonalSend)
        Me.TabPage1.Controls.Add(Me.btnOrdering)
        Me.TabPage1.Controls.Add(Me.chkLottery)
        Me.TabPage1.Controls.Add(Me.chkPersonalSend)
        Me.TabPage1.Controls.Add(Me.chkOrdering)
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(232, 220)
        Me.TabPage1.Text = "Options 2"
        '
        'btnSendingStart
        '
        Me.btnSendingStart.Location = New System.Drawing.Point(12, 145)
        Me.btnSendingStart.Name = "btnSendingStart"
        Me.btnSendingStart.Size = New System.Drawing.Size(96, 20)
        Me.btnSendingStart.TabIndex = 39
        Me.btnSendingStart.Text = "Start sending"
        '
        'btnSendingStop
        '
        Me.btnSendingStop.Location = New System.Drawing.Point(131, 145)
        Me.btnSendingStop.Name = "btnSendingStop"
        Me.btnSendingStop.Size = New System.Drawing.Size(96, 20)
        Me.btnSendingStop.TabIndex = 38
        Me.btnSendingStop.Text = "Stop sending"
        '
        'btnCampaignSend
        '
        Me.btnCampaignSend.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnCampaignSend.Location = New System.Drawing.Point(199, 86)
        Me.btnCampaignSend.Name = "btnCampaignSend"
        Me.btnCampaignSend.Size = New System.Drawing.Size(33, 20)
        Me.btnCampaignSend.TabIndex = 37
        Me.btnCampaignSend.Text = "Send"
        '
        'chkCampaignSend
        '
        Me.chkCampaignSend.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.chkCampaignSend.Location = New System.Drawing.Point(7, 90)
        Me.chkCampaignSend.Name = "chkCampaignSend"
        Me.chkCampaignSend.Size = New System.Drawing.Size(183, 16)
        Me.chkCampaignSend.TabIndex = 36
        Me.chkCampaignSend.Text = "Campaign sending"
        '
        'btnRestartReceiving
        '
        Me.btnRestartReceiving.Location = New System.Drawing.Point(58, 181)
        Me.btnRestartReceiving.Name = "btnRestartReceiving"
        Me.btnRestartReceiving.Size = New System.Drawing.Size(124, 20)
        Me.btnRestartReceiving.TabIndex = 35
        Me.btnRestartReceiving.Text = "Restart receiving"
        '
        'btnLottery
        '
        Me.btnLottery.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnLottery.Location = New System.Drawing.Point(199, 60)
        Me.btnLottery.Name = "btnLottery"
        Me.btnLottery.Size = New System.Drawing.Size(33, 20)
        Me.btnLottery.TabIndex = 34
        Me.btnLottery.Text = "Send"
        '
        'btnPersonalSend
        '
        Me.btnPersonalSend.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnPersonalSend.Location = New System.Drawing.Point(199, 34)
        Me.btnPersonalSend.Name = "btnPersonalSend"
        Me.btnPersonalSend.Size = New System.Drawing.Size(33, 20)
        Me.btnPersonalSend.TabIndex = 33
        Me.btnPersonalSend.Text = "Send"
        '
        'btnOrdering
        '
        Me.btnOrdering.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.btnOrdering.Location = New System.Drawing.Point(199, 8)
        Me.btnOrdering.Name = "btnOrdering"
        Me.btnOrdering.Size = New System.Drawing.Size(33, 20)
        Me.btnOrdering.TabIndex = 32
        Me.btnOrdering.Text = "Send"
        '
        'chkLottery
        '
        Me.chkLottery.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.chkLottery.Location = New System.Drawing.Point(7, 64)
        Me.chkLottery.Name = "chkLottery"
        Me.chkLottery.Size = New System.Drawing.Size(183, 16)
        Me.chkLottery.TabIndex = 31
        Me.chkLottery.Text = "Lottary"
        '
        'chkPersonalSend
        '
        Me.chkPersonalSend.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.chkPersonalSend.Location = New System.Drawing.Point(7, 38)
        Me.chkPersonalSend.Name = "chkPersonalSend"
        Me.chkPersonalSend.Size = New System.Drawing.Size(183, 16)
        Me.chkPersonalSend.TabIndex = 30
        Me.chkPersonalSend.Text = "Personal sending"
        '
        'chkOrdering
        '
        Me.chkOrdering.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.chkOrdering.Location = New System.Drawing.Point(7, 12)
        Me.chkOrdering.Name = "chkOrdering"
        Me.chkOrdering.Size = New System.Drawing.Size(183, 16)
        Me.chkOrdering.TabIndex = 29
        Me.chkOrdering.Text = "Ordering files"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtDeleteFileName)
        Me.TabPage3.Controls.Add(Me.cboDownloadFiles)
        Me.TabPage3.Controls.Add(Me.btnDeleteFile)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.btnSelectUploadFile)
        Me.TabPage3.Controls.Add(Me.txtFileUpload)
        Me.TabPage3.Controls.Add(Me.btnUpload)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.btnDownload)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(0, 0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(240, 223)
        Me.TabPage3.Text = "Down/Up-loader"
        '
        'txtDeleteFileName
        '
        Me.txtDeleteFileName.Location = New System.Drawing.Point(38, 190)
        Me.txtDeleteFileName.Name = "txtDeleteFileName"
        Me.txtDeleteFileName.Size = New System.Drawing.Size(117, 21)
        Me.txtDeleteFileName.TabIndex = 11
        '
        'cboDownloadFiles
        '
        Me.cboDownloadFiles.Items.Add("Database.mdb")
        Me.cboDownloadFiles.Items.Add("ServerLog.txt")
        Me.cboDownloadFiles.Items.Add("ErrorLog.txt")
        Me.cboDownloadFiles.Items.Add("Log_DLOG.xml")
        Me.cboDownloadFiles.Items.Add("Log_RSLOG.xml")
        Me.cboDownloadFiles.Location = New System.Drawing.Point(38, 21)
        Me.cboDownloadFiles.Name = "cboDownloadFiles"
        Me.cboDownloadFiles.Size = New System.Drawing.Size(166, 22)
        Me.cboDownloadFiles.TabIndex = 1
        '
        'btnDeleteFile
        '
        Me.btnDeleteFile.Location = New System.Drawing.Point(161, 190)
        Me.btnDeleteFile.Name = "btnDeleteFile"
        Me.btnDeleteFile.Size = New System.Drawing.Size(72, 20)
        Me.btnDeleteFile.TabIndex = 12
        Me.btnDeleteFile.Text = "Delete"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(85, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 20)
        Me.Label8.Text = "Delete file:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSelectUploadFile
        '
        Me.btnSelectUploadFile.Location = New System.Drawing.Point(210, 106)
        Me.btnSelectUploadFile.Name = "btnSelectUploadFile"
        Me.btnSelectUploadFile.Size = New System.Drawing.Size(23, 20)
        Me.btnSelectUploadFile.TabIndex = 8
        Me.btnSelectUploadFile.Text = "..."
        '
        'txtFileUpload
        '
        Me.txtFileUpload.BackColor = System.Drawing.Color.White
        Me.txtFileUpload.Location = New System.Drawing.Point(38, 105)
        Me.txtFileUpload.Name = "txtFileUpload"
        Me.txtFileUpload.ReadOnly = True
        Me.txtFileUpload.Size = New System.Drawing.Size(166, 21)
        Me.txtFileUpload.TabIndex = 7
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(84, 129)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(72, 20)
        Me.btnUpload.TabIndex = 5
        Me.btnUpload.Text = "Upload"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(49, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 20)
        Me.Label7.Text = "Select file to upload:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(84, 46)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(72, 20)
        Me.btnDownload.TabIndex = 2
        Me.btnDownload.Text = "Download"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(49, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(143, 20)
        Me.Label6.Text = "Select file to download:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Admin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.mainMenu1
        Me.Name = "Admin"
        Me.Text = "Admin CTRL"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cboSendingType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSendingType As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDiscoverDevsTimer As System.Windows.Forms.Button
    Friend WithEvents cboDiscoverDevsTimer As System.Windows.Forms.ComboBox
    Friend WithEvents cboRememberDevsTimer As System.Windows.Forms.ComboBox
    Friend WithEvents btnRememberDevsTimer As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDiscoveryLength As System.Windows.Forms.ComboBox
    Friend WithEvents btnDiscoveryLength As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSetServerAddress As System.Windows.Forms.Button
    Friend WithEvents txtServerAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnFindServer As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnLottery As System.Windows.Forms.Button
    Friend WithEvents btnPersonalSend As System.Windows.Forms.Button
    Friend WithEvents btnOrdering As System.Windows.Forms.Button
    Friend WithEvents chkLottery As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonalSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrdering As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents cboDownloadFiles As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSelectUploadFile As System.Windows.Forms.Button
    Friend WithEvents txtFileUpload As System.Windows.Forms.TextBox
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDeleteFileName As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteFile As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsDownload As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSettingsRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents btnRestartReceiving As System.Windows.Forms.Button
    Friend WithEvents btnCampaignSend As System.Windows.Forms.Button
    Friend WithEvents chkCampaignSend As System.Windows.Forms.CheckBox
    Friend WithEvents btnSendingStart As System.Windows.Forms.Button
    Friend WithEvents btnSendingStop As System.Windows.Forms.Button
End Class
