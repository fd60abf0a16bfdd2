' The typed data sets of this part (dsDI_Settings, dsImportDataTables, dsDI_FileSettings, dsAccXActXObsName,
' dsGrouping), written by hand (no .xsd). Each table lists its
' columns as the designer adapters' table mappings and the callers name them, with the key its FindBy
' method reads; a typed getter throws StrongTypingException on DBNull, as the callers expect.

''' <summary>A typed table: columns from "Name:Type|..." (String when no type), primary key from the key names.
''' 011's typed data sets use it too.</summary>
Public Class TypedTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)
    ''' <summary>
    ''' Parses the schema: each "|" part is one column, and an optional ":Type" names a type under
    ''' System. For example, "GlobalName|SourceName|ID_SourceType:Int16" gives two String columns
    ''' and one Int16 column through Type.GetType("System.Int16"). The key names must be names that
    ''' appear in the schema, because the constructor looks them up in Columns.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal schema As String, ByVal ParamArray key As String())
        TableName = name
        For Each col As String In schema.Split("|"c)
            Dim nameType As String() = col.Split(":"c)
            ' A part with no ":" becomes a String column. Type names must be the short System
            ' names, such as Int16, Byte, Boolean or DateTime, because "System." is put in front
            ' of them.
            Columns.Add(nameType(0), If(nameType.Length > 1, Type.GetType("System." & nameType(1)), GetType(String)))
        Next
        ' The primary key is set only when key names are given, and the columns keep the order of
        ' the names. FindRow must pass its values in that same order. Rows.Add then throws
        ' ConstraintException for a second row with an equal key.
        If key.Length > 0 Then PrimaryKey = Array.ConvertAll(key, Function(k) Columns(k))
    End Sub
    ''' <summary>
    ''' Telling the DataTable which row class to use lets NewRow and Fill create TRow instances
    ''' through NewRowFromBuilder below.
    ''' </summary>
    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function
    ''' <summary>
    ''' NonPublic is included in the binding flags because the row constructors are Friend or
    ''' Protected Friend. For TRow = DataRow (tblDI_FldFunction), this reaches DataRow's own
    ''' non-public builder constructor.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, New Object() {builder}, Nothing), TRow)
    End Function
    ''' <summary>
    ''' DataTable.Clone and Copy call this to make an empty table of the same class. Activator needs
    ''' a public parameterless constructor, and each concrete table class below has one.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
        Return CType(Activator.CreateInstance(Me.GetType), DataTable)
    End Function
    ''' <summary>
    ''' Returns the row at that position in Rows, cast to TRow. An index outside 0 to Rows.Count - 1
    ''' throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
        Get
            Return CType(Rows(index), TRow)
        End Get
    End Property
    ''' <summary>
    ''' Rows.Find matches the values against the primary key columns in key order, and the cast then
    ''' passes through Nothing when no row matches. The table must have a primary key, or Rows.Find
    ''' throws MissingPrimaryKeyException.
    ''' </summary>
    Protected Function FindRow(ByVal ParamArray keys As Object()) As TRow
        Return CType(Rows.Find(keys), TRow)
    End Function
End Class

''' <summary>A typed row: Value(Of T) throws StrongTypingException for DBNull.</summary>
Public Class TypedRow
    Inherits DataRow
    ''' <summary>
    ''' Protected Friend so that the reflection call in TypedTable.NewRowFromBuilder, and the Friend
    ''' constructors of the row classes, can reach it.
    ''' </summary>
    Protected Friend Sub New(ByVal builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub
    ''' <summary>
    ''' Checks IsNull before the cast, so a DBNull column raises StrongTypingException naming the
    ''' column and table rather than an InvalidCastException. Non-null values are converted by
    ''' CType, so an Int16 column comes back as Short when T is Short.
    ''' </summary>
    Protected Function Value(Of T)(ByVal column As String) As T
        If IsNull(column) Then Throw New StrongTypingException("The value for column '" & column & "' in table '" & Table.TableName & "' is DBNull.", Nothing)
        Return CType(Me(column), T)
    End Function
End Class

