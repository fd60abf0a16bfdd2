' The typed DataSets dsRunSettings and dsAccXActXObsNames that comOperations fills (written by hand, no
' .xsd). Tables, columns and keys come from comOperations' adapter
' mappings and commands, with only the members that the part calls; the tables are 006's TypedTable.

''' <summary>
''' The run settings lists of frmOperations: cube sets, import settings and sources, delete sets, refresh
''' lists, batch commands, flat plans, mail groups, zip and PDF sets and tik reports.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class dsRunSettings
    Inherits DataSet

    ''' <summary>
    ''' Tables that need a typed finder have their own subclass. The rest are plain TypedTable
    ''' instances, built from a name, a pipe-separated column list where ":Type" gives a column its
    ''' type, and the key columns.
    ''' </summary>
    Public ReadOnly tblCrCCreateCube As New tblCrCCreateCubeDataTable
    Public ReadOnly tblDI_Global As New tblDI_GlobalDataTable
    ''' <summary>
    ''' The key is GlobalName and SourceName together, so one source name may recur under different
    ''' global names.
    ''' </summary>
    Public ReadOnly tblDI_SourceName As New TypedTable(Of tblDI_SourceNameRow)("tblDI_SourceName", "GlobalName|SourceName|ID_SourceType:Int16", "GlobalName", "SourceName")
    Public ReadOnly tblDeleteData As New tblDeleteDataDataTable
    ''' <summary>
    ''' Unlike every other table in this set, this one is given no key column.
    ''' </summary>
    Public ReadOnly VwRefreshxlsNameList As New TypedTable(Of VwRefreshxlsNameListRow)("VwRefreshxlsNameList", "Name")
    ''' <summary>
    ''' This is the same table and Name key that ComandBatch.createTables creates, and FillLists
    ''' lists each Name as a RunBatch job.
    ''' </summary>
    Public ReadOnly tblRunBatchHeader As New TypedTable(Of tblRunBatchHeaderRow)("tblRunBatchHeader", "Name", "Name")
    Public ReadOnly tblRefreshPlan As New TypedTable(Of tblRefreshPlanRow)("tblRefreshPlan", "PageName|FolderDestination|PageNameDestination|CreateFlatFormat:Boolean|Margin:Byte|Append:Boolean", "PageName")
    Public ReadOnly tblMailGroup As New TypedTable(Of tblMailGroupRow)("tblMailGroup", "GroupName", "GroupName")
    Public ReadOnly tblZipXlsHeader As New TypedTable(Of tblZipXlsHeaderRow)("tblZipXlsHeader", "SetName", "SetName")
    Public ReadOnly tblConvertToPDFHeader As New TypedTable(Of tblConvertToPDFHeaderRow)("tblConvertToPDFHeader", "SetName", "SetName")
    ''' <summary>
    ''' ID is the key, but only WorkSheet is read, as the caption of each tik report item.
    ''' </summary>
    Public ReadOnly tbltikReports As New TypedTable(Of tbltikReportsRow)("tbltikReports", "WorkSheet|ID:Decimal", "ID")

    Public Sub New()
        DataSetName = "dsRunSettings"
        ' A table field takes part in the DataSet only once it is added here, so a table left out
        ' of this list would not show in Tables or in the serialized schema.
        Tables.AddRange(New DataTable() {tblCrCCreateCube, tblDI_Global, tblDI_SourceName, tblDeleteData, VwRefreshxlsNameList, tblRunBatchHeader,
                        tblRefreshPlan, tblMailGroup, tblZipXlsHeader, tblConvertToPDFHeader, tbltikReports})
    End Sub

    ' A DataSet lets the designer set SchemaSerializationMode only where a typed DataSet overrides it.
    Public Overrides Property SchemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    ''' <summary>
    ''' This subclass exists only to add FindBySetName, and ChckExistingName treats a Nothing result
    ''' from it as a cube set that no longer exists.
    ''' </summary>
    Public Class tblCrCCreateCubeDataTable
        Inherits TypedTable(Of tblCrCCreateCubeRow)
        Public Sub New()
            MyBase.New("tblCrCCreateCube", "SetName|Description", "SetName")
        End Sub
        Public Function FindBySetName(ByVal SetName As String) As tblCrCCreateCubeRow
            Return FindRow(SetName)
        End Function
    End Class

    Public Class tblDI_GlobalDataTable
        Inherits TypedTable(Of tblDI_GlobalRow)
        Public Sub New()
            MyBase.New("tblDI_Global", "GlobalName", "GlobalName")
        End Sub
        ''' <summary>
        ''' ChckExistingName uses FindByGlobalName to check that an Import node in the summary tree
        ''' still names a saved setting.
        ''' </summary>
        Public Function FindByGlobalName(ByVal GlobalName As String) As tblDI_GlobalRow
            Return FindRow(GlobalName)
        End Function
    End Class

    Public Class tblDeleteDataDataTable
        Inherits TypedTable(Of tblDeleteDataRow)
        Public Sub New()
            MyBase.New("tblDeleteData", "Name", "Name")
        End Sub
        Public Function FindByName(ByVal Name As String) As tblDeleteDataRow
            Return FindRow(Name)
        End Function
    End Class

    Public Class tblCrCCreateCubeRow
        Inherits DataRow
        ''' <summary>
        ''' Rows take their DataRowBuilder from the table that creates them, and this class adds
        ''' only typed read access.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property SetName As String
            Get
                ' CStr throws on DBNull, so a row with a null SetName fails here rather than
                ' returning an empty string.
                Return CStr(Me("SetName"))
            End Get
        End Property
    End Class

    Public Class tblDI_GlobalRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property GlobalName As String
            Get
                Return CStr(Me("GlobalName"))
            End Get
        End Property
    End Class

    Public Class tblDI_SourceNameRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property GlobalName As String
            Get
                Return CStr(Me("GlobalName"))
            End Get
        End Property
        Public ReadOnly Property SourceName As String
            Get
                Return CStr(Me("SourceName"))
            End Get
        End Property
        ''' <summary>
        ''' It is read as Short to match the Int16 column, and a null value throws here just as it
        ''' does for the string columns.
        ''' </summary>
        Public ReadOnly Property ID_SourceType As Short
            Get
                Return CShort(Me("ID_SourceType"))
            End Get
        End Property
    End Class

    ''' <summary>The rows whose only column the lists show is Name.</summary>
    Public Class NamedRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return CStr(Me("Name"))
            End Get
        End Property
    End Class

    Public Class tblDeleteDataRow
        Inherits NamedRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class VwRefreshxlsNameListRow
        Inherits NamedRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class tblRunBatchHeaderRow
        Inherits NamedRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>
    ''' Only PageName gets a property, though the table declares six columns, and the others are
    ''' reached through the row's indexer by name.
    ''' </summary>
    Public Class tblRefreshPlanRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property PageName As String
            Get
                Return CStr(Me("PageName"))
            End Get
        End Property
    End Class

    Public Class tblMailGroupRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property GroupName As String
            Get
                Return CStr(Me("GroupName"))
            End Get
        End Property
    End Class

    ''' <summary>The rows whose only column the lists show is SetName.</summary>
    Public Class SetNameRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property SetName As String
            Get
                Return CStr(Me("SetName"))
            End Get
        End Property
    End Class

    Public Class tblZipXlsHeaderRow
        Inherits SetNameRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class tblConvertToPDFHeaderRow
        Inherits SetNameRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>
    ''' WorkSheet is not the key and may be null. In that case CStr throws, and FillLists logs the
    ''' error and stops filling the tik list at that row.
    ''' </summary>
    Public Class tbltikReportsRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property WorkSheet As String
            Get
                Return CStr(Me("WorkSheet"))
            End Get
        End Property
    End Class
End Class

''' <summary>
''' The names of the index dimensions (AccX, ActX) and of the OBS of each ActX, for the unassigned checks.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class dsAccXActXObsNames
    Inherits DataSet

    Public ReadOnly tblIDXAccX As New tblIDXAccXDataTable
    Public ReadOnly tblIDXActX As New tblIDXActXDataTable
    ''' <summary>
    ''' The key is ID_ActX and ObsName together, so one ObsName may appear under several ActX, each
    ''' under its own tree node.
    ''' </summary>
    Public ReadOnly tblIDXObsName As New TypedTable(Of tblIDXObsNameRow)("tblIDXObsName", "ID_ActX:Int16|ObsName|ObsFriendlyName", "ID_ActX", "ObsName")

    Public Sub New()
        DataSetName = "dsAccXActXObsNames"
        Tables.AddRange(New DataTable() {tblIDXAccX, tblIDXActX, tblIDXObsName})
        ' The relation is added with createConstraints False, so no foreign key is enforced. An
        ' OBS row whose ID_ActX has no ActX row is accepted, but no parent reaches it, so
        ' FillStopUnassignedTree never shows it.
        Relations.Add("tblIDXActXtblIDXObsName", tblIDXActX.Columns("ID_ActX"), tblIDXObsName.Columns("ID_ActX"), False)
    End Sub

    ''' <summary>
    ''' It is set as in dsRunSettings, so the schema travels with this set when it is serialized.
    ''' </summary>
    Public Overrides Property SchemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    Public Class tblIDXAccXDataTable
        Inherits TypedTable(Of tblIDXAccXRow)
        Public Sub New()
            MyBase.New("tblIDXAccX", "ID_AccX:Int16|AccXName", "ID_AccX")
        End Sub
        ''' <summary>
        ''' It takes a Short to match the Int16 key column.
        ''' </summary>
        Public Function FindByID_AccX(ByVal ID_AccX As Short) As tblIDXAccXRow
            Return FindRow(ID_AccX)
        End Function
    End Class

    Public Class tblIDXActXDataTable
        Inherits TypedTable(Of tblIDXActXRow)
        Public Sub New()
            MyBase.New("tblIDXActX", "ID_ActX:Int16|ActXName", "ID_ActX")
        End Sub
        Public Function FindByID_ActX(ByVal ID_ActX As Short) As tblIDXActXRow
            Return FindRow(ID_ActX)
        End Function
    End Class

    Public Class tblIDXAccXRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property ID_AccX As Short
            Get
                Return CShort(Me("ID_AccX"))
            End Get
        End Property
        Public ReadOnly Property AccXName As String
            Get
                Return CStr(Me("AccXName"))
            End Get
        End Property
    End Class

    Public Class tblIDXActXRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property ID_ActX As Short
            Get
                Return CShort(Me("ID_ActX"))
            End Get
        End Property
        Public ReadOnly Property ActXName As String
            Get
                Return CStr(Me("ActXName"))
            End Get
        End Property
        ''' <summary>
        ''' The relation is found by its name string, which must equal the one added in the
        ''' constructor. GetChildRows throws when no relation has that name, and each child is cast
        ''' to tblIDXObsNameRow.
        ''' </summary>
        Public Function GettblIDXObsNameRows() As tblIDXObsNameRow()
            Return GetChildRows("tblIDXActXtblIDXObsName").Cast(Of tblIDXObsNameRow).ToArray
        End Function
    End Class

    Public Class tblIDXObsNameRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public ReadOnly Property ObsName As String
            Get
                Return CStr(Me("ObsName"))
            End Get
        End Property
        ''' <summary>
        ''' ObsFriendlyName may be null, so call IsObsFriendlyNameNull first, as
        ''' FillStopUnassignedTree does, because CStr throws on DBNull.
        ''' </summary>
        Public ReadOnly Property ObsFriendlyName As String
            Get
                Return CStr(Me("ObsFriendlyName"))
            End Get
        End Property
        Public Function IsObsFriendlyNameNull() As Boolean
            ' IsNull by column name tests the row's current value for DBNull.
            Return IsNull("ObsFriendlyName")
        End Function
    End Class
End Class
