' Holds the settings that drive an import. DI_TextField_Properties describes one way of cutting a
' piece from a line, DI_TextFields_Properties groups several of them under keys, and DI_DataFields
' maps a field name such as "Value" or "Firma" to such a group. DI_UI_Field pairs that map with
' the ids and rate date that txtNumericTable.FillMe copies, and DI_UI_Fields keys those by string.
' DI_FileProps separately carries source settings: file path and encoding, database connection,
' table or query, and line checks. Every type is a plain property holder with no validation, so
' default values pass through unchanged.
Option Strict On
Option Explicit On
Public Class DI_TextField_Properties
    ''' <summary>
    ''' Location and Length are stored as Integer but exposed as Short. The fields are written only
    ''' through the Short setters, so the CShort in each getter cannot overflow.
    ''' </summary>
    Private m_Location As Integer
    Private m_Delimiter As String
    Private m_Length As Integer
    Private m_Text As String
    Private m_FunctionUserName As String
    Private m_Mandatory As Boolean
    ''' <summary>
    ''' With Option Strict On, the narrowing back to Short must be written out with CShort, while
    ''' the widening in the setter is implicit.
    ''' </summary>
    Public Property Location() As Short
        Get
            Return CShort(Me.m_Location)
        End Get
        Set(ByVal Value As Short)
            Me.m_Location = Value
        End Set
    End Property
    Public Property Delimiter() As String
        Get
            Return Me.m_Delimiter
        End Get
        Set(ByVal Value As String)
            Me.m_Delimiter = Value
        End Set
    End Property
    Public Property Length() As Short
        Get
            Return CShort(Me.m_Length)
        End Get
        Set(ByVal Value As Short)
            Me.m_Length = Value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return Me.m_Text
        End Get
        Set(ByVal Value As String)
            Me.m_Text = Value
        End Set
    End Property
    Public Property FunctionUserName() As String
        Get
            Return Me.m_FunctionUserName
        End Get
        Set(ByVal Value As String)
            Me.m_FunctionUserName = Value
        End Set
    End Property
    ''' <summary>
    ''' The import classes read Mandatory from the first entry of a group only, as in FillMe's
    ''' Item(0), so flags on later entries in the same group are not consulted there.
    ''' </summary>
    Public Property Mandatory() As Boolean
        Get
            Return Me.m_Mandatory
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Mandatory = Value
        End Set
    End Property
End Class
''' <summary>
''' Ordered, string-keyed group of DI_TextField_Properties. The default NameObjectCollectionBase
''' compares keys case-insensitively and lets Add store a duplicate key, after which the key indexer
''' returns the first match.
''' </summary>
Public Class DI_TextFields_Properties
    Inherits System.Collections.Specialized.NameObjectCollectionBase
    Public Sub Add(ByVal Key As String, ByVal DI_TextField_Properties As DI_TextField_Properties)
        MyBase.BaseAdd(Key, DI_TextField_Properties)
    End Sub
    Default Public Property Item _
              (ByVal Key As String) As DI_TextField_Properties
        Get
            Return CType(MyBase.BaseGet(Key), DI_TextField_Properties)
        End Get
        Set(ByVal Value As DI_TextField_Properties)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property
    ''' <summary>
    ''' Index access follows insertion order, which Item(0) in the importers relies on to pick the
    ''' first entry. An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal Index As Integer) As DI_TextField_Properties
        Get
            Return CType(MyBase.BaseGet(Index), DI_TextField_Properties)
        End Get
        Set(ByVal Value As DI_TextField_Properties)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property
    ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property
