<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CardViewer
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
        Me.CardTable = New System.Windows.Forms.FlowLayoutPanel
        Me.SuspendLayout()
        '
        'CardTable
        '
        Me.CardTable.AutoSize = True
        Me.CardTable.Dock = System.Windows.Forms.DockStyle.Left
        Me.CardTable.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.CardTable.Location = New System.Drawing.Point(0, 0)
        Me.CardTable.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CardTable.Name = "CardTable"
        Me.CardTable.Size = New System.Drawing.Size(0, 343)
        Me.CardTable.TabIndex = 0
        '
        'CardViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.Controls.Add(Me.CardTable)
        Me.Name = "CardViewer"
        Me.Size = New System.Drawing.Size(568, 343)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CardTable As System.Windows.Forms.FlowLayoutPanel

End Class
