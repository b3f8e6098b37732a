<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class budgetCategoryEditor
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.categoryBox = New GFControls.ComboBoxTree()
        Me.amountBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cancelBut = New System.Windows.Forms.Button()
        Me.okBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Category"
        '
        'categoryBox
        '
        Me.categoryBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.categoryBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categoryBox.FormattingEnabled = True
        Me.categoryBox.IndentWidth = 10
        Me.categoryBox.Location = New System.Drawing.Point(111, 16)
        Me.categoryBox.MaxDropDownItems = 30
        Me.categoryBox.Name = "categoryBox"
        Me.categoryBox.Size = New System.Drawing.Size(191, 21)
        Me.categoryBox.TabIndex = 0
        '
        'amountBox
        '
        Me.amountBox.Location = New System.Drawing.Point(111, 43)
        Me.amountBox.Name = "amountBox"
        Me.amountBox.Size = New System.Drawing.Size(100, 20)
        Me.amountBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Budgeted Amount"
        '
        'cancelBut
        '
        Me.cancelBut.Location = New System.Drawing.Point(227, 84)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(75, 23)
        Me.cancelBut.TabIndex = 3
        Me.cancelBut.Text = "Cancel"
        Me.cancelBut.UseVisualStyleBackColor = True
        '
        'okBut
        '
        Me.okBut.Location = New System.Drawing.Point(146, 84)
        Me.okBut.Name = "okBut"
        Me.okBut.Size = New System.Drawing.Size(75, 23)
        Me.okBut.TabIndex = 2
        Me.okBut.Text = "OK"
        Me.okBut.UseVisualStyleBackColor = True
        '
        'budgetCategoryEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 119)
        Me.Controls.Add(Me.okBut)
        Me.Controls.Add(Me.cancelBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.amountBox)
        Me.Controls.Add(Me.categoryBox)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "budgetCategoryEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Budget Category"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents categoryBox As GFControls.ComboBoxTree
    Friend WithEvents amountBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cancelBut As System.Windows.Forms.Button
    Friend WithEvents okBut As System.Windows.Forms.Button
End Class