End Class
''' <summary>
''' Describes one imported field: where its parts are found in a line, through DI_DataFields, and
''' the ids and rate date that txtNumericTable.FillMe copies onto the parsed item.
''' </summary>
Public Class DI_UI_Field
    ''' <summary>
    ''' Two-level lookup: DI_DataFields("Value") returns a DI_TextFields_Properties group, whose
    ''' entries hold the cutting settings. A name that is not present yields Nothing.
    ''' </summary>
    Private m_DI_DataFields As DI_DataFields
    Private m_ID_AccX As Integer
    Private m_ID_ActX As Integer
    Private m_ID_DateName As Integer
    Private m_ID_Group As Integer
    Private m_ID_NumType As Integer
    Private m_ID_Acredit As Integer
    Private m_ID_Cur As Integer
    Private m_RateDate As DateTime
    Private m_ObsName As String
    Public Property DI_DataFields() As DI_DataFields
        Get
            Return Me.m_DI_DataFields
        End Get
        Set(ByVal Value As DI_DataFields)
            Me.m_DI_DataFields = Value
        End Set
    End Property
    ''' <summary>
    ''' These ids are kept as Integer and exposed as Short, as with Location, so the getter
    ''' conversion cannot overflow for values stored through the setter.
    ''' </summary>
    Public Property ID_AccX() As Short
        Get
            Return CShort(Me.m_ID_AccX)
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_AccX = Value
        End Set
    End Property
    Public Property ID_ActX() As Short
        Get
            Return CShort(Me.m_ID_ActX)
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_ActX = Value
        End Set
    End Property
    Public Property ID_DateName() As Short
        Get
            Return CShort(Me.m_ID_DateName)
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_DateName = Value
        End Set
    End Property
    Public Property ID_Group() As Short
        Get
            Return CShort(Me.m_ID_Group)
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_Group = Value
        End Set
    End Property
    Public Property ID_NumType() As Short
        Get
            Return CShort(Me.m_ID_NumType)
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_NumType = Value
        End Set
    End Property
    Public Property ID_Acredit() As Short
        Get
            Return CShort(Me.m_ID_Acredit)
        End Get
        Set(ByVal Value As Short)
            Me.m_ID_Acredit = Value
        End Set
    End Property
    ''' <summary>
    ''' Only ID_Cur is exposed as Integer. txtNumericTable narrows it with CShort, so an ID_Cur
    ''' above 32767 stored here fails when the numeric item is filled.
    ''' </summary>
    Public Property ID_Cur() As Integer
        Get
            Return Me.m_ID_Cur
        End Get
        Set(ByVal Value As Integer)
            Me.m_ID_Cur = Value
        End Set
    End Property
    ''' <summary>
    ''' A RateDate left at its default turns into an empty text in txtNumericTable.RateDateSQLTxt.
    ''' </summary>
    Public Property RateDate() As DateTime
        Get
            Return Me.m_RateDate
        End Get
        Set(ByVal Value As DateTime)
            Me.m_RateDate = Value
        End Set
    End Property
    Public Property ObsName() As String
        Get
            Return Me.m_ObsName
        End Get
        Set(ByVal Value As String)
            Me.m_ObsName = Value
        End Set
    End Property

End Class
''' <summary>
''' String-keyed collection of DI_UI_Field with the same base rules: case-insensitive keys,
''' duplicates allowed and the first match returned.
''' </summary>
Public Class DI_UI_Fields
    Inherits System.Collections.Specialized.NameObjectCollectionBase
    Public Sub Add(ByVal Key As String, ByVal DI_UI_Field As DI_UI_Field)
        MyBase.BaseAdd(Key, DI_UI_Field)
    End Sub
    Default Public Property Item _
              (ByVal Key As String) As DI_UI_Field
        Get
            Return CType(MyBase.BaseGet(Key), DI_UI_Field)
        End Get
        Set(ByVal Value As DI_UI_Field)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property
    Default Public Property Item(ByVal Index As Integer) As DI_UI_Field
        Get
            Return CType(MyBase.BaseGet(Index), DI_UI_Field)
        End Get
        Set(ByVal Value As DI_UI_Field)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property
    ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property
End Class

''' <summary>
''' Maps a data field name to its group of DI_TextField_Properties. The importers look up entries by
''' fixed names such as "Value", so the keys added here must match those names, though case does not
''' matter under the default comparer.
''' </summary>
Public Class DI_DataFields
    Inherits System.Collections.Specialized.NameObjectCollectionBase
    Public Sub Add(ByVal Key As String, ByVal DI_TextFields_Properties As DI_TextFields_Properties)
        MyBase.BaseAdd(Key, DI_TextFields_Properties)
    End Sub
    Default Public Property Item _
              (ByVal Key As String) As DI_TextFields_Properties
        Get
            Return CType(MyBase.BaseGet(Key), DI_TextFields_Properties)
        End Get
        Set(ByVal Value As DI_TextFields_Properties)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property
    Default Public Property Item(ByVal Index As Integer) As DI_TextFields_Properties
        Get
            Return CType(MyBase.BaseGet(Index), DI_TextFields_Properties)
        End Get
        Set(ByVal Value As DI_TextFields_Properties)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property
    ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property
