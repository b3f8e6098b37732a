' Polls the user's scheduled payments and budgets on a background thread and shows desktop alerts
' when a payment is close to its due date or a budget period rolls over. StartService first stops
' any earlier loop, then starts a thread running CheckForAlerts, which calls SearchForPayments and
' SearchForBudgets once a second until polling is switched off or the thread is replaced. Each
' search saves the changed item before creating its alert, and wraps its work in DontAllowDBSave
' and AllowDBSave. Clicking an alert on the owner form's DesktopAlert1 raises LoadScheduler with
' that alert. PaymentAlert is a separate serializable holder of alert timing values.
Imports System.Threading
Imports TD.Eyefinder.Alerts

Partial Public Class AlertService
#Region "Internal Classes"

#End Region

#Region "Window Properties"
    Private _alertContainer As TD.Eyefinder.Alerts.DesktopAlert = New TD.Eyefinder.Alerts.DesktopAlert
    Private _pollingThread As System.Threading.Thread
    ''' <summary>
    ''' Read by the polling loop on every pass and written by StartService, StopService and the
    ''' ContinuePolling property, so setting ContinuePolling to False also ends the loop after its
    ''' current pass.
    ''' </summary>
    Private _continuePolling As Boolean = False
    Private _owner As MainForm
#End Region

#Region "Constructors"

#End Region

#Region "Public Properties"
    Public Property ContinuePolling() As Boolean
        Get
            Return _continuePolling
        End Get
        Set(ByVal Value As Boolean)
            _continuePolling = Value
        End Set
    End Property

    Public ReadOnly Property Owner() As MainForm
        Get
            Return _owner
        End Get
    End Property
#End Region

#Region "Public Methods"
    Public Delegate Sub LoadSchedulerEventHandler(ByVal sender As CSAlert)
    ''' <summary>
    ''' Raised from ShowAlertID when the user activates an alert, passing the activated alert cast
    ''' to CSAlert.
    ''' </summary>
    Public Event LoadScheduler As LoadSchedulerEventHandler
    ''' <summary>
    ''' Any error here, such as an owner without a ready DesktopAlert1, is written to the console
    ''' and leaves the service without the click handler.
    ''' </summary>
    Public Sub New(ByVal owner As MainForm)
        Try
            _owner = owner
            ' A click on one of the owner's alerts raises LoadScheduler.
            AddHandler owner.DesktopAlert1.AlertActivated, AddressOf ShowAlertID
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Public Sub StartService()
        Try
            ' Clearing the flag and the thread reference first makes any earlier polling thread
            ' fail its loop test, so only the new thread keeps polling.
            StopService()
            _continuePolling = True

            _pollingThread = New System.Threading.Thread(AddressOf Me.CheckForAlerts)
            _pollingThread.Start()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub CheckForAlerts()
        Try
            ' Checking identity against _pollingThread ends an old thread once StopService clears
            ' the field or StartService replaces it, even though the shared flag is True again.
            While _continuePolling AndAlso _pollingThread Is System.Threading.Thread.CurrentThread
                SearchForPayments()
                SearchForBudgets()

                ' A stop request is noticed only here, after both searches and this one-second
                ' sleep, so the loop can run up to one more full pass after StopService.
                System.Threading.Thread.Sleep(1000)
            End While

            ' Clears the field only if it still refers to this thread, so a thread that ends late
            ' cannot wipe out the reference to a newer one.
            If _pollingThread Is System.Threading.Thread.CurrentThread Then _pollingThread = Nothing
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub SearchForPayments()
        Try
            DontAllowDBSave()
            Dim pm As ScheduledPayment
            Dim i, j As Integer
            Dim shouldAlert As Boolean
            ' Pass start time, compared with LastAlerted in the alert check so a payment alerted
            ' earlier in this same pass is not alerted again.
            Dim scanStart As Date = Now

            ' Both counters are declared outside the loops because the body changes i with i -= 1,
            ' which makes the For revisit the same account on its next step.
            For i = 0 To Accounts.Count - 1
                ' A For evaluates its upper bound only once, so these bound checks keep the index
                ' inside the list if Accounts or its payments shrink while the scan runs.
                If i >= 0 And i <= Accounts.Count - 1 Then
                    If Not Accounts(i).ScheduledPayments Is Nothing Then
                        For j = 0 To Accounts(i).ScheduledPayments.Count - 1
                            If j >= 0 And j <= Accounts(i).ScheduledPayments.Count - 1 Then
                                shouldAlert = False
                                pm = Accounts(i).ScheduledPayments(j)
                                ' Only payments the user asked to be alerted of, whose NextPayDate
                                ' is not yet behind today by day count, are considered.
                                If pm.AlertUser AndAlso DateDiff(DateInterval.Day, Now, pm.NextPayDate) >= 0 Then
                                    ' PrecedingTime is counted in the unit named by PrecedingType.
                                    ' DateDiff counts unit boundaries crossed, not elapsed time:
                                    ' with Hour and PrecedingTime 3, NextPayDate 4:10 PM checked
                                    ' at 1:55 PM gives 3, so the payment is due for an alert.
                                    Select Case pm.PrecedingType
                                        Case ScheduledPayment.RecurrenceTypes.Minute
                                            If DateDiff(DateInterval.Minute, Now, pm.NextPayDate) <= pm.PrecedingTime Then
                                                shouldAlert = CheckRecurrenceLength(pm)
                                            End If
                                        Case ScheduledPayment.RecurrenceTypes.Hour
                                            If DateDiff(DateInterval.Hour, Now, pm.NextPayDate) <= pm.PrecedingTime Then
                                                shouldAlert = CheckRecurrenceLength(pm)
                                            End If
                                        Case ScheduledPayment.RecurrenceTypes.Daily
                                            If DateDiff(DateInterval.Day, Now, pm.NextPayDate) <= pm.PrecedingTime Then
                                                shouldAlert = CheckRecurrenceLength(pm)
                                            End If
                                        Case ScheduledPayment.RecurrenceTypes.Weekly
                                            ' Weekly lead times are turned into days:
                                            ' PrecedingTime 2 allows an alert from 14 calendar
                                            ' days before NextPayDate.
                                            If DateDiff(DateInterval.Day, Now, pm.NextPayDate) <= pm.PrecedingTime * 7 Then
                                                shouldAlert = CheckRecurrenceLength(pm)
                                            End If
                                        Case ScheduledPayment.RecurrenceTypes.Monthly
                                            ' Month boundaries, not month lengths, decide here:
                                            ' Now 31 January and NextPayDate 1 February give 1.
                                            If DateDiff(DateInterval.Month, Now, pm.NextPayDate) <= pm.PrecedingTime Then
                                                shouldAlert = CheckRecurrenceLength(pm)
                                            End If
                                        Case ScheduledPayment.RecurrenceTypes.Yearly
                                            If DateDiff(DateInterval.Year, Now, pm.NextPayDate) <= pm.PrecedingTime Then
                                                shouldAlert = CheckRecurrenceLength(pm)
                                            End If
                                    End Select

                                    If shouldAlert AndAlso Not (pm.ShownInitialAlert AndAlso pm.LastAlerted >= scanStart) Then
                                        pm.LastAlerted = Now
                                        pm.ShownInitialAlert = True
                                        ' The payment is saved under its account before the alert
                                        ' is shown, so the stored LastAlerted and
                                        ' ShownInitialAlert already match what is displayed.
                                        UpdateScheduledPayment(Accounts(i).ID, pm)
                                        CreateNewAlert(pm)
                                        ' Restarts this account's payments from the first one
                                        ' after a save. The alerted payment now carries a fresh
                                        ' LastAlerted, so it is skipped for the rest of this pass.
                                        i -= 1
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            ' DontAllowDBSave and AllowDBSave are paired on both the normal path and the Catch
            ' path, so an error during the scan still reaches AllowDBSave.
            AllowDBSave()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            AllowDBSave()
        End Try
    End Sub

    Private Sub SearchForBudgets()
        Try
            DontAllowDBSave()
            If Not Budgets Is Nothing Then
                For i As Integer = 0 To Budgets.Count - 1
                    ' Changes are made to the object returned here and reach storage only through
                    ' UpdateBudget when shouldAlert is set.
                    Dim tmpBudget As Budget = CType(SerializationManager.clone(GetBudget(Budgets(i).ID)), Budget)
                    Dim shouldAlert As Boolean = False
                    Select Case tmpBudget.Frequency
                        Case Budget.FrequencyTypes.Daily
                            ' The end of today (11:59:59 PM) is the reference time, so a budget
                            ' rolls at most once per calendar day, whatever second of the day the
                            ' poll runs. Example: with LastStartDate 3 June 12:00 AM the window
                            ' is 3 June alone and holds 3 June 11:59:59 PM, so nothing changes on
                            ' the 3rd, and the budget rolls on the 4th.
                            If Not IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, tmpBudget.LastStartDate) Then
                                ' A positive day count means the end of today falls on a later
                                ' calendar day than LastStartDate, so a budget whose start still
                                ' lies ahead does not roll.
                                If DateDiff(DateInterval.Day, tmpBudget.LastStartDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                    Dim validDate As Boolean = True

                                    If Not tmpBudget.NoEndDate Then
                                        ' A budget whose EndDate falls before the end of today is
                                        ' left unchanged and raises no alert; NoEndDate skips this
                                        ' check.
                                        If DateDiff(DateInterval.Minute, tmpBudget.EndDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                            validDate = False
                                        End If
                                    End If

                                    If validDate Then
                                        ' A daily budget restarts at midnight today, not at
                                        ' LastStartDate plus one day, so missed days are skipped
                                        ' rather than replayed.
                                        tmpBudget.LastStartDate = CDate(Now.ToShortDateString & " 12:00:00 AM")
                                        shouldAlert = True
                                    End If
                                End If
                            End If
                        Case Budget.FrequencyTypes.Weekly
                            If Not IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, DateAdd(DateInterval.Day, 6, tmpBudget.LastStartDate)) Then
                                ' At least seven calendar days must separate the old start from
                                ' today before a weekly budget rolls.
                                If DateDiff(DateInterval.Day, tmpBudget.LastStartDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) >= 7 Then
                                    Dim validDate As Boolean = True

                                    If Not tmpBudget.NoEndDate Then
                                        If DateDiff(DateInterval.Minute, tmpBudget.EndDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                            validDate = False
                                        End If
                                    End If

                                    If validDate Then
                                        Dim found As Boolean = False
                                        While Not found
                                            ' Steps in whole weeks from the old start until the
                                            ' window holds today, which keeps the weekday of the
                                            ' first start. Example: start 1 March, today 20 March
                                            ' gives 8 March, then 15 March, whose window 15–21
                                            ' March holds the 20th.
                                            tmpBudget.LastStartDate = DateAdd(DateInterval.Day, 7, tmpBudget.LastStartDate)

                                            If (IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, DateAdd(DateInterval.Day, 6, tmpBudget.LastStartDate))) Then
                                                found = True
                                            End If
                                        End While


                                        shouldAlert = True
                                    End If
                                End If
                            End If
                        Case Budget.FrequencyTypes.Monthly
                            ' The monthly window runs from LastStartDate to the day before the
                            ' same date a month later, for example 15 January to 14 February.
                            If Not IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, tmpBudget.LastStartDate))) Then
                                If DateDiff(DateInterval.Month, tmpBudget.LastStartDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                    Dim validDate As Boolean = True

                                    If Not tmpBudget.NoEndDate Then
                                        If DateDiff(DateInterval.Minute, tmpBudget.EndDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                            validDate = False
                                        End If
                                    End If

                                    If validDate Then
                                        Dim found As Boolean = False
                                        ' Steps whole months until the window holds today.
                                        ' Example: start 15 January, today 20 March gives 15
                                        ' February (window to 14 March, no), then 15 March (window
                                        ' to 14 April, yes).
                                        While Not found
                                            tmpBudget.LastStartDate = DateAdd(DateInterval.Month, 1, tmpBudget.LastStartDate)

                                            If (IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, tmpBudget.LastStartDate)))) Then
                                                found = True
                                            End If
                                        End While


                                        shouldAlert = True
                                    End If
                                End If
                            End If
                        ' Visual Basic Case blocks do not fall through, so BiMonthly and Quarterly
                        ' budgets match these empty cases and leave shouldAlert False.
                        Case Budget.FrequencyTypes.BiMonthly
                        Case Budget.FrequencyTypes.Quarterly
                        Case Budget.FrequencyTypes.Annually
                            ' The yearly window runs from LastStartDate to the day before its
                            ' anniversary, for example 1 April to 31 March of the next year, and
                            ' the loop below steps whole years.
                            If Not IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, tmpBudget.LastStartDate))) Then
                                If DateDiff(DateInterval.Month, tmpBudget.LastStartDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                    Dim validDate As Boolean = True

                                    If Not tmpBudget.NoEndDate Then
                                        If DateDiff(DateInterval.Minute, tmpBudget.EndDate, CDate(Now.ToShortDateString & " 11:59:59 PM")) > 0 Then
                                            validDate = False
                                        End If
                                    End If

                                    If validDate Then
                                        Dim found As Boolean = False
                                        While Not found
                                            tmpBudget.LastStartDate = DateAdd(DateInterval.Year, 1, tmpBudget.LastStartDate)

                                            If (IsDateBetween(CDate(Now.ToShortDateString & " 11:59:59 PM"), tmpBudget.LastStartDate, DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, tmpBudget.LastStartDate)))) Then
                                                found = True
                                            End If
                                        End While


                                        shouldAlert = True
                                    End If
                                End If
                            End If
                        ' BiAnnually budgets also match an empty case and never alert here.
                        Case Budget.FrequencyTypes.BiAnnually
                    End Select
                    If shouldAlert Then
                        UpdateBudget(tmpBudget)
                        CreateBudgetAlert(tmpBudget)
                        ' Repeats the same index so the budget is read again after UpdateBudget;
                        ' once the stored start date has rolled, today lies in its window and the
                        ' second look raises no alert.
                        i -= 1
                    End If
                Next
            End If
            AllowDBSave()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            AllowDBSave()
        End Try
    End Sub

    ''' <summary>
    ''' An activated alert that is not a CSAlert makes the cast fail; the error is written to the
    ''' console and LoadScheduler is not raised.
    ''' </summary>
    Private Sub ShowAlertID(ByVal sender As Object, ByVal e As TD.Eyefinder.Alerts.AlertActivateEventArgs)
        Try
            RaiseEvent LoadScheduler(CType(e.Alert, CSAlert))
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a payment already inside its lead time should alert now. DoNotAlertTwice
    ''' allows only the first alert. Otherwise a repeat is due after SecondaryAlertCount units of
    ''' SecondaryAlertType since LastAlerted: with Hour and a count of 4, LastAlerted 10:00 and Now
    ''' 14:05 give 4, so it returns True.
    ''' </summary>
    Private Function CheckRecurrenceLength(ByVal payment As ScheduledPayment) As Boolean
        Try
            If payment.DoNotAlertTwice Then
                If payment.ShownInitialAlert Then
                    Return False
                Else
                    Return True
                End If
            Else
                If Not payment.ShownInitialAlert Then
                    Return True
                Else
                    Select Case payment.SecondaryAlertType
                        Case ScheduledPayment.RecurrenceTypes.Minute
                            If DateDiff(DateInterval.Minute, payment.LastAlerted, Now) >= payment.SecondaryAlertCount Then
                                Return True
                            End If
                        Case ScheduledPayment.RecurrenceTypes.Hour
                            If DateDiff(DateInterval.Hour, payment.LastAlerted, Now) >= payment.SecondaryAlertCount Then
                                Return True
                            End If
                        Case ScheduledPayment.RecurrenceTypes.Daily
                            If DateDiff(DateInterval.Day, payment.LastAlerted, Now) >= payment.SecondaryAlertCount Then
                                Return True
                            End If
                        Case ScheduledPayment.RecurrenceTypes.Weekly
                            ' Weekly repeats are counted in days, so a count of 2 waits 14
                            ' calendar days since the last alert.
                            If DateDiff(DateInterval.Day, payment.LastAlerted, Now) >= 7 * payment.SecondaryAlertCount Then
                                Return True
                            End If
                        Case ScheduledPayment.RecurrenceTypes.Monthly
                            If DateDiff(DateInterval.Month, payment.LastAlerted, Now) >= payment.SecondaryAlertCount Then
                                Return True
                            End If
                        Case ScheduledPayment.RecurrenceTypes.Yearly
                            If DateDiff(DateInterval.Year, payment.LastAlerted, Now) >= payment.SecondaryAlertCount Then
                                Return True
                            End If
                    End Select

                    Return False
                End If
            End If

        Catch ex As Exception
            ' After an error the function reaches its end without a Return, so Visual Basic
            ' returns False and no alert is raised.
            Console.WriteLine(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Does not wait for the thread; the running loop sees the change at its next test, after its
    ''' current searches and sleep.
    ''' </summary>
    Public Sub StopService()
        Try
            _continuePolling = False
            _pollingThread = Nothing
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Holds DisplayAlert as a ShowAlert delegate so it can be handed to code that calls it later
    ''' with a container and an alert.
    ''' </summary>
    Public ShowDesktopAlert As ShowAlert = AddressOf DisplayAlert

    Public Delegate Sub ShowAlert(ByVal Container As TD.Eyefinder.Alerts.DesktopAlert, ByVal Alert As CSAlert)

    Private Sub DisplayAlert(ByVal Container As TD.Eyefinder.Alerts.DesktopAlert, ByVal Alert As CSAlert)
        Try
            ' Every alert shown this way gets the same icon from the project resources, whatever
            ' image it carried before.
            Alert.Image = My.Resources.CSIcon3232
            Container.ShowAlert(Alert)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

#End Region
End Class

''' <summary>
''' Serializable holder for one payment alert's id, name, due date and lead-time values; nothing
''' else in this document reads or writes it.
''' </summary>
<Serializable()> _
Class PaymentAlert
    ''' <summary>
    ''' The id starts at -1 until a caller assigns one.
    ''' </summary>
    Private _id As Integer = -1
    Private _name As String
    Private _dueDate As Date
    Private _precedingTime As Integer = 20160
    Private _precedingFrequency As Integer = 1440 'Daily

#Region "Public Properties"
    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Property DueDate() As Date
        Get
            Return _dueDate
        End Get
        Set(ByVal Value As Date)
        End Set
    End Property

    Public Property PrecedingTime() As Integer
        Get
            Return _precedingTime
        End Get
        Set(ByVal Value As Integer)
            _precedingTime = Value
        End Set
    End Property

    Public Property PrecedingFrequency() As Integer
        Get
            Return _precedingFrequency
        End Get
        Set(ByVal Value As Integer)
            _precedingFrequency = Value
        End Set
    End Property
#End Region
End Class
