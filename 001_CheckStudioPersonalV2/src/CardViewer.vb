''' <summary>
''' The layout lives in the designer half: CardTable stacks cards top-down, and the control scrolls.
''' </summary>
Public Class CardViewer
    ''' <summary>
    ''' Mono's flow layout draws every wrapped column of cards anchored left and right over the first
    ''' column, hiding them. The cards of a list are all one width, so anchoring them left alone keeps
    ''' the same layout.
    ''' </summary>
    Private Sub CardTable_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles CardTable.ControlAdded
        e.Control.Anchor = AnchorStyles.Top Or AnchorStyles.Left
    End Sub
End Class
