' Subclasses an existing window handle and swallows its cursor-setting and left-button-down
' messages; every other message passes through unchanged.
Imports System.Windows.Forms

Namespace Renleria.ExtendedControls
Public Class ListviewHeader
    Inherits System.Windows.Forms.NativeWindow
    Private ptrHWnd As IntPtr


    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case 32
                m.Msg = 0 'Stop WM_SETCURSOR from getting to control
            Case 513
                m.Msg = 0 'Stop WM_LBUTTONDOWN from getting to Control
            Case Else
        End Select
        ' Blocked messages still reach the base handler, but with Msg cleared to zero.
        MyBase.WndProc(m)
    End Sub

    Public Sub New(ByVal ControlHandle As IntPtr)
        ptrHWnd = ControlHandle
        ' Interception begins here, so the handle must already exist.
        MyBase.AssignHandle(ptrHWnd)

    End Sub

End Class
End Namespace
