<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CategoryEditBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CategoryEditBox))
        Me.Label1 = New System.Windows.Forms.Label
        Me.nameBox = New System.Windows.Forms.TextBox
        Me.cancelBut = New System.Windows.Forms.Button
        Me.okBut = New System.Windows.Forms.Button
        Me.expenseCategory = New System.Windows.Forms.RadioButton
        Me.incomeCategory = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.categoryBox = New GFControls.ComboBoxTree
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'nameBox
        '
        Me.nameBox.Location = New System.Drawing.Point(78, 12)
        Me.nameBox.Name = "nameBox"
        Me.nameBox.Size = New System.Drawing.Size(199, 20)
        Me.nameBox.TabIndex = 0
        '
        'cancelBut
        '
        Me.cancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cancelBut.Location = New System.Drawing.Point(202, 105)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(75, 23)
        Me.cancelBut.TabIndex = 5
        Me.cancelBut.Text = "Cancel"
        Me.cancelBut.UseVisualStyleBackColor = True
        '
        'okBut
        '
        Me.okBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.okBut.Location = New System.Drawing.Point(121, 105)
        Me.okBut.Name = "okBut"
        Me.okBut.Size = New System.Drawing.Size(75, 23)
        Me.okBut.TabIndex = 4
        Me.okBut.Text = "OK"
        Me.okBut.UseVisualStyleBackColor = True
        '
        'expenseCategory
        '
        Me.expenseCategory.AutoSize = True
        Me.expenseCategory.Checked = True
        Me.expenseCategory.Location = New System.Drawing.Point(78, 65)
        Me.expenseCategory.Name = "expenseCategory"
        Me.expenseCategory.Size = New System.Drawing.Size(66, 17)
        Me.expenseCategory.TabIndex = 2
        Me.expenseCategory.TabStop = True
        Me.expenseCategory.Text = "Expense"
        Me.expenseCategory.UseVisualStyleBackColor = True
        '
        'incomeCategory
        '
        Me.incomeCategory.AutoSize = True
        Me.incomeCategory.Location = New System.Drawing.Point(161, 65)
        Me.incomeCategory.Name = "incomeCategory"
        Me.incomeCategory.Size = New System.Drawing.Size(60, 17)
        Me.incomeCategory.TabIndex = 3
        Me.incomeCategory.Text = "Income"
        Me.incomeCategory.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Child of"
        '
        'categoryBox
        '
        Me.categoryBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.categoryBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categoryBox.FormattingEnabled = True
        Me.categoryBox.IndentWidth = 10
        Me.categoryBox.Location = New System.Drawing.Point(78, 38)
        Me.categoryBox.MaxDropDownItems = 30
        Me.categoryBox.Name = "categoryBox"
        Me.categoryBox.Size = New System.Drawing.Size(199, 21)
        Me.categoryBox.TabIndex = 1
        '
        'CategoryEditBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(289, 140)
        Me.ControlBox = False
        Me.Controls.Add(Me.categoryBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.okBut)
        Me.Controls.Add(Me.cancelBut)
        Me.Controls.Add(Me.incomeCategory)
        Me.Controls.Add(Me.expenseCategory)
        Me.Controls.Add(Me.nameBox)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CategoryEditBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editing Category"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nameBox As System.Windows.Forms.TextBox
    Friend WithEvents cancelBut As System.Windows.Forms.Button
    Friend WithEvents okBut As System.Windows.Forms.Button
    Friend WithEvents expenseCategory As System.Windows.Forms.RadioButton
    Friend WithEvents incomeCategory As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents categoryBox As GFControls.ComboBoxTree
End Class
