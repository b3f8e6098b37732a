''' <summary>
''' The layout lives in the designer half: CardTable stacks cards top-down, and the control scrolls.
''' </summary>
Public Class CardViewer
End Class
