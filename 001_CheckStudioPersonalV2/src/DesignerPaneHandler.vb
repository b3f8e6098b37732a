''' <summary>
''' Builds the list of check designs inside a header control: each stored design becomes a card
''' showing its size, checks per page, orientation and offset, and the cards are sorted by name and
''' added to a reusable viewer. The `_cards` collection is the shared state. `LoadDesignList`
''' disposes and rebuilds it. The selection handlers use it to keep at most one card selected or
''' hovered. Edit, delete and create all act on it and then call `LoadDesignList` again, so the pane
''' always reflects the database after a dialog closes.
''' </summary>
Public Class DesignerPaneHandler
    Private _containerControl As TD.Eyefinder.HeaderControl
    Private _viewer As New CardViewer
    Private _cards As New System.Collections.ObjectModel.Collection(Of DesignerDisplayCard)

    Public Event DesignEditComplete()

    Private _designID As Integer
    ''' <summary>
    ''' A value of 1 adds the sorted cards to the table first to last; any other value adds them in
    ''' reverse.
    ''' </summary>
    Private _sortOrder As Integer = 0


    Public Property DesignID() As Integer
        Get
            Return _designID
        End Get
        Set(ByVal value As Integer)
            _designID = value
        End Set
    End Property


    Public Property SortOrder() As Integer
        Get
            Return _sortOrder
        End Get
        Set(ByVal value As Integer)
            _sortOrder = value
        End Set
    End Property


    Public Sub New(ByRef Container As TD.Eyefinder.HeaderControl)
        _containerControl = Container
    End Sub
    ''' <summary>
    ''' Any exception from loading the list is discarded here.
    ''' </summary>
    Public Sub LoadDesignPane()
        Try
            LoadDesignList()

        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadDesignList()
        Dim UseSmallCards As Boolean = False
        Dim currentCard As DesignerDisplayCard
        Dim currentDesign As CheckDesign
        Dim currentUser As User

        Try
            ' The viewer is removed and re-added on every load, so the same instance is reused
            ' rather than recreated.
            _containerControl.Controls.Clear()
            _containerControl.Text = "Check Design List"

            _containerControl.Controls.Add(_viewer)
            _viewer.Size = New System.Drawing.Size(_containerControl.Width - 2, _containerControl.Height - 25)
            _viewer.Dock = DockStyle.Fill
            _viewer.CardTable.Controls.Clear()

            ' Layout is suspended so adding many cards does not trigger a relayout for each one;
            ' it resumes after `ArrangeCards`.
            _viewer.SuspendLayout()
            'Load a list of designs here
            If Not DBManager.CheckDesigns Is Nothing Then
                ' The old cards are disposed only when the design list is not Nothing; that check
                ' runs before `RefreshDB`, so it tests the list as it stood before the refresh.
                For Each oldCard As DesignerDisplayCard In _cards
                    oldCard.Dispose()
                Next
                _cards.Clear()
                DBManager.RefreshDB()
                For Each currentDesign In DBManager.CheckDesigns
                    'create a new check card here
                    currentCard = New DesignerDisplayCard
                    currentCard.Anchor = AnchorStyles.Left + AnchorStyles.Right + AnchorStyles.Top

                    currentCard.HeaderContainer.Text = currentDesign.Name
                    currentCard.DesignID = currentDesign.ID
                    ' Shows inches to two decimals with no leading zero or grouping, e.g. width
                    ' 8.5 and height 0.5 give 8.50" x .50".
                    currentCard.checkSizeLabel.Text = FormatNumber(currentDesign.CheckSize.Width, 2, TriState.False, TriState.False, TriState.False) & """ x " & FormatNumber(currentDesign.CheckSize.Height, 2, TriState.False, TriState.False, TriState.False) & """"

                    ' The label shows the number of checks per page as plain text.
                    currentCard.paperTypeLabel.Text = CStr(currentDesign.ChecksPerPage)
                    If currentDesign.Portrait Then
                        currentCard.orientationLabel.Text = "Portrait"
                    Else
                        currentCard.orientationLabel.Text = "Landscape"
                    End If

                    ' For example, X 0.25 and Y 1 give Left-.25", Top-1.00".
                    currentCard.offsetPositionLabel.Text = "Left-" & FormatNumber(currentDesign.CheckLocation.X, 2, TriState.False, TriState.False, TriState.False) & """, Top-" & FormatNumber(currentDesign.CheckLocation.Y, 2, TriState.False, TriState.False, TriState.False) & """"

                    AddHandler currentCard.CardSelected, AddressOf NewCardSelected
                    AddHandler currentCard.CardMouseOver, AddressOf NewCardMouseOver
                    ' The edit link and a double-click both lead to the same edit path.
                    AddHandler currentCard.editLink.Click, AddressOf EditSelectedDesign
                    AddHandler currentCard.deleteLink.Click, AddressOf DeleteSelectedDesign
                    AddHandler currentCard.DoubleClicked, AddressOf EditSelectedDesign

                    'if the user is restricted from using designs then disable the edit and delete buttons
                    If DBManager.CurrentUser > -1 Then
                        currentUser = DBManager.GetUser(DBManager.CurrentUser)
                        If currentUser.SecurityRights.Designs Then
                            currentCard.editLink.Enabled = True
                            currentCard.deleteLink.Enabled = True
                        Else
                            currentCard.editLink.Enabled = False
                            currentCard.deleteLink.Enabled = False
                        End If
                    End If

                    'add card to the list, which gets sorted prior to displaying
                    _cards.Add(currentCard)
                Next
            End If

            ArrangeCards()
            _viewer.ResumeLayout()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Counts every design whose name starts with "untitled" in any letter case, plus one. With
    ''' "Untitled 1" and "untitled draft" stored, the count is 3. This count is handed to the
    ''' designer, and the list is rebuilt after the dialog closes.
    ''' </summary>
    Public Sub CreateNewDesign()
        Dim dForm As Designer = New Designer
        Dim UntitledCount As Integer = 1
        Dim X As Integer

        Try
            'search for designs named "Untitled 1", "Untitled 2", etc.
            For X = 0 To DBManager.CheckDesigns.Count - 1
                If Left(UCase(DBManager.CheckDesigns(X).Name), 8) = "UNTITLED" Then
                    UntitledCount += 1
                End If
            Next

            dForm.UntitledCount = UntitledCount
            dForm.ShowDialog()
            dForm.Dispose()
            LoadDesignList()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' `OpenSelectedForEditing` catches its own exceptions, so `DesignEditComplete` is raised even
    ''' when opening the design failed.
    ''' </summary>
    Private Sub EditSelectedDesign(ByVal sender As Object, ByVal e As EventArgs)
        Try
            OpenSelectedForEditing()
            RaiseEvent DesignEditComplete()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only the first selected card is opened. The loop must exit right after `LoadDesignList`,
    ''' because that call clears and refills `_cards`, and continuing a For Each over a changed
    ''' collection would throw.
    ''' </summary>
    Public Sub OpenSelectedForEditing()
        Dim dForm As Designer

        Try
            For Each oCard As DesignerDisplayCard In _cards
                If oCard.Selected Then
                    ' A copy, so paper changes closed without saving stay off the stored design.
                    Dim cd As CheckDesign = SerializationManager.clone(DBManager.GetCheckDesign(oCard.DesignID))
                    dForm = New Designer
                    dForm.EditMode = True
                    dForm.DesignerPanel1.Design = cd
                    dForm.DesignerPanel1.SetDesignObjects()
                    dForm.ShowDialog()
                    dForm.Dispose()
                    LoadDesignList()
                    Exit For
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every card marked selected; `NewCardSelected` normally leaves at most one. On any
    ''' error the message is shown and the list is still reloaded, so the pane matches what remains
    ''' in the database.
    ''' </summary>
    Public Sub DeleteSelectedDesign(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If MessageBox.Show("Are you sure you want to delete the selected design?", "Delete Design", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each oCard As DesignerDisplayCard In _cards
                    If oCard.Selected Then
                        DBManager.DeleteCheckDesign(DBManager.GetCheckDesign(oCard.DesignID))
                    End If
                Next
                LoadDesignList()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Design", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LoadDesignList()
        End Try
    End Sub
    Private Sub ArrangeCards()
        Dim x As Integer
        Try
            ' `SortByString` leaves the cards in descending name order. Names "Alpha", "beta",
            ' "Gamma" become Gamma, beta, Alpha, so with `SortOrder` 1 Gamma is added first, and
            ' otherwise Alpha is.
            SortByString(_cards, SortOrder)
            If _sortOrder = 1 Then
                For x = 0 To _cards.Count - 1
                    _viewer.CardTable.Controls.Add(_cards(x))
                Next
            Else
                For x = _cards.Count - 1 To 0 Step -1
                    _viewer.CardTable.Controls.Add(_cards(x))
                Next
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Selection sort: on each pass it finds the card with the largest header text, ignoring case,
    ''' among the remaining ones and swaps it into position X. This yields descending order and
    ''' takes quadratic time in the card count.
    ''' </summary>
    Private Sub SortByString(ByVal Cards As System.Collections.ObjectModel.Collection(Of DesignerDisplayCard), ByVal Order As Integer)
        Dim X As Integer
        Dim Y As Integer
        Dim Z As Integer

        For X = 0 To Cards.Count - 1
            Z = X
            For Y = X + 1 To Cards.Count - 1
                If String.Compare(Cards(Y).HeaderContainer.Text, Cards(Z).HeaderContainer.Text, True) > 0 Then
                    Z = Y
                End If
            Next Y
            Dim tempCard As DesignerDisplayCard = Cards(Z)
            Cards(Z) = Cards(X)
            Cards(X) = tempCard
        Next X
    End Sub
    ''' <summary>
    ''' Keeps selection single: every card except the one that raised the event is deselected, and
    ''' the sender keeps whatever state it set on itself.
    ''' </summary>
    Private Sub NewCardSelected(ByVal sender As DesignerDisplayCard)
        Try
            For Each card As DesignerDisplayCard In _cards
                If card IsNot sender Then
                    card.Selected = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same rule for hover highlighting: only the card that raised the event may stay marked as
    ''' moused over.
    ''' </summary>
    Private Sub NewCardMouseOver(ByVal sender As DesignerDisplayCard)
        Try
            For Each card As DesignerDisplayCard In _cards
                If card IsNot sender Then
                    card.MouseOver = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