End Class
''' <summary>
''' Source settings for one import, covering a text file (path, encoding, code page, delimiter,
''' first line) and a database (provider, server, credentials, table or SQL). No member checks
''' another, so the caller decides which ones are read.
''' </summary>
Friend Class DI_FileProps

    Dim m_Path As String 'Path για αρχείο ΑΣΚΙΙ
    ''' <summary>
    ''' Encoding and CodePage are Short, so they hold values up to 32767 only.
    ''' </summary>
    Dim m_Encoding As Short 'Encoding για αρχείο ΑΣΚΙΙ
    Dim m_CodePage As Short

    Dim m_ConnectionTimeout As Short
    Dim m_GlobalDelimiter As String

    Dim m_ppSign As String 'Property Pointer
    Dim m_TableSheet As String
    Dim m_FirstLine As Integer
    'DB Connection
    Dim m_Provider As String
    Dim m_Server As String
    Dim m_Db As String
    Dim m_DbUser As String
    Dim m_DbPwd As String
    'Select From Table
    Dim m_tbl As String
    Dim m_Sql As String
    'Check Line
    Dim m_IncludeZero As Boolean
    Dim m_CheckLen As Boolean

    ''' <summary>
    ''' Connection settings are stored as given; this class does no escaping and does not build them
    ''' into a connection string.
    ''' </summary>
    Public Property Provider() As String
        Get
            Return Me.m_Provider
        End Get
        Set(ByVal Value As String)
            Me.m_Provider = Value
        End Set
    End Property
    Public Property Server() As String
        Get
            Return Me.m_Server
        End Get
        Set(ByVal Value As String)
            Me.m_Server = Value
        End Set
    End Property
    Public Property Db() As String
        Get
            Return Me.m_Db
        End Get
        Set(ByVal Value As String)
            Me.m_Db = Value
        End Set
    End Property
    Public Property DbUser() As String
        Get
            Return Me.m_DbUser
        End Get
        Set(ByVal Value As String)
            Me.m_DbUser = Value
        End Set
    End Property
    Public Property DbPwd() As String
        Get
            Return Me.m_DbPwd
        End Get
        Set(ByVal Value As String)
            Me.m_DbPwd = Value
        End Set
    End Property

    Public Property tbl() As String
        Get
            Return Me.m_tbl
        End Get
        Set(ByVal Value As String)
            Me.m_tbl = Value
        End Set
    End Property
    Public Property Sql() As String
        Get
            Return Me.m_Sql
        End Get
        Set(ByVal Value As String)
            Me.m_Sql = Value
        End Set
    End Property

    ''' <summary>
    ''' IncludeZero and CheckLen are False until set.
    ''' </summary>
    Public Property IncludeZero() As Boolean
        Get
            Return Me.m_IncludeZero
        End Get
        Set(ByVal Value As Boolean)
            Me.m_IncludeZero = Value
        End Set
    End Property

    Public Property CheckLen() As Boolean
        Get
            Return Me.m_CheckLen
        End Get
        Set(ByVal Value As Boolean)
            Me.m_CheckLen = Value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return Me.m_Path
        End Get
        Set(ByVal Value As String)
            Me.m_Path = Value
        End Set
    End Property

    Public Property Encoding() As Short
        Get
            Return Me.m_Encoding
        End Get
        Set(ByVal Value As Short)
            Me.m_Encoding = Value
        End Set
    End Property

    Public Property CodePage() As Short
        Get
            Return Me.m_CodePage
        End Get
        Set(ByVal Value As Short)
            Me.m_CodePage = Value
        End Set
    End Property

    Public Property ConnectionTimeout() As Short
        Get
            Return Me.m_ConnectionTimeout
        End Get
        Set(ByVal Value As Short)
            Me.m_ConnectionTimeout = Value
        End Set
    End Property

    Public Property GlobalDelimiter() As String
        Get
            Return Me.m_GlobalDelimiter
        End Get
        Set(ByVal Value As String)
            Me.m_GlobalDelimiter = Value
        End Set
    End Property

    Public Property ppSign() As String
        Get
            Return Me.m_ppSign
        End Get
        Set(ByVal Value As String)
            Me.m_ppSign = Value
        End Set
    End Property

    Public Property TableSheet() As String
        Get
            Return Me.m_TableSheet
        End Get
        Set(ByVal Value As String)
            Me.m_TableSheet = Value
        End Set
    End Property
    ''' <summary>
    ''' FirstLine is an Integer while the other counts in this class are Short, so it is not limited
    ''' to 32767.
    ''' </summary>
    Public Property FirstLine() As Integer
        Get
            Return Me.m_FirstLine
        End Get
        Set(ByVal Value As Integer)
            Me.m_FirstLine = Value
        End Set
    End Property

End Class
