<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelbeFen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelbeFen))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuServerConnect = New System.Windows.Forms.MenuItem()
        Me.mnuServerDisconnect = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuCmdReadFileList = New System.Windows.Forms.MenuItem()
        Me.mnuCmdRefreshFileList = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuCmdDownloadFile = New System.Windows.Forms.MenuItem()
        Me.mnuCmdOpenFile = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuChat = New System.Windows.Forms.MenuItem()
        Me.mnuBeamer = New System.Windows.Forms.MenuItem()
        Me.mnuSuperBeamer = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuServerAdminControl = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.mnuRSSI = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuRegister = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.lstFileList = New System.Windows.Forms.ListBox()
        Me.ofdFileToBeam = New System.Windows.Forms.OpenFileDialog()
        Me.btnChat = New System.Windows.Forms.Button()
        Me.txtChat = New System.Windows.Forms.TextBox()
        Me.lblHistory = New System.Windows.Forms.Label()
        Me.lstChatBox = New System.Windows.Forms.ListBox()
        Me.pboChat = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem4)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem6)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        Me.MainMenu1.MenuItems.Add(Me.mnuExit)
        '
        'MenuItem4
        '
        Me.MenuItem4.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem4.MenuItems.Add(Me.mnuChat)
        Me.MenuItem4.MenuItems.Add(Me.mnuBeamer)
        Me.MenuItem4.MenuItems.Add(Me.mnuSuperBeamer)
        Me.MenuItem4.Text = "Commands "
        '
        'MenuItem7
        '
        Me.MenuItem7.MenuItems.Add(Me.mnuServerConnect)
        Me.MenuItem7.MenuItems.Add(Me.mnuServerDisconnect)
        Me.MenuItem7.Text = "Server"
        '
        'mnuServerConnect
        '
        Me.mnuServerConnect.Text = "Connect"
        '
        'mnuServerDisconnect
        '
        Me.mnuServerDisconnect.Text = "Disconnect"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.MenuItems.Add(Me.mnuCmdReadFileList)
        Me.MenuItem8.MenuItems.Add(Me.mnuCmdRefreshFileList)
        Me.MenuItem8.Text = "File list"
        '
        'mnuCmdReadFileList
        '
        Me.mnuCmdReadFileList.Text = "Download"
        '
        'mnuCmdRefreshFileList
        '
        Me.mnuCmdRefreshFileList.Text = "Refresh"
        '
        'MenuItem9
        '
        Me.MenuItem9.MenuItems.Add(Me.mnuCmdDownloadFile)
        Me.MenuItem9.MenuItems.Add(Me.mnuCmdOpenFile)
        Me.MenuItem9.Text = "File"
        '
        'mnuCmdDownloadFile
        '
        Me.mnuCmdDownloadFile.Text = "Download"
        '
        'mnuCmdOpenFile
        '
        Me.mnuCmdOpenFile.Text = "Open"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "-"
        '
        'mnuChat
        '
        Me.mnuChat.Text = "Chat"
        '
        'mnuBeamer
        '
        Me.mnuBeamer.Text = "Beamer"
        '
        'mnuSuperBeamer
        '
        Me.mnuSuperBeamer.Text = "Super Beamer"
        '
        'MenuItem6
        '
        Me.MenuItem6.MenuItems.Add(Me.mnuServerAdminControl)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem12)
        Me.MenuItem6.MenuItems.Add(Me.mnuRSSI)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem1)
        Me.MenuItem6.MenuItems.Add(Me.mnuOptions)
        Me.MenuItem6.Text = "Tools "
        '
        'mnuServerAdminControl
        '
        Me.mnuServerAdminControl.Text = "Admin CTRL"
        '
        'MenuItem12
        '
        Me.MenuItem12.Text = "-"
        '
        'mnuRSSI
        '
        Me.mnuRSSI.Text = "Locator"
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "-"
        '
        'mnuOptions
        '
        Me.mnuOptions.Text = "Options"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.mnuAbout)
        Me.MenuItem2.MenuItems.Add(Me.mnuRegister)
        Me.MenuItem2.Text = "Help "
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'mnuRegister
        '
        Me.mnuRegister.Text = "Register"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "Exit"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(240, 22)
        Me.StatusBar1.Text = "StatusBar1"
        '
        'lstFileList
        '
        Me.lstFileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFileList.Location = New System.Drawing.Point(0, 0)
        Me.lstFileList.Name = "lstFileList"
        Me.lstFileList.Size = New System.Drawing.Size(240, 240)
        Me.lstFileList.TabIndex = 6
        '
        'ofdFileToBeam
        '
        Me.ofdFileToBeam.Filter = "AllFiles|*.*"
        '
        'btnChat
        '
        Me.btnChat.Location = New System.Drawing.Point(165, 63)
        Me.btnChat.Name = "btnChat"
        Me.btnChat.Size = New System.Drawing.Size(72, 20)
        Me.btnChat.TabIndex = 8
        Me.btnChat.Text = "CHAT"
        Me.btnChat.Visible = False
        '
        'txtChat
        '
        Me.txtChat.Location = New System.Drawing.Point(3, 36)
        Me.txtChat.Name = "txtChat"
        Me.txtChat.Size = New System.Drawing.Size(234, 21)
        Me.txtChat.TabIndex = 9
        Me.txtChat.Visible = False
        '
        'lblHistory
        '
        Me.lblHistory.Location = New System.Drawing.Point(3, 89)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.Size = New System.Drawing.Size(100, 15)
        Me.lblHistory.Text = "history:"
        Me.lblHistory.Visible = False
        '
        'lstChatBox
        '
        Me.lstChatBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstChatBox.Location = New System.Drawing.Point(0, 104)
        Me.lstChatBox.Name = "lstChatBox"
        Me.lstChatBox.Size = New System.Drawing.Size(240, 142)
        Me.lstChatBox.TabIndex = 12
        Me.lstChatBox.Visible = False
        '
        'pboChat
        '
        Me.pboChat.Image = CType(resources.GetObject("pboChat.Image"), System.Drawing.Image)
        Me.pboChat.Location = New System.Drawing.Point(205, 3)
        Me.pboChat.Name = "pboChat"
        Me.pboChat.Size = New System.Drawing.Size(32, 32)
        Me.pboChat.Visible = False
        '
        'SelbeFen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.pboChat)
        Me.Controls.Add(Me.lstChatBox)
        Me.Controls.Add(Me.lblHistory)
        Me.Controls.Add(Me.txtChat)
        Me.Controls.Add(Me.btnChat)
        Me.Controls.Add(Me.lstFileList)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.Name = "SelbeFen"
        Me.Text = "SelbeFen"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuServerConnect As System.Windows.Forms.MenuItem
    Friend WithEvents mnuServerDisconnect As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCmdReadFileList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCmdRefreshFileList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCmdDownloadFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCmdOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents lstFileList As System.Windows.Forms.ListBox
    Friend WithEvents ofdFileToBeam As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChat As System.Windows.Forms.MenuItem
    Friend WithEvents btnChat As System.Windows.Forms.Button
    Friend WithEvents txtChat As System.Windows.Forms.TextBox
    Friend WithEvents lblHistory As System.Windows.Forms.Label
    Friend WithEvents lstChatBox As System.Windows.Forms.ListBox
    Friend WithEvents pboChat As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBeamer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSuperBeamer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuServerAdminControl As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRSSI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
End Class