''' <summary>The data-import settings (tblDI_*), filled and saved by dcDI_settings.</summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Partial Public Class dsDI_Settings
    Inherits DataSet
    ''' <summary>
    ''' Each table is created with the data set and exposed both as a field and through Tables. The
    ''' fields are ReadOnly, so the reference added to Tables stays the one the field points to.
    ''' </summary>
    Public ReadOnly tblDI_Global As New tblDI_GlobalDataTable
    Public ReadOnly tblDI_SourceName As New tblDI_SourceNameDataTable
    Public ReadOnly tblDI_FileProps As New tblDI_FilePropsDataTable
    Public ReadOnly tblDI_DataLinks As New tblDI_DataLinksDataTable
    Public ReadOnly tblDI_UIFields As New tblDI_UIFieldsDataTable
    Public ReadOnly tblDI_DataFields As New tblDI_DataFieldsDataTable
    Public ReadOnly tblDI_Functions As New tblDI_FunctionsDataTable
    Public ReadOnly tblDI_FldFunction As New tblDI_FldFunctionDataTable

    Public Sub New()
        DataSetName = "dsDI_Settings"
        ' The order of this array is the order in which dcDI_settings.LoadData fills the tables
        ' and SaveData updates them.
        Tables.AddRange(New DataTable() {tblDI_Global, tblDI_SourceName, tblDI_FileProps, tblDI_DataLinks, tblDI_UIFields, tblDI_DataFields, tblDI_Functions, tblDI_FldFunction})
    End Sub

    Public Class tblDI_GlobalDataTable
        Inherits TypedTable(Of tblDI_GlobalRow)
        Public Sub New()
            ' A single String column that is also the whole key, so FindByGlobalName looks up one
            ' name.
            MyBase.New("tblDI_Global", "GlobalName", "GlobalName")
        End Sub
        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder, so the cast holds. The row is detached until
        ''' AddtblDI_GlobalRow adds it.
        ''' </summary>
        Public Function NewtblDI_GlobalRow() As tblDI_GlobalRow
            Return CType(NewRow(), tblDI_GlobalRow)
        End Function
        Public Sub AddtblDI_GlobalRow(ByVal row As tblDI_GlobalRow)
            Rows.Add(row)
        End Sub
        ''' <summary>
        ''' Returns Nothing when no row has this GlobalName.
        ''' </summary>
        Public Function FindByGlobalName(ByVal GlobalName As String) As tblDI_GlobalRow
            Return FindRow(GlobalName)
        End Function
    End Class
    Public Class tblDI_GlobalRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' The getter throws StrongTypingException on DBNull. The setter writes straight through
        ''' the row indexer.
        ''' </summary>
        Public Property GlobalName As String
            Get
                Return Value(Of String)("GlobalName")
            End Get
            Set(ByVal v As String)
                Me("GlobalName") = v
            End Set
        End Property
    End Class

    Public Class tblDI_SourceNameDataTable
        Inherits TypedTable(Of tblDI_SourceNameRow)
        Public Sub New()
            ' The key is the pair GlobalName and SourceName, so one GlobalName can hold several
            ' sources. ID_SourceType is Int16, which matches ImportDataLinks.SourceType As Short.
            MyBase.New("tblDI_SourceName", "GlobalName|SourceName|ID_SourceType:Int16", "GlobalName", "SourceName")
        End Sub
        Public Function NewtblDI_SourceNameRow() As tblDI_SourceNameRow
            Return CType(NewRow(), tblDI_SourceNameRow)
        End Function
        Public Sub AddtblDI_SourceNameRow(ByVal row As tblDI_SourceNameRow)
            Rows.Add(row)
        End Sub
        ''' <summary>
        ''' The arguments go to FindRow in key order: GlobalName first, then SourceName.
        ''' </summary>
        Public Function FindByGlobalNameSourceName(ByVal GlobalName As String, ByVal SourceName As String) As tblDI_SourceNameRow
            Return FindRow(GlobalName, SourceName)
        End Function
    End Class
    Public Class tblDI_SourceNameRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property GlobalName As String
            Get
                Return Value(Of String)("GlobalName")
            End Get
            Set(ByVal v As String)
                Me("GlobalName") = v
            End Set
        End Property
        Public Property SourceName As String
            Get
                Return Value(Of String)("SourceName")
            End Get
            Set(ByVal v As String)
                Me("SourceName") = v
            End Set
        End Property
        Public Property ID_SourceType As Short
            Get
                Return Value(Of Short)("ID_SourceType")
            End Get
            Set(ByVal v As Short)
                Me("ID_SourceType") = v
            End Set
        End Property
    End Class

    Public Class tblDI_FilePropsDataTable
        Inherits TypedTable(Of tblDI_FilePropsRow)
        Public Sub New()
            ' The same two-column key as tblDI_SourceName, so each source has at most one row of
            ' file properties. The column types here decide what each typed getter below returns.
            MyBase.New("tblDI_FileProps", "GlobalName|SourceName|Path|Encoding:Int16|CodePage:Int16|GlobalDelimiter|FirstLine:Int32|TableSheet|PPsign|Provider|Server|DB|DbUser|DbPwd|Tbl|Sql|IncludeZer0:Boolean|CheckLen:Boolean|TimeOut:Int32", "GlobalName", "SourceName")
        End Sub
        Public Function NewtblDI_FilePropsRow() As tblDI_FilePropsRow
            Return CType(NewRow(), tblDI_FilePropsRow)
        End Function
        Public Sub AddtblDI_FilePropsRow(ByVal row As tblDI_FilePropsRow)
            Rows.Add(row)
        End Sub
        ''' <summary>
        ''' Returns Nothing when the pair has no row of file properties.
        ''' </summary>
        Public Function FindByGlobalNameSourceName(ByVal GlobalName As String, ByVal SourceName As String) As tblDI_FilePropsRow
            Return FindRow(GlobalName, SourceName)
        End Function
    End Class
    Public Class tblDI_FilePropsRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property GlobalName As String
            Get
                Return Value(Of String)("GlobalName")
            End Get
            Set(ByVal v As String)
                Me("GlobalName") = v
            End Set
        End Property
        Public Property SourceName As String
            Get
                Return Value(Of String)("SourceName")
            End Get
            Set(ByVal v As String)
                Me("SourceName") = v
            End Set
        End Property
        Public Property Path As String
            Get
                Return Value(Of String)("Path")
            End Get
            Set(ByVal v As String)
                Me("Path") = v
            End Set
        End Property
        Public Property Encoding As Short
            Get
                Return Value(Of Short)("Encoding")
            End Get
            Set(ByVal v As Short)
                Me("Encoding") = v
            End Set
        End Property
        Public Property CodePage As Short
            Get
                Return Value(Of Short)("CodePage")
            End Get
            Set(ByVal v As Short)
                Me("CodePage") = v
            End Set
        End Property
        Public Property GlobalDelimiter As String
            Get
                Return Value(Of String)("GlobalDelimiter")
            End Get
            Set(ByVal v As String)
                Me("GlobalDelimiter") = v
            End Set
        End Property
        Public Property FirstLine As Integer
            Get
                Return Value(Of Integer)("FirstLine")
            End Get
            Set(ByVal v As Integer)
                Me("FirstLine") = v
            End Set
        End Property
        Public Property TableSheet As String
            Get
                Return Value(Of String)("TableSheet")
            End Get
            Set(ByVal v As String)
                Me("TableSheet") = v
            End Set
        End Property
        ''' <summary>
        ''' Lets callers test TableSheet before reading it, because the TableSheet getter throws on
        ''' DBNull.
        ''' </summary>
        Public Function IsTableSheetNull() As Boolean
            Return IsNull("TableSheet")
        End Function
        ''' <summary>
        ''' This property and the other read-only ones from here to Sql have no setter. Writing to
        ''' them goes through the row indexer, as the table adapters do when they fill the table.
        ''' </summary>
        Public ReadOnly Property PPsign As String
            Get
                Return Value(Of String)("PPsign")
            End Get
        End Property
        Public ReadOnly Property Provider As String
            Get
                Return Value(Of String)("Provider")
            End Get
        End Property
        Public ReadOnly Property Server As String
            Get
                Return Value(Of String)("Server")
            End Get
        End Property
        Public ReadOnly Property DB As String
            Get
                Return Value(Of String)("DB")
            End Get
        End Property
        Public ReadOnly Property DbUser As String
            Get
                Return Value(Of String)("DbUser")
            End Get
        End Property
        Public ReadOnly Property DbPwd As String
            Get
                Return Value(Of String)("DbPwd")
            End Get
        End Property
        Public ReadOnly Property Tbl As String
            Get
                Return Value(Of String)("Tbl")
            End Get
        End Property
        Public ReadOnly Property Sql As String
            Get
                Return Value(Of String)("Sql")
            End Get
        End Property
        Public Property IncludeZer0 As Boolean
            Get
                Return Value(Of Boolean)("IncludeZer0")
            End Get
            Set(ByVal v As Boolean)
                Me("IncludeZer0") = v
            End Set
        End Property
        Public Property CheckLen As Boolean
            Get
                Return Value(Of Boolean)("CheckLen")
            End Get
            Set(ByVal v As Boolean)
                Me("CheckLen") = v
            End Set
        End Property
        ''' <summary>Untyped, as DI_DataLinks tests it with IsDBNull.</summary>
        Public ReadOnly Property TimeOut As Object
            Get
                ' Returns DBNull.Value as it is, or a boxed Integer, so no StrongTypingException
                ' can come from this property.
                Return Me("TimeOut")
            End Get
        End Property
    End Class

    Public Class tblDI_DataLinksDataTable
        Inherits TypedTable(Of tblDI_DataLinksRow)
        Public Sub New()
            ' The key has three parts, which allows several data links under one source.
            MyBase.New("tblDI_DataLinks", "GlobalName|SourceName|DataLinkName|IncludeIndex:Int16", "GlobalName", "SourceName", "DataLinkName")
        End Sub
        Public Function NewtblDI_DataLinksRow() As tblDI_DataLinksRow
            Return CType(NewRow(), tblDI_DataLinksRow)
        End Function
        Public Sub AddtblDI_DataLinksRow(ByVal row As tblDI_DataLinksRow)
            Rows.Add(row)
        End Sub
        Public Function FindByGlobalNameSourceNameDataLinkName(ByVal GlobalName As String, ByVal SourceName As String, ByVal DataLinkName As String) As tblDI_DataLinksRow
            Return FindRow(GlobalName, SourceName, DataLinkName)
        End Function
    End Class
    Public Class tblDI_DataLinksRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property GlobalName As String
            Get
                Return Value(Of String)("GlobalName")
            End Get
            Set(ByVal v As String)
                Me("GlobalName") = v
            End Set
        End Property
        Public Property SourceName As String
            Get
                Return Value(Of String)("SourceName")
            End Get
            Set(ByVal v As String)
                Me("SourceName") = v
            End Set
        End Property
        Public Property DataLinkName As String
            Get
                Return Value(Of String)("DataLinkName")
            End Get
            Set(ByVal v As String)
                Me("DataLinkName") = v
            End Set
        End Property
        ''' <summary>
        ''' Read through Value(Of Short), so a DBNull in IncludeIndex throws.
        ''' </summary>
        Public Property IncludeIndex As Short
            Get
                Return Value(Of Short)("IncludeIndex")
            End Get
            Set(ByVal v As Short)
                Me("IncludeIndex") = v
            End Set
        End Property
    End Class

    Public Class tblDI_UIFieldsDataTable
        Inherits TypedTable(Of tblDI_UIFieldsRow)
        Public Sub New()
            ' Keyed only by the String ID_UI_Fields. ID_AccX is Byte and ID_ActX is Int16, the
            ' same types as the ID columns of tblIDXAccX and tblIDXActX in dsAccXActXObsName.
            MyBase.New("tblDI_UIFields", "ID_UI_Fields|ID_AccX:Byte|ID_ActX:Int16|ID_Acredit:Byte|ID_Date:Byte|ID_Group:Byte|ID_NumType:Byte|ID_Cur:Byte|ObsName|RateDate:DateTime", "ID_UI_Fields")
        End Sub
        Public Function NewtblDI_UIFieldsRow() As tblDI_UIFieldsRow
            Return CType(NewRow(), tblDI_UIFieldsRow)
        End Function
        Public Sub AddtblDI_UIFieldsRow(ByVal row As tblDI_UIFieldsRow)
            Rows.Add(row)
        End Sub
        ''' <summary>
        ''' Takes the key as a String. Returns Nothing when no row has it.
        ''' </summary>
        Public Function FindByID_UI_Fields(ByVal ID_UI_Fields As String) As tblDI_UIFieldsRow
            Return FindRow(ID_UI_Fields)
        End Function
    End Class
    Public Class tblDI_UIFieldsRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property ID_UI_Fields As String
            Get
                Return Value(Of String)("ID_UI_Fields")
            End Get
            Set(ByVal v As String)
                Me("ID_UI_Fields") = v
            End Set
        End Property
        Public Property ID_AccX As Byte
            Get
                Return Value(Of Byte)("ID_AccX")
            End Get
            Set(ByVal v As Byte)
                Me("ID_AccX") = v
            End Set
        End Property
        Public Property ID_ActX As Short
            Get
                Return Value(Of Short)("ID_ActX")
            End Get
            Set(ByVal v As Short)
                Me("ID_ActX") = v
            End Set
        End Property
        Public ReadOnly Property ID_Acredit As Byte
            Get
                Return Value(Of Byte)("ID_Acredit")
            End Get
        End Property
        Public ReadOnly Property ID_Date As Byte
            Get
                Return Value(Of Byte)("ID_Date")
            End Get
        End Property
        Public ReadOnly Property ID_Group As Byte
            Get
                Return Value(Of Byte)("ID_Group")
            End Get
        End Property
        Public ReadOnly Property ID_NumType As Byte
            Get
                Return Value(Of Byte)("ID_NumType")
            End Get
        End Property
        Public ReadOnly Property ID_Cur As Byte
            Get
                Return Value(Of Byte)("ID_Cur")
            End Get
        End Property
        Public Property ObsName As String
            Get
                Return Value(Of String)("ObsName")
            End Get
            Set(ByVal v As String)
                Me("ObsName") = v
            End Set
        End Property
        ''' <summary>
        ''' Throws StrongTypingException when RateDate is DBNull, and callers have no IsNull helper
        ''' for this column.
        ''' </summary>
        Public ReadOnly Property RateDate As Date
            Get
                Return Value(Of Date)("RateDate")
            End Get
        End Property
    End Class

    Public Class tblDI_DataFieldsDataTable
        Inherits TypedTable(Of tblDI_DataFieldsRow)
        Public Sub New()
            ' The key has six columns, ending with MergeRank, so the same DataFieldName can appear
            ' more than once under one UI field as long as each row has a different MergeRank.
            MyBase.New("tblDI_DataFields", "GlobalName|SourceName|DataLinkName|ID_UI_Fields|DataFieldName|MergeRank:Byte|Location:Int16|Delimiter|Lenght:Byte|Text|FunctionUserName|Mandatory:Boolean",
                       "GlobalName", "SourceName", "DataLinkName", "ID_UI_Fields", "DataFieldName", "MergeRank")
        End Sub
        Public Function NewtblDI_DataFieldsRow() As tblDI_DataFieldsRow
            Return CType(NewRow(), tblDI_DataFieldsRow)
        End Function
        Public Sub AddtblDI_DataFieldsRow(ByVal row As tblDI_DataFieldsRow)
            Rows.Add(row)
        End Sub
        ''' <summary>
        ''' MergeRank is passed as a Byte, which matches the Byte key column that Rows.Find compares
        ''' it against.
        ''' </summary>
        Public Function FindByGlobalNameSourceNameDataLinkNameID_UI_FieldsDataFieldNameMergeRank(ByVal GlobalName As String, ByVal SourceName As String, ByVal DataLinkName As String, ByVal ID_UI_Fields As String, ByVal DataFieldName As String, ByVal MergeRank As Byte) As tblDI_DataFieldsRow
            Return FindRow(GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank)
        End Function
    End Class
    Public Class tblDI_DataFieldsRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property GlobalName As String
            Get
                Return Value(Of String)("GlobalName")
            End Get
            Set(ByVal v As String)
                Me("GlobalName") = v
            End Set
        End Property
        Public Property SourceName As String
            Get
                Return Value(Of String)("SourceName")
            End Get
            Set(ByVal v As String)
                Me("SourceName") = v
            End Set
        End Property
        Public Property DataLinkName As String
            Get
                Return Value(Of String)("DataLinkName")
            End Get
            Set(ByVal v As String)
                Me("DataLinkName") = v
            End Set
        End Property
        Public Property ID_UI_Fields As String
            Get
                Return Value(Of String)("ID_UI_Fields")
            End Get
            Set(ByVal v As String)
                Me("ID_UI_Fields") = v
            End Set
        End Property
        Public Property DataFieldName As String
            Get
                Return Value(Of String)("DataFieldName")
            End Get
            Set(ByVal v As String)
                Me("DataFieldName") = v
            End Set
        End Property
        Public Property MergeRank As Byte
            Get
                Return Value(Of Byte)("MergeRank")
            End Get
            Set(ByVal v As Byte)
                Me("MergeRank") = v
            End Set
        End Property
        Public Property Location As Short
            Get
                Return Value(Of Short)("Location")
            End Get
            Set(ByVal v As Short)
                Me("Location") = v
            End Set
        End Property
        Public Property Delimiter As String
            Get
                Return Value(Of String)("Delimiter")
            End Get
            Set(ByVal v As String)
                Me("Delimiter") = v
            End Set
        End Property
        Public Property Lenght As Byte
            Get
                Return Value(Of Byte)("Lenght")
            End Get
            Set(ByVal v As Byte)
                Me("Lenght") = v
            End Set
        End Property
        Public Property Text As String
            Get
                Return Value(Of String)("Text")
            End Get
            Set(ByVal v As String)
                Me("Text") = v
            End Set
        End Property
        Public Property FunctionUserName As String
            Get
                Return Value(Of String)("FunctionUserName")
            End Get
            Set(ByVal v As String)
                Me("FunctionUserName") = v
            End Set
        End Property
        Public Property Mandatory As Boolean
            Get
                Return Value(Of Boolean)("Mandatory")
            End Get
            Set(ByVal v As Boolean)
                Me("Mandatory") = v
            End Set
        End Property
    End Class

    Public Class tblDI_FunctionsDataTable
        Inherits TypedTable(Of tblDI_FunctionsRow)
        Public Sub New()
            ' Keyed by FunctionUserName and FunctionNesting, so one user-named function can have
            ' several rows with different nesting values.
            MyBase.New("tblDI_Functions", "FunctionUserName|FunctionNesting:Byte|FunctionName|Prop1|Prop2|Prop3|Prop4|Prop5|Prop6", "FunctionUserName", "FunctionNesting")
        End Sub
        Public Function NewtblDI_FunctionsRow() As tblDI_FunctionsRow
            Return CType(NewRow(), tblDI_FunctionsRow)
        End Function
        Public Sub AddtblDI_FunctionsRow(ByVal row As tblDI_FunctionsRow)
            Rows.Add(row)
        End Sub
        Public Function FindByFunctionUserNameFunctionNesting(ByVal FunctionUserName As String, ByVal FunctionNesting As Byte) As tblDI_FunctionsRow
            Return FindRow(FunctionUserName, FunctionNesting)
        End Function
    End Class
    Public Class tblDI_FunctionsRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property FunctionUserName As String
            Get
                Return Value(Of String)("FunctionUserName")
            End Get
            Set(ByVal v As String)
                Me("FunctionUserName") = v
            End Set
        End Property
        Public Property FunctionNesting As Byte
            Get
                Return Value(Of Byte)("FunctionNesting")
            End Get
            Set(ByVal v As Byte)
                Me("FunctionNesting") = v
            End Set
        End Property
        Public Property FunctionName As String
            Get
                Return Value(Of String)("FunctionName")
            End Get
            Set(ByVal v As String)
                Me("FunctionName") = v
            End Set
        End Property
        Public Property Prop1 As String
            Get
                Return Value(Of String)("Prop1")
            End Get
            Set(ByVal v As String)
                Me("Prop1") = v
            End Set
        End Property
        Public Property Prop2 As String
            Get
                Return Value(Of String)("Prop2")
            End Get
            Set(ByVal v As String)
                Me("Prop2") = v
            End Set
        End Property
        Public Property Prop3 As String
            Get
                Return Value(Of String)("Prop3")
            End Get
            Set(ByVal v As String)
                Me("Prop3") = v
            End Set
        End Property
        Public Property Prop4 As String
            Get
                Return Value(Of String)("Prop4")
            End Get
            Set(ByVal v As String)
                Me("Prop4") = v
            End Set
        End Property
        Public Property Prop5 As String
            Get
                Return Value(Of String)("Prop5")
            End Get
            Set(ByVal v As String)
                Me("Prop5") = v
            End Set
        End Property
    End Class

    Public Class tblDI_FldFunctionDataTable
        Inherits TypedTable(Of DataRow)
        Public Sub New()
            ' DestType is Byte to match the DestTypes As Byte enum. Together with DataFieldName it
            ' forms the key.
            MyBase.New("tblDI_FldFunction", "DataFieldName|DestType:Byte|FunctionUserName", "DataFieldName", "DestType")
        End Sub
    End Class
End Class

''' <summary>The global field functions that frmGlobalFunctions edits.</summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Public Class dsDI_FileSettings
    Inherits DataSet
    ''' <summary>
    ''' A new instance of the nested class, not dsDI_Settings' own table, because a DataTable can
    ''' belong to only one DataSet at a time.
    ''' </summary>
    Public ReadOnly tblDI_FldFunction As New dsDI_Settings.tblDI_FldFunctionDataTable
    Public Sub New()
        DataSetName = "dsDI_FileSettings"
        Tables.Add(tblDI_FldFunction)
    End Sub
