Public Class HelpWindow

End Class

''' <summary>
''' Shows a help page as plain text. Mono, which runs the program here, has no web browser engine,
''' so a WebBrowser would stay blank.
''' </summary>
Public Class HelpPageView
    Inherits System.Windows.Forms.TextBox

    Private _url As Uri
    Public Property Url() As Uri
        Get
            Return _url
        End Get
        Set(ByVal value As Uri)
            _url = value
            Dim page As String = IO.File.ReadAllText(value.LocalPath)
            page = System.Text.RegularExpressions.Regex.Replace(page, "<(h\d|p|br|li)[^>]*>", vbCrLf & vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            page = System.Text.RegularExpressions.Regex.Replace(page, "<title>.*</title>|<[^>]+>", "")
            Text = System.Text.RegularExpressions.Regex.Replace(page, "[ \t]*(\r?\n[ \t]*){2,}", vbCrLf & vbCrLf).Trim
        End Set
    End Property
End Class
