<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataFieldWindow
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataFieldWindow))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer Name")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer Address")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer Phone Number")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer Email Address")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer SSN")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer License #")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payer", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Payee Name")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Check Number")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Check Date")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fractional Code")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bank Name")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bank Address")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bank Branch Number")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bank", New System.Windows.Forms.TreeNode() {TreeNode12, TreeNode13, TreeNode14})
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Check Amount")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Written Amount")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Memo")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Signature Images")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Logo Images")
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.tooltipDisplayDelay = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "0"
        TreeNode1.Text = "Payer Name"
        TreeNode2.Name = "1"
        TreeNode2.Text = "Payer Address"
        TreeNode3.Name = "2"
        TreeNode3.Text = "Payer Phone Number"
        TreeNode4.Name = "3"
        TreeNode4.Text = "Payer Email Address"
        TreeNode5.Name = "4"
        TreeNode5.Text = "Payer SSN"
        TreeNode6.Name = "5"
        TreeNode6.Text = "Payer License #"
        TreeNode7.Name = "Node0"
        TreeNode7.Text = "Payer"
        TreeNode8.Name = "6"
        TreeNode8.Text = "Payee Name"
        TreeNode9.Name = "7"
        TreeNode9.Text = "Check Number"
        TreeNode10.Name = "17"
        TreeNode10.Text = "Check Date"
        TreeNode11.Name = "8"
        TreeNode11.Text = "Fractional Code"
        TreeNode12.Name = "9"
        TreeNode12.Text = "Bank Name"
        TreeNode13.Name = "10"
        TreeNode13.Text = "Bank Address"
        TreeNode14.Name = "11"
        TreeNode14.Text = "Bank Branch Number"
        TreeNode15.Name = "Node12"
        TreeNode15.Text = "Bank"
        TreeNode16.Name = "12"
        TreeNode16.Text = "Check Amount"
        TreeNode17.Name = "13"
        TreeNode17.Text = "Written Amount"
        TreeNode18.Name = "14"
        TreeNode18.Text = "Memo"
        TreeNode19.Name = "15"
        TreeNode19.Text = "Signature Images"
        TreeNode20.Name = "16"
        TreeNode20.Text = "Logo Images"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20})
        Me.TreeView1.Size = New System.Drawing.Size(173, 324)
        Me.SuperTooltip1.SetSuperTooltip(Me.TreeView1, New DevComponents.DotNetBar.SuperTooltipInfo("Printable Data Items List", "", resources.GetString("TreeView1.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon, True, True, New System.Drawing.Size(250, 140)))
        Me.TreeView1.TabIndex = 1
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("Printable Data Items", "", resources.GetString("SuperTooltip1.DefaultTooltipSettings"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Lemon)
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'tooltipDisplayDelay
        '
        Me.tooltipDisplayDelay.Interval = 750
        '
        'DataFieldWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(173, 324)
        Me.Controls.Add(Me.TreeView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DataFieldWindow"
        Me.ShowInTaskbar = False
        Me.Text = "Printable Data Items"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents tooltipDisplayDelay As System.Windows.Forms.Timer
End Class
