<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaperInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaperInfo))
        Me.Label1 = New System.Windows.Forms.Label
        Me.paperBox = New System.Windows.Forms.ComboBox
        Me.checkWidthBox = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.checkHeightBox = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.offsetTopBox = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.offsetLeftBox = New System.Windows.Forms.NumericUpDown
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.landscapeRadio = New System.Windows.Forms.RadioButton
        Me.portraitRadio = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.designNameBox = New System.Windows.Forms.TextBox
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        CType(Me.checkWidthBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.checkHeightBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.offsetTopBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.offsetLeftBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Checks/Page"
        '
        'paperBox
        '
        Me.paperBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.paperBox.FormattingEnabled = True
        Me.paperBox.Items.AddRange(New Object() {"1 Check", "2 Checks", "3 Checks", "4 Checks", "5 Checks"})
        Me.paperBox.Location = New System.Drawing.Point(86, 18)
        Me.paperBox.Name = "paperBox"
        Me.paperBox.Size = New System.Drawing.Size(120, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.paperBox, New DevComponents.DotNetBar.SuperTooltipInfo("Checks/Page", "", "This specifies the number of checks that are on each sheet of your check paper.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 60)))
        Me.paperBox.TabIndex = 1
        '
        'checkWidthBox
        '
        Me.checkWidthBox.DecimalPlaces = 2
        Me.checkWidthBox.Increment = New Decimal(New Integer() {125, 0, 0, 196608})
        Me.checkWidthBox.Location = New System.Drawing.Point(48, 23)
        Me.checkWidthBox.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.checkWidthBox.Minimum = New Decimal(New Integer() {575, 0, 0, 131072})
        Me.checkWidthBox.Name = "checkWidthBox"
        Me.checkWidthBox.Size = New System.Drawing.Size(52, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.checkWidthBox, New DevComponents.DotNetBar.SuperTooltipInfo("Width", "", "This is the width of the actual checks when torn from the check paper.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 60)))
        Me.checkWidthBox.TabIndex = 3
        Me.checkWidthBox.Value = New Decimal(New Integer() {65, 0, 0, 65536})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.checkHeightBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.checkWidthBox)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 49)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Check Size"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(110, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Height"
        '
        'checkHeightBox
        '
        Me.checkHeightBox.DecimalPlaces = 2
        Me.checkHeightBox.Increment = New Decimal(New Integer() {125, 0, 0, 196608})
        Me.checkHeightBox.Location = New System.Drawing.Point(154, 23)
        Me.checkHeightBox.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.checkHeightBox.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.checkHeightBox.Name = "checkHeightBox"
        Me.checkHeightBox.Size = New System.Drawing.Size(52, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.checkHeightBox, New DevComponents.DotNetBar.SuperTooltipInfo("Height", "", "This is the height of the actual checks when torn from the check paper.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 60)))
        Me.checkHeightBox.TabIndex = 5
        Me.checkHeightBox.Value = New Decimal(New Integer() {275, 0, 0, 131072})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Width"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.offsetTopBox)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.offsetLeftBox)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 167)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(215, 48)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Offset"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(122, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Top"
        '
        'offsetTopBox
        '
        Me.offsetTopBox.DecimalPlaces = 2
        Me.offsetTopBox.Increment = New Decimal(New Integer() {125, 0, 0, 196608})
        Me.offsetTopBox.Location = New System.Drawing.Point(154, 23)
        Me.offsetTopBox.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.offsetTopBox.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.offsetTopBox.Name = "offsetTopBox"
        Me.offsetTopBox.Size = New System.Drawing.Size(52, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.offsetTopBox, New DevComponents.DotNetBar.SuperTooltipInfo("Top Offset", "", "This is the distance from the top edge of the paper to the top edge of the first " & _
                        "check on the check paper.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 75)))
        Me.offsetTopBox.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Left"
        '
        'offsetLeftBox
        '
        Me.offsetLeftBox.DecimalPlaces = 2
        Me.offsetLeftBox.Increment = New Decimal(New Integer() {125, 0, 0, 196608})
        Me.offsetLeftBox.Location = New System.Drawing.Point(48, 23)
        Me.offsetLeftBox.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.offsetLeftBox.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.offsetLeftBox.Name = "offsetLeftBox"
        Me.offsetLeftBox.Size = New System.Drawing.Size(52, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.offsetLeftBox, New DevComponents.DotNetBar.SuperTooltipInfo("Left Offset", "", "This is the distance from the left edge of the paper to the left edge of the check" & _
                        "s on your check paper.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 75)))
        Me.offsetLeftBox.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.landscapeRadio)
        Me.GroupBox3.Controls.Add(Me.portraitRadio)
        Me.GroupBox3.Controls.Add(Me.paperBox)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 35)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(215, 71)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Paper Information"
        '
        'landscapeRadio
        '
        Me.landscapeRadio.AutoSize = True
        Me.landscapeRadio.Location = New System.Drawing.Point(128, 45)
        Me.landscapeRadio.Name = "landscapeRadio"
        Me.landscapeRadio.Size = New System.Drawing.Size(78, 17)
        Me.landscapeRadio.TabIndex = 1
        Me.landscapeRadio.Text = "Landscape"
        Me.landscapeRadio.UseVisualStyleBackColor = True
        '
        'portraitRadio
        '
        Me.portraitRadio.AutoSize = True
        Me.portraitRadio.Checked = True
        Me.portraitRadio.Location = New System.Drawing.Point(64, 45)
        Me.portraitRadio.Name = "portraitRadio"
        Me.portraitRadio.Size = New System.Drawing.Size(58, 17)
        Me.portraitRadio.TabIndex = 0
        Me.portraitRadio.TabStop = True
        Me.portraitRadio.Text = "Portrait"
        Me.portraitRadio.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Design Name"
        '
        'designNameBox
        '
        Me.designNameBox.Location = New System.Drawing.Point(98, 6)
        Me.designNameBox.Name = "designNameBox"
        Me.designNameBox.Size = New System.Drawing.Size(120, 20)
        Me.designNameBox.TabIndex = 8
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("Checks/Page", "", "This specifies the number of checks that are on each sheet of your check paper.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 60))
        Me.SuperTooltip1.IgnoreFormActiveState = True
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'PaperInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(238, 227)
        Me.Controls.Add(Me.designNameBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PaperInfo"
        Me.ShowInTaskbar = False
        Me.Text = "Design Information"
        Me.TopMost = True
        CType(Me.checkWidthBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.checkHeightBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.offsetTopBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.offsetLeftBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents checkWidthBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents checkHeightBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents offsetTopBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents offsetLeftBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents paperBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents landscapeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents portraitRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents designNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
