<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionEntryBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransactionEntryBox))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.typeBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.memoBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.numberBox = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.deleteBut = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.amountBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.payeeBox = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cancelBut = New System.Windows.Forms.Button
        Me.saveBut = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.categoryBox = New GFControls.ComboBoxTree
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.categoryBox)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.typeBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.memoBox)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.numberBox)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.deleteBut)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.amountBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.payeeBox)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cancelBut)
        Me.GroupBox1.Controls.Add(Me.saveBut)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.MinimumSize = New System.Drawing.Size(552, 125)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 125)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enter Transaction Details"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.LinkLabel1.Location = New System.Drawing.Point(231, 104)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(117, 13)
        Me.LinkLabel1.TabIndex = 34
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Hide transaction details"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(12, 38)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(111, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.DateTimePicker1, New DevComponents.DotNetBar.SuperTooltipInfo("Date (Required)", "", "The date to record for the transaction.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 45)))
        Me.DateTimePicker1.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Date"
        '
        'typeBox
        '
        Me.typeBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.typeBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.typeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.typeBox.FormattingEnabled = True
        Me.typeBox.Items.AddRange(New Object() {"Withdrawal", "Deposit"})
        Me.typeBox.Location = New System.Drawing.Point(129, 38)
        Me.typeBox.Name = "typeBox"
        Me.typeBox.Size = New System.Drawing.Size(111, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.typeBox, New DevComponents.DotNetBar.SuperTooltipInfo("Income or Expense (Required)", "", "Select whether this transaction is a withdrawal or deposit", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 60)))
        Me.typeBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(126, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Withdrawal or Deposit"
        '
        'memoBox
        '
        Me.memoBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.memoBox.Location = New System.Drawing.Point(285, 65)
        Me.memoBox.Name = "memoBox"
        Me.memoBox.Size = New System.Drawing.Size(261, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.memoBox, New DevComponents.DotNetBar.SuperTooltipInfo("Memo (Optional)", "", "The memo for this transaction.  Normally a few word description of what the tran" & _
                    "saction was for.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 75)))
        Me.memoBox.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(246, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Memo"
        '
        'numberBox
        '
        Me.numberBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.numberBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.numberBox.FormattingEnabled = True
        Me.numberBox.Items.AddRange(New Object() {"<None>", "Next Check #", "ATM", "Draft", "Direct Deposit", "Credit Card", "Adjustment", "Deposit", "Cash", "Interest", "Transfer"})
        Me.numberBox.Location = New System.Drawing.Point(246, 38)
        Me.numberBox.MaxDropDownItems = 15
        Me.numberBox.Name = "numberBox"
        Me.numberBox.Size = New System.Drawing.Size(111, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.numberBox, New DevComponents.DotNetBar.SuperTooltipInfo("Type or Check # (Required)", "", resources.GetString("numberBox.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 110)))
        Me.numberBox.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Category"
        '
        'deleteBut
        '
        Me.deleteBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.deleteBut.BackColor = System.Drawing.SystemColors.Control
        Me.deleteBut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.deleteBut.Location = New System.Drawing.Point(155, 96)
        Me.deleteBut.Name = "deleteBut"
        Me.deleteBut.Size = New System.Drawing.Size(65, 23)
        Me.deleteBut.TabIndex = 9
        Me.deleteBut.Text = "Delete"
        Me.deleteBut.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(382, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Amount"
        '
        'amountBox
        '
        Me.amountBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.amountBox.Location = New System.Drawing.Point(431, 90)
        Me.amountBox.Name = "amountBox"
        Me.amountBox.Size = New System.Drawing.Size(115, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.amountBox, New DevComponents.DotNetBar.SuperTooltipInfo("Amount (Required)", "", "The amount of the transaction.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 65)))
        Me.amountBox.TabIndex = 6
        Me.amountBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(360, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Payee/Description"
        '
        'payeeBox
        '
        Me.payeeBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.payeeBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.payeeBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.payeeBox.FormattingEnabled = True
        Me.payeeBox.Location = New System.Drawing.Point(363, 38)
        Me.payeeBox.MaxDropDownItems = 20
        Me.payeeBox.Name = "payeeBox"
        Me.payeeBox.Size = New System.Drawing.Size(183, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.payeeBox, New DevComponents.DotNetBar.SuperTooltipInfo("Payee/Description (Required)", "", "Enter the name of the payee for this transaction or enter a description.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(250, 60)))
        Me.payeeBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(243, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Type or Check #"
        '
        'cancelBut
        '
        Me.cancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.cancelBut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cancelBut.Location = New System.Drawing.Point(83, 96)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(66, 23)
        Me.cancelBut.TabIndex = 8
        Me.cancelBut.Text = "Cancel"
        Me.cancelBut.UseVisualStyleBackColor = False
        '
        'saveBut
        '
        Me.saveBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.saveBut.BackColor = System.Drawing.SystemColors.Control
        Me.saveBut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.saveBut.Location = New System.Drawing.Point(12, 96)
        Me.saveBut.Name = "saveBut"
        Me.saveBut.Size = New System.Drawing.Size(65, 23)
        Me.saveBut.TabIndex = 7
        Me.saveBut.Text = "Save"
        Me.saveBut.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1020-point_green.png")
        Me.ImageList1.Images.SetKeyName(1, "1019-point_red.png")
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lime, True, True, New System.Drawing.Size(250, 65))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'categoryBox
        '
        Me.categoryBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categoryBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.categoryBox.DisplayMember = "Text"
        Me.categoryBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.categoryBox.FormattingEnabled = True
        Me.categoryBox.IndentWidth = 10
        Me.categoryBox.IntegralHeight = False
        Me.categoryBox.ItemHeight = 15
        Me.categoryBox.Location = New System.Drawing.Point(64, 65)
        Me.categoryBox.MaxDropDownItems = 30
        Me.categoryBox.Name = "categoryBox"
        Me.categoryBox.Size = New System.Drawing.Size(176, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.categoryBox, New DevComponents.DotNetBar.SuperTooltipInfo("Transaction Category", "", resources.GetString("categoryBox.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, True, New System.Drawing.Size(255, 145)))
        Me.categoryBox.TabIndex = 4
        '
        'TransactionEntryBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimumSize = New System.Drawing.Size(558, 133)
        Me.Name = "TransactionEntryBox"
        Me.Size = New System.Drawing.Size(558, 133)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents deleteBut As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents amountBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents payeeBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cancelBut As System.Windows.Forms.Button
    Friend WithEvents saveBut As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numberBox As System.Windows.Forms.ComboBox
    Friend WithEvents memoBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents typeBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents categoryBox As GFControls.ComboBoxTree
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
