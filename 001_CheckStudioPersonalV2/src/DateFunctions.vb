''' <summary>
''' Tests whether a date falls within a range with both ends included, comparing year, then month,
''' then day, so the time of day never matters. A value on the same day as toDate but later in the
''' day still counts. The upper bound is checked only after the lower bound passes. If fromDate is
''' after toDate, every date gives False, and an exception also gives False.
''' </summary>
Public Class DateFunctions


    Friend Shared Function IsDateBetween(ByVal compareDate As Date, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Try


            Dim fromOKDate As Boolean = False
            Dim toOKDate As Boolean = False

            If compareDate.Year > fromDate.Year Then
                fromOKDate = True
            ElseIf compareDate.Year = fromDate.Year Then
                If compareDate.Month > fromDate.Month Then
                    fromOKDate = True
                ElseIf compareDate.Month = fromDate.Month AndAlso compareDate.Day >= fromDate.Day Then
                    fromOKDate = True
                End If
            End If

            If fromOKDate Then
                If compareDate.Year < toDate.Year Then
                    toOKDate = True
                ElseIf compareDate.Year = toDate.Year Then
                    If compareDate.Month < toDate.Month Then
                        toOKDate = True
                    ElseIf compareDate.Month = toDate.Month AndAlso compareDate.Day <= toDate.Day Then
                        toOKDate = True
                    End If
                End If
            End If

            If fromOKDate And toOKDate Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
