''' <summary>
''' A recurring payment with its reminder settings. It holds the Transaction that describes the
''' payment.
''' </summary>
<Serializable()> _
Public Class ScheduledPayment

    ''' <summary>
    ''' The ID is not compared in Equals, so two schedules with different IDs but the same settings
    ''' compare equal.
    ''' </summary>
    Private _id As Integer
    Private _name As String = ""
    Private _recurrenceType As RecurrenceTypes = RecurrenceTypes.Daily
    ''' <summary>
    ''' No range is enforced, so zero or negative counts are stored as given.
    ''' </summary>
    Private _recurrenceCount As Integer
    Private _alertUser As Boolean = False
    ''' <summary>
    ''' Equals compares PrecedingTime and PrecedingFrequency as separate raw integers, so 20160 with
    ''' 1440 and 40320 with 2880 are not equal.
    ''' </summary>
    Private _precedingTime As Integer = 20160 '14 days
    ''' <summary>
    ''' 1440 is one day in the units of _precedingTime, since 20160 covers 14 days (20160 / 14 =
    ''' 1440).
    ''' </summary>
    Private _precedingFrequency As Integer = 1440
    ''' <summary>
    ''' A Date field that is never set holds Date.MinValue. StartDate is excluded from Equals, so
    ''' two schedules that start on different days can compare equal.
    ''' </summary>
    Private _startDate As Date
    ''' <summary>
    ''' StopDate is compared in Equals even when PayIndefinately is True, so an unused stop date
    ''' still affects equality.
    ''' </summary>
    Private _stopDate As Date
    ''' <summary>
    ''' Setting this flag does not clear or change StopDate, because each field is stored
    ''' independently.
    ''' </summary>
    Private _payIndefinately As Boolean = False
    Private _precedingType As RecurrenceTypes = RecurrenceTypes.Daily
    Private _secondaryAlertCount As Integer
    Private _secondaryAlertType As RecurrenceTypes = RecurrenceTypes.Daily
    Private _doNotAlertTwice As Boolean = False
    ''' <summary>
    ''' Created for each instance, so Transaction is Nothing only if a caller assigns Nothing.
    ''' </summary>
    Private _transaction As New Transaction
    ''' <summary>
    ''' LastAlerted is excluded from Equals, so recording a new alert time does not make a schedule
    ''' unequal to its earlier copy.
    ''' </summary>
    Private _lastAlerted As Date
    ''' <summary>
    ''' Unlike LastAlerted, NextPayDate is compared in Equals, so advancing it makes a copy unequal.
    ''' </summary>
    Private _nextPayDate As Date
    Private _shownInitialAlert As Boolean = False

    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    ''' <summary>
    ''' Binary serialization stores enum members by numeric value. Add new members at the end,
    ''' because reordering would change the meaning of stored schedules.
    ''' </summary>
    <Serializable()> _
    Public Enum RecurrenceTypes
        ''' <summary>
        ''' The members take the values 0 to 5 in order, so Daily is 0 and Hour is 5.
        ''' </summary>
        Daily
        Weekly
        Monthly
        Yearly
        Minute
        Hour
    End Enum
    Public Property RecurrenceType() As RecurrenceTypes
        Get
            Return _recurrenceType
        End Get
        Set(ByVal value As RecurrenceTypes)
            _recurrenceType = value
        End Set
    End Property

    Public Property RecurrenceCount() As Integer
        Get
            Return _recurrenceCount
        End Get
        Set(ByVal value As Integer)
            _recurrenceCount = value
        End Set
    End Property

    Public Property AlertUser() As Boolean
        Get
            Return _alertUser
        End Get
        Set(ByVal value As Boolean)
            _alertUser = value
        End Set
    End Property

    <Serializable()> _
    Public Enum ReminderTypes
        Popup
        Email
        TextMessage
        VoiceAlert
    End Enum

    Public Property PrecedingTime() As Integer
        Get
            Return Me._precedingTime
        End Get
        Set(ByVal value As Integer)
            Me._precedingTime = value
        End Set
    End Property

    Public Property PrecedingFrequency() As Integer
        Get
            Return Me._precedingFrequency
        End Get
        Set(ByVal value As Integer)
            Me._precedingFrequency = value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return Me._startDate
        End Get
        Set(ByVal value As Date)
            Me._startDate = value
        End Set
    End Property

    Public Property StopDate() As Date
        Get
            Return Me._stopDate
        End Get
        Set(ByVal value As Date)
            Me._stopDate = value
        End Set
    End Property

    Public Property PayIndefinately() As Boolean
        Get
            Return Me._payIndefinately
        End Get
        Set(ByVal value As Boolean)
            Me._payIndefinately = value
        End Set
    End Property

    Public Property PrecedingType() As RecurrenceTypes
        Get
            Return Me._precedingType
        End Get
        Set(ByVal value As RecurrenceTypes)
            Me._precedingType = value
        End Set
    End Property

    Public Property SecondaryAlertCount() As Integer
        Get
            Return Me._secondaryAlertCount
        End Get
        Set(ByVal value As Integer)
            Me._secondaryAlertCount = value
        End Set
    End Property

    Public Property SecondaryAlertType() As RecurrenceTypes
        Get
            Return Me._secondaryAlertType
        End Get
        Set(ByVal value As RecurrenceTypes)
            Me._secondaryAlertType = value
        End Set
    End Property

    Public Property DoNotAlertTwice() As Boolean
        Get
            Return Me._doNotAlertTwice
        End Get
        Set(ByVal value As Boolean)
            Me._doNotAlertTwice = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts Nothing without a check, and Equals then ends in its Catch block.
    ''' </summary>
    Public Property Transaction() As Transaction
        Get
            Return Me._transaction
        End Get
        Set(ByVal value As Transaction)
            Me._transaction = value
        End Set
    End Property

    Public Property LastAlerted() As Date
        Get
            Return Me._lastAlerted
        End Get
        Set(ByVal value As Date)
            Me._lastAlerted = value
        End Set
    End Property

    Public Property NextPayDate() As Date
        Get
            Return Me._nextPayDate
        End Get
        Set(ByVal value As Date)
            Me._nextPayDate = value
        End Set
    End Property

    Public Property ShownInitialAlert() As Boolean
        Get
            Return Me._shownInitialAlert
        End Get
        Set(ByVal value As Boolean)
            Me._shownInitialAlert = value
        End Set
    End Property

    ''' <summary>
    ''' Equality ignores ID, StartDate and LastAlerted, so two copies that differ only in those
    ''' compare equal. Every other listed setting must match.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        ' Any exception raised during the comparison, including one from Transaction.Equals, is
        ' caught below instead of reaching the caller.
        Try
            ' TypeOf is False for Nothing, so Equals(Nothing) returns False without raising an
            ' exception.
            If TypeOf (obj) Is ScheduledPayment Then

                Dim payment As ScheduledPayment = CType(obj, ScheduledPayment)
                ' VB string comparison treats Nothing and "" as equal, so a Name of Nothing
                ' matches an empty Name.
                If payment.Name <> Me.Name Then Return False
                If payment.RecurrenceType <> Me.RecurrenceType Then Return False
                If payment.RecurrenceCount <> Me.RecurrenceCount Then Return False
                If payment.AlertUser <> Me.AlertUser Then Return False
                If payment.PrecedingTime <> Me.PrecedingTime Then Return False
                If payment.PrecedingFrequency <> Me.PrecedingFrequency Then Return False
                ' Date inequality compares ticks only, so two stop dates with the same clock time
                ' but different DateTimeKind count as equal.
                If payment.StopDate <> Me.StopDate Then Return False
                If payment.PayIndefinately <> Me.PayIndefinately Then Return False
                If payment.PrecedingType <> Me.PrecedingType Then Return False
                If payment.SecondaryAlertCount <> Me.SecondaryAlertCount Then Return False
                If payment.SecondaryAlertType <> Me.SecondaryAlertType Then Return False
                ' The scalar checks run before Transaction. A mismatch here returns False before a
                ' Nothing Transaction can throw, so the exception only occurs when every earlier
                ' field matches.
                If payment.DoNotAlertTwice <> Me.DoNotAlertTwice Then Return False
                ' If either Transaction is Nothing, this throws. The exception is caught and
                ' printed, and the function then returns its default, False.
                If payment.Transaction.Equals(Me.Transaction) = False Then Return False
                ' This check is reached only if the Transactions compare equal.
                If payment.NextPayDate <> Me.NextPayDate Then Return False
                If payment.ShownInitialAlert <> Me.ShownInitialAlert Then Return False
                ' True is reached only after every compared field and the Transaction have
                ' matched.
                Return True
            Else
                Return False
            End If
        Catch exSample As Exception
            ' The exception text goes to the console and is not rethrown, so callers see only a
            ' False result.
            Console.WriteLine(exSample.ToString)
        End Try
    End Function

End Class
