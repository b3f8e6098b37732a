Public Class SharedF
    ''' <summary>
    ''' Jumps the pointer to the combo's Location, then back to currentPos, which is only read.
    ''' </summary>
    Friend Shared Sub SetComboText(ByRef currentPos As System.Drawing.Point, ByVal comboB As ComboBox)
        ' set Mouse to highlight
        Cursor.Position = comboB.Location
        ' set Mouse commeback
        Cursor.Position = currentPos
    End Sub
End Class
