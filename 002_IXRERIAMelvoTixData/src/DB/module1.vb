Namespace DB
''' <summary>
''' Třída pro načítání do comboboxů s odděleným textem a hodnotou
''' </summary>
Public Class GroupNameAndID


    Private myGroupName As String
    ''' <summary>
    ''' Text prvku
    ''' </summary>
    Public ReadOnly Property GroupName() As String
        Get
            Return Me.myGroupName
        End Get
    End Property


    Private myGroupID As Byte
    ''' <summary>
    ''' Hodnota prvku
    ''' </summary>
    Public ReadOnly Property GroupID() As Byte
        Get
            Return Me.myGroupID
        End Get
    End Property
    ''' <summary>
    ''' The ID is a Byte, so only values 0 to 255 fit.
    ''' </summary>
    Public Sub New (ByVal strGroupName As String, ByVal bytGroupID As Byte)
        Me.myGroupName = strGroupName
        Me.myGroupID = bytGroupID
    End Sub


End Class
''' <summary>
''' Definuje jeden řádek kurzů
''' </summary>
Public Class Rates
    ''' <summary>
    ''' Datum a čas kdy byl kurz stahován
    ''' </summary>
    Dim myDate As DateTime
    ''' <summary>
    ''' Hodnota kurzu
    ''' </summary>
    Dim myRate As Double


    ''' <summary>
    ''' Vrací the DateTime in format for string sort
    ''' </summary>
    Public ReadOnly Property SortDatum() As String
        Get
            ' Format "s" yields yyyy-MM-ddTHH:mm:ss and the T becomes a space, so text order
            ' matches time order. Fractional seconds and time zone are dropped.
            Return (Me.myDate.ToString("s").Replace("T", " "))
        End Get
    End Property

    ''' <summary>
    ''' Vrací datum a čas stahování kurzu
    ''' </summary>
    Public ReadOnly Property RateDate() As String
        Get
            ' The date is converted to text using the current culture, so this text need not sort
            ' in time order; SortDatum does.
            Return (Me.myDate)
        End Get
    End Property
    ''' <summary>
    ''' Vrací hodnotu kurzu
    ''' </summary>
    Public ReadOnly Property Rate() As Double
        Get
            Return (Me.myRate)
        End Get
    End Property

    Public Sub New(ByVal theDateRate As DateTime, ByVal decRate As Double)
        Me.myDate = theDateRate
        Me.myRate = decRate
    End Sub

End Class
End Namespace
