<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduledPaymentEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduledPaymentEditor))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.typeBox = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.paymentNamebox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.memoBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.categoryBox = New GFControls.ComboBoxTree
        Me.accountBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.numberBox = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.amountBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.payeeBox = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.alertType = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.alertEveryType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.alertEveryCount = New System.Windows.Forms.NumericUpDown
        Me.donotAlertTwiceCheckbox = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.alertCount = New System.Windows.Forms.NumericUpDown
        Me.alertCheckbox = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.indefinateCheckbox = New System.Windows.Forms.CheckBox
        Me.dueType = New System.Windows.Forms.ComboBox
        Me.dueDateStop = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.dueDateStart = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.dueCount = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.extraHelpButton = New System.Windows.Forms.ToolStripButton
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.alertEveryCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alertCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dueCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(577, 233)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(569, 207)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Payment Details"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.typeBox)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.paymentNamebox)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.memoBox)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.categoryBox)
        Me.GroupBox1.Controls.Add(Me.accountBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.numberBox)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.amountBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.payeeBox)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 167)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enter Transaction Details"
        '
        'typeBox
        '
        Me.typeBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.typeBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.typeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.typeBox.FormattingEnabled = True
        Me.typeBox.Items.AddRange(New Object() {"Withdrawal", "Deposit"})
        Me.typeBox.Location = New System.Drawing.Point(9, 88)
        Me.typeBox.Name = "typeBox"
        Me.typeBox.Size = New System.Drawing.Size(111, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.typeBox, New DevComponents.DotNetBar.SuperTooltipInfo("Income or Expense (Required)", "", "Select whether this transaction is a withdrawal or deposit", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 60)))
        Me.typeBox.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Income or Expense"
        '
        'paymentNamebox
        '
        Me.paymentNamebox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.paymentNamebox.Location = New System.Drawing.Point(9, 43)
        Me.paymentNamebox.Name = "paymentNamebox"
        Me.paymentNamebox.Size = New System.Drawing.Size(189, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.paymentNamebox, New DevComponents.DotNetBar.SuperTooltipInfo("Payment Name (Required)", "", "Enter a unique name to identify this payment.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 50)))
        Me.paymentNamebox.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Transaction Name"
        '
        'memoBox
        '
        Me.memoBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.memoBox.Location = New System.Drawing.Point(243, 134)
        Me.memoBox.Name = "memoBox"
        Me.memoBox.Size = New System.Drawing.Size(190, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.memoBox, New DevComponents.DotNetBar.SuperTooltipInfo("Memo (Optional)", "", "The memo for this transaction.  Normally a few word description of what the trans" & _
                    "action was for.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 85)))
        Me.memoBox.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Memo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Category"
        '
        'categoryBox
        '
        Me.categoryBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categoryBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.categoryBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.categoryBox.FormattingEnabled = True
        Me.categoryBox.IndentWidth = 10
        Me.categoryBox.Location = New System.Drawing.Point(9, 134)
        Me.categoryBox.MaxDropDownItems = 30
        Me.categoryBox.Name = "categoryBox"
        Me.categoryBox.Size = New System.Drawing.Size(228, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.categoryBox, New DevComponents.DotNetBar.SuperTooltipInfo("Category (Optional)", "", resources.GetString("categoryBox.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 85)))
        Me.categoryBox.TabIndex = 5
        '
        'accountBox
        '
        Me.accountBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.accountBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.accountBox.FormattingEnabled = True
        Me.accountBox.Location = New System.Drawing.Point(214, 43)
        Me.accountBox.Name = "accountBox"
        Me.accountBox.Size = New System.Drawing.Size(344, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.accountBox, New DevComponents.DotNetBar.SuperTooltipInfo("Source Account (Required)", "", "The account to apply this payment to.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Note - Scheduled payments are simply reminders of upcoming p" & _
                    "ayments.  No funds are transfered to or from your accounts at any time.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 110)))
        Me.accountBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(211, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Source/Destination Account"
        '
        'numberBox
        '
        Me.numberBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.numberBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.numberBox.FormattingEnabled = True
        Me.numberBox.Items.AddRange(New Object() {"Next Check #", "ATM", "Draft", "Direct Deposit", "Credit Card", "Adjustment", "Deposit", "Cash", "Interest", "Transfer"})
        Me.numberBox.Location = New System.Drawing.Point(126, 88)
        Me.numberBox.Name = "numberBox"
        Me.numberBox.Size = New System.Drawing.Size(111, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.numberBox, New DevComponents.DotNetBar.SuperTooltipInfo("Type or Check #", "", resources.GetString("numberBox.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 110)))
        Me.numberBox.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(436, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Amount"
        '
        'amountBox
        '
        Me.amountBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.amountBox.Location = New System.Drawing.Point(439, 134)
        Me.amountBox.Name = "amountBox"
        Me.amountBox.Size = New System.Drawing.Size(115, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.amountBox, New DevComponents.DotNetBar.SuperTooltipInfo("Amount (Required)", "", "The amount of the transaction", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 50)))
        Me.amountBox.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(240, 72)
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
        Me.payeeBox.Location = New System.Drawing.Point(243, 88)
        Me.payeeBox.Name = "payeeBox"
        Me.payeeBox.Size = New System.Drawing.Size(311, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.payeeBox, New DevComponents.DotNetBar.SuperTooltipInfo("Payee/Description (Required)", "", "Enter the name of the payee for this transaction or enter a description.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 60)))
        Me.payeeBox.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(123, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Type or Check #"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(569, 207)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Frequency and Alerts"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.alertCheckbox)
        Me.GroupBox2.Location = New System.Drawing.Point(245, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 192)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Upcoming Payment Alert Options"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.alertType)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.donotAlertTwiceCheckbox)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.alertCount)
        Me.Panel1.Location = New System.Drawing.Point(5, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(318, 140)
        Me.Panel1.TabIndex = 10
        '
        'alertType
        '
        Me.alertType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.alertType.FormattingEnabled = True
        Me.alertType.Items.AddRange(New Object() {"Minute(s)", "Hour(s)", "Day(s)", "Week(s)", "Month(s)", "Year(s)"})
        Me.alertType.Location = New System.Drawing.Point(73, 17)
        Me.alertType.Name = "alertType"
        Me.alertType.Size = New System.Drawing.Size(121, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.alertType, New DevComponents.DotNetBar.SuperTooltipInfo("Alert me in advance of the payment by...", "", "This allows you to specify how early to alert you about an upcoming payment.  You " & _
                    "can select to be alerted at any time leading up to the payment's due date.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 85)))
        Me.alertType.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.alertEveryType)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.alertEveryCount)
        Me.Panel2.Location = New System.Drawing.Point(0, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(318, 71)
        Me.Panel2.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Alert me every:"
        '
        'alertEveryType
        '
        Me.alertEveryType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.alertEveryType.FormattingEnabled = True
        Me.alertEveryType.Items.AddRange(New Object() {"Minute(s)", "Hour(s)", "Day(s)", "Week(s)", "Month(s)", "Year(s)"})
        Me.alertEveryType.Location = New System.Drawing.Point(73, 45)
        Me.alertEveryType.Name = "alertEveryType"
        Me.alertEveryType.Size = New System.Drawing.Size(121, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.alertEveryType, New DevComponents.DotNetBar.SuperTooltipInfo("How often should you be alerted after...", "", "This lets you indicate how often to continue displaying payment alerts after the f" & _
                    "irst alert was displayed.  ", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 75)))
        Me.alertEveryType.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(274, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Also, how often should you be alerted after the first alert?"
        '
        'alertEveryCount
        '
        Me.alertEveryCount.Location = New System.Drawing.Point(10, 45)
        Me.alertEveryCount.Name = "alertEveryCount"
        Me.alertEveryCount.Size = New System.Drawing.Size(57, 20)
        Me.alertEveryCount.TabIndex = 1
        Me.alertEveryCount.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'donotAlertTwiceCheckbox
        '
        Me.donotAlertTwiceCheckbox.AutoSize = True
        Me.donotAlertTwiceCheckbox.Location = New System.Drawing.Point(10, 121)
        Me.donotAlertTwiceCheckbox.Name = "donotAlertTwiceCheckbox"
        Me.donotAlertTwiceCheckbox.Size = New System.Drawing.Size(168, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.donotAlertTwiceCheckbox, New DevComponents.DotNetBar.SuperTooltipInfo("Only alert me once", "", "Only one alert will be shown for this payment each time it is due.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 60)))
        Me.donotAlertTwiceCheckbox.TabIndex = 2
        Me.donotAlertTwiceCheckbox.Text = "Don't alert me more than once"
        Me.donotAlertTwiceCheckbox.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(191, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Alert me in advance of the payment by:"
        '
        'alertCount
        '
        Me.alertCount.Location = New System.Drawing.Point(10, 17)
        Me.alertCount.Name = "alertCount"
        Me.alertCount.Size = New System.Drawing.Size(57, 20)
        Me.alertCount.TabIndex = 0
        Me.alertCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'alertCheckbox
        '
        Me.alertCheckbox.AutoSize = True
        Me.alertCheckbox.Checked = True
        Me.alertCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.alertCheckbox.Location = New System.Drawing.Point(13, 20)
        Me.alertCheckbox.Name = "alertCheckbox"
        Me.alertCheckbox.Size = New System.Drawing.Size(227, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.alertCheckbox, New DevComponents.DotNetBar.SuperTooltipInfo("Alert me when this payment is approaching", "", "Check this box to receive desktop payment alerts when this payment's due date ap" & _
                    "proaches.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 75)))
        Me.alertCheckbox.TabIndex = 0
        Me.alertCheckbox.Text = "Alert me when this payment is approaching"
        Me.alertCheckbox.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.indefinateCheckbox)
        Me.GroupBox3.Controls.Add(Me.dueType)
        Me.GroupBox3.Controls.Add(Me.dueDateStop)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dueDateStart)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.dueCount)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(231, 192)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Recurring Payment Options"
        '
        'indefinateCheckbox
        '
        Me.indefinateCheckbox.AutoSize = True
        Me.indefinateCheckbox.Checked = True
        Me.indefinateCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.indefinateCheckbox.Location = New System.Drawing.Point(16, 168)
        Me.indefinateCheckbox.Name = "indefinateCheckbox"
        Me.indefinateCheckbox.Size = New System.Drawing.Size(85, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.indefinateCheckbox, New DevComponents.DotNetBar.SuperTooltipInfo("No end date", "", "Check this box to alert you about this payment indefinitely.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 60)))
        Me.indefinateCheckbox.TabIndex = 4
        Me.indefinateCheckbox.Text = "No end date"
        Me.indefinateCheckbox.UseVisualStyleBackColor = True
        '
        'dueType
        '
        Me.dueType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dueType.FormattingEnabled = True
        Me.dueType.Items.AddRange(New Object() {"Day(s)", "Week(s)", "Month(s)", "Year(s)"})
        Me.dueType.Location = New System.Drawing.Point(80, 42)
        Me.dueType.Name = "dueType"
        Me.dueType.Size = New System.Drawing.Size(121, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.dueType, New DevComponents.DotNetBar.SuperTooltipInfo("This payment is due once every...", "", "Enter the frequency of this payment.  If you have to make this payment once every" & _
                    " month, you would select ""1"" from the numeric field, and ""Month(s)"" from the dr" & _
                    "op down box.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 85)))
        Me.dueType.TabIndex = 1
        '
        'dueDateStop
        '
        Me.dueDateStop.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dueDateStop.Location = New System.Drawing.Point(16, 135)
        Me.dueDateStop.Name = "dueDateStop"
        Me.dueDateStop.Size = New System.Drawing.Size(106, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.dueDateStop, New DevComponents.DotNetBar.SuperTooltipInfo("Stop paying on", "", resources.GetString("dueDateStop.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 125)))
        Me.dueDateStop.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Stop paying on:"
        '
        'dueDateStart
        '
        Me.dueDateStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dueDateStart.Location = New System.Drawing.Point(16, 88)
        Me.dueDateStart.Name = "dueDateStart"
        Me.dueDateStart.Size = New System.Drawing.Size(106, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.dueDateStart, New DevComponents.DotNetBar.SuperTooltipInfo("Next payment date", "", "This is the date of this payments next due date.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 60)))
        Me.dueDateStart.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Next payment date:"
        '
        'dueCount
        '
        Me.dueCount.Location = New System.Drawing.Point(16, 42)
        Me.dueCount.Name = "dueCount"
        Me.dueCount.Size = New System.Drawing.Size(57, 20)
        Me.dueCount.TabIndex = 0
        Me.dueCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "This payment is due once every:"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.AutoScroll = True
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(577, 233)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(577, 258)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.SaveToolStripButton, Me.toolStripSeparator, Me.HelpToolStripButton, Me.extraHelpButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(577, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton1.Text = "&Save"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(101, 22)
        Me.SaveToolStripButton.Text = "Save and Close"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'extraHelpButton
        '
        Me.extraHelpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.extraHelpButton.Image = CType(resources.GetObject("extraHelpButton.Image"), System.Drawing.Image)
        Me.extraHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.extraHelpButton.Name = "extraHelpButton"
        Me.extraHelpButton.Size = New System.Drawing.Size(125, 22)
        Me.extraHelpButton.Text = "Turn OFF Extra Help"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Gray, True, True, New System.Drawing.Size(250, 85))
        Me.SuperTooltip1.LicenseKey = "YOUR_DOTNETBAR_LICENSE_KEY"
        '
        'ScheduledPaymentEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 258)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ScheduledPaymentEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transaction Reminder Editor"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.alertEveryCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alertCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dueCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents numberBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents amountBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents payeeBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents donotAlertTwiceCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents alertCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents alertCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dueType As System.Windows.Forms.ComboBox
    Friend WithEvents dueDateStop As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dueDateStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dueCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents alertType As System.Windows.Forms.ComboBox
    Friend WithEvents indefinateCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents alertEveryType As System.Windows.Forms.ComboBox
    Friend WithEvents alertEveryCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents accountBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents categoryBox As GFControls.ComboBoxTree
    Friend WithEvents memoBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents paymentNamebox As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents extraHelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents typeBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
