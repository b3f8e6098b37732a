''' <summary>
''' Hidden rather than closed, so one instance keeps the user's values. Size and offset boxes step
''' by 0.125. Width runs 5.75 to 11 (starting at 6.5), height 2 to 5 (starting at 2.75), and offsets
''' -1 to 12.
''' </summary>
Public Class PaperInfo

    'focus should not change when form is closed
    Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer
    Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Const WM_NCACTIVATE As Integer = &H86
    Const WM_ACTIVATEAPP As Integer = &H1C
    Const WM_ACTIVATE As Integer = &H6
    Private appInactive As Boolean


    ''' <summary>
    ''' Keeps the caption painted active while focus is inside this application. Every deactivate is
    ''' answered with an activate.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The title bar calls below go to Windows' user32, which Mono has not got: there they throw,
        ' and an error here ends the program.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            MyBase.WndProc(m)
            Return
        End If
        If m.Msg = WM_NCACTIVATE Then
            If m.WParam = 0 AndAlso Not appInactive Then
                SendMessage(CType(Me.Handle, Integer), WM_NCACTIVATE, 1, IntPtr.Zero)
            End If
        ElseIf m.Msg = WM_ACTIVATEAPP Then
            ' Another application is taking focus. The caption is let go dark and the window stops
            ' floating above other programs.
            If m.WParam = 0 Then
                ' Posted rather than sent, so it is handled after the current message. That way it
                ' is not undone by the WM_NCACTIVATE handler above.
                appInactive = True
                PostMessage(CType(Me.Handle, Integer), WM_NCACTIVATE, 0, IntPtr.Zero)
                Me.TopMost = False
            Else
                appInactive = False
            End If
        ElseIf m.Msg = WM_ACTIVATE Then
            If m.WParam = 0 Then
                SendMessage(CType(Me.Handle, Integer), WM_NCACTIVATE, 1, IntPtr.Zero)
            End If
        End If
        ' The base handler still receives every message, including the original deactivation.
        MyBase.WndProc(m)
    End Sub

    Private Sub PaperInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling keeps the instance and its control values, so reopening shows the earlier
        ' edits.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True     'in order to keep user edited values, just don't let the user close the form.
            Hide()
        End If
    End Sub

    Private Sub PaperInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The box is a fixed list, so index 0 is "1 Check" and index 2 is "3 Checks".
        paperBox.SelectedIndex = 0
    End Sub

    'allows the tooltip text to be set outside of constructor
    Friend Sub SetToolTipInfo()
        ' The tip is set on each child control of the up-down box, because hovering its edit area
        ' or arrows otherwise shows no tip.
        Try

            'This is the width of the actual checks when torn from the check paper.
            Dim checkWidthToolTip As New DevComponents.DotNetBar.SuperTooltipInfo
            checkWidthToolTip.BodyText = "This is the width of the actual checks when torn from the check paper."
            checkWidthToolTip.CustomSize = New Size(250, 60)
            checkWidthToolTip.HeaderText = "Check Width"
            checkWidthToolTip.Color = DevComponents.DotNetBar.eTooltipColor.Yellow

            For Each c As Control In Me.checkWidthBox.Controls
                SuperTooltip1.SetSuperTooltip(c, checkWidthToolTip)
            Next

            'This is the height of the actual checks when torn from the check paper.
            Dim checkHeightToolTip As New DevComponents.DotNetBar.SuperTooltipInfo
            checkHeightToolTip.BodyText = "This is the height of the actual checks when torn from the check paper."
            checkHeightToolTip.CustomSize = New Size(250, 60)
            checkHeightToolTip.HeaderText = "Check Height"
            checkHeightToolTip.Color = DevComponents.DotNetBar.eTooltipColor.Yellow

            For Each c As Control In Me.checkHeightBox.Controls
                SuperTooltip1.SetSuperTooltip(c, checkHeightToolTip)
            Next

            'This is the distance from the left edge of the paper to the left edge of the checks on your check paper.
            Dim leftOffsetToolTip As New DevComponents.DotNetBar.SuperTooltipInfo
            leftOffsetToolTip.BodyText = "This is the distance from the left edge of the paper to the left edge of the checks on your check paper."
            leftOffsetToolTip.CustomSize = New Size(250, 75)
            leftOffsetToolTip.HeaderText = "Left Offset"
            leftOffsetToolTip.Color = DevComponents.DotNetBar.eTooltipColor.Yellow

            For Each c As Control In Me.offsetLeftBox.Controls
                SuperTooltip1.SetSuperTooltip(c, leftOffsetToolTip)
            Next

            'This is the distance from the left edge of the paper to the top of the first check on the check paper.
            Dim topOffsetToolTip As New DevComponents.DotNetBar.SuperTooltipInfo
            topOffsetToolTip.BodyText = "This is the distance from the left edge of the paper to the top of the first check on the check paper."
            topOffsetToolTip.CustomSize = New Size(250, 75)
            topOffsetToolTip.HeaderText = "Top Offset"
            topOffsetToolTip.Color = DevComponents.DotNetBar.eTooltipColor.Yellow

            For Each c As Control In Me.offsetTopBox.Controls
                SuperTooltip1.SetSuperTooltip(c, topOffsetToolTip)
            Next

        Catch ex As Exception
            ' A failure here is only logged, and the tips set so far stay in place.
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
