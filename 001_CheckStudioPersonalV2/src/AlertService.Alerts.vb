''' <summary>
''' The alerts the polling thread raises. Each is shown on the owner's DesktopAlert1 through
''' ShowDesktopAlert, on the owner's thread.
''' </summary>
Partial Public Class AlertService

    ''' <summary>
    ''' Alerts for a reminder that is due. AlertID is the reminder's ID and AccountID its account,
    ''' which is found by the reminder's ID and name, since reminder IDs are unique only within an
    ''' account.
    ''' </summary>
    Private Sub CreateNewAlert(ByVal pm As ScheduledPayment)
        Try
            Dim alert As New CSAlert
            alert.AlertID = pm.ID
            For Each acct As Account In Accounts
                If acct.ScheduledPayments IsNot Nothing Then
                    For Each p As ScheduledPayment In acct.ScheduledPayments
                        If p.ID = pm.ID And p.Name = pm.Name Then alert.AccountID = acct.ID
                    Next
                End If
            Next
            alert.Text = "Transaction Reminder" & vbCrLf & pm.Name & " is due on " & pm.NextPayDate.ToShortDateString & _
                vbCrLf & "$" & FormatNumber(pm.Transaction.Amount, 2, TriState.True, TriState.False, TriState.True) & _
                vbCrLf & "Click here to record it."
            alert.CustomSize = New Size(280, 90)
            Owner.BeginInvoke(ShowDesktopAlert, New Object() {Owner.DesktopAlert1, alert})
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Alerts that a budget has rolled into a new period. It belongs to no account, so AccountID
    ''' stays -1.
    ''' </summary>
    Private Sub CreateBudgetAlert(ByVal b As Budget)
        Try
            Dim alert As New CSAlert
            alert.AlertID = b.ID
            alert.Text = "Budget" & vbCrLf & "A new period of " & b.Name & " started on " & b.LastStartDate.ToShortDateString & "."
            alert.CustomSize = New Size(280, 90)
            Owner.BeginInvoke(ShowDesktopAlert, New Object() {Owner.DesktopAlert1, alert})
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
