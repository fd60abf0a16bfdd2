''' <summary>
''' Value type, so assignment copies every field; DateValue defaults to Date.MinValue because it is
''' not nullable.
''' </summary>
Public Structure DateInfo
    ''' <summary>
    ''' Фірма
    ''' </summary>
    Public Property Firma As String
    ''' <summary>
    ''' Назва групи
    ''' </summary>
    Public Property [Group] As String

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
    ''' Назва дати
    ''' </summary>
    Public Property DateName As String

    ''' <summary>
    ''' Дата
    ''' </summary>
    Public Property DateValue As Date
End Structure
