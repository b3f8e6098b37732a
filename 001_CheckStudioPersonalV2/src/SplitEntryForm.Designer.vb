<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplitEntryForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.amountBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.canBut = New System.Windows.Forms.Button()
        Me.doneBut = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.categoryBox = New GFControls.ComboBoxTree()
        Me.delBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.addbut = New System.Windows.Forms.Button()
        Me.splitList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.amountBox)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.canBut)
        Me.GroupBox1.Controls.Add(Me.doneBut)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.categoryBox)
        Me.GroupBox1.Controls.Add(Me.delBut)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.addbut)
        Me.GroupBox1.Controls.Add(Me.splitList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(427, 216)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Split/Multiple Category Transaction Entry"
        '
        'amountBox
        '
        Me.amountBox.Location = New System.Drawing.Point(225, 34)
        Me.amountBox.Name = "amountBox"
        Me.amountBox.Size = New System.Drawing.Size(110, 20)
        Me.amountBox.TabIndex = 8
        Me.amountBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(140, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 21)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Total Amount $999"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'canBut
        '
        Me.canBut.Location = New System.Drawing.Point(341, 166)
        Me.canBut.Name = "canBut"
        Me.canBut.Size = New System.Drawing.Size(75, 23)
        Me.canBut.TabIndex = 1
        Me.canBut.Text = "Cancel"
        Me.canBut.UseVisualStyleBackColor = True
        '
        'doneBut
        '
        Me.doneBut.Location = New System.Drawing.Point(341, 137)
        Me.doneBut.Name = "doneBut"
        Me.doneBut.Size = New System.Drawing.Size(75, 23)
        Me.doneBut.TabIndex = 2
        Me.doneBut.Text = "Done"
        Me.doneBut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(292, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Amount"
        '
        'categoryBox
        '
        Me.categoryBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categoryBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.categoryBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.categoryBox.FormattingEnabled = True
        Me.categoryBox.IndentWidth = 10
        Me.categoryBox.Location = New System.Drawing.Point(6, 34)
        Me.categoryBox.MaxDropDownItems = 30
        Me.categoryBox.Name = "categoryBox"
        Me.categoryBox.Size = New System.Drawing.Size(212, 21)
        Me.categoryBox.TabIndex = 4
        '
        'delBut
        '
        Me.delBut.Location = New System.Drawing.Point(341, 61)
        Me.delBut.Name = "delBut"
        Me.delBut.Size = New System.Drawing.Size(75, 23)
        Me.delBut.TabIndex = 2
        Me.delBut.Text = "Delete"
        Me.delBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Category"
        '
        'addbut
        '
        Me.addbut.Location = New System.Drawing.Point(341, 32)
        Me.addbut.Name = "addbut"
        Me.addbut.Size = New System.Drawing.Size(75, 23)
        Me.addbut.TabIndex = 1
        Me.addbut.Text = "Add"
        Me.addbut.UseVisualStyleBackColor = True
        '
        'splitList
        '
        Me.splitList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.splitList.Location = New System.Drawing.Point(6, 60)
        Me.splitList.Name = "splitList"
        Me.splitList.Size = New System.Drawing.Size(329, 129)
        Me.splitList.TabIndex = 0
        Me.splitList.UseCompatibleStateImageBehavior = False
        Me.splitList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Category Name"
        Me.ColumnHeader1.Width = 206
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Amount"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 119
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(12, 231)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(411, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "NOTE: The total amount shown here should match the total amount of the transactio" & _
            "n"
        '
        'SplitEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 253)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SplitEntryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Split Entry Form"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents canBut As System.Windows.Forms.Button
    Friend WithEvents doneBut As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents categoryBox As GFControls.ComboBoxTree
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents delBut As System.Windows.Forms.Button
    Friend WithEvents addbut As System.Windows.Forms.Button
    Friend WithEvents splitList As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents amountBox As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
