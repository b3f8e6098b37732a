<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountRegister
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
        Me.selectionPanel = New System.Windows.Forms.Panel
        Me.balanceLabel = New System.Windows.Forms.Label
        Me.enableGrouping = New System.Windows.Forms.CheckBox
        Me.dateSel = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.actCmb = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.transactionList = New GFControls.GridListControls.GridList
        Me.DateCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClearedCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CategoryCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PayeeCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AmountCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BalanceAfter = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.registerMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.editItem = New System.Windows.Forms.ToolStripMenuItem
        Me.deleteItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.clearedItem = New System.Windows.Forms.ToolStripMenuItem
        Me.reconciledItem = New System.Windows.Forms.ToolStripMenuItem
        Me.unreconciledItem = New System.Windows.Forms.ToolStripMenuItem
        Me.voidItem = New System.Windows.Forms.ToolStripMenuItem
        Me.selectionPanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.transactionList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.registerMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'selectionPanel
        '
        Me.selectionPanel.Controls.Add(Me.balanceLabel)
        Me.selectionPanel.Controls.Add(Me.enableGrouping)
        Me.selectionPanel.Controls.Add(Me.dateSel)
        Me.selectionPanel.Controls.Add(Me.Label2)
        Me.selectionPanel.Controls.Add(Me.actCmb)
        Me.selectionPanel.Controls.Add(Me.Label1)
        Me.selectionPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.selectionPanel.Location = New System.Drawing.Point(0, 0)
        Me.selectionPanel.Name = "selectionPanel"
        Me.selectionPanel.Size = New System.Drawing.Size(700, 30)
        Me.selectionPanel.TabIndex = 0
        '
        'balanceLabel
        '
        Me.balanceLabel.AutoSize = True
        Me.balanceLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.balanceLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.balanceLabel.Location = New System.Drawing.Point(596, 0)
        Me.balanceLabel.Name = "balanceLabel"
        Me.balanceLabel.Padding = New System.Windows.Forms.Padding(0, 8, 4, 0)
        Me.balanceLabel.Size = New System.Drawing.Size(104, 30)
        Me.balanceLabel.TabIndex = 5
        Me.balanceLabel.Text = "Account Balance:"
        Me.balanceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'enableGrouping
        '
        Me.enableGrouping.AutoSize = True
        Me.enableGrouping.Location = New System.Drawing.Point(382, 7)
        Me.enableGrouping.Name = "enableGrouping"
        Me.enableGrouping.Size = New System.Drawing.Size(55, 17)
        Me.enableGrouping.TabIndex = 4
        Me.enableGrouping.Text = "Group"
        Me.enableGrouping.UseVisualStyleBackColor = True
        '
        'dateSel
        '
        Me.dateSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dateSel.FormattingEnabled = True
        Me.dateSel.Items.AddRange(New Object() {"Current Month", "Last Month", "Last 30 Days", "Last 60 Days", "Last 6 Months", "Last Year", "All Transactions"})
        Me.dateSel.Location = New System.Drawing.Point(255, 5)
        Me.dateSel.Name = "dateSel"
        Me.dateSel.Size = New System.Drawing.Size(120, 21)
        Me.dateSel.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Show:"
        '
        'actCmb
        '
        Me.actCmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.actCmb.FormattingEnabled = True
        Me.actCmb.Location = New System.Drawing.Point(58, 5)
        Me.actCmb.Name = "actCmb"
        Me.actCmb.Size = New System.Drawing.Size(150, 21)
        Me.actCmb.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Account:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 30)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.transactionList)
        Me.SplitContainer1.Size = New System.Drawing.Size(700, 420)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(700, 25)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'transactionList
        '
        Me.transactionList.AllowUserToResizeRows = False
        Me.transactionList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.transactionList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.transactionList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DateCol, Me.NumberCol, Me.ClearedCol, Me.CategoryCol, Me.PayeeCol, Me.AmountCol, Me.BalanceAfter})
        Me.transactionList.ContextMenuStrip = Me.registerMenu
        Me.transactionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.transactionList.Location = New System.Drawing.Point(0, 0)
        Me.transactionList.Name = "transactionList"
        Me.transactionList.Size = New System.Drawing.Size(700, 391)
        Me.transactionList.TabIndex = 0
        '
        'DateCol
        '
        Me.DateCol.DefaultCellStyle.Format = "d"
        Me.DateCol.HeaderText = "Date"
        Me.DateCol.Name = "DateCol"
        Me.DateCol.Width = 80
        '
        'NumberCol
        '
        Me.NumberCol.HeaderText = "Number"
        Me.NumberCol.Name = "NumberCol"
        Me.NumberCol.Width = 90
        '
        'ClearedCol
        '
        Me.ClearedCol.HeaderText = "Status"
        Me.ClearedCol.Name = "ClearedCol"
        Me.ClearedCol.Width = 45
        '
        'CategoryCol
        '
        Me.CategoryCol.HeaderText = "Category"
        Me.CategoryCol.Name = "CategoryCol"
        Me.CategoryCol.Width = 130
        '
        'PayeeCol
        '
        Me.PayeeCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PayeeCol.HeaderText = "Payee"
        Me.PayeeCol.Name = "PayeeCol"
        '
        'AmountCol
        '
        Me.AmountCol.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.AmountCol.DefaultCellStyle.Format = "N2"
        Me.AmountCol.HeaderText = "Amount"
        Me.AmountCol.Name = "AmountCol"
        Me.AmountCol.Width = 90
        '
        'BalanceAfter
        '
        Me.BalanceAfter.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BalanceAfter.DefaultCellStyle.Format = "N2"
        Me.BalanceAfter.HeaderText = "Balance"
        Me.BalanceAfter.Name = "BalanceAfter"
        Me.BalanceAfter.Width = 90
        '
        'registerMenu
        '
        Me.registerMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.editItem, Me.deleteItem, Me.ToolStripSeparator1, Me.clearedItem, Me.reconciledItem, Me.unreconciledItem, Me.voidItem})
        Me.registerMenu.Name = "registerMenu"
        Me.registerMenu.Size = New System.Drawing.Size(190, 142)
        '
        'editItem
        '
        Me.editItem.Name = "editItem"
        Me.editItem.Size = New System.Drawing.Size(189, 22)
        Me.editItem.Text = "Edit Transaction"
        '
        'deleteItem
        '
        Me.deleteItem.Name = "deleteItem"
        Me.deleteItem.Size = New System.Drawing.Size(189, 22)
        Me.deleteItem.Text = "Delete Selected"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'clearedItem
        '
        Me.clearedItem.Name = "clearedItem"
        Me.clearedItem.Size = New System.Drawing.Size(189, 22)
        Me.clearedItem.Text = "Mark Cleared"
        '
        'reconciledItem
        '
        Me.reconciledItem.Name = "reconciledItem"
        Me.reconciledItem.Size = New System.Drawing.Size(189, 22)
        Me.reconciledItem.Text = "Mark Reconciled"
        '
        'unreconciledItem
        '
        Me.unreconciledItem.Name = "unreconciledItem"
        Me.unreconciledItem.Size = New System.Drawing.Size(189, 22)
        Me.unreconciledItem.Text = "Mark Unreconciled"
        '
        'voidItem
        '
        Me.voidItem.Name = "voidItem"
        Me.voidItem.Size = New System.Drawing.Size(189, 22)
        Me.voidItem.Text = "Mark Void"
        '
        'AccountRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.selectionPanel)
        Me.Name = "AccountRegister"
        Me.Size = New System.Drawing.Size(700, 450)
        Me.selectionPanel.ResumeLayout(False)
        Me.selectionPanel.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.transactionList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.registerMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents selectionPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents actCmb As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dateSel As System.Windows.Forms.ComboBox
    Friend WithEvents enableGrouping As System.Windows.Forms.CheckBox
    Friend WithEvents balanceLabel As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents transactionList As GFControls.GridListControls.GridList
    Friend WithEvents DateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClearedCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CategoryCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayeeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceAfter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents registerMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents editItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents clearedItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents reconciledItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents unreconciledItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents voidItem As System.Windows.Forms.ToolStripMenuItem

End Class
