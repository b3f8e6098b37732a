''' <summary>
''' Opened by the reconcile wizard when the cleared balance and the statement differ. The wizard
''' fills balDiffLabel with the difference and handles both events.
''' </summary>
Public Class ReconcileFixForm

    ''' <summary>
    ''' Asks the wizard to book an adjustment for the difference. The wizard closes this form.
    ''' </summary>
    Public Event AutoAdjustBalance(ByVal sender As ReconcileFixForm)
    ''' <summary>
    ''' Asks the wizard whether to stop reconciling. This form closes either way.
    ''' </summary>
    Public Event CancelReconcile()

    Private Sub adjustBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles adjustBut.Click
        Try
            RaiseEvent AutoAdjustBalance(Me)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        Try
            Me.Close()
            RaiseEvent CancelReconcile()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
