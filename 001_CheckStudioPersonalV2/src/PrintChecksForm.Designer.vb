<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintChecksForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintChecksForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.designList = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.accountBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.checkList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.canBut = New System.Windows.Forms.Button()
        Me.okBut = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.printPreview = New System.Windows.Forms.Button()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.pageSetup = New System.Windows.Forms.Button()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.listFilter = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.designList)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.accountBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.checkList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 245)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select the checks that you wish to print"
        '
        'designList
        '
        Me.designList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.designList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.designList.FormattingEnabled = True
        Me.designList.Location = New System.Drawing.Point(371, 24)
        Me.designList.Name = "designList"
        Me.designList.Size = New System.Drawing.Size(193, 21)
        Me.designList.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(291, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Check Design"
        '
        'accountBox
        '
        Me.accountBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.accountBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.accountBox.FormattingEnabled = True
        Me.accountBox.Location = New System.Drawing.Point(66, 24)
        Me.accountBox.Name = "accountBox"
        Me.accountBox.Size = New System.Drawing.Size(193, 21)
        Me.accountBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Account"
        '
        'checkList
        '
        Me.checkList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader5, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.checkList.FullRowSelect = True
        Me.checkList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.checkList.HideSelection = False
        Me.checkList.Location = New System.Drawing.Point(7, 51)
        Me.checkList.Name = "checkList"
        Me.checkList.Size = New System.Drawing.Size(557, 186)
        Me.checkList.TabIndex = 0
        Me.checkList.UseCompatibleStateImageBehavior = False
        Me.checkList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Date"
        Me.ColumnHeader1.Width = 76
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Check #"
        Me.ColumnHeader2.Width = 94
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Printed"
        Me.ColumnHeader5.Width = 77
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Payee"
        Me.ColumnHeader3.Width = 283
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Amount"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 99
        '
        'canBut
        '
        Me.canBut.Location = New System.Drawing.Point(507, 263)
        Me.canBut.Name = "canBut"
        Me.canBut.Size = New System.Drawing.Size(75, 23)
        Me.canBut.TabIndex = 1
        Me.canBut.Text = "Close"
        Me.canBut.UseVisualStyleBackColor = True
        '
        'okBut
        '
        Me.okBut.Location = New System.Drawing.Point(12, 292)
        Me.okBut.Name = "okBut"
        Me.okBut.Size = New System.Drawing.Size(75, 23)
        Me.okBut.TabIndex = 2
        Me.okBut.Text = "Print"
        Me.okBut.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'printPreview
        '
        Me.printPreview.Location = New System.Drawing.Point(93, 292)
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
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'pageSetup
        '
        Me.pageSetup.Location = New System.Drawing.Point(12, 263)
        Me.pageSetup.Name = "pageSetup"
        Me.pageSetup.Size = New System.Drawing.Size(156, 23)
        Me.pageSetup.TabIndex = 5
        Me.pageSetup.Text = "Page Setup"
        Me.pageSetup.UseVisualStyleBackColor = True
        '
        'listFilter
        '
        Me.listFilter.AutoSize = True
        Me.listFilter.Checked = True
        Me.listFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.listFilter.Location = New System.Drawing.Point(228, 263)
        Me.listFilter.Name = "listFilter"
        Me.listFilter.Size = New System.Drawing.Size(199, 17)
        Me.listFilter.TabIndex = 6
        Me.listFilter.Text = "Only show checks I have not printed"
        Me.listFilter.UseVisualStyleBackColor = True
        '
        'PrintChecksForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 324)
        Me.Controls.Add(Me.listFilter)
        Me.Controls.Add(Me.pageSetup)
        Me.Controls.Add(Me.printPreview)
        Me.Controls.Add(Me.okBut)
        Me.Controls.Add(Me.canBut)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrintChecksForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Checks to Print"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents canBut As System.Windows.Forms.Button
    Friend WithEvents okBut As System.Windows.Forms.Button
    Friend WithEvents checkList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents accountBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents designList As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents printPreview As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pageSetup As System.Windows.Forms.Button
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents listFilter As System.Windows.Forms.CheckBox
End Class
