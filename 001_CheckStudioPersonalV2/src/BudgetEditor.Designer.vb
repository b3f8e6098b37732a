<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BudgetEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BudgetEditor))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.saveButton = New System.Windows.Forms.ToolStripButton
        Me.saveAndCloseButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.helpButton = New System.Windows.Forms.ToolStripButton
        Me.extraHelpButton = New System.Windows.Forms.ToolStripButton
        Me.categoryList = New System.Windows.Forms.ListView
        Me.nameCol = New System.Windows.Forms.ColumnHeader
        Me.typeCol = New System.Windows.Forms.ColumnHeader
        Me.budgeted = New System.Windows.Forms.ColumnHeader
        Me.totalCol = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.budgetName = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.noEndDate = New System.Windows.Forms.CheckBox
        Me.endDate = New System.Windows.Forms.DateTimePicker
        Me.startDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.includedAccounts = New System.Windows.Forms.CheckedListBox
        Me.accountListLabel = New System.Windows.Forms.Label
        Me.frequencyBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.addCategory = New System.Windows.Forms.Button
        Me.editCategory = New System.Windows.Forms.Button
        Me.deleteCategory = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.totalIncomeLabel = New System.Windows.Forms.Label
        Me.totalExpensesLabel = New System.Windows.Forms.Label
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.saveButton, Me.saveAndCloseButton, Me.toolStripSeparator, Me.helpButton, Me.extraHelpButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(624, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'saveButton
        '
        Me.saveButton.Image = CType(resources.GetObject("saveButton.Image"), System.Drawing.Image)
        Me.saveButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.saveButton.Name = "saveButton"
        Me.saveButton.Size = New System.Drawing.Size(51, 22)
        Me.saveButton.Text = "&Save"
        '
        'saveAndCloseButton
        '
        Me.saveAndCloseButton.Image = CType(resources.GetObject("saveAndCloseButton.Image"), System.Drawing.Image)
        Me.saveAndCloseButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.saveAndCloseButton.Name = "saveAndCloseButton"
        Me.saveAndCloseButton.Size = New System.Drawing.Size(101, 22)
        Me.saveAndCloseButton.Text = "Save and Close"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'helpButton
        '
        Me.helpButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.helpButton.Image = CType(resources.GetObject("helpButton.Image"), System.Drawing.Image)
        Me.helpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.helpButton.Name = "helpButton"
        Me.helpButton.Size = New System.Drawing.Size(23, 22)
        Me.helpButton.Text = "He&lp"
        '
        'extraHelpButton
        '
        Me.extraHelpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.extraHelpButton.Image = CType(resources.GetObject("extraHelpButton.Image"), System.Drawing.Image)
        Me.extraHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.extraHelpButton.Name = "extraHelpButton"
        Me.extraHelpButton.Size = New System.Drawing.Size(112, 22)
        Me.extraHelpButton.Text = "Turn OFF Tooltips"
        '
        'categoryList
        '
        Me.categoryList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.categoryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.nameCol, Me.typeCol, Me.budgeted, Me.totalCol})
        Me.categoryList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.categoryList.FullRowSelect = True
        Me.categoryList.GridLines = True
        Me.categoryList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.categoryList.HideSelection = False
        Me.categoryList.Location = New System.Drawing.Point(12, 201)
        Me.categoryList.MultiSelect = False
        Me.categoryList.Name = "categoryList"
        Me.categoryList.Size = New System.Drawing.Size(600, 282)
        Me.categoryList.TabIndex = 6
        Me.categoryList.UseCompatibleStateImageBehavior = False
        Me.categoryList.View = System.Windows.Forms.View.Details
        '
        'nameCol
        '
        Me.nameCol.Text = "Category"
        Me.nameCol.Width = 316
        '
        'typeCol
        '
        Me.typeCol.Text = "Type"
        Me.typeCol.Width = 81
        '
        'budgeted
        '
        Me.budgeted.Text = "Budgeted"
        Me.budgeted.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.budgeted.Width = 93
        '
        'totalCol
        '
        Me.totalCol.Text = "Actual"
        Me.totalCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totalCol.Width = 87
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Budget Name"
        '
        'budgetName
        '
        Me.budgetName.Location = New System.Drawing.Point(84, 24)
        Me.budgetName.Name = "budgetName"
        Me.budgetName.Size = New System.Drawing.Size(203, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.budgetName, New DevComponents.DotNetBar.SuperTooltipInfo("Budget Name", "", "Enter a unique name to help identify this budget." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex. ""Monthly Budget"")", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(260, 60)))
        Me.budgetName.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.noEndDate)
        Me.GroupBox1.Controls.Add(Me.endDate)
        Me.GroupBox1.Controls.Add(Me.startDate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.includedAccounts)
        Me.GroupBox1.Controls.Add(Me.accountListLabel)
        Me.GroupBox1.Controls.Add(Me.frequencyBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.budgetName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 130)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Budget Information"
        '
        'noEndDate
        '
        Me.noEndDate.AutoSize = True
        Me.noEndDate.Location = New System.Drawing.Point(206, 104)
        Me.noEndDate.Name = "noEndDate"
        Me.noEndDate.Size = New System.Drawing.Size(85, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.noEndDate, New DevComponents.DotNetBar.SuperTooltipInfo("No end date", "", "Use this budget indefinitely", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(170, 50)))
        Me.noEndDate.TabIndex = 17
        Me.noEndDate.Text = "No end date"
        Me.noEndDate.UseVisualStyleBackColor = True
        '
        'endDate
        '
        Me.endDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.endDate.Location = New System.Drawing.Point(84, 101)
        Me.endDate.Name = "endDate"
        Me.endDate.Size = New System.Drawing.Size(113, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.endDate, New DevComponents.DotNetBar.SuperTooltipInfo("End Date", "", "The last date to use this budget. After this date, the amount under/over budget" & _
                " will no longer be calculated.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(240, 70)))
        Me.endDate.TabIndex = 16
        '
        'startDate
        '
        Me.startDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.startDate.Location = New System.Drawing.Point(84, 77)
        Me.startDate.Name = "startDate"
        Me.startDate.Size = New System.Drawing.Size(113, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.startDate, New DevComponents.DotNetBar.SuperTooltipInfo("Start Date", "", "The first date to start using this budget.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(230, 50)))
        Me.startDate.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "End Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Start Date"
        '
        'includedAccounts
        '
        Me.includedAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.includedAccounts.FormattingEnabled = True
        Me.includedAccounts.Location = New System.Drawing.Point(389, 39)
        Me.includedAccounts.Name = "includedAccounts"
        Me.includedAccounts.Size = New System.Drawing.Size(205, 79)
        Me.includedAccounts.TabIndex = 12
        '
        'accountListLabel
        '
        Me.accountListLabel.AutoSize = True
        Me.accountListLabel.Location = New System.Drawing.Point(386, 23)
        Me.accountListLabel.Name = "accountListLabel"
        Me.accountListLabel.Size = New System.Drawing.Size(93, 13)
        Me.accountListLabel.TabIndex = 11
        Me.accountListLabel.Text = "Include Accounts:"
        '
        'frequencyBox
        '
        Me.frequencyBox.FormattingEnabled = True
        Me.frequencyBox.Items.AddRange(New Object() {"Daily", "Weekly", "Monthly", "Annually"})
        Me.frequencyBox.Location = New System.Drawing.Point(84, 50)
        Me.frequencyBox.Name = "frequencyBox"
        Me.frequencyBox.Size = New System.Drawing.Size(113, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.frequencyBox, New DevComponents.DotNetBar.SuperTooltipInfo("Frequency", "", "This specifies how often the budget start date is reset. For example, if you are " & _
                "creating a monthly budget with a start date of ""1/1/2007"", the budget will resta" & _
                "rt on the 1st day of every month.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(240, 95)))
        Me.frequencyBox.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Frequency"
        '
        'addCategory
        '
        Me.addCategory.Location = New System.Drawing.Point(12, 172)
        Me.addCategory.Name = "addCategory"
        Me.addCategory.Size = New System.Drawing.Size(108, 23)
        Me.addCategory.TabIndex = 10
        Me.addCategory.Text = "Add Category"
        Me.addCategory.UseVisualStyleBackColor = True
        '
        'editCategory
        '
        Me.editCategory.Location = New System.Drawing.Point(126, 172)
        Me.editCategory.Name = "editCategory"
        Me.editCategory.Size = New System.Drawing.Size(108, 23)
        Me.editCategory.TabIndex = 11
        Me.editCategory.Text = "Edit Category"
        Me.editCategory.UseVisualStyleBackColor = True
        '
        'deleteCategory
        '
        Me.deleteCategory.Location = New System.Drawing.Point(240, 172)
        Me.deleteCategory.Name = "deleteCategory"
        Me.deleteCategory.Size = New System.Drawing.Size(108, 23)
        Me.deleteCategory.TabIndex = 12
        Me.deleteCategory.Text = "Delete Category"
        Me.deleteCategory.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(378, 169)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Total Expenses:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label6.Location = New System.Drawing.Point(509, 169)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Total Income:"
        '
        'totalIncomeLabel
        '
        Me.totalIncomeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.totalIncomeLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalIncomeLabel.ForeColor = System.Drawing.Color.DarkGreen
        Me.totalIncomeLabel.Location = New System.Drawing.Point(496, 185)
        Me.totalIncomeLabel.Name = "totalIncomeLabel"
        Me.totalIncomeLabel.Size = New System.Drawing.Size(110, 13)
        Me.totalIncomeLabel.TabIndex = 15
        Me.totalIncomeLabel.Text = "$0.00"
        Me.totalIncomeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'totalExpensesLabel
        '
        Me.totalExpensesLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.totalExpensesLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalExpensesLabel.ForeColor = System.Drawing.Color.Maroon
        Me.totalExpensesLabel.Location = New System.Drawing.Point(378, 185)
        Me.totalExpensesLabel.Name = "totalExpensesLabel"
        Me.totalExpensesLabel.Size = New System.Drawing.Size(110, 13)
        Me.totalExpensesLabel.TabIndex = 16
        Me.totalExpensesLabel.Text = "$0.00"
        Me.totalExpensesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(250, 80))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'BudgetEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 495)
        Me.Controls.Add(Me.totalExpensesLabel)
        Me.Controls.Add(Me.totalIncomeLabel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.deleteCategory)
        Me.Controls.Add(Me.editCategory)
        Me.Controls.Add(Me.addCategory)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.categoryList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(632, 529)
        Me.Name = "BudgetEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Budget Editor"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents saveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents saveAndCloseButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents helpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents extraHelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents categoryList As System.Windows.Forms.ListView
    Friend WithEvents nameCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents typeCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents budgeted As System.Windows.Forms.ColumnHeader
    Friend WithEvents totalCol As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents budgetName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents noEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents endDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents startDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents includedAccounts As System.Windows.Forms.CheckedListBox
    Friend WithEvents accountListLabel As System.Windows.Forms.Label
    Friend WithEvents frequencyBox As System.Windows.Forms.ComboBox
    Friend WithEvents addCategory As System.Windows.Forms.Button
    Friend WithEvents editCategory As System.Windows.Forms.Button
    Friend WithEvents deleteCategory As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents totalIncomeLabel As System.Windows.Forms.Label
    Friend WithEvents totalExpensesLabel As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
