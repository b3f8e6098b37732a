''' <summary>
''' Keeps one reconcile wizard control and one set of statement figures for the reconcile process.
''' DockWizard disposes any earlier wizard, then builds a new one that fills Panel1 of _splitC and
''' brings it to the front. _splitC must be assigned before DockWizard is called. StatementData only
''' stores the values it is given and does no checks.
''' </summary>
Public Class ReconcileHandler
    ''This class handles the reconcile process

#Region "Members"
    Public ReconcileWiz As ReconcileWizard
    ''' <summary>
    ''' Created along with the handler, so Statement is never Nothing unless a caller assigns
    ''' Nothing to it.
    ''' </summary>
    Public Statement As StatementData = New StatementData
    ''' <summary>
    ''' Must be set before DockWizard runs, because that method adds the wizard to this container's
    ''' Panel1.
    ''' </summary>
    Public _splitC As SplitContainer
#End Region

    Public Sub DockWizard()
        Try
            ' Disposing a WinForms control also removes it from its parent, so repeated calls
            ' leave only one wizard in the panel.
            If ReconcileWiz IsNot Nothing Then ReconcileWiz.Dispose()
            ReconcileWiz = New ReconcileWizard
            ReconcileWiz.Dock = DockStyle.Fill
            _splitC.Panel1.Controls.Add(ReconcileWiz)
            ' Puts the wizard on top of the other controls in Panel1, so its fill dock covers
            ' them.
            ReconcileWiz.BringToFront()
        Catch ex As Exception
            ' Any failure, including an unset _splitC, is only written to the console, and the
            ' caller is not told.
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
#Region "Statement Data Capture Tool"
    ''' <summary>
    ''' Integer IDs and categories stay 0 and the date stays Date.MinValue until they are set.
    ''' </summary>
    Public Class StatementData
        Private _statementDate As Date
        Private _startBalance, _endingBalance, _surcharge, _interest As Double
        Private _surCategory, _surTransactionID, _interestCategory, _interestTransactionID As Integer
        Public Property StatementDate() As Date
            Get
                Return _statementDate
            End Get
            Set(ByVal value As Date)
                _statementDate = value
            End Set
        End Property
        Public Property StartingBalance() As Double
            Get
                Return _startBalance
            End Get
            Set(ByVal value As Double)
                _startBalance = value
            End Set
        End Property
        Public Property EndingBalance() As Double
            Get
                Return _endingBalance
            End Get
            Set(ByVal value As Double)
                _endingBalance = value
            End Set
        End Property
        Public Property Surcharge() As Double
            Get
                Return _surcharge
            End Get
            Set(ByVal value As Double)
                _surcharge = value
            End Set
        End Property
        Public Property SurCategory() As Integer
            Get
                Return _surCategory
            End Get
            Set(ByVal value As Integer)
                _surCategory = value
            End Set
        End Property
        Public Property SurTransID() As Integer
            Get
                Return _surTransactionID
            End Get
            Set(ByVal value As Integer)
                _surTransactionID = value
            End Set
        End Property
        Public Property Interest() As Double
            Get
                Return _interest
            End Get
            Set(ByVal value As Double)
                _interest = value
            End Set
        End Property
        Public Property InterestCategory() As Integer
            Get
                Return _interestCategory
            End Get
            Set(ByVal value As Integer)
                _interestCategory = value
            End Set
        End Property
        Public Property InterestTransactionID() As Integer
            Get
                Return _interestTransactionID
            End Get
            Set(ByVal value As Integer)
                _interestTransactionID = value
            End Set
        End Property
    End Class
#End Region

End Class
