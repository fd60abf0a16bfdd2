' Holds a named date period (Text, From, Until) plus two measure strings and their defaults as WPF
' dependency properties, and reports validation errors through IDataErrorInfo. Change callbacks
' normalise the dates: From snaps to the first of its year when CheckIteratPticha is set,
' otherwise to the first of its month when IsAutoFrom is set, and Until snaps to the last day of
' its month when IsAutoUntil is set. Setting Text fills empty measures from their defaults, and
' any measure change recomputes Tag, so Tag ends up "Advanced" or "Chosen" depending on whether
' the measures match the defaults. IsUpdating suppresses every validation error while it is true.
' PeriodValidationRule accepts whatever it is given.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Public Class PeriodDefenition
    Inherits DependencyObject
    Implements IDataErrorInfo
    ''' <summary>
    ''' Tag value used when a measure or default is empty, or when both measures equal their
    ''' defaults.
    ''' </summary>
    Const DefaultTag = "Advanced"
    ''' <summary>
    ''' Tag value used when all four measure strings are filled and at least one measure differs
    ''' from its default.
    ''' </summary>
    Const ChangedTag = "Chosen"
    ''' <summary>
    ''' While true, _IsValid reports valid and Item returns an empty message for every column. It is
    ''' a plain property, so setting it raises no dependency property callbacks.
    ''' </summary>
    Public Property IsUpdating As Boolean = False
    Public Property IsValidatingFrom As Boolean = False
    Public Property IsValidatingUntil As Boolean = False
    ''' <summary>
    ''' Whole-object check used by Item. It is valid only while updating, when the period is
    ''' completely empty, or when both dates exist and Until is not earlier than From. Any other
    ''' case is invalid, including a named period with a missing date, and so is any exception.
    ''' </summary>
    Private Function _IsValid() As Boolean
        Try
            If IsUpdating Then Return True
            ' A period with a name but no dates falls through to False.
            If (String.IsNullOrEmpty(Me.Text)) AndAlso (Me.Until Is Nothing) AndAlso (Me.From Is Nothing) Then Return True
            If (IsDate(Me.Until)) AndAlso (IsDate(Me.From)) AndAlso (Me.Until >= Me.From) Then Return True
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return False
    End Function
    Public Property Text As String
        Get
            Return GetValue(TextProperty)
        End Get
        Set(ByVal value As String)
            SetValue(TextProperty, value)
        End Set
    End Property
    Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text",
                     GetType(String), GetType(PeriodDefenition), New PropertyMetadata("",
        AddressOf OnTextChanged))
    ''' <summary>
    ''' Setting Measure or QtyMeasure here runs OnMeasureChanged, so Tag is recomputed. If the
    ''' default is also empty, the value does not change and no callback fires.
    ''' </summary>
    Public Shared Sub OnTextChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim myPeriodDefenition As PeriodDefenition = Nothing
        Try
            myPeriodDefenition = d
            If IsNothing(myPeriodDefenition) Then Exit Sub
            If String.IsNullOrEmpty(myPeriodDefenition.Measure) Then myPeriodDefenition.Measure = myPeriodDefenition.DefaultMeasure
            If String.IsNullOrEmpty(myPeriodDefenition.QtyMeasure) Then myPeriodDefenition.QtyMeasure = myPeriodDefenition.DefaultQtyMeasure
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
        Finally

        End Try

    End Sub
    Public Property Measure As String
        Get
            Return GetValue(MeasureProperty)
        End Get
        Set(ByVal value As String)
            SetValue(MeasureProperty, value)
        End Set
    End Property
    Public Shared ReadOnly MeasureProperty As DependencyProperty = DependencyProperty.Register("Measure",
                    GetType(String), GetType(PeriodDefenition), New PropertyMetadata("",
        AddressOf OnMeasureChanged))
    Public Property QtyMeasure As String
        Get
            Return GetValue(QtyMeasureProperty)
        End Get
        Set(ByVal value As String)
            SetValue(QtyMeasureProperty, value)
        End Set
    End Property
    Public Shared ReadOnly QtyMeasureProperty As DependencyProperty = DependencyProperty.Register("QtyMeasure",
                    GetType(String), GetType(PeriodDefenition), New PropertyMetadata("",
        AddressOf OnMeasureChanged))

    Public Property DefaultMeasure As String
        Get
            Return GetValue(DefaultMeasureProperty)
        End Get
        Set(ByVal value As String)
            SetValue(DefaultMeasureProperty, value)
        End Set
    End Property
    Public Shared ReadOnly DefaultMeasureProperty As DependencyProperty = DependencyProperty.Register("DefaultMeasure",
                    GetType(String), GetType(PeriodDefenition), New PropertyMetadata("",
        AddressOf OnMeasureChanged))
    Public Property DefaultQtyMeasure As String
        Get
            Return GetValue(DefaultQtyMeasureProperty)
        End Get
        Set(ByVal value As String)
            SetValue(DefaultQtyMeasureProperty, value)
        End Set
    End Property
    Public Shared ReadOnly DefaultQtyMeasureProperty As DependencyProperty = DependencyProperty.Register("DefaultQtyMeasure",
                    GetType(String), GetType(PeriodDefenition), New PropertyMetadata("",
        AddressOf OnMeasureChanged))
    ''' <summary>
    ''' Shared by all four measure properties, so Tag is recomputed whichever one changes. For
    ''' example, with Measure equal to DefaultMeasure but QtyMeasure different from
    ''' DefaultQtyMeasure, all four are non-empty and the pair does not match, so Tag becomes
    ''' ChangedTag.
    ''' </summary>
    Public Shared Sub OnMeasureChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim myPeriodDefenition As PeriodDefenition = Nothing
        Try
            myPeriodDefenition = d
            If IsNothing(myPeriodDefenition) Then Exit Sub
            ' An empty value in any of the four strings short-circuits to the default tag before
            ' any comparison.
            If String.IsNullOrEmpty(myPeriodDefenition.Measure) OrElse String.IsNullOrEmpty(myPeriodDefenition.QtyMeasure) OrElse String.IsNullOrEmpty(myPeriodDefenition.DefaultMeasure) OrElse String.IsNullOrEmpty(myPeriodDefenition.DefaultQtyMeasure) Then
                myPeriodDefenition.Tag = DefaultTag
            ElseIf (myPeriodDefenition.DefaultMeasure = myPeriodDefenition.Measure) AndAlso (myPeriodDefenition.QtyMeasure = myPeriodDefenition.DefaultQtyMeasure) Then
                myPeriodDefenition.Tag = DefaultTag
            Else
                myPeriodDefenition.Tag = ChangedTag
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
        Finally

        End Try
    End Sub

    Public Property TextBckColor As Brush
        Get
            Return GetValue(TextBckColorProperty)
        End Get
        Set(ByVal value As Brush)
            SetValue(TextBckColorProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' Defaults to white and has no change callback; nothing in this class reads or sets it.
    ''' </summary>
    Public Shared ReadOnly TextBckColorProperty As DependencyProperty = DependencyProperty.Register("TextBckColor",
                    GetType(Brush), GetType(PeriodDefenition), New PropertyMetadata(Brushes.White))

    Public Property From As Date?
        Get
            Return GetValue(FromProperty)
        End Get
        Set(ByVal value As Date?)
            SetValue(FromProperty, value)
        End Set
    End Property
    Public Shared ReadOnly FromProperty As DependencyProperty = DependencyProperty.Register("From",
                    GetType(Date?), GetType(PeriodDefenition), New PropertyMetadata(Nothing,
        AddressOf OnFromChange))
    ''' <summary>
    ''' Assigning From inside its own callback re-enters this method. The second pass computes the
    ''' same snapped date, so the value is unchanged and the recursion stops. DateSerial also drops
    ''' any time of day.
    ''' </summary>
    Private Shared Sub OnFromChange(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Try
            Dim myPeriodDefenition As PeriodDefenition = d
            If IsNothing(myPeriodDefenition) Then Exit Sub
            If myPeriodDefenition.From IsNot Nothing Then
                ' The year flag wins over IsAutoFrom. A From in mid-August becomes the first of
                ' January of that year when the flag is set, or the first of August when only
                ' IsAutoFrom is set.
                If myPeriodDefenition.CheckIteratPticha Then
                    myPeriodDefenition.From = DateSerial(Year(myPeriodDefenition.From.Value), 1, 1)
                Else
                    If myPeriodDefenition.IsAutoFrom Then
                        myPeriodDefenition.From = DateSerial(Year(myPeriodDefenition.From.Value), Month(myPeriodDefenition.From.Value), 1)
                    End If
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Backed by a plain field, so changing it does not touch the current From. It only affects the
    ''' next From or CheckIteratPticha change.
    ''' </summary>
    Public Property IsAutoFrom As Boolean
        Get
            Return bAutoFrom
        End Get
        Set(ByVal value As Boolean)
            bAutoFrom = value
        End Set
    End Property
    Private bAutoFrom As Boolean

    Public Property IsAutoUntil As Boolean
        Get
            Return bAutoUntil
        End Get
        Set(ByVal value As Boolean)
            bAutoUntil = value
        End Set
    End Property
    Private bAutoUntil As Boolean
    Public Property Until As Date?
        Get
            Return GetValue(UntilProperty)
        End Get
        Set(ByVal value As Date?)
            SetValue(UntilProperty, value)
        End Set
    End Property
    Public Shared ReadOnly UntilProperty As DependencyProperty = DependencyProperty.Register("Until",
                    GetType(Date?), GetType(PeriodDefenition), New PropertyMetadata(Nothing,
        AddressOf OnUntilChange))
    Private Shared Sub OnUntilChange(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Try
            Dim myPeriodDefenition As PeriodDefenition = d
            If IsNothing(myPeriodDefenition) Then Exit Sub
            If myPeriodDefenition.Until IsNot Nothing Then
                If myPeriodDefenition.IsAutoUntil Then
                    ' Day 0 of the following month is the last day of the current month. For
                    ' February of a leap year this gives the 29th. For December, month 13 rolls
                    ' into January of the next year, and day 0 lands on 31 December.
                    myPeriodDefenition.Until = DateSerial(Year(myPeriodDefenition.Until.Value), Month(myPeriodDefenition.Until.Value) + 1, 0)
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally

        End Try
    End Sub

    Public Property CheckIteratPticha As Boolean
        Get
            Return GetValue(CheckIteratPtichaProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(CheckIteratPtichaProperty, value)
        End Set
    End Property
    Public Shared ReadOnly CheckIteratPtichaProperty As DependencyProperty = DependencyProperty.Register("CheckIteratPticha",
                    GetType(Boolean), GetType(PeriodDefenition), New PropertyMetadata(False,
        AddressOf OnCheckIteratPticha))
    ''' <summary>
    ''' Runs both when the flag is set and when it is cleared. Whenever From has a value and either
    ''' IsAutoFrom or the flag is true, From moves to the first of January of its year.
    ''' </summary>
    Private Shared Sub OnCheckIteratPticha(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Try
            Dim myPeriodDefenition As PeriodDefenition = d
            If myPeriodDefenition.From.HasValue AndAlso ((myPeriodDefenition.IsAutoFrom) OrElse (myPeriodDefenition.CheckIteratPticha)) Then
                myPeriodDefenition.From = DateSerial(Year(myPeriodDefenition.From.Value), 1, 1)
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Accepts an untyped value. It returns True for Nothing or anything IsDate accepts, and False
    ''' otherwise, including when the comparison throws.
    ''' </summary>
    Public Shared Function CheckDates(ByVal value) As Boolean
        Try
            If IsNothing(value) OrElse (value = Nothing) Then Return True
            If (IsDate(value)) Then Return True
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally

        End Try
        Return False
    End Function

    Public Property Tag As String
        Get
            Return GetValue(TagProperty)
        End Get
        Set(ByVal value As String)
            SetValue(TagProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' Starts as DefaultTag because the measure properties start empty and registration runs no
    ''' callback.
    ''' </summary>
    Public Shared ReadOnly TagProperty As DependencyProperty = DependencyProperty.Register("Tag",
                    GetType(String), GetType(PeriodDefenition), New PropertyMetadata(DefaultTag))
    ''' <summary>
    ''' With an empty column name the From, Until and Text branches of Item are skipped, so only the
    ''' ordering message can come back.
    ''' </summary>
    Public ReadOnly Property [Error] As String Implements IDataErrorInfo.Error
        Get
            Return Item("")
        End Get
    End Property
    ''' <summary>
    ''' Called per property name by data-error validation. Per-field date checks run first, and the
    ''' whole-object check runs only if the field check found nothing. An invalid object whose case
    ''' matches neither message, such as a name with no dates, yields an empty string.
    ''' </summary>
    Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            Dim result As String = ""

            If IsUpdating Then Return result
            If columnName = "From" Then
                If CheckDates(Me.From) = False Then result = "Wrong From Date"
            ElseIf columnName = "Until" Then
                If CheckDates(Me.Until) = False Then result = "Wrong Until Date"
            End If
            If (String.IsNullOrEmpty(result)) AndAlso (_IsValid() = False) Then
                ' The name message is reported only for the Text column, and only when the name is
                ' empty while the object is invalid.
                If (columnName = "Text" AndAlso String.IsNullOrEmpty(Me.Text)) Then
                    result = "Wrong Period Name"
                    Return result
                End If
                ' Reported for every column, including Text and the empty name used by Error. For
                ' example, with From in March and Until in February of the same year, both date
                ' fields show this message.
                If (Me.From IsNot Nothing) AndAlso (Me.Until IsNot Nothing) AndAlso (Me.From > Me.Until) Then
                    result = "From must be before Until!"
                    Return result
                End If
            End If
            Return result
        End Get
    End Property
End Class

Public Class PeriodValidationRule
    Inherits ValidationRule
    ''' <summary>
    ''' Returns ValidResult without inspecting the value or culture.
    ''' </summary>
    Public Overrides Function Validate(ByVal value As Object, ByVal cultureInfo As CultureInfo) As ValidationResult

        Try
            Return ValidationResult.ValidResult
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally

        End Try
        Return New ValidationResult(False, "Not a valid entry")
    End Function
End Class
