<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HiddentTransactionEntry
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
        Me.showEntryFormLink = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'showEntryFormLink
        '
        Me.showEntryFormLink.AutoSize = True
        Me.showEntryFormLink.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.showEntryFormLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.showEntryFormLink.Location = New System.Drawing.Point(0, 3)
        Me.showEntryFormLink.Name = "showEntryFormLink"
        Me.showEntryFormLink.Size = New System.Drawing.Size(146, 13)
        Me.showEntryFormLink.TabIndex = 0
        Me.showEntryFormLink.TabStop = True
        Me.showEntryFormLink.Text = "Show Transaction Entry Form"
        Me.showEntryFormLink.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'HiddentTransactionEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.showEntryFormLink)
        Me.Name = "HiddentTransactionEntry"
        Me.Size = New System.Drawing.Size(386, 16)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents showEntryFormLink As System.Windows.Forms.LinkLabel

End Class
