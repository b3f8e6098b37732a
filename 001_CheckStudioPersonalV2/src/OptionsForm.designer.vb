<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.backupCount = New System.Windows.Forms.NumericUpDown()
        Me.automaticBackup = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.browseBackupFolder = New System.Windows.Forms.Button()
        Me.backupFolder = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.defaultReportPrinters = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.defaultCheckPrinters = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cancelBut = New System.Windows.Forms.Button()
        Me.okBut = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.loginAs = New System.Windows.Forms.ComboBox()
        Me.requireLogin = New System.Windows.Forms.CheckBox()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.GroupBox2.SuspendLayout()
        CType(Me.backupCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.backupCount)
        Me.GroupBox2.Controls.Add(Me.automaticBackup)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.browseBackupFolder)
        Me.GroupBox2.Controls.Add(Me.backupFolder)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(338, 133)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Backup"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(109, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 26)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Maximum number of backups to store" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(0=Unlimited)"
        '
        'backupCount
        '
        Me.backupCount.Location = New System.Drawing.Point(49, 93)
        Me.backupCount.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.backupCount.Name = "backupCount"
        Me.backupCount.Size = New System.Drawing.Size(54, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.backupCount, New DevComponents.DotNetBar.SuperTooltipInfo("Maximum number of backups to store", "", "When Check Studio creates automatic backups, it creates a new backup file each ti" & _
                        "me.  You may want to specify a maximum number of backup files to store so you do" & _
                        "n't run out of hard disk space.  ", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 100)))
        Me.backupCount.TabIndex = 2
        '
        'automaticBackup
        '
        Me.automaticBackup.AutoSize = True
        Me.automaticBackup.Location = New System.Drawing.Point(16, 68)
        Me.automaticBackup.Name = "automaticBackup"
        Me.automaticBackup.Size = New System.Drawing.Size(303, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.automaticBackup, New DevComponents.DotNetBar.SuperTooltipInfo("Automatically backup database when Check Studio closes", "", resources.GetString("automaticBackup.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(330, 85)))
        Me.automaticBackup.TabIndex = 1
        Me.automaticBackup.Text = "Automatically backup database when Check Studio closes"
        Me.automaticBackup.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(172, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Default Backup Destination Folder:"
        '
        'browseBackupFolder
        '
        Me.browseBackupFolder.Location = New System.Drawing.Point(248, 40)
        Me.browseBackupFolder.Name = "browseBackupFolder"
        Me.browseBackupFolder.Size = New System.Drawing.Size(75, 23)
        Me.browseBackupFolder.TabIndex = 0
        Me.browseBackupFolder.Text = "Browse"
        Me.browseBackupFolder.UseVisualStyleBackColor = True
        '
        'backupFolder
        '
        Me.backupFolder.Location = New System.Drawing.Point(16, 42)
        Me.backupFolder.Name = "backupFolder"
        Me.backupFolder.ReadOnly = True
        Me.backupFolder.Size = New System.Drawing.Size(226, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.backupFolder, New DevComponents.DotNetBar.SuperTooltipInfo("Default Backup Destination Folder", "", "This folder is where automatic backups will be stored.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 60)))
        Me.backupFolder.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.defaultReportPrinters)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.defaultCheckPrinters)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 151)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(338, 74)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Printing"
        '
        'defaultReportPrinters
        '
        Me.defaultReportPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.defaultReportPrinters.FormattingEnabled = True
        Me.defaultReportPrinters.Location = New System.Drawing.Point(16, 85)
        Me.defaultReportPrinters.Name = "defaultReportPrinters"
        Me.defaultReportPrinters.Size = New System.Drawing.Size(306, 21)
        Me.defaultReportPrinters.TabIndex = 1
        Me.defaultReportPrinters.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Default printer to use when printing reports:"
        Me.Label3.Visible = False
        '
        'defaultCheckPrinters
        '
        Me.defaultCheckPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.defaultCheckPrinters.FormattingEnabled = True
        Me.defaultCheckPrinters.Location = New System.Drawing.Point(16, 41)
        Me.defaultCheckPrinters.Name = "defaultCheckPrinters"
        Me.defaultCheckPrinters.Size = New System.Drawing.Size(306, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.defaultCheckPrinters, New DevComponents.DotNetBar.SuperTooltipInfo("Default printer to use when printing checks", "", resources.GetString("defaultCheckPrinters.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 125)))
        Me.defaultCheckPrinters.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(212, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Default printer to use when printing checks:"
        '
        'cancelBut
        '
        Me.cancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancelBut.Location = New System.Drawing.Point(275, 327)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(75, 23)
        Me.cancelBut.TabIndex = 1
        Me.cancelBut.Text = "Cancel"
        Me.cancelBut.UseVisualStyleBackColor = True
        '
        'okBut
        '
        Me.okBut.Location = New System.Drawing.Point(194, 327)
        Me.okBut.Name = "okBut"
        Me.okBut.Size = New System.Drawing.Size(75, 23)
        Me.okBut.TabIndex = 0
        Me.okBut.Text = "OK"
        Me.okBut.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.loginAs)
        Me.GroupBox1.Controls.Add(Me.requireLogin)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 231)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(338, 90)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Security"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Auto-login as:"
        '
        'loginAs
        '
        Me.loginAs.FormattingEnabled = True
        Me.loginAs.Location = New System.Drawing.Point(87, 53)
        Me.loginAs.Name = "loginAs"
        Me.loginAs.Size = New System.Drawing.Size(210, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.loginAs, New DevComponents.DotNetBar.SuperTooltipInfo("Auto-login as", "", "Select the user that you want to be automatically logged in when Check Studio sta" & _
                        "rts.  This can be any user in the program.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 70)))
        Me.loginAs.TabIndex = 1
        '
        'requireLogin
        '
        Me.requireLogin.AutoSize = True
        Me.requireLogin.Location = New System.Drawing.Point(16, 23)
        Me.requireLogin.Name = "requireLogin"
        Me.requireLogin.Size = New System.Drawing.Size(258, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.requireLogin, New DevComponents.DotNetBar.SuperTooltipInfo("Require manual login when starting Check Studio", "", "Check this box if you want users to have to manually type in their user ID and pa" & _
                        "ssword when starting Check Studio.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(290, 70)))
        Me.requireLogin.TabIndex = 0
        Me.requireLogin.Text = "Require manual login when starting Check Studio"
        Me.requireLogin.UseVisualStyleBackColor = True
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 150))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'OptionsForm
        '
        Me.AcceptButton = Me.okBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cancelBut
        Me.ClientSize = New System.Drawing.Size(362, 359)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.okBut)
        Me.Controls.Add(Me.cancelBut)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "OptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.backupCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents automaticBackup As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents browseBackupFolder As System.Windows.Forms.Button
    Friend WithEvents backupFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents backupCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents defaultReportPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents defaultCheckPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cancelBut As System.Windows.Forms.Button
    Friend WithEvents okBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents requireLogin As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents loginAs As System.Windows.Forms.ComboBox
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
