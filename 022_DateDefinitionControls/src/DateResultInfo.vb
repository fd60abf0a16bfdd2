''' <summary>
''' Value type; Date1 and Date2 default to Date.MinValue, so an unset date looks like a real
''' minimum.
''' </summary>
Public Structure DateResultInfo
    ''' <summary>
    ''' Фірма
    ''' </summary>
    Public Property Firma As String
    ''' <summary>
    ''' Назва групи
    ''' </summary>
    Public Property Group As String

    ''' <summary>
    ''' Код рахунку
    ''' </summary>
    Public Property AccCode As String

    ''' <summary>
    ''' Назва рахунку
    ''' </summary>
    Public Property AccName As String

    ''' <summary>
    ''' Джерела інформації
    ''' </summary>
    Public Property SourceName As String
    ''' <summary>
    ''' Дата
    ''' </summary>
    Public Property Date1 As Date


    ''' <summary>
    ''' Дата
    ''' </summary>
    Public Property Date2 As Date
End Structure
