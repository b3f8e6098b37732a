''' <summary>
''' Answers the modal dialogs a routine opens, in order: whenever the UI is idle, the open form with
''' the next expected caption gets the button with the expected text clicked.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private ReadOnly _answers As New Queue(Of String())

    ''' <param name="answers">Pairs of form caption and button text.</param>
    Public Sub New(ParamArray answers() As String)
        For i As Integer = 0 To answers.Length - 1 Step 2
            _answers.Enqueue(New String() {answers(i), answers(i + 1)})
        Next
        AddHandler Application.Idle, AddressOf Answer
    End Sub

    Public ReadOnly Property AllAnswered As Boolean
        Get
            Return _answers.Count = 0
        End Get
    End Property

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        If _answers.Count = 0 Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Visible AndAlso f.Text = _answers.Peek()(0) Then
                Dim click As Action = FindButton(f, _answers.Peek()(1))
                If click IsNot Nothing Then
                    _answers.Dequeue()
                    click()
                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>A button or tool strip button with the text, its "&" left out.</summary>
    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Action
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then Return AddressOf CType(c, Button).PerformClick
            If TypeOf c Is ToolStrip Then
                For Each item As ToolStripItem In CType(c, ToolStrip).Items
                    If item.Text.Replace("&", "") = text Then Return AddressOf item.PerformClick
                Next
            End If
            Dim inner As Action = FindButton(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, AddressOf Answer
    End Sub
End Class
