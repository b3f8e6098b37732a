Public Class DataFieldWindow

    Private Sub TreeView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag

        ' "15" and "16" are the Signature Images and Logo Images headers. Only their account
        ' children can be dragged.
        If TreeView1.SelectedNode.Name <> "15" And TreeView1.SelectedNode.Name <> "16" Then
            StartDragDrop()
        End If

    End Sub


    ''' <summary>
    ''' ItemDrag and StartDragDrop read SelectedNode rather than the dragged item, so the node under
    ''' the pointer is selected on every press first.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        If TreeView1.GetNodeAt(TreeView1.PointToClient(MousePosition)) IsNot Nothing Then
            TreeView1.SelectedNode = TreeView1.GetNodeAt(TreeView1.PointToClient(MousePosition))
        End If
    End Sub

    Private Sub StartDragDrop()

        Try
            Dim DataIsOK As Boolean = False
            Dim dragData As New DragDropObjects

            ' Numeric Names mark fixed data items. Load adds image children by text only, so their
            ' Name is empty and never numeric. The "Node0" and "Node12" headers are neither
            ' numeric nor image children, so they never start a drag.
            If IsNumeric(TreeView1.SelectedNode.Name) Then
                '  If the node name is numeric, this is not an image node(TreeView.Node.Nodes.Item(index).Parent = nothing.)

                DataIsOK = True

            ElseIf TreeView1.SelectedNode.Parent IsNot Nothing AndAlso (TreeView1.SelectedNode.Parent.Name = "15" Or TreeView1.SelectedNode.Parent.Name = "16") Then
                '  If the name of the parent node is either '15'-'Signature Image' or '16'-'Logo Image', this selected node is a child image node.

                DataIsOK = True

            End If

            If DataIsOK Then

                If TreeView1.SelectedNode.Parent IsNot Nothing And Not IsNumeric(TreeView1.SelectedNode.Name) Then

                    If TreeView1.SelectedNode.Parent.Name = "15" Then
                        '  If the name of the parent node is '15' Signature Image, set the ID code to the enum Signature Image.

                        dragData.ID = DragDropObjects.IDCodes.SignatureImage
                        '  set drag data to signature image ID code in DragDropObjects module

                        dragData.DisplayString = TreeView1.SelectedNode.Text
                        '  set drag data to current signature image name
                    ElseIf TreeView1.SelectedNode.Parent.Name = "16" Then
                        '  If the name of the parent node  is '16' Logo Image, set the ID code to the enum Logo Image.

                        dragData.ID = DragDropObjects.IDCodes.LogoImage
                        '  set drag data to logo image ID code in DragDropObjects module

                        dragData.DisplayString = TreeView1.SelectedNode.Text
                        '  set drag data to current logo image name
                    End If

                Else

                    ' The numeric Name is assigned as the ID code, so each designer Name must
                    ' match its IDCodes value. Check Date is "17" even though it sits between "7"
                    ' and "8".
                    dragData.ID = TreeView1.SelectedNode.Name
                    '  set node ID code to drag data ID code

                End If

                ' Image IDs match no case here, so they keep the account name set above as their
                ' display text.
                Select Case dragData.ID
                    Case DragDropObjects.IDCodes.BankAddress
                        dragData.DisplayString = "Example Bank Address" & vbNewLine & "Address Line 2" & vbNewLine & "Address Line 3"

                    Case DragDropObjects.IDCodes.BankBranch
                        dragData.DisplayString = "Bank Branch #"

                    Case DragDropObjects.IDCodes.BankName
                        dragData.DisplayString = "Bank Name"

                    Case DragDropObjects.IDCodes.CheckAmount
                        dragData.DisplayString = "$150,288.92"

                    Case DragDropObjects.IDCodes.CheckNumber
                        dragData.DisplayString = "123456789"

                    Case DragDropObjects.IDCodes.FractionalCode
                        dragData.DisplayString = "66-1234/531"

                    Case DragDropObjects.IDCodes.Memo
                        dragData.DisplayString = "Memo Text Item"

                    Case DragDropObjects.IDCodes.PayeeName
                        dragData.DisplayString = "Payee Name"

                    Case DragDropObjects.IDCodes.PayerAddress
                        dragData.DisplayString = "Example Payer Address" & vbNewLine & "Address Line 2" & vbNewLine & "Address Line 3"

                    Case DragDropObjects.IDCodes.PayerName
                        dragData.DisplayString = "Payer Name"

                    Case DragDropObjects.IDCodes.PayerEmail
                        dragData.DisplayString = "PayerEmail@abcdefg.com"

                    Case DragDropObjects.IDCodes.PayerLicense
                        dragData.DisplayString = "Payer License #"

                    Case DragDropObjects.IDCodes.PayerPhone
                        dragData.DisplayString = "Payer Phone #"

                    Case DragDropObjects.IDCodes.PayerSSN
                        dragData.DisplayString = "Payer SSN #"

                    Case DragDropObjects.IDCodes.WrittenAmount
                        ' This is built from the same figure as the Check Amount sample, so the
                        ' two layout samples agree.
                        dragData.DisplayString = DBManager.GetWrittenAmount("150,288.92")

                    Case DragDropObjects.IDCodes.CheckDate
                        ' Today's date in the current culture's short format, so the sample
                        ' differs with machine settings.
                        dragData.DisplayString = Now.ToShortDateString

                End Select

                '  All Drag/Drop objects have an ID code & a string to display in the check layout at the drop point.
                '  If the object being dragged does not have a set string (as is the case with images),
                '  then the text being dragged will be the same as the text displayed in the check layout.
                Console.WriteLine(dragData.DisplayString & " : " & dragData.ListString)
                ' The drop target must accept Copy. The item stays in this list after a drop.
                DoDragDrop(dragData, DragDropEffects.Copy)

            End If

        Catch ex As Exception

            ' Any failure only reaches the console. No drag starts and the user sees nothing.
            Console.WriteLine(ex.ToString)

        End Try


    End Sub


#Region " Handle Active ToolTips "
    '  This region handles situations where form focus is lost by either:
    '
    '   1)  Clicking on a different window other than this form in the foreground.
    '       This means the border is put into an inactive state, but all controls
    '       within it remain active, including the SuperTooltip.  This results in
    '       a visible, but non - interactive tooltip.
    '
    '   2)  Clicking on a different window other than this form (or it's parent form)
    '       then going to back to the parent form and selecting another window. 
    '       This does not post any form activation messages to this window, so the subproc
    '       cannot receive a duplicate deactivation message. 
    '       This prevents the border from being put into an active state (this 
    '       is part of the subproc receive procedure). The border remains active
    '       reguardless of which form is active.  This also prevents the SuperTooltip
    '       from receiving any activation messages and subsequently showing itself.

    Const WM_ACTIVATE As Integer = &H6
    Const WM_ACTIVATEAPP As Integer = &H1C
    Const WM_NCACTIVATE As Integer = &H86


    Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer
    Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Private m_AllowInactive As Boolean

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' The title bar calls below go to Windows' user32, which Mono has not got: there they throw,
        ' and an error here ends the program.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            MyBase.WndProc(m)
            Return
        End If
        ' A wParam of 0 means the title bar is about to be drawn inactive. Sending 1 first keeps
        ' this tool window looking active while another window has focus.
        If m.Msg = WM_NCACTIVATE Then
            If m.WParam = 0 Then
                If m_AllowInactive Then
                    m_AllowInactive = False
                Else
                    Call SendMessage(Me.Handle, WM_NCACTIVATE, 1, IntPtr.Zero)
                    m.WParam = New IntPtr(1)
                End If
            End If
        ElseIf m.Msg = WM_ACTIVATEAPP Then
            If m.WParam = 0 Then
                ' When the whole application loses activation, the border is allowed to go
                ' inactive through a posted message, handled after this one.
                m_AllowInactive = True
                Call PostMessage(Me.Handle, WM_NCACTIVATE, 0, 0)
                ' This stops the window floating above other programs. This class never sets
                ' TopMost back to True.
                Me.TopMost = False
            End If
        ElseIf m.Msg = WM_ACTIVATE Then
            ' A wParam of 0 here is an inactive state, handled the same way as WM_NCACTIVATE.
            If m.WParam = 0 Then
                Call SendMessage(Me.Handle, WM_NCACTIVATE, 1, IntPtr.Zero)
            End If
        End If

        ' The message is passed on after any extra send, forced active unless inactive is allowed.
        MyBase.WndProc(m)

    End Sub

#End Region


    Private Sub DataFieldWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user close only hides the form, so Load runs once per instance and the image lists show the
        ' accounts present at first load.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub DataFieldWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each acc As Account In DBManager.Accounts
                ' An account is listed only if it has an image id and that image loads. The node
                ' text is the account name.
                If acc.LogoImage <> Guid.Empty AndAlso DBManager.LoadImage(acc.LogoImage) IsNot Nothing Then
                    TreeView1.Nodes("16").Nodes.Add(acc.Name)
                End If
                If acc.SignatureImage <> Guid.Empty AndAlso DBManager.LoadImage(acc.SignatureImage) IsNot Nothing Then
                    TreeView1.Nodes("15").Nodes.Add(acc.Name)
                End If
            Next
            TreeView1.Nodes("Node0").Expand()
            TreeView1.Nodes("Node12").Expand()
            ' This must run after the image nodes are added so they also get tooltip providers.
            SetNodeToolTips()
        Catch ex As Exception

            Console.WriteLine(ex.ToString)

        End Try
    End Sub

#Region " NodeToolTips "

    Private m_LastMouseOverNode As TreeNode

    Private Sub treeView1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseMove

        ' Get mouse over node

        Try

            Dim node As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)

            ' The delay restarts only when the pointer reaches a different node. Moving within one
            ' node does not reset it.
            If node IsNot m_LastMouseOverNode Then

                ' Remove the tooltip on the last node

                HideNodeTooltip()

                ' The mouse has moved over a new node

                If node IsNot Nothing Then

                    ' Save the node

                    m_LastMouseOverNode = node

                    ' Start the tooltipDisplayDelay timer

                    tooltipDisplayDelay.Start()
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub ShowNodeTooltip(ByVal node As TreeNode)

        ' Show the tooltip on the node passed in (if it has one)

        Try
            If node Is Nothing Then
                Exit Sub
            End If

            Dim tooltipProvider As NodeSuperTooltipProvider = CType(node.Tag, NodeSuperTooltipProvider)
            tooltipProvider.Show()
            m_LastMouseOverNode = node
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub treeView1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.MouseLeave

        ' If the mouse leaves the treeview, remove any tooltips

        Try
            HideNodeTooltip()

            ' Stop the tooltipDisplayDelay timer in case the mouse just passed over the node
            tooltipDisplayDelay.Stop()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub HideNodeTooltip()

        ' Remove the tooltip from the last node

        Try
            If m_LastMouseOverNode IsNot Nothing AndAlso Not m_LastMouseOverNode.Tag Is Nothing Then
                Dim tooltipProvider As NodeSuperTooltipProvider = CType(m_LastMouseOverNode.Tag, NodeSuperTooltipProvider)
                tooltipProvider.Hide()
                ' Clearing this lets a return to the same node count as new and restart the 750 ms
                ' delay.
                m_LastMouseOverNode = Nothing
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub tooltipDisplayDelay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tooltipDisplayDelay.Tick

        ' Tooltip displayDelay event handler

        Try
            ' The timer is stopped first so each hover shows the tooltip at most once.
            tooltipDisplayDelay.Stop()

            ' This is Nothing when the pointer left the node or the tree before the delay ran out.
            If m_LastMouseOverNode IsNot Nothing Then
                ShowNodeTooltip(m_LastMouseOverNode)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub


    Friend Sub SetNodeToolTips()

        Try
            Me.SuperTooltip1.Enabled = My.Settings.ShowToolTips
            ' Walk through all the nodes in the treeview, assign a
            ' NodeSuperTooltip object to each node, and set the SuperTooltip
            ' on each NodeSuperTooltip object
            '  This MUST BE PERFORMED ON THE LOAD OF THIS FORM! It cannot be performed when the superTooltip loads.
            Dim node As TreeNode = TreeView1.Nodes(0)

            ' NextVisibleNode only reaches children of expanded nodes. Expanding each node before
            ' moving on makes the walk cover every node, image children included.
            While node IsNot Nothing

                Dim tooltipProvider As New NodeSuperTooltipProvider(node)

                ' ShowNodeTooltip casts Tag without a check, so a node without a provider only
                ' logs an exception.
                node.Tag = tooltipProvider

                ' Be sure to do this on each node
                SuperTooltip1.SetSuperTooltip(tooltipProvider, SuperTooltip1.GetSuperTooltip(TreeView1))

                node.Expand()

                node = node.NextVisibleNode

            End While
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

#End Region

End Class
