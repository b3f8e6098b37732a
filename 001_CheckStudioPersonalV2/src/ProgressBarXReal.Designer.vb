Partial Class ProgressBarXReal

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ProgressBarXReal
        '
        Me.ResumeLayout(False)

    End Sub

End Class
