''' <summary>
''' Pairs a category ID with an amount. Two portions are equal only when both values match exactly,
''' which Transaction.Equals relies on when it compares category splits by position.
''' </summary>
<Serializable()> _
Public Class CategoryPortion
    Public Property CategoryID() As Integer
    Public Property Amount() As Double


    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try

            If (TypeOf (obj) Is CategoryPortion) Then
                Dim CP As CategoryPortion = CType(obj, CategoryPortion)
                If CP.CategoryID <> Me.CategoryID Then Return False
                If CP.Amount <> Me.Amount Then Return False
                Return True
            Else
                Return False
            End If
        Catch exSample As Exception
            Return CType(exSample.ToString(), Boolean)
        End Try
    End Function
End Class
