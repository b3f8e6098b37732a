''' <summary>
''' Adds "This Month" and "Last Month" to the top of the date selector on load, and enables the from
''' and to date pickers and their labels only while "Custom" is selected. Each date picker's change
''' handler pulls its own date back to the other's whenever the from date would fall on a later day
''' than the to date.
''' </summary>
Public Class ReportDisplay

    Private Months() As String = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}

    Private Sub ReportDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            LoadAdditionalDates()
        Catch ex As Exception

        End Try

    End Sub


    Private Sub LoadAdditionalDates()
        Try
            ' Both inserts go to index 0, so "This Month" ends first and "Last Month" second,
            ' ahead of any existing items.
            dateSel.Items.Insert(0, "Last Month")
            dateSel.Items.Insert(0, "This Month")
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub dateSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dateSel.SelectedIndexChanged

        Try
            ' The match is on the exact text "Custom". With no item selected, ToString throws and
            ' the empty Catch swallows it.
            If dateSel.SelectedItem.ToString = "Custom" Then
                toDateBox.Enabled = True
                fromDateBox.Enabled = True
                Label3.Enabled = True
                Label4.Enabled = True

            Else
                toDateBox.Enabled = False
                fromDateBox.Enabled = False
                Label3.Enabled = False
                Label4.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub fromDateBox_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fromDateBox.ValueChanged

        ' DateDiff by day counts calendar-day boundaries, so times on the same day give 0 and are
        ' kept. For example, from 5 June and to 3 June gives -2, so from becomes 3 June.
        If DateDiff(DateInterval.Day, fromDateBox.Value, toDateBox.Value) < 0 Then
            fromDateBox.Value = toDateBox.Value
        End If
    End Sub

    Private Sub toDateBox_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toDateBox.ValueChanged

        ' Setting Value raises the other picker's handler, but the difference is then 0, so the
        ' handlers do not keep triggering each other.
        If DateDiff(DateInterval.Day, fromDateBox.Value, toDateBox.Value) < 0 Then
            toDateBox.Value = fromDateBox.Value
        End If
    End Sub
End Class
