<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReconcileFixForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.balDiffLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.adjustBut = New System.Windows.Forms.Button()
        Me.cancelBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(330, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The cleared balance of this account does not match the ending balance of your statement."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Difference:"
        '
        'balDiffLabel
        '
        Me.balDiffLabel.AutoSize = True
        Me.balDiffLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.balDiffLabel.Location = New System.Drawing.Point(77, 48)
        Me.balDiffLabel.Name = "balDiffLabel"
        Me.balDiffLabel.Size = New System.Drawing.Size(38, 13)
        Me.balDiffLabel.TabIndex = 2
        Me.balDiffLabel.Text = "$0.00"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(330, 44)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Click Adjust Balance to add an adjustment transaction for the difference and fini" & _
            "sh reconciling, or Cancel to go back and look for the difference."
        '
        'adjustBut
        '
        Me.adjustBut.Location = New System.Drawing.Point(156, 124)
        Me.adjustBut.Name = "adjustBut"
        Me.adjustBut.Size = New System.Drawing.Size(105, 23)
        Me.adjustBut.TabIndex = 4
        Me.adjustBut.Text = "Adjust Balance"
        Me.adjustBut.UseVisualStyleBackColor = True
        '
        'cancelBut
        '
        Me.cancelBut.Location = New System.Drawing.Point(267, 124)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(75, 23)
        Me.cancelBut.TabIndex = 5
        Me.cancelBut.Text = "Cancel"
        Me.cancelBut.UseVisualStyleBackColor = True
        '
        'ReconcileFixForm
        '
        Me.AcceptButton = Me.adjustBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 159)
        Me.Controls.Add(Me.cancelBut)
        Me.Controls.Add(Me.adjustBut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.balDiffLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ReconcileFixForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Balances Do Not Match"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents balDiffLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents adjustBut As System.Windows.Forms.Button
    Friend WithEvents cancelBut As System.Windows.Forms.Button
End Class
