''' <summary>
''' Acts as the designer's text tool. The constructor hands the owning DesignerPanel to BaseTool,
''' which keeps it together with the Active flag and mouse positions. The IBaseTool members take the
''' panel's key, mouse and double-click events and the calls to build, edit, save, delete and render
''' objects. None of them acts on these calls or changes any state.
''' </summary>
Public Class TextTool
    Inherits BaseTool
    Implements IBaseTool


    Public Sub New(ByVal Owner As DesignerPanel)
        MyBase.New(Owner)
    End Sub


    Public Sub BeginEditObject() Implements IBaseTool.BeginEditObject

    End Sub

    Public Sub BuildNewObject() Implements IBaseTool.BuildNewObject

    End Sub

    Public Sub DeleteObject() Implements IBaseTool.DeleteObject

    End Sub

    Public Sub EndEditObject() Implements IBaseTool.EndEditObject

    End Sub

    Public Sub SaveObject() Implements IBaseTool.SaveObject

    End Sub

    Public Sub DoubleClicked(ByVal sender As Object, ByVal e As System.EventArgs) Implements IBaseTool.DoubleClicked

    End Sub

    Public Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Implements IBaseTool.KeyDown

    End Sub

    Public Sub KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Implements IBaseTool.KeyPress

    End Sub

    Public Sub KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Implements IBaseTool.KeyUp

    End Sub

    Public Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Implements IBaseTool.MouseDown

    End Sub

    Public Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Implements IBaseTool.MouseMove

    End Sub

    Public Sub MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Implements IBaseTool.MouseUp

    End Sub

    Public Sub RenderTool(ByVal g As System.Drawing.Graphics) Implements IBaseTool.RenderTool

    End Sub
End Class
