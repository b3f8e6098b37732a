''' <summary>
''' Contract for a drawable design element: one routine per interaction state, each painting onto
''' the Graphics it is given.
''' </summary>
Public Interface IDesignObject
    Sub DrawNormal(ByVal g As System.Drawing.Graphics)
    Sub DrawMouseOver(ByVal g As System.Drawing.Graphics)
    Sub DrawSelected(ByVal g As System.Drawing.Graphics)
    Sub DrawMoving(ByVal g As System.Drawing.Graphics)
    Sub DrawResizing(ByVal g As System.Drawing.Graphics)
End Interface