End Class

''' <summary>The index names that frmImportIDXTik lists (tblIDXAccX, tblIDXActX, tblIDXObsName) and the UI fields.</summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Public Class dsAccXActXObsName
    Inherits DataSet
    ''' <summary>
    ''' Plain tables whose columns are added in the constructor. They have no primary key, so the
    ''' code here blocks no duplicate rows.
    ''' </summary>
    Public ReadOnly tblIDXAccX As New DataTable("tblIDXAccX")
    Public ReadOnly tblIDXActX As New DataTable("tblIDXActX")
    Public ReadOnly tblIDXObsName As New DataTable("tblIDXObsName")
    ''' <summary>
    ''' A separate instance of the UI-fields table class, for the same one-DataSet-per-table reason
    ''' as in dsDI_FileSettings.
    ''' </summary>
    Public ReadOnly tblDI_UIFields As New dsDI_Settings.tblDI_UIFieldsDataTable
    Public Sub New()
        DataSetName = "dsAccXActXObsName"
        tblIDXAccX.Columns.Add("ID_AccX", GetType(Byte))
        tblIDXAccX.Columns.Add("AccXName", GetType(String))
        tblIDXActX.Columns.Add("ID_ActX", GetType(Short))
        tblIDXActX.Columns.Add("ActXName", GetType(String))
        tblIDXObsName.Columns.Add("ID_ActX", GetType(Short))
        tblIDXObsName.Columns.Add("ObsName", GetType(String))
        tblIDXObsName.Columns.Add("ObsFriendlyName", GetType(String))
        ' The tables must be in this data set before the relation that follows can link them.
        ' Because its last argument is False, the relation creates no unique or foreign-key
        ' constraints, so tblIDXObsName rows may have an ID_ActX with no parent row.
        Tables.AddRange(New DataTable() {tblIDXAccX, tblIDXActX, tblIDXObsName, tblDI_UIFields})
        ' The ObsName combos list the names of the current ActX through this relation.
        Relations.Add("tblIDXActXtblIDXObsName", tblIDXActX.Columns("ID_ActX"), tblIDXObsName.Columns("ID_ActX"), False)
    End Sub
End Class
