<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Beamer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose( _
    ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.cbDevices = New System.Windows.Forms.ComboBox
        Me.btnSend = New System.Windows.Forms.Button
        Me.btnDiscover = New System.Windows.Forms.Button
        Me.LinkLblSelectFile = New System.Windows.Forms.LinkLabel
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.chkToAll = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuBack)
        '
        'mnuBack
        '
        Me.mnuBack.Text = "Back"
        '
        'cbDevices
        '
        Me.cbDevices.Location = New System.Drawing.Point(34, 34)
        Me.cbDevices.Name = "cbDevices"
        Me.cbDevices.Size = New System.Drawing.Size(174, 22)
        Me.cbDevices.TabIndex = 1
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(84, 148)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(72, 20)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "Send"
        '
        'btnDiscover
        '
        Me.btnDiscover.Location = New System.Drawing.Point(84, 8)
        Me.btnDiscover.Name = "btnDiscover"
        Me.btnDiscover.Size = New System.Drawing.Size(72, 20)
        Me.btnDiscover.TabIndex = 3
        Me.btnDiscover.Text = "Discover"
        '
        'LinkLblSelectFile
        '
        Me.LinkLblSelectFile.Location = New System.Drawing.Point(70, 68)
        Me.LinkLblSelectFile.Name = "LinkLblSelectFile"
        Me.LinkLblSelectFile.Size = New System.Drawing.Size(100, 16)
        Me.LinkLblSelectFile.TabIndex = 4
        Me.LinkLblSelectFile.Text = "select file"
        Me.LinkLblSelectFile.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(3, 87)
        Me.txtFilePath.Multiline = True
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(234, 55)
        Me.txtFilePath.TabIndex = 5
        '
        'lstLog
        '
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstLog.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.lstLog.Location = New System.Drawing.Point(0, 178)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(240, 90)
        Me.lstLog.TabIndex = 6
        '
        'chkToAll
        '
        Me.chkToAll.Location = New System.Drawing.Point(162, 148)
        Me.chkToAll.Name = "chkToAll"
        Me.chkToAll.Size = New System.Drawing.Size(75, 20)
        Me.chkToAll.TabIndex = 7
        Me.chkToAll.Text = "to all"
        '
        'Beamer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkToAll)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.txtFilePath)
        Me.Controls.Add(Me.LinkLblSelectFile)
        Me.Controls.Add(Me.btnDiscover)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.cbDevices)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "Beamer"
        Me.Text = "Beamer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbDevices As System.Windows.Forms.ComboBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnDiscover As System.Windows.Forms.Button
    Friend WithEvents LinkLblSelectFile As System.Windows.Forms.LinkLabel
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents mnuBack As System.Windows.Forms.MenuItem
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents chkToAll As System.Windows.Forms.CheckBox
End Class
