Public Class HelpWindow

End Class
