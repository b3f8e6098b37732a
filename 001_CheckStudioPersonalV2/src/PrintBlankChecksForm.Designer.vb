<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintBlankChecksForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintBlankChecksForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.checkCount = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.designBox = New System.Windows.Forms.ComboBox
        Me.accountBox = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cancelBut = New System.Windows.Forms.Button
        Me.continueBut = New System.Windows.Forms.Button
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.printPreview = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.pageSetup = New System.Windows.Forms.Button
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.GroupBox1.SuspendLayout()
        CType(Me.checkCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.checkCount)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.designBox)
        Me.GroupBox1.Controls.Add(Me.accountBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(310, 101)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Blank Check Information"
        '
        'checkCount
        '
        Me.checkCount.Location = New System.Drawing.Point(171, 74)
        Me.checkCount.Name = "checkCount"
        Me.checkCount.Size = New System.Drawing.Size(58, 20)
        Me.checkCount.TabIndex = 5
        Me.checkCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Number of blank checks to print:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Check Design"
        '
        'designBox
        '
        Me.designBox.FormattingEnabled = True
        Me.designBox.Location = New System.Drawing.Point(88, 47)
        Me.designBox.Name = "designBox"
        Me.designBox.Size = New System.Drawing.Size(216, 21)
        Me.designBox.TabIndex = 2
        '
        'accountBox
        '
        Me.accountBox.FormattingEnabled = True
        Me.accountBox.Location = New System.Drawing.Point(88, 20)
        Me.accountBox.Name = "accountBox"
        Me.accountBox.Size = New System.Drawing.Size(216, 21)
        Me.accountBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Account"
        '
        'cancelBut
        '
        Me.cancelBut.Location = New System.Drawing.Point(248, 119)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(75, 23)
        Me.cancelBut.TabIndex = 1
        Me.cancelBut.Text = "Close"
        Me.cancelBut.UseVisualStyleBackColor = True
        '
        'continueBut
        '
        Me.continueBut.Location = New System.Drawing.Point(12, 148)
        Me.continueBut.Name = "continueBut"
        Me.continueBut.Size = New System.Drawing.Size(75, 23)
        Me.continueBut.TabIndex = 2
        Me.continueBut.Text = "Print"
        Me.continueBut.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'printPreview
        '
        Me.printPreview.Location = New System.Drawing.Point(93, 148)
        Me.printPreview.Name = "printPreview"
        Me.printPreview.Size = New System.Drawing.Size(75, 23)
        Me.printPreview.TabIndex = 3
        Me.printPreview.Text = "Preview"
        Me.printPreview.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(398, 298)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'pageSetup
        '
        Me.pageSetup.Location = New System.Drawing.Point(12, 119)
        Me.pageSetup.Name = "pageSetup"
        Me.pageSetup.Size = New System.Drawing.Size(156, 23)
        Me.pageSetup.TabIndex = 4
        Me.pageSetup.Text = "Page Setup"
        Me.pageSetup.UseVisualStyleBackColor = True
        '
        'PrintBlankChecksForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 180)
        Me.Controls.Add(Me.pageSetup)
        Me.Controls.Add(Me.printPreview)
        Me.Controls.Add(Me.continueBut)
        Me.Controls.Add(Me.cancelBut)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrintBlankChecksForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Blank Checks"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.checkCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents designBox As System.Windows.Forms.ComboBox
    Friend WithEvents accountBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cancelBut As System.Windows.Forms.Button
    Friend WithEvents continueBut As System.Windows.Forms.Button
    Friend WithEvents checkCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents printPreview As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pageSetup As System.Windows.Forms.Button
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog

End Class
