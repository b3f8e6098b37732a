''' <summary>
''' Dialog for adding a new bank record or editing an existing one. The caller sets Editing and
''' EditingBank before the form loads. Load then fills the boxes from DBManager.GetBank. Save builds
''' a Bank from the boxes through CreateBank and passes it to UpdateBank or AddBank, depending on
''' Editing. On success the dialog closes with OK; otherwise it stays open and shows
''' DBManager.ErrorDescription. The tooltip link flips a stored setting, so the choice carries over
''' to later sessions.
''' </summary>
Public Class BankForm
    Private _Editing As Boolean = False
    Public Property Editing() As Boolean
        Get
            Return _Editing
        End Get
        Set(ByVal value As Boolean)
            _Editing = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the ID of the bank to load and update. It is read only when Editing is True, and -1
    ''' marks that no bank was chosen.
    ''' </summary>
    Private _editingBank As Integer = -1
    Public Property EditingBank() As Integer
        Get
            Return _editingBank
        End Get
        Set(ByVal value As Integer)
            _editingBank = value
        End Set
    End Property

    Private Sub BankForm_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles Me.Load
        ' Editing is read once here, so it must be set before the form is shown for the boxes to
        ' be filled.
        If Editing Then
            LoadEditingBank()
        End If

        ' The link text names the action the next click performs, so it is the opposite of the
        ' current tooltip state.
        SuperTooltip1.Enabled = My.Settings.ShowToolTips

        If Not SuperTooltip1.Enabled Then
            LinkLabel1.Text = "Turn ON Tooltips"
        Else
            LinkLabel1.Text = "Turn OFF Tooltips"
        End If
    End Sub

    Private Sub saveBut_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles saveBut.Click
        Try
            If Editing Then
                ' On success the dialog result is OK so the caller can tell a save happened. On
                ' failure the form stays open with the user's input intact.
                If DBManager.UpdateBank(CreateBank) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MessageBox.Show(DBManager.ErrorDescription, _
                    "Bank Maintenance Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If DBManager.AddBank(CreateBank, True, -1) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MessageBox.Show(DBManager.ErrorDescription, _
                    "Bank Maintenance Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' Unexpected exceptions are written to the console and shown, and the form stays open.
            Console.WriteLine(ex.ToString)
            MessageBox.Show(ex.Message, _
            "Bank Maintenance Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CreateBank() As Bank
        Dim newBank As New Bank

        Try
            ' Only an edited bank gets an ID here. A new bank keeps whatever ID Bank starts with.
            If Editing Then
                newBank.ID = Me.EditingBank
            End If

            newBank.Name = bankNameBox.Text.Trim

            ' Each line of the address box becomes one Address entry, and blank lines are kept as
            ' empty strings. For example, the lines "1 Main St" and "Springfield" give two
            ' entries.
            For Each singleLine As String In bankAddressBox.Lines
                If Not singleLine Is Nothing Then
                    newBank.Address.Add(singleLine)
                End If
            Next

            ' Unlike the name, branch, phone and email are stored without trimming.
            newBank.BranchNumber = bankBranchBox.Text

            newBank.PhoneNumber = bankPhoneBox.Text

            newBank.EmailAddress = bankEmailBox.Text

            Return newBank
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return Nothing
        End Try
    End Function

    Private Sub LoadEditingBank()
        ' Any failure is reported and saving is disabled, so partly filled boxes are not stored.
        Try
            Dim loadedBank As Bank = DBManager.GetBank(Me.EditingBank)

            bankNameBox.Text = loadedBank.Name

            For Each singleLine As String In loadedBank.Address
                If Not singleLine Is Nothing Then
                    ' Each line gets a line break appended; the final one is removed after the
                    ' loop so that Lines matches Address exactly.
                    bankAddressBox.Text &= singleLine & vbNewLine
                End If
            Next

            ' For Address {"A","B"}, the loop builds "A" & vbNewLine & "B" & vbNewLine, and this
            ' step trims it to "A" & vbNewLine & "B".
            If bankAddressBox.Text.EndsWith(vbNewLine) Then
                bankAddressBox.Text = bankAddressBox.Text.Substring(0, bankAddressBox.Text.Length - vbNewLine.Length)
            End If

            bankBranchBox.Text = loadedBank.BranchNumber

            bankPhoneBox.Text = loadedBank.PhoneNumber

            bankEmailBox.Text = loadedBank.EmailAddress

            loadedBank = Nothing
        Catch ex As Exception
            saveBut.Enabled = False
            MessageBox.Show("The bank could not be loaded for editing.", _
            "Bank Maintenance Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cancelBut_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
    ) Handles cancelBut.Click
        ' No DialogResult is set, so a caller using ShowDialog receives Cancel.
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs _
    ) Handles LinkLabel1.LinkClicked
        ' turn off/on tooltips

        My.Settings.ShowToolTips = Not My.Settings.ShowToolTips

        ' The setting is flipped first and then reapplied, using the same steps as Load.
        SuperTooltip1.Enabled = My.Settings.ShowToolTips

        If Not SuperTooltip1.Enabled Then
            LinkLabel1.Text = "Turn ON Tooltips"
        Else
            LinkLabel1.Text = "Turn OFF Tooltips"
        End If
    End Sub
End Class
