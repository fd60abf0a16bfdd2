' A WPF dialog that splits a date range into up to twelve consecutive monthly, quarterly,
' half-yearly or yearly intervals. The dates and the period bounds are dependency properties that
' can be bound two-way. OK runs CalcDates, which fills the lazily created Periods collection, then
' sets Tag to 1 and hides the window. Cancel sets Tag to 0, and activating the window also resets
' Tag to 0, so Tag shows whether the last showing ended with OK.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports IXRERIA.Logs.Msg.MsgLogBox

Public Class frmLiniarDates

#Region "Liniar Dates Intervals Class"

#Region "Dependancie Properties"

    Public Shared ReadOnly DateFromProperty As DependencyProperty = DependencyProperty.Register("DateFrom", GetType(Date?), GetType(frmLiniarDates), New PropertyMetadata(Nothing))

    ''' <summary>
    ''' Poziv Binding
    ''' Me.SetBinding(DateFromProperty, New Binding("DateFrom") With {.Source = xxxx, .Mode = BindingMode.TwoWay})
    ''' </summary>
    Public Property DateFrom() As Date?
        Get
            Return GetValue(DateFromProperty)
        End Get
        Set(value As Date?)
            SetValue(DateFromProperty, value)
        End Set
    End Property

    Public Shared ReadOnly DateToProperty As DependencyProperty = DependencyProperty.Register("DateTo", GetType(Date?), GetType(frmLiniarDates), New PropertyMetadata(Nothing))
    Public Property DateTo() As Date?
        Get
            Return GetValue(DateToProperty)
        End Get
        Set(value As Date?)
            SetValue(DateToProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Period bounds are 1-based slot numbers into Periods, limited by ValidatePeriod to 1 through
    ''' 12 to match the twelve slots the Periods getter creates. The defaults 1 and 12 fill every
    ''' slot.
    ''' </summary>
    Public Shared ReadOnly FromPeriodProperty As DependencyProperty = DependencyProperty.Register("FromPeriod", GetType(Integer?), GetType(frmLiniarDates), New PropertyMetadata(1, AddressOf OnPeriodValueChanged), AddressOf ValidatePeriod)
    Public Property FromPeriod() As Integer?
        Get
            Return (GetValue(FromPeriodProperty))
        End Get
        Set(value As Integer?)
            SetValue(FromPeriodProperty, value)
        End Set
    End Property

    Public Shared ReadOnly ToPeriodProperty As DependencyProperty = DependencyProperty.Register("ToPeriod", GetType(Integer?), GetType(frmLiniarDates), New PropertyMetadata(12, AddressOf OnPeriodValueChanged), AddressOf ValidatePeriod)
    Public Property ToPeriod() As Integer?
        Get
            Return (GetValue(ToPeriodProperty))
        End Get
        Set(value As Integer?)
            SetValue(ToPeriodProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Converts the value to Integer and accepts only 1 to 12. Nothing converts to 0 and is
    ''' rejected, and a value that cannot convert is logged and rejected. A rejected value makes
    ''' SetValue throw.
    ''' </summary>
    Private Shared Function ValidatePeriod(ByVal value As Object) As Boolean

        Try
            Dim P As Integer = value
            If P > 0 And P < 13 Then Return True
        Catch ex As Exception
            LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
        Return False
    End Function

    Private Shared Sub OnPeriodValueChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Try
        Catch ex As Exception
            LogWrite(ex)
            Debug.Print(ex.Message)
        End Try

    End Sub

#End Region

#End Region

#Region "Interval Properties"
    Private newPeriods As ObservableCollection(Of PeriodDefenition)
    ''' <summary>
    ''' On first read this creates twelve empty slots, one per possible period number. CalcDates
    ''' writes From and Until into existing slots and never adds any, so with a smaller collection
    ''' from the setter, an index past its end raises an error that CalcDates logs.
    ''' </summary>
    Public Property Periods As ObservableCollection(Of PeriodDefenition)
        Get
            If IsNothing(newPeriods) Then
                newPeriods = New ObservableCollection(Of PeriodDefenition)
                For I As Integer = 0 To 11
                    Dim P As New PeriodDefenition
                    P.From = Nothing
                    P.Until = Nothing
                    newPeriods.Add(P)
                Next
            End If

            Return newPeriods
        End Get
        Set(value As ObservableCollection(Of PeriodDefenition))
            newPeriods = value
        End Set
    End Property

#End Region

    Private Sub Window_Activated(sender As Object, e As EventArgs)
        Tag = 0
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As RoutedEventArgs) Handles cmdCancel.Click
        Tag = 0
        Hide()
    End Sub
    Private Sub cmdOk_Click(sender As Object, e As RoutedEventArgs) Handles cmdOk.Click
        ' Moving focus to the button makes any focused text box lose focus, which is when default
        ' TextBox bindings push their value, before the dates are read.
        cmdOk.Focus()
        CalcDates()
        Tag = 1
        Hide()
    End Sub

    Private Sub CalcDates()
        Try
            Dim vMonths As Integer = 0
            Dim vYears As Integer = 0
            Dim vMonthSum As Integer = 0
            Dim vYearSum As Integer = 0
            Dim I As Object

            ' Default mode applies only when neither date is set. DateTo then becomes the last day
            ' of the most recently completed interval.
            Dim vDefault As Boolean = If(DateFrom Is Nothing And DateTo Is Nothing, True, False)

            Select Case lstInterval.SelectedIndex
                Case 1
                    vMonths = 3
                    ' DateSerial with day 0 gives the last day of the month before. For example,
                    ' in May Int((5-1)/3)*3+1 = 4, so DateTo is 31 March.
                    If vDefault Then DateTo = DateSerial(Year(Date.Now), Int((Month(Date.Now) - 1) / vMonths) * vMonths + 1, 0)
                Case 2
                    vMonths = 6
                    If vDefault Then DateTo = DateSerial(Year(Date.Now), Int((Month(Date.Now) - 1) / vMonths) * vMonths + 1, 0)
                Case 3
                    vYears = 1
                    ' For years, day 0 of January gives 31 December of the previous year.
                    If vDefault Then DateTo = DateSerial(Year(Date.Now), 1, 0)
                Case Else
                    vMonths = 1
                    If vDefault Then DateTo = DateSerial(Year(Date.Now), Month(Date.Now), 0)
            End Select

            If FromPeriod Is Nothing Then FromPeriod = 1
            If ToPeriod Is Nothing Then ToPeriod = 12
            'Update date with default Year
            If DateFrom Is Nothing Then
                Dim TempPeriod = FromPeriod
                FromPeriod = ToPeriod
                ToPeriod = TempPeriod
                DateFrom = DateSerial(Year(DateTo) - vYears, 1 + Month(DateTo) - vMonths, 1)
                DateTo = Date.MinValue
            End If
            ' With only DateFrom set, a DateTo just after it makes the intervals run forward.
            If DateTo Is Nothing Then DateTo = DateFrom.Value.AddHours(1)
            ' vPeriodForward decides whether each successive slot moves later or earlier in time,
            ' and vStepForward decides whether slot indexes rise or fall.
            Dim vPeriodForward As Integer = If(DateFrom > DateTo, -1, 1)
            Dim vStepForward As Integer = If(FromPeriod > ToPeriod, -1, 1)

            ' Each pass sets the slot's From to DateFrom shifted by the accumulated offset, then
            ' adds one interval to the offset. Backward quarterly from 1 January, slot 12 gets 1
            ' January and slot 11 gets 1 October of the year before, because DateSerial rolls
            ' months below 1 into earlier years.
            For I = FromPeriod - 1 To ToPeriod - 1 Step vStepForward
                Periods(I).From = DateSerial(Year(DateFrom) + (vYearSum * vPeriodForward), (Month(DateFrom) + (vMonthSum * vPeriodForward)), 1)
                Dim vDate As Date = Periods(I).From
                Select Case lstInterval.SelectedIndex
                    Case 1
                        vMonthSum += 3
                    Case 2
                        vMonthSum += 6
                    Case 3
                        vYearSum += 1
                    Case Else
                        vMonthSum += 1
                End Select
                ' Until is the last day of the interval, taken as day 0 of the month after the
                ' interval ends. Monthly from 1 April, DateSerial(y, 5, 0) gives 30 April.
                Periods(I).Until = DateSerial(Year(vDate) + vYears, Month(vDate) + vMonths, 0)

            Next
        Catch ex As Exception
            LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
    End Sub
End Class
