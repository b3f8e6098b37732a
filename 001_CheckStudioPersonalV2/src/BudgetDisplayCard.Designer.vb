<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BudgetDisplayCard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BudgetDisplayCard))
        Me.HeaderContainer = New TD.Eyefinder.HeaderControl
        Me.ProgressBarX2 = New CheckStudioPersonalV2.ProgressBarXReal
        Me.ProgressBarX1 = New CheckStudioPersonalV2.ProgressBarXReal
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.deleteLink = New System.Windows.Forms.LinkLabel
        Me.editLink = New System.Windows.Forms.LinkLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HeaderContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderContainer
        '
        Me.HeaderContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.HeaderContainer.Controls.Add(Me.ProgressBarX2)
        Me.HeaderContainer.Controls.Add(Me.ProgressBarX1)
        Me.HeaderContainer.Controls.Add(Me.Label2)
        Me.HeaderContainer.Controls.Add(Me.Label1)
        Me.HeaderContainer.Controls.Add(Me.deleteLink)
        Me.HeaderContainer.Controls.Add(Me.editLink)
        Me.HeaderContainer.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderContainer.HeaderStyle = TD.Eyefinder.HeaderStyle.Header1
        Me.HeaderContainer.Location = New System.Drawing.Point(3, 2)
        Me.HeaderContainer.Name = "HeaderContainer"
        Me.HeaderContainer.Size = New System.Drawing.Size(252, 126)
        Me.HeaderContainer.TabIndex = 1
        '
        'ProgressBarX2
        '
        Me.ProgressBarX2.ForeColor = System.Drawing.Color.White
        Me.ProgressBarX2.GradientStart = System.Drawing.Color.ForestGreen
        Me.ProgressBarX2.GradientStop = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.ProgressBarX2.Image = CType(resources.GetObject("ProgressBarX2.Image"), System.Drawing.Image)
        Me.ProgressBarX2.Location = New System.Drawing.Point(3, 83)
        Me.ProgressBarX2.Name = "ProgressBarX2"
        Me.ProgressBarX2.OverBudget = False
        Me.ProgressBarX2.Size = New System.Drawing.Size(245, 16)
        Me.ProgressBarX2.TabIndex = 16
        Me.ProgressBarX2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ProgressBarX2.TextVisible = True
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.ForeColor = System.Drawing.Color.White
        Me.ProgressBarX1.GradientStart = System.Drawing.Color.Maroon
        Me.ProgressBarX1.GradientStop = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProgressBarX1.Image = CType(resources.GetObject("ProgressBarX1.Image"), System.Drawing.Image)
        Me.ProgressBarX1.Location = New System.Drawing.Point(3, 41)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.OverBudget = False
        Me.ProgressBarX1.Size = New System.Drawing.Size(245, 16)
        Me.ProgressBarX1.TabIndex = 15
        Me.ProgressBarX1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ProgressBarX1.TextVisible = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label2.Location = New System.Drawing.Point(3, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Budgeted Income:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(3, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Budgeted Expenses:"
        '
        'deleteLink
        '
        Me.deleteLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deleteLink.AutoSize = True
        Me.deleteLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteLink.Location = New System.Drawing.Point(210, 113)
        Me.deleteLink.Name = "deleteLink"
        Me.deleteLink.Size = New System.Drawing.Size(38, 13)
        Me.deleteLink.TabIndex = 8
        Me.deleteLink.TabStop = True
        Me.deleteLink.Text = "Delete"
        '
        'editLink
        '
        Me.editLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.editLink.AutoSize = True
        Me.editLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editLink.Location = New System.Drawing.Point(0, 113)
        Me.editLink.Name = "editLink"
        Me.editLink.Size = New System.Drawing.Size(60, 13)
        Me.editLink.TabIndex = 7
        Me.editLink.TabStop = True
        Me.editLink.Text = "Edit Details"
        '
        'BudgetDisplayCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.HeaderContainer)
        Me.Name = "BudgetDisplayCard"
        Me.Size = New System.Drawing.Size(258, 131)
        Me.HeaderContainer.ResumeLayout(False)
        Me.HeaderContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HeaderContainer As TD.Eyefinder.HeaderControl
    Friend WithEvents deleteLink As System.Windows.Forms.LinkLabel
    Friend WithEvents editLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBarX2 As CheckStudioPersonalV2.ProgressBarXReal
    Friend WithEvents ProgressBarX1 As CheckStudioPersonalV2.ProgressBarXReal
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
