''' <summary>
''' The update window PrimaryLogin keeps a field for.
''' </summary>
Public Class CheckForUpdates
    Inherits System.Windows.Forms.Form

End Class
