Public Class SharedF
    ''' <summary>
    ''' Jumps the pointer to the combo's position on screen, then back to currentPos, which is only read.
    ''' </summary>
    Friend Shared Sub SetComboText(ByRef currentPos As System.Drawing.Point, ByVal comboB As ComboBox)
        ' set Mouse to highlight
        Cursor.Position = comboB.PointToScreen(System.Drawing.Point.Empty)
        ' set Mouse commeback
        Cursor.Position = currentPos
    End Sub
End Class
