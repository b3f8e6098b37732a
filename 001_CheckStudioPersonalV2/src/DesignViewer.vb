''' <summary>
''' Declares a class whose only code is an empty handler for its base's Load event.
''' </summary>
Public Class DesignViewer

    Private Sub DesignViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
