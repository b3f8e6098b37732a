''' <summary>
''' Answers the modal dialogs a routine opens, in order: whenever the UI is idle, the open form with
''' the next expected caption gets the answer, either the text of the button to click or an action
''' run on the form.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private ReadOnly _answers As New Queue(Of Object())

    ''' <param name="answers">Pairs of form caption and answer (button text or Action(Of Form)).</param>
    Public Sub New(ParamArray answers() As Object)
        For i As Integer = 0 To answers.Length - 1 Step 2
            _answers.Enqueue(New Object() {answers(i), answers(i + 1)})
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
            If f.Visible AndAlso f.Text = CStr(_answers.Peek()(0)) Then
                Dim action As Action(Of Form) = TryCast(_answers.Peek()(1), Action(Of Form))
                If action Is Nothing Then
                    Dim click As Action = FindButton(f, CStr(_answers.Peek()(1)))
                    If click Is Nothing Then Continue For
                    action = Sub(form) click()
                End If
                _answers.Dequeue()
                action(f)
                Return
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
