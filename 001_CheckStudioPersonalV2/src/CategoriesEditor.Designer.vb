<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CategoriesEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CategoriesEditor))
        Me.closeEditor = New System.Windows.Forms.Button
        Me.editCategory = New System.Windows.Forms.Button
        Me.newCategory = New System.Windows.Forms.Button
        Me.deleteCategory = New System.Windows.Forms.Button
        Me.insertStandardCategories = New System.Windows.Forms.Button
        Me.TreeListView1 = New CheckStudioPersonalV2.TreeListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'closeEditor
        '
        Me.closeEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.closeEditor.Location = New System.Drawing.Point(565, 413)
        Me.closeEditor.Name = "closeEditor"
        Me.closeEditor.Size = New System.Drawing.Size(75, 23)
        Me.closeEditor.TabIndex = 1
        Me.closeEditor.Text = "Close"
        Me.closeEditor.UseVisualStyleBackColor = True
        '
        'editCategory
        '
        Me.editCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.editCategory.Location = New System.Drawing.Point(93, 413)
        Me.editCategory.Name = "editCategory"
        Me.editCategory.Size = New System.Drawing.Size(75, 23)
        Me.editCategory.TabIndex = 2
        Me.editCategory.Text = "Edit"
        Me.editCategory.UseVisualStyleBackColor = True
        '
        'newCategory
        '
        Me.newCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.newCategory.Location = New System.Drawing.Point(12, 413)
        Me.newCategory.Name = "newCategory"
        Me.newCategory.Size = New System.Drawing.Size(75, 23)
        Me.newCategory.TabIndex = 3
        Me.newCategory.Text = "New"
        Me.newCategory.UseVisualStyleBackColor = True
        '
        'deleteCategory
        '
        Me.deleteCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.deleteCategory.Location = New System.Drawing.Point(174, 413)
        Me.deleteCategory.Name = "deleteCategory"
        Me.deleteCategory.Size = New System.Drawing.Size(75, 23)
        Me.deleteCategory.TabIndex = 4
        Me.deleteCategory.Text = "Delete"
        Me.deleteCategory.UseVisualStyleBackColor = True
        '
        'insertStandardCategories
        '
        Me.insertStandardCategories.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.insertStandardCategories.Location = New System.Drawing.Point(406, 413)
        Me.insertStandardCategories.Name = "insertStandardCategories"
        Me.insertStandardCategories.Size = New System.Drawing.Size(153, 23)
        Me.insertStandardCategories.TabIndex = 7
        Me.insertStandardCategories.Text = "Insert Standard Categories"
        Me.insertStandardCategories.UseVisualStyleBackColor = True
        Me.insertStandardCategories.Visible = False
        '
        'TreeListView1
        '
        Me.TreeListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.TreeListView1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeListView1.FullRowSelect = True
        Me.TreeListView1.Location = New System.Drawing.Point(12, 12)
        Me.TreeListView1.Name = "TreeListView1"
        Me.TreeListView1.OwnerDraw = True
        Me.TreeListView1.Size = New System.Drawing.Size(628, 395)
        Me.TreeListView1.TabIndex = 6
        Me.TreeListView1.UseCompatibleStateImageBehavior = False
        Me.TreeListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Category"
        Me.ColumnHeader1.Width = 270
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 127
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Balance"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 104
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Total"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 107
        '
        'CategoriesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 445)
        Me.Controls.Add(Me.insertStandardCategories)
        Me.Controls.Add(Me.TreeListView1)
        Me.Controls.Add(Me.deleteCategory)
        Me.Controls.Add(Me.newCategory)
        Me.Controls.Add(Me.editCategory)
        Me.Controls.Add(Me.closeEditor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CategoriesEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Categories Editor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents closeEditor As System.Windows.Forms.Button
    Friend WithEvents editCategory As System.Windows.Forms.Button
    Friend WithEvents newCategory As System.Windows.Forms.Button
    Friend WithEvents deleteCategory As System.Windows.Forms.Button
    Friend WithEvents TreeListView1 As CheckStudioPersonalV2.TreeListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents insertStandardCategories As System.Windows.Forms.Button
End Class
