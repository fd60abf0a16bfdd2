' The table and row classes of this typed dataset. Columns and types come from
' the data adapters' table mappings and parameters in Indexes.InitializeComponent.Designer.vb.

<Global.System.Serializable(), Global.System.ComponentModel.DesignerCategoryAttribute("code"), Global.System.ComponentModel.ToolboxItem(True), Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"), Global.System.Xml.Serialization.XmlRootAttribute("dsIndexes")>
Partial Public Class dsIndexes
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Backing fields for the read-only table properties below. Each stays Nothing until InitClass
    ''' builds the tables or InitVars rebinds them after Clone.
    ''' </summary>
    Private tabletblIDXObs As tblIDXObsDataTable
    Private tabletblIDXObsName As tblIDXObsNameDataTable
    Private tabletblIDXActX As tblIDXActXDataTable
    Private tabletblIDXActivities As tblIDXActivitiesDataTable
    Private tabletblIDXAccX As tblIDXAccXDataTable
    Private tabletblIDXSumGroup3 As tblIDXSumGroup3DataTable
    Private tabletblIDXAccounts As tblIDXAccountsDataTable
    Private tabletblIDXFirma As tblIDXFirmaDataTable
    Private tableDistinctAccounts As DistinctAccountsDataTable
    Private tableVwAccounts As VwAccountsDataTable
    Private tabletblDI_UIFields As tblDI_UIFieldsDataTable
    Private tabletblDI_DataFields As tblDI_DataFieldsDataTable
    Private tableUiFieldsDataFields As UiFieldsDataFieldsDataTable
    Private tableAccXInCubeSetts As AccXInCubeSettsDataTable
    Private tableActXInCubeSetts As ActXInCubeSettsDataTable
    Private tabletblCrCActivities As tblCrCActivitiesDataTable
    Private tabletblIDXSumGroup2 As tblIDXSumGroup2DataTable
    Private tabletblIDXSumGroup1 As tblIDXSumGroup1DataTable
    ''' <summary>
    ''' Relation fields, named parent table first and child second. The
    ''' tblIDXSumGroup3tblIDXAccounts relation that tblIDXAccountsRow fetches by name shows this
    ''' pattern, so renaming a relation breaks that string lookup.
    ''' </summary>
    Private relationtblIDXObsNametblIDXObs As Global.System.Data.DataRelation
    Private relationtblIDXActXtblIDXObsName As Global.System.Data.DataRelation
    Private relationtblIDXObstblIDXActivities As Global.System.Data.DataRelation
    Private relationtblIDXFirmatblIDXActivities As Global.System.Data.DataRelation
    ''' <summary>
    ''' By that naming pattern, tblIDXSumGroup3 is the child of both tblIDXSumGroup1 and
    ''' tblIDXSumGroup2. It is also the parent of tblIDXAccounts, which makes it the middle of a
    ''' chain of relations.
    ''' </summary>
    Private relationtblIDXSumGroup1tblIDXSumGroup3 As Global.System.Data.DataRelation
    Private relationtblIDXSumGroup2tblIDXSumGroup3 As Global.System.Data.DataRelation
    Private relationtblIDXFirmatblIDXAccounts As Global.System.Data.DataRelation
    Private relationtblIDXSumGroup3tblIDXAccounts As Global.System.Data.DataRelation
    Private relationtblIDXObstblIDXAccounts As Global.System.Data.DataRelation
    Private relationtblDI_UIFieldstblDI_DataFields As Global.System.Data.DataRelation
    Private relationtblIDXObsNametblCrCActivities As Global.System.Data.DataRelation
    ''' <summary>
    ''' tblIDXAccX heads both sum-group relations declared here, next to its key column ID_AccX,
    ''' which every sum-group table repeats.
    ''' </summary>
    Private relationtblIDXAccXtblIDXSumGroup2 As Global.System.Data.DataRelation
    Private relationtblIDXAccXtblIDXSumGroup1 As Global.System.Data.DataRelation

    ''' <summary>
    ''' The order matters. BeginInit and EndInit bracket the schema build in InitClass. The
    ''' schema-change handler is attached only after InitClass has run, so creating the initial
    ''' tables and relations does not trigger it.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        ' One handler serves both collections. Adding or removing either a table or a relation
        ' after construction calls SchemaChanged.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Browsable(False) hides the table from property grids. Content makes designer serialization
    ''' write the table's contents rather than a reference to it.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXObs() As tblIDXObsDataTable
        Get
            ' Returns the field cached by InitClass or InitVars rather than looking in Tables, so
            ' it shows only what those methods assigned. tblIDXObs is keyed by ID_ActX, ObsName
            ' and CCname together.
            Return Me.tabletblIDXObs
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXObsName() As tblIDXObsNameDataTable
        Get
            ' tblIDXObsName is keyed by the pair ID_ActX and ObsName, and it carries an optional
            ' friendly name.
            Return Me.tabletblIDXObsName
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXActX() As tblIDXActXDataTable
        Get
            ' tblIDXActX is keyed by ID_ActX alone, a Short, with an optional name beside it.
            Return Me.tabletblIDXActX
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXActivities() As tblIDXActivitiesDataTable
        Get
            ' tblIDXActivities has no primary key, so it offers no Find method and can hold
            ' identical rows.
            Return Me.tabletblIDXActivities
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXAccX() As tblIDXAccXDataTable
        Get
            ' tblIDXAccX is keyed by ID_AccX, a Byte, so its keys range from 0 to 255.
            Return Me.tabletblIDXAccX
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXSumGroup3() As tblIDXSumGroup3DataTable
        Get
            ' tblIDXSumGroup3 is keyed by ID_AccX plus SumCode3 and also carries SumCode2 and
            ' SumCode1 columns.
            Return Me.tabletblIDXSumGroup3
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXAccounts() As tblIDXAccountsDataTable
        Get
            ' tblIDXAccounts has no primary key. Its rows reach their tblIDXSumGroup3 parent
            ' through the named relation.
            Return Me.tabletblIDXAccounts
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXFirma() As tblIDXFirmaDataTable
        Get
            ' tblIDXFirma is keyed by the Firma string alone.
            Return Me.tabletblIDXFirma
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property DistinctAccounts() As DistinctAccountsDataTable
        Get
            ' DistinctAccounts has no key, and each of its columns may hold DBNull.
            Return Me.tableDistinctAccounts
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property VwAccounts() As VwAccountsDataTable
        Get
            ' VwAccounts has no key. It repeats the tblIDXAccounts columns with ActXName in front,
            ' and each column is nullable.
            Return Me.tableVwAccounts
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblDI_UIFields() As tblDI_UIFieldsDataTable
        Get
            ' tblDI_UIFields is keyed by the ID_UI_Fields string. Its other ID columns are Bytes
            ' and it has a RateDate.
            Return Me.tabletblDI_UIFields
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblDI_DataFields() As tblDI_DataFieldsDataTable
        Get
            ' tblDI_DataFields has no key. Its rows carry an ID_UI_Fields string that matches
            ' tblDI_UIFields by value.
            Return Me.tabletblDI_DataFields
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property UiFieldsDataFields() As UiFieldsDataFieldsDataTable
        Get
            ' UiFieldsDataFields has no key. Unlike tblDI_UIFields, it types ID_ActX as Short.
            Return Me.tableUiFieldsDataFields
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property AccXInCubeSetts() As AccXInCubeSettsDataTable
        Get
            ' AccXInCubeSetts holds three nullable columns and no key.
            Return Me.tableAccXInCubeSetts
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property ActXInCubeSetts() As ActXInCubeSettsDataTable
        Get
            ' ActXInCubeSetts holds four nullable columns and no key.
            Return Me.tableActXInCubeSetts
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblCrCActivities() As tblCrCActivitiesDataTable
        Get
            ' tblCrCActivities has no key. Four of its ten columns are read without a DBNull
            ' guard.
            Return Me.tabletblCrCActivities
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXSumGroup2() As tblIDXSumGroup2DataTable
        Get
            ' tblIDXSumGroup2 is keyed by ID_AccX plus SumCode2.
            Return Me.tabletblIDXSumGroup2
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property tblIDXSumGroup1() As tblIDXSumGroup1DataTable
        Get
            ' tblIDXSumGroup1 is keyed by ID_AccX plus SumCode1.
            Return Me.tabletblIDXSumGroup1
        End Get
    End Property

    ''' <summary>
    ''' MyBase.Clone copies the structure without rows into a new dsIndexes. The clone's typed
    ''' fields must then be rebound to the tables the clone actually holds, which is why InitVars
    ''' runs before the clone is returned.
    ''' </summary>
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsIndexes = CType(MyBase.Clone, dsIndexes)
        ' Without this step, the clone's table properties would not point at the clone's own
        ' tables.
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Delegates to the overload, passing True.
    ''' </summary>
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    Partial Public Class tblIDXObsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXObsRow)

        ''' <summary>
        ''' Column objects cached so the row properties can index by object instead of by name.
        ''' InitClass sets them on a fresh table and InitVars sets them on one whose columns already
        ''' exist.
        ''' </summary>
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnCCname As Global.System.Data.DataColumn
        Private columnCCrank As Global.System.Data.DataColumn
        ''' <summary>
        ''' L1 through L8 are optional strings. They are the only columns here with Is…Null and
        ''' Set…Null helpers on the row.
        ''' </summary>
        Private columnL1 As Global.System.Data.DataColumn
        Private columnL2 As Global.System.Data.DataColumn
        Private columnL3 As Global.System.Data.DataColumn
        Private columnL4 As Global.System.Data.DataColumn
        Private columnL5 As Global.System.Data.DataColumn
        Private columnL6 As Global.System.Data.DataColumn
        Private columnL7 As Global.System.Data.DataColumn
        Private columnL8 As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set before InitClass so the columns are added to a table already named
        ''' tblIDXObs. BeginInit and EndInit bracket the build.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXObs"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies table-level settings only. The new table has no columns, and its column fields
        ''' stay Nothing until InitVars runs after columns have been added.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The column accessors return the cached objects for use in filters, sorts and relations.
        ''' Each returns Nothing if InitVars found no column of that name.
        ''' </summary>
        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        Public ReadOnly Property CCnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCname
            End Get
        End Property

        Public ReadOnly Property CCrankColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCrank
            End Get
        End Property

        Public ReadOnly Property L1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL1
            End Get
        End Property

        Public ReadOnly Property L2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL2
            End Get
        End Property

        Public ReadOnly Property L3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL3
            End Get
        End Property

        Public ReadOnly Property L4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL4
            End Get
        End Property

        Public ReadOnly Property L5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL5
            End Get
        End Property

        Public ReadOnly Property L6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL6
            End Get
        End Property

        Public ReadOnly Property L7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL7
            End Get
        End Property

        Public ReadOnly Property L8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnL8
            End Get
        End Property

        ''' <summary>
        ''' Counts the entries in Rows, which include rows marked Deleted until their changes are
        ''' accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed positional access. An index outside 0 to Count−1 throws; for example, Item(3) on a
        ''' three-row table fails.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXObsRow
            Get
                Return CType(Me.Rows(index), tblIDXObsRow)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row built by NewtblIDXObsRow. Constraints are checked here, so a duplicate or
        ''' missing key part throws and the row stays detached.
        ''' </summary>
        Public Overloads Sub AddtblIDXObsRow(ByVal row As tblIDXObsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds and adds a row in one call. Every column gets a value, so to leave an L column
        ''' DBNull use NewtblIDXObsRow, the setters and the other overload instead.
        ''' </summary>
        Public Overloads Function AddtblIDXObsRow(ByVal ID_ActX As Short, ByVal ObsName As String, ByVal CCname As String, ByVal CCrank As Short, ByVal L1 As String, ByVal L2 As String, ByVal L3 As String, ByVal L4 As String, ByVal L5 As String, ByVal L6 As String, ByVal L7 As String, ByVal L8 As String) As tblIDXObsRow
            Dim row As tblIDXObsRow = CType(Me.NewRow, tblIDXObsRow)
            ' The positions must match InitClass's column order: 0 is ID_ActX, 1 ObsName, 2
            ' CCname, 3 CCrank, and 4 to 11 hold L1 to L8. A value that cannot convert to its
            ' column's type makes this assignment throw.
            row.ItemArray = New Object() {ID_ActX, ObsName, CCname, CCrank, L1, L2, L3, L4, L5, L6, L7, L8}
            ' If the add throws on a duplicate key, the row is never returned and the table is
            ' unchanged.
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Key values go in the constraint's order: ID_ActX, ObsName, CCname. For example, (2, "X",
        ''' "Y") returns the row whose three key columns hold those values, or Nothing. Text
        ''' matching follows the table's CaseSensitive and Locale settings.
        ''' </summary>
        Public Function FindByID_ActXObsNameCCname(ByVal ID_ActX As Short, ByVal ObsName As String, ByVal CCname As String) As tblIDXObsRow
            Return CType(Me.Rows.Find(New Object() {ID_ActX, ObsName, CCname}), tblIDXObsRow)
        End Function

        ''' <summary>
        ''' Rebinds all twelve fields by name. The names must stay identical to those InitClass
        ''' creates.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnCCname = MyBase.Columns("CCname")
            Me.columnCCrank = MyBase.Columns("CCrank")
            Me.columnL1 = MyBase.Columns("L1")
            Me.columnL2 = MyBase.Columns("L2")
            Me.columnL3 = MyBase.Columns("L3")
            Me.columnL4 = MyBase.Columns("L4")
            Me.columnL5 = MyBase.Columns("L5")
            Me.columnL6 = MyBase.Columns("L6")
            Me.columnL7 = MyBase.Columns("L7")
            Me.columnL8 = MyBase.Columns("L8")
        End Sub

        ''' <summary>
        ''' Runs once for a fresh table. The column types here are what the row properties cast to,
        ''' so changing a type here means changing the matching property and Add overload.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnCCname = New Global.System.Data.DataColumn("CCname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCname)
            Me.columnCCrank = New Global.System.Data.DataColumn("CCrank", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCrank)
            Me.columnL1 = New Global.System.Data.DataColumn("L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL1)
            Me.columnL2 = New Global.System.Data.DataColumn("L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL2)
            Me.columnL3 = New Global.System.Data.DataColumn("L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL3)
            Me.columnL4 = New Global.System.Data.DataColumn("L4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL4)
            Me.columnL5 = New Global.System.Data.DataColumn("L5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL5)
            Me.columnL6 = New Global.System.Data.DataColumn("L6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL6)
            Me.columnL7 = New Global.System.Data.DataColumn("L7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL7)
            Me.columnL8 = New Global.System.Data.DataColumn("L8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL8)
            ' True makes this three-column constraint the primary key that
            ' FindByID_ActXObsNameCCname needs. Adding a second row with the same three values
            ' throws ConstraintException.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_ActX, Me.columnObsName, Me.columnCCname}, True))
            ' The key columns refuse DBNull, which is why the key getters on the row need no Try.
            ' CCrank has no such rule.
            Me.columnID_ActX.AllowDBNull = False
            Me.columnObsName.AllowDBNull = False
            Me.columnCCname.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Returns a detached row whose columns all start as DBNull. It joins the table only
        ''' through AddtblIDXObsRow.
        ''' </summary>
        Public Function NewtblIDXObsRow() As tblIDXObsRow
            Return CType(Me.NewRow, tblIDXObsRow)
        End Function

        ''' <summary>
        ''' The base calls this whenever it creates a row, so every row in this table is a
        ''' tblIDXObsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXObsRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base which typed row class to use when it builds row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXObsRow)
        End Function

        ''' <summary>
        ''' Detaches and discards the row. Unlike Delete, it leaves no Deleted state for an adapter
        ''' Update to act on.
        ''' </summary>
        Public Sub RemovetblIDXObsRow(ByVal row As tblIDXObsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXObsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning typed table, cached so each property reaches its column object directly.
        ''' </summary>
        Private tabletblIDXObs As tblIDXObsDataTable

        ''' <summary>
        ''' Only the table's NewRowFromBuilder calls this, so Me.Table is a tblIDXObsDataTable and
        ''' the cast succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXObs = CType(Me.Table, tblIDXObsDataTable)
        End Sub

        ''' <summary>
        ''' A key part. Once the row is in the table, the column holds no DBNull, so the cast
        ''' succeeds. On a detached row that was never assigned, reading it throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Return CType(Me(Me.tabletblIDXObs.ID_ActXColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXObs.ID_ActXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A key part. On a row already in the table, changing it so the three key values match
        ''' another row's throws ConstraintException.
        ''' </summary>
        Public Property ObsName() As String
            Get
                Return CType(Me(Me.tabletblIDXObs.ObsNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.ObsNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The third key part. It is a plain string, so text that differs only in case may still
        ''' collide when the table is not CaseSensitive.
        ''' </summary>
        Public Property CCname() As String
            Get
                Return CType(Me(Me.tabletblIDXObs.CCnameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.CCnameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CCrank may hold DBNull, but this getter has no Try and no IsCCrankNull helper exists, so
        ''' a null surfaces here as a plain InvalidCastException.
        ''' </summary>
        Public Property CCrank() As Short
            Get
                Return CType(Me(Me.tabletblIDXObs.CCrankColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXObs.CCrankColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' An optional column. Reading DBNull throws StrongTypingException with the cast failure
        ''' inside, so test IsL1Null first.
        ''' </summary>
        Public Property L1() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L1Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L1' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' L2 through L8 follow L1's pattern exactly, each paired with its own Is…Null and Set…Null
        ''' helpers below.
        ''' </summary>
        Public Property L2() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L2Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L2' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L2Column) = value
            End Set
        End Property

        Public Property L3() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L3' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L3Column) = value
            End Set
        End Property

        Public Property L4() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L4Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L4' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L4Column) = value
            End Set
        End Property

        Public Property L5() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L5Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L5' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L5Column) = value
            End Set
        End Property

        Public Property L6() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L6Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L6' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L6Column) = value
            End Set
        End Property

        Public Property L7() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L7Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L7' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L7Column) = value
            End Set
        End Property

        Public Property L8() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObs.L8Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L8' in table 'tblIDXObs' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObs.L8Column) = value
            End Set
        End Property

        ''' <summary>
        ''' True when L1 holds DBNull, which includes a new row whose L1 was never assigned.
        ''' </summary>
        Public Function IsL1Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L1Column)
        End Function

        ''' <summary>
        ''' Stores DBNull. Assigning a string through L1 is the way back to a value.
        ''' </summary>
        Public Sub SetL1Null()
            Me(Me.tabletblIDXObs.L1Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The L2 to L8 helper pairs below behave like L1's, each touching only its own column.
        ''' </summary>
        Public Function IsL2Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L2Column)
        End Function

        Public Sub SetL2Null()
            Me(Me.tabletblIDXObs.L2Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsL3Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L3Column)
        End Function

        Public Sub SetL3Null()
            Me(Me.tabletblIDXObs.L3Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsL4Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L4Column)
        End Function

        Public Sub SetL4Null()
            Me(Me.tabletblIDXObs.L4Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsL5Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L5Column)
        End Function

        Public Sub SetL5Null()
            Me(Me.tabletblIDXObs.L5Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsL6Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L6Column)
        End Function

        Public Sub SetL6Null()
            Me(Me.tabletblIDXObs.L6Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsL7Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L7Column)
        End Function

        Public Sub SetL7Null()
            Me(Me.tabletblIDXObs.L7Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsL8Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXObs.L8Column)
        End Function

        Public Sub SetL8Null()
            Me(Me.tabletblIDXObs.L8Column) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXObsNameDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXObsNameRow)

        ''' <summary>
        ''' Three cached columns: the two key parts and the optional friendly name.
        ''' </summary>
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnObsFriendlyName As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns and key right away, so a table made this way can take rows without
        ''' any schema load.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXObsName"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Used when an existing table's settings are carried over. Columns arrive later, and
        ''' InitVars then binds the fields to them.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Returns Nothing until InitClass or InitVars has assigned the field.
        ''' </summary>
        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        Public ReadOnly Property ObsFriendlyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsFriendlyName
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted but not yet accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Positional typed access; with two rows, only indexes 0 and 1 are valid.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXObsNameRow
            Get
                Return CType(Me.Rows(index), tblIDXObsNameRow)
            End Get
        End Property

        ''' <summary>
        ''' Constraint checks run on this add. A pair already present makes it throw and the row is
        ''' not added.
        ''' </summary>
        Public Overloads Sub AddtblIDXObsNameRow(ByVal row As tblIDXObsNameRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Always sets ObsFriendlyName. To store DBNull there, build the row with
        ''' NewtblIDXObsNameRow and SetObsFriendlyNameNull, then add it with the other overload.
        ''' </summary>
        Public Overloads Function AddtblIDXObsNameRow(ByVal ID_ActX As Short, ByVal ObsName As String, ByVal ObsFriendlyName As String) As tblIDXObsNameRow
            Dim row As tblIDXObsNameRow = CType(Me.NewRow, tblIDXObsNameRow)
            ' Index 0 is ID_ActX, 1 is ObsName and 2 is ObsFriendlyName, matching the InitClass
            ' order.
            row.ItemArray = New Object() {ID_ActX, ObsName, ObsFriendlyName}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Key order is ID_ActX then ObsName. For example, (4, "Q") finds that pair or returns
        ''' Nothing.
        ''' </summary>
        Public Function FindByID_ActXObsName(ByVal ID_ActX As Short, ByVal ObsName As String) As tblIDXObsNameRow
            Return CType(Me.Rows.Find(New Object() {ID_ActX, ObsName}), tblIDXObsNameRow)
        End Function

        ''' <summary>
        ''' The names must match the three that InitClass creates, or the fields become Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnObsFriendlyName = MyBase.Columns("ObsFriendlyName")
        End Sub

        ''' <summary>
        ''' Creates the columns, then the primary key, then the not-null rules on the key parts.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnObsFriendlyName = New Global.System.Data.DataColumn("ObsFriendlyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsFriendlyName)
            ' The key is the pair, so (1, "A") and (1, "B") can coexist, while a second (1, "A")
            ' throws ConstraintException.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_ActX, Me.columnObsName}, True))
            ' Only the key parts refuse DBNull; ObsFriendlyName stays optional.
            Me.columnID_ActX.AllowDBNull = False
            Me.columnObsName.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' The row starts detached with every column DBNull.
        ''' </summary>
        Public Function NewtblIDXObsNameRow() As tblIDXObsNameRow
            Return CType(Me.NewRow, tblIDXObsNameRow)
        End Function

        ''' <summary>
        ''' Makes every row created for this table a tblIDXObsNameRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXObsNameRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXObsNameRow)
        End Function

        ''' <summary>
        ''' Removes the row without leaving a Deleted state behind.
        ''' </summary>
        Public Sub RemovetblIDXObsNameRow(ByVal row As tblIDXObsNameRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXObsNameRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The typed owning table, cached at construction.
        ''' </summary>
        Private tabletblIDXObsName As tblIDXObsNameDataTable

        ''' <summary>
        ''' Rows are only built by this table's NewRowFromBuilder, so the cast cannot fail there.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXObsName = CType(Me.Table, tblIDXObsNameDataTable)
        End Sub

        ''' <summary>
        ''' A key part that refuses DBNull once the row is in the table. A detached row that was
        ''' never assigned still throws on read.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Return CType(Me(Me.tabletblIDXObsName.ID_ActXColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXObsName.ID_ActXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A key part; the setter is checked against the pair constraint for rows already in the
        ''' table.
        ''' </summary>
        Public Property ObsName() As String
            Get
                Return CType(Me(Me.tabletblIDXObsName.ObsNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObsName.ObsNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Optional. Reading DBNull throws StrongTypingException, so guard it with
        ''' IsObsFriendlyNameNull.
        ''' </summary>
        Public Property ObsFriendlyName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXObsName.ObsFriendlyNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObsFriendlyName' in table 'tblIDXObsName' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXObsName.ObsFriendlyNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True while the friendly name holds DBNull, which includes rows added without one.
        ''' </summary>
        Public Function IsObsFriendlyNameNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXObsName.ObsFriendlyNameColumn)
        End Function

        ''' <summary>
        ''' Clears the friendly name to DBNull; the setter restores a value.
        ''' </summary>
        Public Sub SetObsFriendlyNameNull()
            Me(Me.tabletblIDXObsName.ObsFriendlyNameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXActXDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXActXRow)

        ''' <summary>
        ''' The key column and the optional display name.
        ''' </summary>
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnActXName As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table before InitClass so the columns and Constraint1 are created under
        ''' tblIDXActX.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXActX"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Carries over only table-level settings. Columns are added separately, and InitVars binds
        ''' them afterwards.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Exposes the key column for relations and filters. It is Nothing if no column of that
        ''' name was bound.
        ''' </summary>
        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ActXNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActXName
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, including rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed access by position; an out-of-range index throws.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXActXRow
            Get
                Return CType(Me.Rows(index), tblIDXActXRow)
            End Get
        End Property

        ''' <summary>
        ''' A duplicate ID_ActX in row makes this throw ConstraintException.
        ''' </summary>
        Public Overloads Sub AddtblIDXActXRow(ByVal row As tblIDXActXRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Fills both columns, so ActXName cannot be left DBNull through this overload.
        ''' </summary>
        Public Overloads Function AddtblIDXActXRow(ByVal ID_ActX As Short, ByVal ActXName As String) As tblIDXActXRow
            Dim row As tblIDXActXRow = CType(Me.NewRow, tblIDXActXRow)
            ' Index 0 is ID_ActX and index 1 is ActXName, matching InitClass.
            row.ItemArray = New Object() {ID_ActX, ActXName}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Single-column key. For example, FindByID_ActX(5) returns the row whose ID_ActX is 5, or
        ''' Nothing.
        ''' </summary>
        Public Function FindByID_ActX(ByVal ID_ActX As Short) As tblIDXActXRow
            Return CType(Me.Rows.Find(New Object() {ID_ActX}), tblIDXActXRow)
        End Function

        ''' <summary>
        ''' Rebinds both fields by the names InitClass uses.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnActXName = MyBase.Columns("ActXName")
        End Sub

        ''' <summary>
        ''' Creates ID_ActX as Short, then ActXName, then the primary key over ID_ActX.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnActXName = New Global.System.Data.DataColumn("ActXName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActXName)
            ' True makes the constraint the primary key, which Rows.Find needs. Two rows with
            ' ID_ActX 5 cannot coexist.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_ActX}, True))
            ' Makes ID_ActX required whenever a row is added or changed.
            Me.columnID_ActX.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Returns a detached row; add it with AddtblIDXActXRow.
        ''' </summary>
        Public Function NewtblIDXActXRow() As tblIDXActXRow
            Return CType(Me.NewRow, tblIDXActXRow)
        End Function

        ''' <summary>
        ''' Factory hook that keeps every row typed as tblIDXActXRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXActXRow(builder)
        End Function

        ''' <summary>
        ''' Gives the base the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXActXRow)
        End Function

        ''' <summary>
        ''' The row is discarded rather than marked for deletion.
        ''' </summary>
        Public Sub RemovetblIDXActXRow(ByVal row As tblIDXActXRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXActXRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached so column objects are at hand.
        ''' </summary>
        Private tabletblIDXActX As tblIDXActXDataTable

        ''' <summary>
        ''' The cast holds because only this table's factory constructs these rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXActX = CType(Me.Table, tblIDXActXDataTable)
        End Sub

        ''' <summary>
        ''' The Short key. It can hold any value from −32768 to 32767, and the table refuses
        ''' duplicates.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Return CType(Me(Me.tabletblIDXActX.ID_ActXColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXActX.ID_ActXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Optional name. A DBNull read throws StrongTypingException naming the column and table.
        ''' </summary>
        Public Property ActXName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXActX.ActXNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActXName' in table 'tblIDXActX' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXActX.ActXNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Use this before reading ActXName on rows that may lack a name.
        ''' </summary>
        Public Function IsActXNameNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXActX.ActXNameColumn)
        End Function

        ''' <summary>
        ''' Sets the name back to DBNull.
        ''' </summary>
        Public Sub SetActXNameNull()
            Me(Me.tabletblIDXActX.ActXNameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXActivitiesDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXActivitiesRow)

        ''' <summary>
        ''' Seven columns with no key or required columns among them.
        ''' </summary>
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnFirma As Global.System.Data.DataColumn
        Private columnActCode As Global.System.Data.DataColumn
        Private columnActName As Global.System.Data.DataColumn
        Private columnCCname As Global.System.Data.DataColumn
        Private columnStatus As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the seven columns under the name tblIDXActivities; no constraints follow.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXActivities"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies the name and XML and locale settings of table, without columns.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        ''' <summary>
        ''' Firma also appears as the key of tblIDXFirma, so this column is where activity rows meet
        ''' firm rows by value.
        ''' </summary>
        Public ReadOnly Property FirmaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirma
            End Get
        End Property

        Public ReadOnly Property ActCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActCode
            End Get
        End Property

        Public ReadOnly Property ActNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActName
            End Get
        End Property

        Public ReadOnly Property CCnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCname
            End Get
        End Property

        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted, since it reads Rows.Count.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the row at that position; no key-based lookup exists for this table.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXActivitiesRow
            Get
                Return CType(Me.Rows(index), tblIDXActivitiesRow)
            End Get
        End Property

        ''' <summary>
        ''' Without a constraint this add never fails on duplicates, so identical activity rows can
        ''' accumulate.
        ''' </summary>
        Public Overloads Sub AddtblIDXActivitiesRow(ByVal row As tblIDXActivitiesRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Every argument is stored, including Status as a Byte from 0 to 255. For a DBNull Status,
        ''' build the row by hand and call SetStatusNull.
        ''' </summary>
        Public Overloads Function AddtblIDXActivitiesRow(ByVal ID_ActX As Short, ByVal ObsName As String, ByVal Firma As String, ByVal ActCode As String, ByVal ActName As String, ByVal CCname As String, ByVal Status As Byte) As tblIDXActivitiesRow
            Dim row As tblIDXActivitiesRow = CType(Me.NewRow, tblIDXActivitiesRow)
            ' Positions run ID_ActX, ObsName, Firma, ActCode, ActName, CCname, Status, from index
            ' 0 to 6, as in InitClass.
            row.ItemArray = New Object() {ID_ActX, ObsName, Firma, ActCode, ActName, CCname, Status}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' All seven names must match the ones InitClass creates.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnFirma = MyBase.Columns("Firma")
            Me.columnActCode = MyBase.Columns("ActCode")
            Me.columnActName = MyBase.Columns("ActName")
            Me.columnCCname = MyBase.Columns("CCname")
            Me.columnStatus = MyBase.Columns("Status")
        End Sub

        ''' <summary>
        ''' Sets no constraint and no AllowDBNull rule. The table has no primary key, so Rows.Find
        ''' on it would throw MissingPrimaryKeyException.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnFirma = New Global.System.Data.DataColumn("Firma", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirma)
            Me.columnActCode = New Global.System.Data.DataColumn("ActCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActCode)
            Me.columnActName = New Global.System.Data.DataColumn("ActName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActName)
            Me.columnCCname = New Global.System.Data.DataColumn("CCname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCname)
            ' Status is a Byte column, so a stored value of 256 cannot convert and the assignment
            ' throws.
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
        End Sub

        ''' <summary>
        ''' The new row is detached and all seven columns are DBNull.
        ''' </summary>
        Public Function NewtblIDXActivitiesRow() As tblIDXActivitiesRow
            Return CType(Me.NewRow, tblIDXActivitiesRow)
        End Function

        ''' <summary>
        ''' Keeps the rows of this table typed as tblIDXActivitiesRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXActivitiesRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class for the base.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXActivitiesRow)
        End Function

        ''' <summary>
        ''' Discards the row; no pending delete remains.
        ''' </summary>
        Public Sub RemovetblIDXActivitiesRow(ByVal row As tblIDXActivitiesRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXActivitiesRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The typed owning table, cached once per row.
        ''' </summary>
        Private tabletblIDXActivities As tblIDXActivitiesDataTable

        ''' <summary>
        ''' Safe cast, because the factory above is the only caller.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXActivities = CType(Me.Table, tblIDXActivitiesDataTable)
        End Sub

        ''' <summary>
        ''' Any column here may hold DBNull, yet only Status has a Try wrapper and null helpers.
        ''' Reading any other column while it is DBNull throws a plain InvalidCastException.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Return CType(Me(Me.tabletblIDXActivities.ID_ActXColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXActivities.ID_ActXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' No guard and no IsObsNameNull exist; before reading, check with the base IsNull on
        ''' ObsNameColumn when the value may be missing.
        ''' </summary>
        Public Property ObsName() As String
            Get
                Return CType(Me(Me.tabletblIDXActivities.ObsNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXActivities.ObsNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string read, with the same DBNull behaviour as ObsName.
        ''' </summary>
        Public Property Firma() As String
            Get
                Return CType(Me(Me.tabletblIDXActivities.FirmaColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXActivities.FirmaColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' An activity code held as text, with no constraint on format or uniqueness.
        ''' </summary>
        Public Property ActCode() As String
            Get
                Return CType(Me(Me.tabletblIDXActivities.ActCodeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXActivities.ActCodeColumn) = value
            End Set
        End Property

        Public Property ActName() As String
            Get
                Return CType(Me(Me.tabletblIDXActivities.ActNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXActivities.ActNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded like the other string columns of this row.
        ''' </summary>
        Public Property CCname() As String
            Get
                Return CType(Me(Me.tabletblIDXActivities.CCnameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXActivities.CCnameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The one guarded column. DBNull raises StrongTypingException, so test IsStatusNull first.
        ''' </summary>
        Public Property Status() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblIDXActivities.StatusColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Status' in table 'tblIDXActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXActivities.StatusColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when Status holds DBNull.
        ''' </summary>
        Public Function IsStatusNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXActivities.StatusColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in Status; assigning a Byte restores a value.
        ''' </summary>
        Public Sub SetStatusNull()
            Me(Me.tabletblIDXActivities.StatusColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXAccXDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXAccXRow)

        ''' <summary>
        ''' The Byte key and its optional name.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnAccXName As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds both columns and the ID_AccX primary key under the name tblIDXAccX.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXAccX"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Table settings only; the columns come later and are bound by InitVars.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Returns the Byte key column used by the sum-group relations.
        ''' </summary>
        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property AccXNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccXName
            End Get
        End Property

        ''' <summary>
        ''' Counts all rows, including those marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position; a table of four rows accepts indexes 0 to 3.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXAccXRow
            Get
                Return CType(Me.Rows(index), tblIDXAccXRow)
            End Get
        End Property

        ''' <summary>
        ''' Fails with ConstraintException when row repeats an existing ID_AccX.
        ''' </summary>
        Public Overloads Sub AddtblIDXAccXRow(ByVal row As tblIDXAccXRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' ID_AccX is a Byte, so a caller holding an Integer must convert it first; CByte(300)
        ''' overflows before this method is even entered.
        ''' </summary>
        Public Overloads Function AddtblIDXAccXRow(ByVal ID_AccX As Byte, ByVal AccXName As String) As tblIDXAccXRow
            Dim row As tblIDXAccXRow = CType(Me.NewRow, tblIDXAccXRow)
            ' Index 0 is ID_AccX and index 1 is AccXName.
            row.ItemArray = New Object() {ID_AccX, AccXName}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Primary-key lookup. FindByID_AccX(2) returns the row keyed 2, or Nothing.
        ''' </summary>
        Public Function FindByID_AccX(ByVal ID_AccX As Byte) As tblIDXAccXRow
            Return CType(Me.Rows.Find(New Object() {ID_AccX}), tblIDXAccXRow)
        End Function

        ''' <summary>
        ''' The bound names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnAccXName = MyBase.Columns("AccXName")
        End Sub

        ''' <summary>
        ''' Creates ID_AccX as Byte, then AccXName, then the key.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnAccXName = New Global.System.Data.DataColumn("AccXName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccXName)
            ' The primary key that FindByID_AccX relies on; each Byte value may appear once.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_AccX}, True))
            ' Rows cannot be added or kept without an ID_AccX.
            Me.columnID_AccX.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' A detached row; add it with AddtblIDXAccXRow.
        ''' </summary>
        Public Function NewtblIDXAccXRow() As tblIDXAccXRow
            Return CType(Me.NewRow, tblIDXAccXRow)
        End Function

        ''' <summary>
        ''' Ensures every row is a tblIDXAccXRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXAccXRow(builder)
        End Function

        ''' <summary>
        ''' Supplies the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXAccXRow)
        End Function

        ''' <summary>
        ''' Discards rather than marks the row.
        ''' </summary>
        Public Sub RemovetblIDXAccXRow(ByVal row As tblIDXAccXRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXAccXRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached for column access.
        ''' </summary>
        Private tabletblIDXAccX As tblIDXAccXDataTable

        ''' <summary>
        ''' The cast holds because only this table creates these rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXAccX = CType(Me.Table, tblIDXAccXDataTable)
        End Sub

        ''' <summary>
        ''' The Byte key, required and unique across the table.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Return CType(Me(Me.tabletblIDXAccX.ID_AccXColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXAccX.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Optional; reading DBNull throws StrongTypingException.
        ''' </summary>
        Public Property AccXName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXAccX.AccXNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccXName' in table 'tblIDXAccX' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccX.AccXNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Tests AccXName for DBNull before it is read.
        ''' </summary>
        Public Function IsAccXNameNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXAccX.AccXNameColumn)
        End Function

        ''' <summary>
        ''' Returns AccXName to DBNull.
        ''' </summary>
        Public Sub SetAccXNameNull()
            Me(Me.tabletblIDXAccX.AccXNameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXSumGroup3DataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXSumGroup3Row)

        ''' <summary>
        ''' Six columns. ID_AccX and SumCode3 form the key, and SumCode2 and SumCode1 sit beside
        ''' them as plain values.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnSumCode3 As Global.System.Data.DataColumn
        Private columnSumName3 As Global.System.Data.DataColumn
        Private columnUnitName3 As Global.System.Data.DataColumn
        Private columnSumCode2 As Global.System.Data.DataColumn
        Private columnSumCode1 As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the six columns and the two-part key under tblIDXSumGroup3.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXSumGroup3"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Table-level settings only; InitVars binds the columns once they exist.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Key part shared in name and type with tblIDXAccX.
        ''' </summary>
        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property SumCode3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode3
            End Get
        End Property

        Public ReadOnly Property SumName3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumName3
            End Get
        End Property

        Public ReadOnly Property UnitName3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnitName3
            End Get
        End Property

        ''' <summary>
        ''' SumCode2 and SumCode1 values correspond by name to the keys of tblIDXSumGroup2 and
        ''' tblIDXSumGroup1.
        ''' </summary>
        Public ReadOnly Property SumCode2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode2
            End Get
        End Property

        Public ReadOnly Property SumCode1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode1
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed access by position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXSumGroup3Row
            Get
                Return CType(Me.Rows(index), tblIDXSumGroup3Row)
            End Get
        End Property

        ''' <summary>
        ''' A repeated (ID_AccX, SumCode3) pair makes this throw.
        ''' </summary>
        Public Overloads Sub AddtblIDXSumGroup3Row(ByVal row As tblIDXSumGroup3Row)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Stores all six values, so UnitName3 cannot be left DBNull through this overload.
        ''' </summary>
        Public Overloads Function AddtblIDXSumGroup3Row(ByVal ID_AccX As Byte, ByVal SumCode3 As String, ByVal SumName3 As String, ByVal UnitName3 As String, ByVal SumCode2 As String, ByVal SumCode1 As String) As tblIDXSumGroup3Row
            Dim row As tblIDXSumGroup3Row = CType(Me.NewRow, tblIDXSumGroup3Row)
            ' Order: ID_AccX, SumCode3, SumName3, UnitName3, SumCode2, SumCode1, at indexes 0 to
            ' 5.
            row.ItemArray = New Object() {ID_AccX, SumCode3, SumName3, UnitName3, SumCode2, SumCode1}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Key order is ID_AccX then SumCode3. For example, (1, "300") finds that pair or returns
        ''' Nothing.
        ''' </summary>
        Public Function FindByID_AccXSumCode3(ByVal ID_AccX As Byte, ByVal SumCode3 As String) As tblIDXSumGroup3Row
            Return CType(Me.Rows.Find(New Object() {ID_AccX, SumCode3}), tblIDXSumGroup3Row)
        End Function

        ''' <summary>
        ''' The six names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnSumCode3 = MyBase.Columns("SumCode3")
            Me.columnSumName3 = MyBase.Columns("SumName3")
            Me.columnUnitName3 = MyBase.Columns("UnitName3")
            Me.columnSumCode2 = MyBase.Columns("SumCode2")
            Me.columnSumCode1 = MyBase.Columns("SumCode1")
        End Sub

        ''' <summary>
        ''' Creates the columns in ItemArray order, then the key and its not-null rules.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnSumCode3 = New Global.System.Data.DataColumn("SumCode3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode3)
            Me.columnSumName3 = New Global.System.Data.DataColumn("SumName3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumName3)
            Me.columnUnitName3 = New Global.System.Data.DataColumn("UnitName3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitName3)
            Me.columnSumCode2 = New Global.System.Data.DataColumn("SumCode2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode2)
            Me.columnSumCode1 = New Global.System.Data.DataColumn("SumCode1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode1)
            ' The primary key over both columns. Code "300" may repeat across different ID_AccX
            ' values but not within one.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_AccX, Me.columnSumCode3}, True))
            ' Both key parts are required; the other four columns are not.
            Me.columnID_AccX.AllowDBNull = False
            Me.columnSumCode3.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Detached, with all six columns DBNull.
        ''' </summary>
        Public Function NewtblIDXSumGroup3Row() As tblIDXSumGroup3Row
            Return CType(Me.NewRow, tblIDXSumGroup3Row)
        End Function

        ''' <summary>
        ''' Keeps the rows typed as tblIDXSumGroup3Row.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXSumGroup3Row(builder)
        End Function

        ''' <summary>
        ''' The typed row class for the base.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXSumGroup3Row)
        End Function

        ''' <summary>
        ''' Discards the row with no Deleted state left behind.
        ''' </summary>
        Public Sub RemovetblIDXSumGroup3Row(ByVal row As tblIDXSumGroup3Row)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXSumGroup3Row
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblIDXSumGroup3 As tblIDXSumGroup3DataTable

        ''' <summary>
        ''' The cast is safe because only this table's factory constructs these rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXSumGroup3 = CType(Me.Table, tblIDXSumGroup3DataTable)
        End Sub

        ''' <summary>
        ''' A required key part, so reads succeed for rows in the table.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Return CType(Me(Me.tabletblIDXSumGroup3.ID_AccXColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXSumGroup3.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Second key part; changes are checked against the pair constraint.
        ''' </summary>
        Public Property SumCode3() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup3.SumCode3Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup3.SumCode3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Not required by the schema, yet read without a guard, so a DBNull here throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property SumName3() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup3.SumName3Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup3.SumName3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Guarded optional column; check IsUnitName3Null first.
        ''' </summary>
        Public Property UnitName3() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXSumGroup3.UnitName3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitName3' in table 'tblIDXSumGroup3' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup3.UnitName3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded like SumName3. No IsSumCode2Null exists.
        ''' </summary>
        Public Property SumCode2() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup3.SumCode2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup3.SumCode2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded as well; a DBNull surfaces as InvalidCastException.
        ''' </summary>
        Public Property SumCode1() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup3.SumCode1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup3.SumCode1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' True when UnitName3 holds DBNull.
        ''' </summary>
        Public Function IsUnitName3Null() As Boolean
            Return Me.IsNull(Me.tabletblIDXSumGroup3.UnitName3Column)
        End Function

        ''' <summary>
        ''' Sets UnitName3 to DBNull.
        ''' </summary>
        Public Sub SetUnitName3Null()
            Me(Me.tabletblIDXSumGroup3.UnitName3Column) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXAccountsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXAccountsRow)

        ''' <summary>
        ''' Ten columns with no key. ID_AccX with SumCode3 matches the key of tblIDXSumGroup3 by
        ''' value, and ID_ActX, ObsName and CCname match tblIDXObs's key columns.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnFirma As Global.System.Data.DataColumn
        Private columnAccCode As Global.System.Data.DataColumn
        Private columnAccName As Global.System.Data.DataColumn
        Private columnSumCode3 As Global.System.Data.DataColumn
        Private columnPL As Global.System.Data.DataColumn
        Private columnStatus As Global.System.Data.DataColumn
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnCCname As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the ten columns under tblIDXAccounts with no constraints.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXAccounts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only, without columns.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Used with SumCode3Column for the parent relation to tblIDXSumGroup3.
        ''' </summary>
        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property FirmaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirma
            End Get
        End Property

        Public ReadOnly Property AccCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccCode
            End Get
        End Property

        Public ReadOnly Property AccNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccName
            End Get
        End Property

        Public ReadOnly Property SumCode3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode3
            End Get
        End Property

        ''' <summary>
        ''' PL is a Short column.
        ''' </summary>
        Public ReadOnly Property PLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPL
            End Get
        End Property

        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property

        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        Public ReadOnly Property CCnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCname
            End Get
        End Property

        ''' <summary>
        ''' Counts Rows, including rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position only; without a key this table has no Find method.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXAccountsRow
            Get
                Return CType(Me.Rows(index), tblIDXAccountsRow)
            End Get
        End Property

        ''' <summary>
        ''' No constraint applies, so rows that repeat existing values are accepted.
        ''' </summary>
        Public Overloads Sub AddtblIDXAccountsRow(ByVal row As tblIDXAccountsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Stores all ten values, Status included. A DBNull Status needs a hand-built row and
        ''' SetStatusNull.
        ''' </summary>
        Public Overloads Function AddtblIDXAccountsRow(ByVal ID_AccX As Byte, ByVal Firma As String, ByVal AccCode As String, ByVal AccName As String, ByVal SumCode3 As String, ByVal PL As Short, ByVal Status As Byte, ByVal ID_ActX As Short, ByVal ObsName As String, ByVal CCname As String) As tblIDXAccountsRow
            Dim row As tblIDXAccountsRow = CType(Me.NewRow, tblIDXAccountsRow)
            ' Indexes 0 to 9: ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX,
            ' ObsName, CCname.
            row.ItemArray = New Object() {ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX, ObsName, CCname}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Each of the ten names must match the ones InitClass creates.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnFirma = MyBase.Columns("Firma")
            Me.columnAccCode = MyBase.Columns("AccCode")
            Me.columnAccName = MyBase.Columns("AccName")
            Me.columnSumCode3 = MyBase.Columns("SumCode3")
            Me.columnPL = MyBase.Columns("PL")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnCCname = MyBase.Columns("CCname")
        End Sub

        ''' <summary>
        ''' No constraint or AllowDBNull rule is set here, so every column accepts DBNull at the
        ''' schema level.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnFirma = New Global.System.Data.DataColumn("Firma", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirma)
            Me.columnAccCode = New Global.System.Data.DataColumn("AccCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccCode)
            Me.columnAccName = New Global.System.Data.DataColumn("AccName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccName)
            Me.columnSumCode3 = New Global.System.Data.DataColumn("SumCode3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode3)
            Me.columnPL = New Global.System.Data.DataColumn("PL", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPL)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnCCname = New Global.System.Data.DataColumn("CCname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCname)
        End Sub

        ''' <summary>
        ''' The new row is detached, with all ten columns DBNull.
        ''' </summary>
        Public Function NewtblIDXAccountsRow() As tblIDXAccountsRow
            Return CType(Me.NewRow, tblIDXAccountsRow)
        End Function

        ''' <summary>
        ''' The row factory for this table.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXAccountsRow(builder)
        End Function

        ''' <summary>
        ''' Reports tblIDXAccountsRow to the base.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXAccountsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblIDXAccountsRow(ByVal row As tblIDXAccountsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXAccountsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblIDXAccounts As tblIDXAccountsDataTable

        ''' <summary>
        ''' Only this table's factory calls this, so the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXAccounts = CType(Me.Table, tblIDXAccountsDataTable)
        End Sub

        ''' <summary>
        ''' Unguarded, though the column allows DBNull; a null reads as InvalidCastException.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Return CType(Me(Me.tabletblIDXAccounts.ID_AccXColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXAccounts.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded string read, the same as AccCode, AccName and SumCode3 below.
        ''' </summary>
        Public Property Firma() As String
            Get
                Return CType(Me(Me.tabletblIDXAccounts.FirmaColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccounts.FirmaColumn) = value
            End Set
        End Property

        Public Property AccCode() As String
            Get
                Return CType(Me(Me.tabletblIDXAccounts.AccCodeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccounts.AccCodeColumn) = value
            End Set
        End Property

        Public Property AccName() As String
            Get
                Return CType(Me(Me.tabletblIDXAccounts.AccNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccounts.AccNameColumn) = value
            End Set
        End Property

        Public Property SumCode3() As String
            Get
                Return CType(Me(Me.tabletblIDXAccounts.SumCode3Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccounts.SumCode3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' A Short value read without a guard.
        ''' </summary>
        Public Property PL() As Short
            Get
                Return CType(Me(Me.tabletblIDXAccounts.PLColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXAccounts.PLColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The only guarded column of this row; test IsStatusNull before reading.
        ''' </summary>
        Public Property Status() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblIDXAccounts.StatusColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Status' in table 'tblIDXAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXAccounts.StatusColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded Short read.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Return CType(Me(Me.tabletblIDXAccounts.ID_ActXColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXAccounts.ID_ActXColumn) = value
            End Set
        End Property

        Public Property ObsName() As String
            Get
                Return CType(Me(Me.tabletblIDXAccounts.ObsNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccounts.ObsNameColumn) = value
            End Set
        End Property

        Public Property CCname() As String
            Get
                Return CType(Me(Me.tabletblIDXAccounts.CCnameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXAccounts.CCnameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when Status is DBNull.
        ''' </summary>
        Public Function IsStatusNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXAccounts.StatusColumn)
        End Function

        ''' <summary>
        ''' Clears Status to DBNull.
        ''' </summary>
        Public Sub SetStatusNull()
            Me(Me.tabletblIDXAccounts.StatusColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Follows the relation named tblIDXSumGroup3tblIDXAccounts to this row's parent. It
        ''' returns Nothing when no tblIDXSumGroup3 row matches, and it depends on that relation
        ''' name existing in the dataset.
        ''' </summary>
        Public ReadOnly Property tblIDXSumGroup3RowParent() As tblIDXSumGroup3Row
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("tblIDXSumGroup3tblIDXAccounts")), tblIDXSumGroup3Row)
            End Get
        End Property

    End Class

    Partial Public Class tblIDXFirmaDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXFirmaRow)

        ''' <summary>
        ''' The string key and its optional display name.
        ''' </summary>
        Private columnFirma As Global.System.Data.DataColumn
        Private columnFirmaName As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds both columns and the Firma primary key under tblIDXFirma.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXFirma"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Table settings only; the columns are bound later by InitVars.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Firma is also a column of tblIDXActivities, tblIDXAccounts and the account views.
        ''' </summary>
        Public ReadOnly Property FirmaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirma
            End Get
        End Property

        Public ReadOnly Property FirmaNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmaName
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed access by position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXFirmaRow
            Get
                Return CType(Me.Rows(index), tblIDXFirmaRow)
            End Get
        End Property

        ''' <summary>
        ''' A Firma already present makes this throw ConstraintException.
        ''' </summary>
        Public Overloads Sub AddtblIDXFirmaRow(ByVal row As tblIDXFirmaRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Always fills FirmaName; use SetFirmaNameNull on a hand-built row to store DBNull.
        ''' </summary>
        Public Overloads Function AddtblIDXFirmaRow(ByVal Firma As String, ByVal FirmaName As String) As tblIDXFirmaRow
            Dim row As tblIDXFirmaRow = CType(Me.NewRow, tblIDXFirmaRow)
            ' Index 0 is Firma and index 1 is FirmaName.
            row.ItemArray = New Object() {Firma, FirmaName}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' String key lookup. Whether "a1" finds "A1" depends on the table's CaseSensitive setting,
        ''' and no match gives Nothing.
        ''' </summary>
        Public Function FindByFirma(ByVal Firma As String) As tblIDXFirmaRow
            Return CType(Me.Rows.Find(New Object() {Firma}), tblIDXFirmaRow)
        End Function

        ''' <summary>
        ''' Binds both fields by the names InitClass uses.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnFirma = MyBase.Columns("Firma")
            Me.columnFirmaName = MyBase.Columns("FirmaName")
        End Sub

        ''' <summary>
        ''' Creates the two columns, then makes Firma the required primary key.
        ''' </summary>
        Private Sub InitClass()
            Me.columnFirma = New Global.System.Data.DataColumn("Firma", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirma)
            Me.columnFirmaName = New Global.System.Data.DataColumn("FirmaName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmaName)
            ' True makes Firma the primary key used by FindByFirma.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnFirma}, True))
            ' Rows without a Firma are refused on add.
            Me.columnFirma.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' A detached row with both columns DBNull.
        ''' </summary>
        Public Function NewtblIDXFirmaRow() As tblIDXFirmaRow
            Return CType(Me.NewRow, tblIDXFirmaRow)
        End Function

        ''' <summary>
        ''' Keeps the rows typed as tblIDXFirmaRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXFirmaRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXFirmaRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblIDXFirmaRow(ByVal row As tblIDXFirmaRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXFirmaRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached for column access.
        ''' </summary>
        Private tabletblIDXFirma As tblIDXFirmaDataTable

        ''' <summary>
        ''' The cast is safe for rows built by this table.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXFirma = CType(Me.Table, tblIDXFirmaDataTable)
        End Sub

        ''' <summary>
        ''' A required key, so reads succeed once the row is in the table.
        ''' </summary>
        Public Property Firma() As String
            Get
                Return CType(Me(Me.tabletblIDXFirma.FirmaColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXFirma.FirmaColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Optional; a DBNull read throws StrongTypingException.
        ''' </summary>
        Public Property FirmaName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXFirma.FirmaNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FirmaName' in table 'tblIDXFirma' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXFirma.FirmaNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check before reading FirmaName.
        ''' </summary>
        Public Function IsFirmaNameNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXFirma.FirmaNameColumn)
        End Function

        ''' <summary>
        ''' Sets FirmaName to DBNull.
        ''' </summary>
        Public Sub SetFirmaNameNull()
            Me(Me.tabletblIDXFirma.FirmaNameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class DistinctAccountsDataTable
        Inherits Global.System.Data.TypedTableBase(Of DistinctAccountsRow)

        ''' <summary>
        ''' Six columns, all optional, and no key, so each column has a guarded getter and null
        ''' helpers on the row.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnFirma As Global.System.Data.DataColumn
        Private columnAccCode As Global.System.Data.DataColumn
        Private columnAccName As Global.System.Data.DataColumn
        Private columnSumCode3 As Global.System.Data.DataColumn
        Private columnPL As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the six columns under DistinctAccounts with no constraints.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "DistinctAccounts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings, not columns.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Mirrors the first six columns of tblIDXAccounts in name and type.
        ''' </summary>
        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property FirmaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirma
            End Get
        End Property

        Public ReadOnly Property AccCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccCode
            End Get
        End Property

        Public ReadOnly Property AccNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccName
            End Get
        End Property

        Public ReadOnly Property SumCode3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode3
            End Get
        End Property

        Public ReadOnly Property PLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPL
            End Get
        End Property

        ''' <summary>
        ''' Rows.Count, including rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Access by position; this table has no key lookup.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As DistinctAccountsRow
            Get
                Return CType(Me.Rows(index), DistinctAccountsRow)
            End Get
        End Property

        ''' <summary>
        ''' No constraint rejects duplicates here, despite the table's name.
        ''' </summary>
        Public Overloads Sub AddDistinctAccountsRow(ByVal row As DistinctAccountsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Every value is stored; leave a column DBNull by building the row and using its Set…Null
        ''' helper.
        ''' </summary>
        Public Overloads Function AddDistinctAccountsRow(ByVal ID_AccX As Byte, ByVal Firma As String, ByVal AccCode As String, ByVal AccName As String, ByVal SumCode3 As String, ByVal PL As Short) As DistinctAccountsRow
            Dim row As DistinctAccountsRow = CType(Me.NewRow, DistinctAccountsRow)
            ' Indexes 0 to 5: ID_AccX, Firma, AccCode, AccName, SumCode3, PL.
            row.ItemArray = New Object() {ID_AccX, Firma, AccCode, AccName, SumCode3, PL}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' The names must match those InitClass creates.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnFirma = MyBase.Columns("Firma")
            Me.columnAccCode = MyBase.Columns("AccCode")
            Me.columnAccName = MyBase.Columns("AccName")
            Me.columnSumCode3 = MyBase.Columns("SumCode3")
            Me.columnPL = MyBase.Columns("PL")
        End Sub

        ''' <summary>
        ''' Column types match tblIDXAccounts' first six columns: Byte, four strings, and a Short.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnFirma = New Global.System.Data.DataColumn("Firma", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirma)
            Me.columnAccCode = New Global.System.Data.DataColumn("AccCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccCode)
            Me.columnAccName = New Global.System.Data.DataColumn("AccName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccName)
            Me.columnSumCode3 = New Global.System.Data.DataColumn("SumCode3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode3)
            Me.columnPL = New Global.System.Data.DataColumn("PL", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPL)
        End Sub

        ''' <summary>
        ''' A detached row with all columns DBNull.
        ''' </summary>
        Public Function NewDistinctAccountsRow() As DistinctAccountsRow
            Return CType(Me.NewRow, DistinctAccountsRow)
        End Function

        ''' <summary>
        ''' The typed row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DistinctAccountsRow(builder)
        End Function

        ''' <summary>
        ''' Reports DistinctAccountsRow to the base.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DistinctAccountsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemoveDistinctAccountsRow(ByVal row As DistinctAccountsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class DistinctAccountsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tableDistinctAccounts As DistinctAccountsDataTable

        ''' <summary>
        ''' The cast holds for rows from this table's factory.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDistinctAccounts = CType(Me.Table, DistinctAccountsDataTable)
        End Sub

        ''' <summary>
        ''' Every getter of this row is guarded. Reading any column that holds DBNull throws
        ''' StrongTypingException naming the column.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Try
                    Return CType(Me(Me.tableDistinctAccounts.ID_AccXColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_AccX' in table 'DistinctAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableDistinctAccounts.ID_AccXColumn) = value
            End Set
        End Property

        Public Property Firma() As String
            Get
                Try
                    Return CType(Me(Me.tableDistinctAccounts.FirmaColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Firma' in table 'DistinctAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDistinctAccounts.FirmaColumn) = value
            End Set
        End Property

        Public Property AccCode() As String
            Get
                Try
                    Return CType(Me(Me.tableDistinctAccounts.AccCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccCode' in table 'DistinctAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDistinctAccounts.AccCodeColumn) = value
            End Set
        End Property

        Public Property AccName() As String
            Get
                Try
                    Return CType(Me(Me.tableDistinctAccounts.AccNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccName' in table 'DistinctAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDistinctAccounts.AccNameColumn) = value
            End Set
        End Property

        Public Property SumCode3() As String
            Get
                Try
                    Return CType(Me(Me.tableDistinctAccounts.SumCode3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumCode3' in table 'DistinctAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableDistinctAccounts.SumCode3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' PL is a Short; guard it with IsPLNull.
        ''' </summary>
        Public Property PL() As Short
            Get
                Try
                    Return CType(Me(Me.tableDistinctAccounts.PLColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PL' in table 'DistinctAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableDistinctAccounts.PLColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Each Is…Null from here tests one column for DBNull, so check it before reading that
        ''' column.
        ''' </summary>
        Public Function IsID_AccXNull() As Boolean
            Return Me.IsNull(Me.tableDistinctAccounts.ID_AccXColumn)
        End Function

        ''' <summary>
        ''' Each Set…Null stores DBNull in its own column only.
        ''' </summary>
        Public Sub SetID_AccXNull()
            Me(Me.tableDistinctAccounts.ID_AccXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsFirmaNull() As Boolean
            Return Me.IsNull(Me.tableDistinctAccounts.FirmaColumn)
        End Function

        Public Sub SetFirmaNull()
            Me(Me.tableDistinctAccounts.FirmaColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsAccCodeNull() As Boolean
            Return Me.IsNull(Me.tableDistinctAccounts.AccCodeColumn)
        End Function

        Public Sub SetAccCodeNull()
            Me(Me.tableDistinctAccounts.AccCodeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsAccNameNull() As Boolean
            Return Me.IsNull(Me.tableDistinctAccounts.AccNameColumn)
        End Function

        Public Sub SetAccNameNull()
            Me(Me.tableDistinctAccounts.AccNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsSumCode3Null() As Boolean
            Return Me.IsNull(Me.tableDistinctAccounts.SumCode3Column)
        End Function

        Public Sub SetSumCode3Null()
            Me(Me.tableDistinctAccounts.SumCode3Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsPLNull() As Boolean
            Return Me.IsNull(Me.tableDistinctAccounts.PLColumn)
        End Function

        Public Sub SetPLNull()
            Me(Me.tableDistinctAccounts.PLColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class VwAccountsDataTable
        Inherits Global.System.Data.TypedTableBase(Of VwAccountsRow)

        ''' <summary>
        ''' Eleven optional columns: ActXName followed by the ten columns of tblIDXAccounts, with no
        ''' key.
        ''' </summary>
        Private columnActXName As Global.System.Data.DataColumn
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnFirma As Global.System.Data.DataColumn
        Private columnAccCode As Global.System.Data.DataColumn
        Private columnAccName As Global.System.Data.DataColumn
        Private columnSumCode3 As Global.System.Data.DataColumn
        Private columnPL As Global.System.Data.DataColumn
        Private columnStatus As Global.System.Data.DataColumn
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnCCname As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the eleven columns under VwAccounts without constraints.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "VwAccounts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The one column not found in tblIDXAccounts. It matches tblIDXActX's ActXName in name and
        ''' type.
        ''' </summary>
        Public ReadOnly Property ActXNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActXName
            End Get
        End Property

        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property FirmaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirma
            End Get
        End Property

        Public ReadOnly Property AccCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccCode
            End Get
        End Property

        Public ReadOnly Property AccNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccName
            End Get
        End Property

        Public ReadOnly Property SumCode3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode3
            End Get
        End Property

        Public ReadOnly Property PLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPL
            End Get
        End Property

        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property

        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        Public ReadOnly Property CCnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCname
            End Get
        End Property

        ''' <summary>
        ''' Counts every row in Rows, including those marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position; there is no key lookup.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As VwAccountsRow
            Get
                Return CType(Me.Rows(index), VwAccountsRow)
            End Get
        End Property

        ''' <summary>
        ''' Accepts any row, because no constraint is defined.
        ''' </summary>
        Public Overloads Sub AddVwAccountsRow(ByVal row As VwAccountsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The parameter order puts ActXName first, unlike tblIDXAccounts' overload, so arguments
        ''' cannot be passed over unchanged.
        ''' </summary>
        Public Overloads Function AddVwAccountsRow(ByVal ActXName As String, ByVal ID_AccX As Byte, ByVal Firma As String, ByVal AccCode As String, ByVal AccName As String, ByVal SumCode3 As String, ByVal PL As Short, ByVal Status As Byte, ByVal ID_ActX As Short, ByVal ObsName As String, ByVal CCname As String) As VwAccountsRow
            Dim row As VwAccountsRow = CType(Me.NewRow, VwAccountsRow)
            ' Indexes 0 to 10: ActXName, ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status,
            ' ID_ActX, ObsName, CCname.
            row.ItemArray = New Object() {ActXName, ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX, ObsName, CCname}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' All eleven names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnActXName = MyBase.Columns("ActXName")
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnFirma = MyBase.Columns("Firma")
            Me.columnAccCode = MyBase.Columns("AccCode")
            Me.columnAccName = MyBase.Columns("AccName")
            Me.columnSumCode3 = MyBase.Columns("SumCode3")
            Me.columnPL = MyBase.Columns("PL")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnCCname = MyBase.Columns("CCname")
        End Sub

        ''' <summary>
        ''' Creates the eleven columns in ItemArray order with no AllowDBNull rules.
        ''' </summary>
        Private Sub InitClass()
            Me.columnActXName = New Global.System.Data.DataColumn("ActXName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActXName)
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnFirma = New Global.System.Data.DataColumn("Firma", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirma)
            Me.columnAccCode = New Global.System.Data.DataColumn("AccCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccCode)
            Me.columnAccName = New Global.System.Data.DataColumn("AccName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccName)
            Me.columnSumCode3 = New Global.System.Data.DataColumn("SumCode3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode3)
            Me.columnPL = New Global.System.Data.DataColumn("PL", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPL)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnCCname = New Global.System.Data.DataColumn("CCname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCname)
        End Sub

        ''' <summary>
        ''' A detached row, all DBNull.
        ''' </summary>
        Public Function NewVwAccountsRow() As VwAccountsRow
            Return CType(Me.NewRow, VwAccountsRow)
        End Function

        ''' <summary>
        ''' Keeps the rows typed as VwAccountsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New VwAccountsRow(builder)
        End Function

        ''' <summary>
        ''' The typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(VwAccountsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemoveVwAccountsRow(ByVal row As VwAccountsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class VwAccountsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tableVwAccounts As VwAccountsDataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableVwAccounts = CType(Me.Table, VwAccountsDataTable)
        End Sub

        ''' <summary>
        ''' All getters here are guarded. DBNull in any column throws StrongTypingException, so pair
        ''' each read with its Is…Null check.
        ''' </summary>
        Public Property ActXName() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.ActXNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActXName' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.ActXNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The Byte account key, readable only when not DBNull.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.ID_AccXColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_AccX' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableVwAccounts.ID_AccXColumn) = value
            End Set
        End Property

        Public Property Firma() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.FirmaColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Firma' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.FirmaColumn) = value
            End Set
        End Property

        Public Property AccCode() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.AccCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccCode' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.AccCodeColumn) = value
            End Set
        End Property

        Public Property AccName() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.AccNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccName' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.AccNameColumn) = value
            End Set
        End Property

        Public Property SumCode3() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.SumCode3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumCode3' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.SumCode3Column) = value
            End Set
        End Property

        Public Property PL() As Short
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.PLColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PL' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableVwAccounts.PLColumn) = value
            End Set
        End Property

        Public Property Status() As Byte
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.StatusColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Status' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableVwAccounts.StatusColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A Short here, the same as in tblIDXAccounts.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.ID_ActXColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_ActX' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableVwAccounts.ID_ActXColumn) = value
            End Set
        End Property

        Public Property ObsName() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.ObsNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObsName' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.ObsNameColumn) = value
            End Set
        End Property

        Public Property CCname() As String
            Get
                Try
                    Return CType(Me(Me.tableVwAccounts.CCnameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCname' in table 'VwAccounts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableVwAccounts.CCnameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' One Is…Null and Set…Null pair per column follows, eleven in all.
        ''' </summary>
        Public Function IsActXNameNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.ActXNameColumn)
        End Function

        Public Sub SetActXNameNull()
            Me(Me.tableVwAccounts.ActXNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_AccXNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.ID_AccXColumn)
        End Function

        Public Sub SetID_AccXNull()
            Me(Me.tableVwAccounts.ID_AccXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsFirmaNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.FirmaColumn)
        End Function

        Public Sub SetFirmaNull()
            Me(Me.tableVwAccounts.FirmaColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsAccCodeNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.AccCodeColumn)
        End Function

        Public Sub SetAccCodeNull()
            Me(Me.tableVwAccounts.AccCodeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsAccNameNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.AccNameColumn)
        End Function

        Public Sub SetAccNameNull()
            Me(Me.tableVwAccounts.AccNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsSumCode3Null() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.SumCode3Column)
        End Function

        Public Sub SetSumCode3Null()
            Me(Me.tableVwAccounts.SumCode3Column) = Global.System.Convert.DBNull
        End Sub

        Public Function IsPLNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.PLColumn)
        End Function

        Public Sub SetPLNull()
            Me(Me.tableVwAccounts.PLColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsStatusNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.StatusColumn)
        End Function

        Public Sub SetStatusNull()
            Me(Me.tableVwAccounts.StatusColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_ActXNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.ID_ActXColumn)
        End Function

        Public Sub SetID_ActXNull()
            Me(Me.tableVwAccounts.ID_ActXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsObsNameNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.ObsNameColumn)
        End Function

        Public Sub SetObsNameNull()
            Me(Me.tableVwAccounts.ObsNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsCCnameNull() As Boolean
            Return Me.IsNull(Me.tableVwAccounts.CCnameColumn)
        End Function

        Public Sub SetCCnameNull()
            Me(Me.tableVwAccounts.CCnameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblDI_UIFieldsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDI_UIFieldsRow)

        ''' <summary>
        ''' Ten columns. ID_UI_Fields is the key, and ID_ActX is Byte here while UiFieldsDataFields
        ''' types it as Short.
        ''' </summary>
        Private columnID_UI_Fields As Global.System.Data.DataColumn
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnID_Acredit As Global.System.Data.DataColumn
        Private columnID_Date As Global.System.Data.DataColumn
        Private columnID_Group As Global.System.Data.DataColumn
        Private columnID_NumType As Global.System.Data.DataColumn
        Private columnID_Cur As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnRateDate As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns and the ID_UI_Fields key under tblDI_UIFields.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDI_UIFields"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings; the columns are bound later.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The string key that tblDI_DataFields rows also carry.
        ''' </summary>
        Public ReadOnly Property ID_UI_FieldsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_UI_Fields
            End Get
        End Property

        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        ''' <summary>
        ''' A Byte column, so values are limited to 0–255 in this table.
        ''' </summary>
        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ID_AcreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Acredit
            End Get
        End Property

        Public ReadOnly Property ID_DateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Date
            End Get
        End Property

        Public ReadOnly Property ID_GroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Group
            End Get
        End Property

        Public ReadOnly Property ID_NumTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_NumType
            End Get
        End Property

        Public ReadOnly Property ID_CurColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Cur
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        ''' <summary>
        ''' A DateTime column.
        ''' </summary>
        Public ReadOnly Property RateDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRateDate
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed access by position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDI_UIFieldsRow
            Get
                Return CType(Me.Rows(index), tblDI_UIFieldsRow)
            End Get
        End Property

        ''' <summary>
        ''' A repeated ID_UI_Fields makes the add throw.
        ''' </summary>
        Public Overloads Sub AddtblDI_UIFieldsRow(ByVal row As tblDI_UIFieldsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Every optional column is set here; all seven ID arguments are Bytes, so ID_ActX values
        ''' above 255 cannot be passed.
        ''' </summary>
        Public Overloads Function AddtblDI_UIFieldsRow(ByVal ID_UI_Fields As String, ByVal ID_AccX As Byte, ByVal ID_ActX As Byte, ByVal ID_Acredit As Byte, ByVal ID_Date As Byte, ByVal ID_Group As Byte, ByVal ID_NumType As Byte, ByVal ID_Cur As Byte, ByVal ObsName As String, ByVal RateDate As Date) As tblDI_UIFieldsRow
            Dim row As tblDI_UIFieldsRow = CType(Me.NewRow, tblDI_UIFieldsRow)
            ' Index 0 is ID_UI_Fields, 1 to 7 are the Byte IDs in order, 8 is ObsName and 9 is
            ' RateDate.
            row.ItemArray = New Object() {ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur, ObsName, RateDate}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Single string key. A match is subject to the table's case setting; no match gives
        ''' Nothing.
        ''' </summary>
        Public Function FindByID_UI_Fields(ByVal ID_UI_Fields As String) As tblDI_UIFieldsRow
            Return CType(Me.Rows.Find(New Object() {ID_UI_Fields}), tblDI_UIFieldsRow)
        End Function

        ''' <summary>
        ''' The ten names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_UI_Fields = MyBase.Columns("ID_UI_Fields")
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnID_Acredit = MyBase.Columns("ID_Acredit")
            Me.columnID_Date = MyBase.Columns("ID_Date")
            Me.columnID_Group = MyBase.Columns("ID_Group")
            Me.columnID_NumType = MyBase.Columns("ID_NumType")
            Me.columnID_Cur = MyBase.Columns("ID_Cur")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnRateDate = MyBase.Columns("RateDate")
        End Sub

        ''' <summary>
        ''' Creates the columns, then the primary key on ID_UI_Fields.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_UI_Fields = New Global.System.Data.DataColumn("ID_UI_Fields", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_UI_Fields)
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnID_Acredit = New Global.System.Data.DataColumn("ID_Acredit", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Acredit)
            Me.columnID_Date = New Global.System.Data.DataColumn("ID_Date", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Date)
            Me.columnID_Group = New Global.System.Data.DataColumn("ID_Group", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Group)
            Me.columnID_NumType = New Global.System.Data.DataColumn("ID_NumType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_NumType)
            Me.columnID_Cur = New Global.System.Data.DataColumn("ID_Cur", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Cur)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnRateDate = New Global.System.Data.DataColumn("RateDate", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRateDate)
            ' The True flag makes ID_UI_Fields the primary key for FindByID_UI_Fields.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_UI_Fields}, True))
            ' Only the key is required; the other nine columns may be DBNull.
            Me.columnID_UI_Fields.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewtblDI_UIFieldsRow() As tblDI_UIFieldsRow
            Return CType(Me.NewRow, tblDI_UIFieldsRow)
        End Function

        ''' <summary>
        ''' The typed row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDI_UIFieldsRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDI_UIFieldsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblDI_UIFieldsRow(ByVal row As tblDI_UIFieldsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblDI_UIFieldsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblDI_UIFields As tblDI_UIFieldsDataTable

        ''' <summary>
        ''' The cast holds for this table's rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDI_UIFields = CType(Me.Table, tblDI_UIFieldsDataTable)
        End Sub

        ''' <summary>
        ''' A required key, so a stored value always reads back.
        ''' </summary>
        Public Property ID_UI_Fields() As String
            Get
                Return CType(Me(Me.tabletblDI_UIFields.ID_UI_FieldsColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_UIFields.ID_UI_FieldsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The guarded Byte IDs follow. Each throws StrongTypingException on DBNull, so check its
        ''' Is…Null first.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_AccXColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_AccX' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Byte here, so the value can be widened straight into UiFieldsDataFields' Short column.
        ''' </summary>
        Public Property ID_ActX() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_ActXColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_ActX' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_ActXColumn) = value
            End Set
        End Property

        Public Property ID_Acredit() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_AcreditColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Acredit' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_AcreditColumn) = value
            End Set
        End Property

        Public Property ID_Date() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_DateColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Date' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_DateColumn) = value
            End Set
        End Property

        Public Property ID_Group() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_GroupColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Group' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_GroupColumn) = value
            End Set
        End Property

        Public Property ID_NumType() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_NumTypeColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_NumType' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_NumTypeColumn) = value
            End Set
        End Property

        Public Property ID_Cur() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ID_CurColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Cur' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_UIFields.ID_CurColumn) = value
            End Set
        End Property

        Public Property ObsName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.ObsNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObsName' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_UIFields.ObsNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Guarded DateTime read; DBNull throws StrongTypingException.
        ''' </summary>
        Public Property RateDate() As Date
            Get
                Try
                    Return CType(Me(Me.tabletblDI_UIFields.RateDateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RateDate' in table 'tblDI_UIFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tabletblDI_UIFields.RateDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Each optional column has an Is…Null and a Set…Null, nine pairs in all.
        ''' </summary>
        Public Function IsID_AccXNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_AccXColumn)
        End Function

        Public Sub SetID_AccXNull()
            Me(Me.tabletblDI_UIFields.ID_AccXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_ActXNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_ActXColumn)
        End Function

        Public Sub SetID_ActXNull()
            Me(Me.tabletblDI_UIFields.ID_ActXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_AcreditNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_AcreditColumn)
        End Function

        Public Sub SetID_AcreditNull()
            Me(Me.tabletblDI_UIFields.ID_AcreditColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_DateNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_DateColumn)
        End Function

        Public Sub SetID_DateNull()
            Me(Me.tabletblDI_UIFields.ID_DateColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_GroupNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_GroupColumn)
        End Function

        Public Sub SetID_GroupNull()
            Me(Me.tabletblDI_UIFields.ID_GroupColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_NumTypeNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_NumTypeColumn)
        End Function

        Public Sub SetID_NumTypeNull()
            Me(Me.tabletblDI_UIFields.ID_NumTypeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_CurNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ID_CurColumn)
        End Function

        Public Sub SetID_CurNull()
            Me(Me.tabletblDI_UIFields.ID_CurColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsObsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.ObsNameColumn)
        End Function

        Public Sub SetObsNameNull()
            Me(Me.tabletblDI_UIFields.ObsNameColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when no rate date is stored.
        ''' </summary>
        Public Function IsRateDateNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_UIFields.RateDateColumn)
        End Function

        Public Sub SetRateDateNull()
            Me(Me.tabletblDI_UIFields.RateDateColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblDI_DataFieldsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDI_DataFieldsRow)

        ''' <summary>
        ''' Twelve columns and no key. ID_UI_Fields holds the same kind of string as tblDI_UIFields'
        ''' key.
        ''' </summary>
        Private columnGlobalName As Global.System.Data.DataColumn
        Private columnSourceName As Global.System.Data.DataColumn
        Private columnDataLinkName As Global.System.Data.DataColumn
        Private columnID_UI_Fields As Global.System.Data.DataColumn
        Private columnDataFieldName As Global.System.Data.DataColumn
        Private columnMergeRank As Global.System.Data.DataColumn
        Private columnLocation As Global.System.Data.DataColumn
        Private columnDelimiter As Global.System.Data.DataColumn
        Private columnLenght As Global.System.Data.DataColumn
        Private columnText As Global.System.Data.DataColumn
        Private columnFunctionUserName As Global.System.Data.DataColumn
        Private columnMandatory As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the twelve columns under tblDI_DataFields with no constraints.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDI_DataFields"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property GlobalNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGlobalName
            End Get
        End Property

        Public ReadOnly Property SourceNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSourceName
            End Get
        End Property

        Public ReadOnly Property DataLinkNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataLinkName
            End Get
        End Property

        Public ReadOnly Property ID_UI_FieldsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_UI_Fields
            End Get
        End Property

        ''' <summary>
        ''' DataFieldName is one of the seven columns read without a guard.
        ''' </summary>
        Public ReadOnly Property DataFieldNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataFieldName
            End Get
        End Property

        Public ReadOnly Property MergeRankColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMergeRank
            End Get
        End Property

        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property

        Public ReadOnly Property DelimiterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDelimiter
            End Get
        End Property

        ''' <summary>
        ''' Lenght is a Byte column, named as it stands.
        ''' </summary>
        Public ReadOnly Property LenghtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLenght
            End Get
        End Property

        Public ReadOnly Property TextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnText
            End Get
        End Property

        Public ReadOnly Property FunctionUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFunctionUserName
            End Get
        End Property

        ''' <summary>
        ''' A Boolean column, which may also hold DBNull.
        ''' </summary>
        Public ReadOnly Property MandatoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMandatory
            End Get
        End Property

        ''' <summary>
        ''' Counts Rows, including rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position; there is no key lookup here.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDI_DataFieldsRow
            Get
                Return CType(Me.Rows(index), tblDI_DataFieldsRow)
            End Get
        End Property

        ''' <summary>
        ''' No constraint is checked, so any row is accepted.
        ''' </summary>
        Public Overloads Sub AddtblDI_DataFieldsRow(ByVal row As tblDI_DataFieldsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Mandatory is a Boolean here, but the column can still be DBNull on rows built without
        ''' this overload.
        ''' </summary>
        Public Overloads Function AddtblDI_DataFieldsRow(ByVal GlobalName As String, ByVal SourceName As String, ByVal DataLinkName As String, ByVal ID_UI_Fields As String, ByVal DataFieldName As String, ByVal MergeRank As Byte, ByVal Location As Short, ByVal Delimiter As String, ByVal Lenght As Byte, ByVal Text As String, ByVal FunctionUserName As String, ByVal Mandatory As Boolean) As tblDI_DataFieldsRow
            Dim row As tblDI_DataFieldsRow = CType(Me.NewRow, tblDI_DataFieldsRow)
            ' Indexes 0 to 11: GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName,
            ' MergeRank, Location, Delimiter, Lenght, Text, FunctionUserName, Mandatory.
            row.ItemArray = New Object() {GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, Delimiter, Lenght, Text, FunctionUserName, Mandatory}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' The twelve names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnGlobalName = MyBase.Columns("GlobalName")
            Me.columnSourceName = MyBase.Columns("SourceName")
            Me.columnDataLinkName = MyBase.Columns("DataLinkName")
            Me.columnID_UI_Fields = MyBase.Columns("ID_UI_Fields")
            Me.columnDataFieldName = MyBase.Columns("DataFieldName")
            Me.columnMergeRank = MyBase.Columns("MergeRank")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnDelimiter = MyBase.Columns("Delimiter")
            Me.columnLenght = MyBase.Columns("Lenght")
            Me.columnText = MyBase.Columns("Text")
            Me.columnFunctionUserName = MyBase.Columns("FunctionUserName")
            Me.columnMandatory = MyBase.Columns("Mandatory")
        End Sub

        ''' <summary>
        ''' The types here are String, Byte for MergeRank and Lenght, Short for Location, and
        ''' Boolean for Mandatory.
        ''' </summary>
        Private Sub InitClass()
            Me.columnGlobalName = New Global.System.Data.DataColumn("GlobalName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGlobalName)
            Me.columnSourceName = New Global.System.Data.DataColumn("SourceName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSourceName)
            Me.columnDataLinkName = New Global.System.Data.DataColumn("DataLinkName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataLinkName)
            Me.columnID_UI_Fields = New Global.System.Data.DataColumn("ID_UI_Fields", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_UI_Fields)
            Me.columnDataFieldName = New Global.System.Data.DataColumn("DataFieldName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataFieldName)
            ' MergeRank is a Byte, so it ranges from 0 to 255.
            Me.columnMergeRank = New Global.System.Data.DataColumn("MergeRank", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMergeRank)
            ' Location is a Short.
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnDelimiter = New Global.System.Data.DataColumn("Delimiter", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDelimiter)
            Me.columnLenght = New Global.System.Data.DataColumn("Lenght", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLenght)
            Me.columnText = New Global.System.Data.DataColumn("Text", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnText)
            Me.columnFunctionUserName = New Global.System.Data.DataColumn("FunctionUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFunctionUserName)
            Me.columnMandatory = New Global.System.Data.DataColumn("Mandatory", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMandatory)
        End Sub

        ''' <summary>
        ''' Detached, with all twelve columns DBNull.
        ''' </summary>
        Public Function NewtblDI_DataFieldsRow() As tblDI_DataFieldsRow
            Return CType(Me.NewRow, tblDI_DataFieldsRow)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDI_DataFieldsRow(builder)
        End Function

        ''' <summary>
        ''' Reports tblDI_DataFieldsRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDI_DataFieldsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblDI_DataFieldsRow(ByVal row As tblDI_DataFieldsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblDI_DataFieldsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblDI_DataFields As tblDI_DataFieldsDataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDI_DataFields = CType(Me.Table, tblDI_DataFieldsDataTable)
        End Sub

        ''' <summary>
        ''' The first seven getters have no guard. A DBNull in any of them throws
        ''' InvalidCastException, and no Is…Null exists for them.
        ''' </summary>
        Public Property GlobalName() As String
            Get
                Return CType(Me(Me.tabletblDI_DataFields.GlobalNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.GlobalNameColumn) = value
            End Set
        End Property

        Public Property SourceName() As String
            Get
                Return CType(Me(Me.tabletblDI_DataFields.SourceNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.SourceNameColumn) = value
            End Set
        End Property

        Public Property DataLinkName() As String
            Get
                Return CType(Me(Me.tabletblDI_DataFields.DataLinkNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.DataLinkNameColumn) = value
            End Set
        End Property

        Public Property ID_UI_Fields() As String
            Get
                Return CType(Me(Me.tabletblDI_DataFields.ID_UI_FieldsColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.ID_UI_FieldsColumn) = value
            End Set
        End Property

        Public Property DataFieldName() As String
            Get
                Return CType(Me(Me.tabletblDI_DataFields.DataFieldNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.DataFieldNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' An unguarded Byte read.
        ''' </summary>
        Public Property MergeRank() As Byte
            Get
                Return CType(Me(Me.tabletblDI_DataFields.MergeRankColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_DataFields.MergeRankColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' An unguarded Short read.
        ''' </summary>
        Public Property Location() As Short
            Get
                Return CType(Me(Me.tabletblDI_DataFields.LocationColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblDI_DataFields.LocationColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The guarded columns start here. Delimiter, Lenght, Text, FunctionUserName and Mandatory
        ''' throw StrongTypingException on DBNull.
        ''' </summary>
        Public Property Delimiter() As String
            Get
                Try
                    Return CType(Me(Me.tabletblDI_DataFields.DelimiterColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Delimiter' in table 'tblDI_DataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.DelimiterColumn) = value
            End Set
        End Property

        Public Property Lenght() As Byte
            Get
                Try
                    Return CType(Me(Me.tabletblDI_DataFields.LenghtColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Lenght' in table 'tblDI_DataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblDI_DataFields.LenghtColumn) = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Try
                    Return CType(Me(Me.tabletblDI_DataFields.TextColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Text' in table 'tblDI_DataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.TextColumn) = value
            End Set
        End Property

        Public Property FunctionUserName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblDI_DataFields.FunctionUserNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionUserName' in table 'tblDI_DataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblDI_DataFields.FunctionUserNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' DBNull means no value, which is distinct from False; IsMandatoryNull tells the two
        ''' apart.
        ''' </summary>
        Public Property Mandatory() As Boolean
            Get
                Try
                    Return CType(Me(Me.tabletblDI_DataFields.MandatoryColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mandatory' in table 'tblDI_DataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tabletblDI_DataFields.MandatoryColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Null helpers exist only for the five guarded columns.
        ''' </summary>
        Public Function IsDelimiterNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_DataFields.DelimiterColumn)
        End Function

        Public Sub SetDelimiterNull()
            Me(Me.tabletblDI_DataFields.DelimiterColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsLenghtNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_DataFields.LenghtColumn)
        End Function

        Public Sub SetLenghtNull()
            Me(Me.tabletblDI_DataFields.LenghtColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsTextNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_DataFields.TextColumn)
        End Function

        Public Sub SetTextNull()
            Me(Me.tabletblDI_DataFields.TextColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsFunctionUserNameNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_DataFields.FunctionUserNameColumn)
        End Function

        Public Sub SetFunctionUserNameNull()
            Me(Me.tabletblDI_DataFields.FunctionUserNameColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when Mandatory is neither True nor False but DBNull.
        ''' </summary>
        Public Function IsMandatoryNull() As Boolean
            Return Me.IsNull(Me.tabletblDI_DataFields.MandatoryColumn)
        End Function

        Public Sub SetMandatoryNull()
            Me(Me.tabletblDI_DataFields.MandatoryColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class UiFieldsDataFieldsDataTable
        Inherits Global.System.Data.TypedTableBase(Of UiFieldsDataFieldsRow)

        ''' <summary>
        ''' Ten optional columns, with no key, mirroring tblDI_UIFields but with ID_UI_Fields placed
        ''' ninth.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnID_ActX As Global.System.Data.DataColumn
        Private columnID_Acredit As Global.System.Data.DataColumn
        Private columnID_Date As Global.System.Data.DataColumn
        Private columnID_Group As Global.System.Data.DataColumn
        Private columnID_NumType As Global.System.Data.DataColumn
        Private columnID_Cur As Global.System.Data.DataColumn
        Private columnObsName As Global.System.Data.DataColumn
        Private columnID_UI_Fields As Global.System.Data.DataColumn
        Private columnRateDate As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the ten columns under UiFieldsDataFields with no constraints.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "UiFieldsDataFields"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        ''' <summary>
        ''' A Short column here.
        ''' </summary>
        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property

        Public ReadOnly Property ID_AcreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Acredit
            End Get
        End Property

        Public ReadOnly Property ID_DateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Date
            End Get
        End Property

        Public ReadOnly Property ID_GroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Group
            End Get
        End Property

        Public ReadOnly Property ID_NumTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_NumType
            End Get
        End Property

        Public ReadOnly Property ID_CurColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_Cur
            End Get
        End Property

        Public ReadOnly Property ObsNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObsName
            End Get
        End Property

        ''' <summary>
        ''' ID_UI_Fields is not a key in this table.
        ''' </summary>
        Public ReadOnly Property ID_UI_FieldsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_UI_Fields
            End Get
        End Property

        Public ReadOnly Property RateDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRateDate
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position only.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As UiFieldsDataFieldsRow
            Get
                Return CType(Me.Rows(index), UiFieldsDataFieldsRow)
            End Get
        End Property

        ''' <summary>
        ''' No constraint applies.
        ''' </summary>
        Public Overloads Sub AddUiFieldsDataFieldsRow(ByVal row As UiFieldsDataFieldsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Argument order differs from tblDI_UIFields': ID_UI_Fields comes ninth and ID_ActX is
        ''' Short.
        ''' </summary>
        Public Overloads Function AddUiFieldsDataFieldsRow(ByVal ID_AccX As Byte, ByVal ID_ActX As Short, ByVal ID_Acredit As Byte, ByVal ID_Date As Byte, ByVal ID_Group As Byte, ByVal ID_NumType As Byte, ByVal ID_Cur As Byte, ByVal ObsName As String, ByVal ID_UI_Fields As String, ByVal RateDate As Date) As UiFieldsDataFieldsRow
            Dim row As UiFieldsDataFieldsRow = CType(Me.NewRow, UiFieldsDataFieldsRow)
            ' Indexes 0 to 6 are the IDs, 7 is ObsName, 8 is ID_UI_Fields and 9 is RateDate.
            row.ItemArray = New Object() {ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur, ObsName, ID_UI_Fields, RateDate}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' The ten names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnID_Acredit = MyBase.Columns("ID_Acredit")
            Me.columnID_Date = MyBase.Columns("ID_Date")
            Me.columnID_Group = MyBase.Columns("ID_Group")
            Me.columnID_NumType = MyBase.Columns("ID_NumType")
            Me.columnID_Cur = MyBase.Columns("ID_Cur")
            Me.columnObsName = MyBase.Columns("ObsName")
            Me.columnID_UI_Fields = MyBase.Columns("ID_UI_Fields")
            Me.columnRateDate = MyBase.Columns("RateDate")
        End Sub

        ''' <summary>
        ''' No key or not-null rules are added.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnID_Acredit = New Global.System.Data.DataColumn("ID_Acredit", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Acredit)
            Me.columnID_Date = New Global.System.Data.DataColumn("ID_Date", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Date)
            Me.columnID_Group = New Global.System.Data.DataColumn("ID_Group", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Group)
            Me.columnID_NumType = New Global.System.Data.DataColumn("ID_NumType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_NumType)
            Me.columnID_Cur = New Global.System.Data.DataColumn("ID_Cur", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_Cur)
            Me.columnObsName = New Global.System.Data.DataColumn("ObsName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObsName)
            Me.columnID_UI_Fields = New Global.System.Data.DataColumn("ID_UI_Fields", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_UI_Fields)
            Me.columnRateDate = New Global.System.Data.DataColumn("RateDate", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRateDate)
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewUiFieldsDataFieldsRow() As UiFieldsDataFieldsRow
            Return CType(Me.NewRow, UiFieldsDataFieldsRow)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New UiFieldsDataFieldsRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(UiFieldsDataFieldsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemoveUiFieldsDataFieldsRow(ByVal row As UiFieldsDataFieldsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class UiFieldsDataFieldsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tableUiFieldsDataFields As UiFieldsDataFieldsDataTable

        ''' <summary>
        ''' The cast holds for this table's rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableUiFieldsDataFields = CType(Me.Table, UiFieldsDataFieldsDataTable)
        End Sub

        ''' <summary>
        ''' Every getter here is guarded and throws StrongTypingException on DBNull.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_AccXColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_AccX' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableUiFieldsDataFields.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The Short ID_ActX, unlike the Byte column of the same name in tblDI_UIFields.
        ''' </summary>
        Public Property ID_ActX() As Short
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_ActXColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_ActX' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableUiFieldsDataFields.ID_ActXColumn) = value
            End Set
        End Property

        Public Property ID_Acredit() As Byte
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_AcreditColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Acredit' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableUiFieldsDataFields.ID_AcreditColumn) = value
            End Set
        End Property

        Public Property ID_Date() As Byte
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_DateColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Date' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableUiFieldsDataFields.ID_DateColumn) = value
            End Set
        End Property

        Public Property ID_Group() As Byte
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_GroupColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Group' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableUiFieldsDataFields.ID_GroupColumn) = value
            End Set
        End Property

        Public Property ID_NumType() As Byte
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_NumTypeColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_NumType' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableUiFieldsDataFields.ID_NumTypeColumn) = value
            End Set
        End Property

        Public Property ID_Cur() As Byte
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_CurColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_Cur' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableUiFieldsDataFields.ID_CurColumn) = value
            End Set
        End Property

        Public Property ObsName() As String
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ObsNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObsName' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableUiFieldsDataFields.ObsNameColumn) = value
            End Set
        End Property

        Public Property ID_UI_Fields() As String
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.ID_UI_FieldsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID_UI_Fields' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableUiFieldsDataFields.ID_UI_FieldsColumn) = value
            End Set
        End Property

        Public Property RateDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableUiFieldsDataFields.RateDateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RateDate' in table 'UiFieldsDataFields' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableUiFieldsDataFields.RateDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' One Is…Null and Set…Null pair per column, ten in all.
        ''' </summary>
        Public Function IsID_AccXNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_AccXColumn)
        End Function

        Public Sub SetID_AccXNull()
            Me(Me.tableUiFieldsDataFields.ID_AccXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_ActXNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_ActXColumn)
        End Function

        Public Sub SetID_ActXNull()
            Me(Me.tableUiFieldsDataFields.ID_ActXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_AcreditNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_AcreditColumn)
        End Function

        Public Sub SetID_AcreditNull()
            Me(Me.tableUiFieldsDataFields.ID_AcreditColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_DateNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_DateColumn)
        End Function

        Public Sub SetID_DateNull()
            Me(Me.tableUiFieldsDataFields.ID_DateColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_GroupNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_GroupColumn)
        End Function

        Public Sub SetID_GroupNull()
            Me(Me.tableUiFieldsDataFields.ID_GroupColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_NumTypeNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_NumTypeColumn)
        End Function

        Public Sub SetID_NumTypeNull()
            Me(Me.tableUiFieldsDataFields.ID_NumTypeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_CurNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_CurColumn)
        End Function

        Public Sub SetID_CurNull()
            Me(Me.tableUiFieldsDataFields.ID_CurColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsObsNameNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ObsNameColumn)
        End Function

        Public Sub SetObsNameNull()
            Me(Me.tableUiFieldsDataFields.ObsNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsID_UI_FieldsNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.ID_UI_FieldsColumn)
        End Function

        Public Sub SetID_UI_FieldsNull()
            Me(Me.tableUiFieldsDataFields.ID_UI_FieldsColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsRateDateNull() As Boolean
            Return Me.IsNull(Me.tableUiFieldsDataFields.RateDateColumn)
        End Function

        Public Sub SetRateDateNull()
            Me(Me.tableUiFieldsDataFields.RateDateColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class AccXInCubeSettsDataTable
        Inherits Global.System.Data.TypedTableBase(Of AccXInCubeSettsRow)

        ''' <summary>
        ''' Three optional columns with no key.
        ''' </summary>
        Private columnFilter_AccX As Global.System.Data.DataColumn
        Private columnDim_Name As Global.System.Data.DataColumn
        Private columnSetName As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns under AccXInCubeSetts.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "AccXInCubeSetts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' A Byte filter column.
        ''' </summary>
        Public ReadOnly Property Filter_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_AccX
            End Get
        End Property

        Public ReadOnly Property Dim_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDim_Name
            End Get
        End Property

        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetName
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As AccXInCubeSettsRow
            Get
                Return CType(Me.Rows(index), AccXInCubeSettsRow)
            End Get
        End Property

        ''' <summary>
        ''' Accepts any row.
        ''' </summary>
        Public Overloads Sub AddAccXInCubeSettsRow(ByVal row As AccXInCubeSettsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Fills all three columns.
        ''' </summary>
        Public Overloads Function AddAccXInCubeSettsRow(ByVal Filter_AccX As Byte, ByVal Dim_Name As String, ByVal SetName As String) As AccXInCubeSettsRow
            Dim row As AccXInCubeSettsRow = CType(Me.NewRow, AccXInCubeSettsRow)
            ' Index 0 is Filter_AccX, 1 Dim_Name and 2 SetName.
            row.ItemArray = New Object() {Filter_AccX, Dim_Name, SetName}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnFilter_AccX = MyBase.Columns("Filter_AccX")
            Me.columnDim_Name = MyBase.Columns("Dim_Name")
            Me.columnSetName = MyBase.Columns("SetName")
        End Sub

        ''' <summary>
        ''' Three columns, no constraints.
        ''' </summary>
        Private Sub InitClass()
            Me.columnFilter_AccX = New Global.System.Data.DataColumn("Filter_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_AccX)
            Me.columnDim_Name = New Global.System.Data.DataColumn("Dim_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDim_Name)
            Me.columnSetName = New Global.System.Data.DataColumn("SetName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetName)
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewAccXInCubeSettsRow() As AccXInCubeSettsRow
            Return CType(Me.NewRow, AccXInCubeSettsRow)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AccXInCubeSettsRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AccXInCubeSettsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemoveAccXInCubeSettsRow(ByVal row As AccXInCubeSettsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class AccXInCubeSettsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tableAccXInCubeSetts As AccXInCubeSettsDataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAccXInCubeSetts = CType(Me.Table, AccXInCubeSettsDataTable)
        End Sub

        ''' <summary>
        ''' All three getters are guarded, so DBNull throws StrongTypingException.
        ''' </summary>
        Public Property Filter_AccX() As Byte
            Get
                Try
                    Return CType(Me(Me.tableAccXInCubeSetts.Filter_AccXColumn), Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter_AccX' in table 'AccXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte)
                Me(Me.tableAccXInCubeSetts.Filter_AccXColumn) = value
            End Set
        End Property

        Public Property Dim_Name() As String
            Get
                Try
                    Return CType(Me(Me.tableAccXInCubeSetts.Dim_NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dim_Name' in table 'AccXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableAccXInCubeSetts.Dim_NameColumn) = value
            End Set
        End Property

        Public Property SetName() As String
            Get
                Try
                    Return CType(Me(Me.tableAccXInCubeSetts.SetNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SetName' in table 'AccXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableAccXInCubeSetts.SetNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Null test and setter pairs for each of the three columns.
        ''' </summary>
        Public Function IsFilter_AccXNull() As Boolean
            Return Me.IsNull(Me.tableAccXInCubeSetts.Filter_AccXColumn)
        End Function

        Public Sub SetFilter_AccXNull()
            Me(Me.tableAccXInCubeSetts.Filter_AccXColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsDim_NameNull() As Boolean
            Return Me.IsNull(Me.tableAccXInCubeSetts.Dim_NameColumn)
        End Function

        Public Sub SetDim_NameNull()
            Me(Me.tableAccXInCubeSetts.Dim_NameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsSetNameNull() As Boolean
            Return Me.IsNull(Me.tableAccXInCubeSetts.SetNameColumn)
        End Function

        Public Sub SetSetNameNull()
            Me(Me.tableAccXInCubeSetts.SetNameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class ActXInCubeSettsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ActXInCubeSettsRow)

        ''' <summary>
        ''' Four optional columns with no key. Filter_Actx is spelled with a lower-case x throughout
        ''' this table.
        ''' </summary>
        Private columnFilter_Actx As Global.System.Data.DataColumn
        Private columnDim_Name As Global.System.Data.DataColumn
        Private columnSetName As Global.System.Data.DataColumn
        Private columnFilter_Obs As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the four columns under ActXInCubeSetts.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "ActXInCubeSetts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' A Short filter column.
        ''' </summary>
        Public ReadOnly Property Filter_ActxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_Actx
            End Get
        End Property

        Public ReadOnly Property Dim_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDim_Name
            End Get
        End Property

        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetName
            End Get
        End Property

        Public ReadOnly Property Filter_ObsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_Obs
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As ActXInCubeSettsRow
            Get
                Return CType(Me.Rows(index), ActXInCubeSettsRow)
            End Get
        End Property

        ''' <summary>
        ''' Accepts any row.
        ''' </summary>
        Public Overloads Sub AddActXInCubeSettsRow(ByVal row As ActXInCubeSettsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Fills all four columns.
        ''' </summary>
        Public Overloads Function AddActXInCubeSettsRow(ByVal Filter_Actx As Short, ByVal Dim_Name As String, ByVal SetName As String, ByVal Filter_Obs As String) As ActXInCubeSettsRow
            Dim row As ActXInCubeSettsRow = CType(Me.NewRow, ActXInCubeSettsRow)
            ' Order: Filter_Actx, Dim_Name, SetName, Filter_Obs.
            row.ItemArray = New Object() {Filter_Actx, Dim_Name, SetName, Filter_Obs}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Names must match InitClass's, including the casing of Filter_Actx.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnFilter_Actx = MyBase.Columns("Filter_Actx")
            Me.columnDim_Name = MyBase.Columns("Dim_Name")
            Me.columnSetName = MyBase.Columns("SetName")
            Me.columnFilter_Obs = MyBase.Columns("Filter_Obs")
        End Sub

        ''' <summary>
        ''' Four columns, no constraints.
        ''' </summary>
        Private Sub InitClass()
            Me.columnFilter_Actx = New Global.System.Data.DataColumn("Filter_Actx", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_Actx)
            Me.columnDim_Name = New Global.System.Data.DataColumn("Dim_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDim_Name)
            Me.columnSetName = New Global.System.Data.DataColumn("SetName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetName)
            Me.columnFilter_Obs = New Global.System.Data.DataColumn("Filter_Obs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_Obs)
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewActXInCubeSettsRow() As ActXInCubeSettsRow
            Return CType(Me.NewRow, ActXInCubeSettsRow)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ActXInCubeSettsRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ActXInCubeSettsRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemoveActXInCubeSettsRow(ByVal row As ActXInCubeSettsRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class ActXInCubeSettsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tableActXInCubeSetts As ActXInCubeSettsDataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableActXInCubeSetts = CType(Me.Table, ActXInCubeSettsDataTable)
        End Sub

        ''' <summary>
        ''' All four getters are guarded against DBNull.
        ''' </summary>
        Public Property Filter_Actx() As Short
            Get
                Try
                    Return CType(Me(Me.tableActXInCubeSetts.Filter_ActxColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter_Actx' in table 'ActXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableActXInCubeSetts.Filter_ActxColumn) = value
            End Set
        End Property

        Public Property Dim_Name() As String
            Get
                Try
                    Return CType(Me(Me.tableActXInCubeSetts.Dim_NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dim_Name' in table 'ActXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableActXInCubeSetts.Dim_NameColumn) = value
            End Set
        End Property

        Public Property SetName() As String
            Get
                Try
                    Return CType(Me(Me.tableActXInCubeSetts.SetNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SetName' in table 'ActXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableActXInCubeSetts.SetNameColumn) = value
            End Set
        End Property

        Public Property Filter_Obs() As String
            Get
                Try
                    Return CType(Me(Me.tableActXInCubeSetts.Filter_ObsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter_Obs' in table 'ActXInCubeSetts' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableActXInCubeSetts.Filter_ObsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' One Is…Null and Set…Null pair per column.
        ''' </summary>
        Public Function IsFilter_ActxNull() As Boolean
            Return Me.IsNull(Me.tableActXInCubeSetts.Filter_ActxColumn)
        End Function

        Public Sub SetFilter_ActxNull()
            Me(Me.tableActXInCubeSetts.Filter_ActxColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsDim_NameNull() As Boolean
            Return Me.IsNull(Me.tableActXInCubeSetts.Dim_NameColumn)
        End Function

        Public Sub SetDim_NameNull()
            Me(Me.tableActXInCubeSetts.Dim_NameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsSetNameNull() As Boolean
            Return Me.IsNull(Me.tableActXInCubeSetts.SetNameColumn)
        End Function

        Public Sub SetSetNameNull()
            Me(Me.tableActXInCubeSetts.SetNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsFilter_ObsNull() As Boolean
            Return Me.IsNull(Me.tableActXInCubeSetts.Filter_ObsColumn)
        End Function

        Public Sub SetFilter_ObsNull()
            Me(Me.tableActXInCubeSetts.Filter_ObsColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblCrCActivitiesDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCrCActivitiesRow)

        ''' <summary>
        ''' Ten columns with no key. The Prefix column is separate from the table's own Prefix
        ''' property, which the Friend constructor copies.
        ''' </summary>
        Private columnStrongs As Global.System.Data.DataColumn
        Private columnDef_Cost_Center As Global.System.Data.DataColumn
        Private columnFilter_Actx As Global.System.Data.DataColumn
        Private columnFilter_Obs As Global.System.Data.DataColumn
        Private columnFilter_Level As Global.System.Data.DataColumn
        Private columnFilter_Member As Global.System.Data.DataColumn
        Private columnDim_Name As Global.System.Data.DataColumn
        Private columnSetName As Global.System.Data.DataColumn
        Private columnPrefix As Global.System.Data.DataColumn
        Private columnShowAccInAct As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns under tblCrCActivities.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCrCActivities"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Me.Prefix here is DataTable.Prefix, the XML namespace prefix, not the Prefix column.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Strongs is a Boolean column.
        ''' </summary>
        Public ReadOnly Property StrongsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStrongs
            End Get
        End Property

        Public ReadOnly Property Def_Cost_CenterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDef_Cost_Center
            End Get
        End Property

        ''' <summary>
        ''' A Short filter column.
        ''' </summary>
        Public ReadOnly Property Filter_ActxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_Actx
            End Get
        End Property

        Public ReadOnly Property Filter_ObsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_Obs
            End Get
        End Property

        Public ReadOnly Property Filter_LevelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_Level
            End Get
        End Property

        Public ReadOnly Property Filter_MemberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter_Member
            End Get
        End Property

        Public ReadOnly Property Dim_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDim_Name
            End Get
        End Property

        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetName
            End Get
        End Property

        ''' <summary>
        ''' Returns the column named Prefix, which is not DataTable.Prefix.
        ''' </summary>
        Public ReadOnly Property PrefixColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrefix
            End Get
        End Property

        Public ReadOnly Property ShowAccInActColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShowAccInAct
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCrCActivitiesRow
            Get
                Return CType(Me.Rows(index), tblCrCActivitiesRow)
            End Get
        End Property

        ''' <summary>
        ''' Accepts any row.
        ''' </summary>
        Public Overloads Sub AddtblCrCActivitiesRow(ByVal row As tblCrCActivitiesRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Strongs and ShowAccInAct are Booleans, and Filter_Actx is a Short.
        ''' </summary>
        Public Overloads Function AddtblCrCActivitiesRow(ByVal Strongs As Boolean, ByVal Def_Cost_Center As String, ByVal Filter_Actx As Short, ByVal Filter_Obs As String, ByVal Filter_Level As String, ByVal Filter_Member As String, ByVal Dim_Name As String, ByVal SetName As String, ByVal Prefix As String, ByVal ShowAccInAct As Boolean) As tblCrCActivitiesRow
            Dim row As tblCrCActivitiesRow = CType(Me.NewRow, tblCrCActivitiesRow)
            ' Indexes 0 to 9: Strongs, Def_Cost_Center, Filter_Actx, Filter_Obs, Filter_Level,
            ' Filter_Member, Dim_Name, SetName, Prefix, ShowAccInAct.
            row.ItemArray = New Object() {Strongs, Def_Cost_Center, Filter_Actx, Filter_Obs, Filter_Level, Filter_Member, Dim_Name, SetName, Prefix, ShowAccInAct}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnStrongs = MyBase.Columns("Strongs")
            Me.columnDef_Cost_Center = MyBase.Columns("Def_Cost_Center")
            Me.columnFilter_Actx = MyBase.Columns("Filter_Actx")
            Me.columnFilter_Obs = MyBase.Columns("Filter_Obs")
            Me.columnFilter_Level = MyBase.Columns("Filter_Level")
            Me.columnFilter_Member = MyBase.Columns("Filter_Member")
            Me.columnDim_Name = MyBase.Columns("Dim_Name")
            Me.columnSetName = MyBase.Columns("SetName")
            Me.columnPrefix = MyBase.Columns("Prefix")
            Me.columnShowAccInAct = MyBase.Columns("ShowAccInAct")
        End Sub

        ''' <summary>
        ''' No constraints or AllowDBNull rules are set.
        ''' </summary>
        Private Sub InitClass()
            Me.columnStrongs = New Global.System.Data.DataColumn("Strongs", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStrongs)
            Me.columnDef_Cost_Center = New Global.System.Data.DataColumn("Def_Cost_Center", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDef_Cost_Center)
            Me.columnFilter_Actx = New Global.System.Data.DataColumn("Filter_Actx", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_Actx)
            Me.columnFilter_Obs = New Global.System.Data.DataColumn("Filter_Obs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_Obs)
            Me.columnFilter_Level = New Global.System.Data.DataColumn("Filter_Level", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_Level)
            Me.columnFilter_Member = New Global.System.Data.DataColumn("Filter_Member", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter_Member)
            Me.columnDim_Name = New Global.System.Data.DataColumn("Dim_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDim_Name)
            Me.columnSetName = New Global.System.Data.DataColumn("SetName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetName)
            Me.columnPrefix = New Global.System.Data.DataColumn("Prefix", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrefix)
            Me.columnShowAccInAct = New Global.System.Data.DataColumn("ShowAccInAct", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShowAccInAct)
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewtblCrCActivitiesRow() As tblCrCActivitiesRow
            Return CType(Me.NewRow, tblCrCActivitiesRow)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCActivitiesRow(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCrCActivitiesRow)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblCrCActivitiesRow(ByVal row As tblCrCActivitiesRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblCrCActivitiesRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblCrCActivities As tblCrCActivitiesDataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCrCActivities = CType(Me.Table, tblCrCActivitiesDataTable)
        End Sub

        ''' <summary>
        ''' Guarded; DBNull throws StrongTypingException.
        ''' </summary>
        Public Property Strongs() As Boolean
            Get
                Try
                    Return CType(Me(Me.tabletblCrCActivities.StrongsColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Strongs' in table 'tblCrCActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tabletblCrCActivities.StrongsColumn) = value
            End Set
        End Property

        Public Property Def_Cost_Center() As String
            Get
                Try
                    Return CType(Me(Me.tabletblCrCActivities.Def_Cost_CenterColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Def_Cost_Center' in table 'tblCrCActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.Def_Cost_CenterColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded, though the column allows DBNull; a DBNull read throws InvalidCastException,
        ''' and no IsFilter_ActxNull exists.
        ''' </summary>
        Public Property Filter_Actx() As Short
            Get
                Return CType(Me(Me.tabletblCrCActivities.Filter_ActxColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblCrCActivities.Filter_ActxColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded string read, the same as Dim_Name and SetName.
        ''' </summary>
        Public Property Filter_Obs() As String
            Get
                Return CType(Me(Me.tabletblCrCActivities.Filter_ObsColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.Filter_ObsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Guarded like Filter_Member, Prefix and ShowAccInAct.
        ''' </summary>
        Public Property Filter_Level() As String
            Get
                Try
                    Return CType(Me(Me.tabletblCrCActivities.Filter_LevelColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter_Level' in table 'tblCrCActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.Filter_LevelColumn) = value
            End Set
        End Property

        Public Property Filter_Member() As String
            Get
                Try
                    Return CType(Me(Me.tabletblCrCActivities.Filter_MemberColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter_Member' in table 'tblCrCActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.Filter_MemberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded string read.
        ''' </summary>
        Public Property Dim_Name() As String
            Get
                Return CType(Me(Me.tabletblCrCActivities.Dim_NameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.Dim_NameColumn) = value
            End Set
        End Property

        Public Property SetName() As String
            Get
                Return CType(Me(Me.tabletblCrCActivities.SetNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.SetNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The row's Prefix column value, guarded against DBNull.
        ''' </summary>
        Public Property Prefix() As String
            Get
                Try
                    Return CType(Me(Me.tabletblCrCActivities.PrefixColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Prefix' in table 'tblCrCActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblCrCActivities.PrefixColumn) = value
            End Set
        End Property

        Public Property ShowAccInAct() As Boolean
            Get
                Try
                    Return CType(Me(Me.tabletblCrCActivities.ShowAccInActColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShowAccInAct' in table 'tblCrCActivities' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tabletblCrCActivities.ShowAccInActColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Null helpers exist only for the six guarded columns.
        ''' </summary>
        Public Function IsStrongsNull() As Boolean
            Return Me.IsNull(Me.tabletblCrCActivities.StrongsColumn)
        End Function

        Public Sub SetStrongsNull()
            Me(Me.tabletblCrCActivities.StrongsColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsDef_Cost_CenterNull() As Boolean
            Return Me.IsNull(Me.tabletblCrCActivities.Def_Cost_CenterColumn)
        End Function

        Public Sub SetDef_Cost_CenterNull()
            Me(Me.tabletblCrCActivities.Def_Cost_CenterColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsFilter_LevelNull() As Boolean
            Return Me.IsNull(Me.tabletblCrCActivities.Filter_LevelColumn)
        End Function

        Public Sub SetFilter_LevelNull()
            Me(Me.tabletblCrCActivities.Filter_LevelColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsFilter_MemberNull() As Boolean
            Return Me.IsNull(Me.tabletblCrCActivities.Filter_MemberColumn)
        End Function

        Public Sub SetFilter_MemberNull()
            Me(Me.tabletblCrCActivities.Filter_MemberColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsPrefixNull() As Boolean
            Return Me.IsNull(Me.tabletblCrCActivities.PrefixColumn)
        End Function

        Public Sub SetPrefixNull()
            Me(Me.tabletblCrCActivities.PrefixColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsShowAccInActNull() As Boolean
            Return Me.IsNull(Me.tabletblCrCActivities.ShowAccInActColumn)
        End Function

        Public Sub SetShowAccInActNull()
            Me(Me.tabletblCrCActivities.ShowAccInActColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXSumGroup2DataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXSumGroup2Row)

        ''' <summary>
        ''' Four columns. The key is ID_AccX plus SumCode2.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnSumCode2 As Global.System.Data.DataColumn
        Private columnSumName2 As Global.System.Data.DataColumn
        Private columnMultiply As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns and the two-part key under tblIDXSumGroup2.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXSumGroup2"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property SumCode2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode2
            End Get
        End Property

        Public ReadOnly Property SumName2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumName2
            End Get
        End Property

        ''' <summary>
        ''' Multiply is held as a string.
        ''' </summary>
        Public ReadOnly Property MultiplyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMultiply
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXSumGroup2Row
            Get
                Return CType(Me.Rows(index), tblIDXSumGroup2Row)
            End Get
        End Property

        ''' <summary>
        ''' Throws on a repeated (ID_AccX, SumCode2) pair.
        ''' </summary>
        Public Overloads Sub AddtblIDXSumGroup2Row(ByVal row As tblIDXSumGroup2Row)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Fills all four columns.
        ''' </summary>
        Public Overloads Function AddtblIDXSumGroup2Row(ByVal ID_AccX As Byte, ByVal SumCode2 As String, ByVal SumName2 As String, ByVal Multiply As String) As tblIDXSumGroup2Row
            Dim row As tblIDXSumGroup2Row = CType(Me.NewRow, tblIDXSumGroup2Row)
            ' Order: ID_AccX, SumCode2, SumName2, Multiply.
            row.ItemArray = New Object() {ID_AccX, SumCode2, SumName2, Multiply}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Key order is ID_AccX then SumCode2. For example, (1, "20") returns that row or Nothing.
        ''' </summary>
        Public Function FindByID_AccXSumCode2(ByVal ID_AccX As Byte, ByVal SumCode2 As String) As tblIDXSumGroup2Row
            Return CType(Me.Rows.Find(New Object() {ID_AccX, SumCode2}), tblIDXSumGroup2Row)
        End Function

        ''' <summary>
        ''' Names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnSumCode2 = MyBase.Columns("SumCode2")
            Me.columnSumName2 = MyBase.Columns("SumName2")
            Me.columnMultiply = MyBase.Columns("Multiply")
        End Sub

        ''' <summary>
        ''' Creates the columns, then the key and its not-null rules.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnSumCode2 = New Global.System.Data.DataColumn("SumCode2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode2)
            Me.columnSumName2 = New Global.System.Data.DataColumn("SumName2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumName2)
            Me.columnMultiply = New Global.System.Data.DataColumn("Multiply", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiply)
            ' The primary key used by FindByID_AccXSumCode2.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_AccX, Me.columnSumCode2}, True))
            ' Both key parts are required.
            Me.columnID_AccX.AllowDBNull = False
            Me.columnSumCode2.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewtblIDXSumGroup2Row() As tblIDXSumGroup2Row
            Return CType(Me.NewRow, tblIDXSumGroup2Row)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXSumGroup2Row(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXSumGroup2Row)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblIDXSumGroup2Row(ByVal row As tblIDXSumGroup2Row)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXSumGroup2Row
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblIDXSumGroup2 As tblIDXSumGroup2DataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXSumGroup2 = CType(Me.Table, tblIDXSumGroup2DataTable)
        End Sub

        ''' <summary>
        ''' A required key part.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Return CType(Me(Me.tabletblIDXSumGroup2.ID_AccXColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXSumGroup2.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Second key part; checked against the pair constraint.
        ''' </summary>
        Public Property SumCode2() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup2.SumCode2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup2.SumCode2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Not required, yet unguarded; DBNull throws InvalidCastException.
        ''' </summary>
        Public Property SumName2() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup2.SumName2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup2.SumName2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Guarded; check IsMultiplyNull first.
        ''' </summary>
        Public Property Multiply() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXSumGroup2.MultiplyColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Multiply' in table 'tblIDXSumGroup2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup2.MultiplyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when Multiply is DBNull.
        ''' </summary>
        Public Function IsMultiplyNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXSumGroup2.MultiplyColumn)
        End Function

        ''' <summary>
        ''' Sets Multiply to DBNull.
        ''' </summary>
        Public Sub SetMultiplyNull()
            Me(Me.tabletblIDXSumGroup2.MultiplyColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Public Class tblIDXSumGroup1DataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXSumGroup1Row)

        ''' <summary>
        ''' Six columns. The key is ID_AccX plus SumCode1.
        ''' </summary>
        Private columnID_AccX As Global.System.Data.DataColumn
        Private columnSumCode1 As Global.System.Data.DataColumn
        Private columnSumName1 As Global.System.Data.DataColumn
        Private columnBalanceName As Global.System.Data.DataColumn
        Private columnMultiply As Global.System.Data.DataColumn
        Private columnMultiplySum As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns and the two-part key under tblIDXSumGroup1.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXSumGroup1"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings only.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Locale = table.Locale
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property ID_AccXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_AccX
            End Get
        End Property

        Public ReadOnly Property SumCode1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumCode1
            End Get
        End Property

        Public ReadOnly Property SumName1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumName1
            End Get
        End Property

        Public ReadOnly Property BalanceNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceName
            End Get
        End Property

        Public ReadOnly Property MultiplyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMultiply
            End Get
        End Property

        ''' <summary>
        ''' MultiplySum, like Multiply, is held as a string.
        ''' </summary>
        Public ReadOnly Property MultiplySumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMultiplySum
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' By position.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXSumGroup1Row
            Get
                Return CType(Me.Rows(index), tblIDXSumGroup1Row)
            End Get
        End Property

        ''' <summary>
        ''' Throws on a repeated (ID_AccX, SumCode1) pair.
        ''' </summary>
        Public Overloads Sub AddtblIDXSumGroup1Row(ByVal row As tblIDXSumGroup1Row)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Fills all six columns.
        ''' </summary>
        Public Overloads Function AddtblIDXSumGroup1Row(ByVal ID_AccX As Byte, ByVal SumCode1 As String, ByVal SumName1 As String, ByVal BalanceName As String, ByVal Multiply As String, ByVal MultiplySum As String) As tblIDXSumGroup1Row
            Dim row As tblIDXSumGroup1Row = CType(Me.NewRow, tblIDXSumGroup1Row)
            ' Order: ID_AccX, SumCode1, SumName1, BalanceName, Multiply, MultiplySum.
            row.ItemArray = New Object() {ID_AccX, SumCode1, SumName1, BalanceName, Multiply, MultiplySum}
            Me.Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' Key order is ID_AccX then SumCode1; no match gives Nothing.
        ''' </summary>
        Public Function FindByID_AccXSumCode1(ByVal ID_AccX As Byte, ByVal SumCode1 As String) As tblIDXSumGroup1Row
            Return CType(Me.Rows.Find(New Object() {ID_AccX, SumCode1}), tblIDXSumGroup1Row)
        End Function

        ''' <summary>
        ''' Names must match InitClass's.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_AccX = MyBase.Columns("ID_AccX")
            Me.columnSumCode1 = MyBase.Columns("SumCode1")
            Me.columnSumName1 = MyBase.Columns("SumName1")
            Me.columnBalanceName = MyBase.Columns("BalanceName")
            Me.columnMultiply = MyBase.Columns("Multiply")
            Me.columnMultiplySum = MyBase.Columns("MultiplySum")
        End Sub

        ''' <summary>
        ''' Creates the columns, then the key and its not-null rules.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_AccX = New Global.System.Data.DataColumn("ID_AccX", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_AccX)
            Me.columnSumCode1 = New Global.System.Data.DataColumn("SumCode1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumCode1)
            Me.columnSumName1 = New Global.System.Data.DataColumn("SumName1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumName1)
            Me.columnBalanceName = New Global.System.Data.DataColumn("BalanceName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceName)
            Me.columnMultiply = New Global.System.Data.DataColumn("Multiply", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiply)
            Me.columnMultiplySum = New Global.System.Data.DataColumn("MultiplySum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMultiplySum)
            ' The primary key used by FindByID_AccXSumCode1.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_AccX, Me.columnSumCode1}, True))
            ' Both key parts are required; the other four columns are not.
            Me.columnID_AccX.AllowDBNull = False
            Me.columnSumCode1.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Detached, all DBNull.
        ''' </summary>
        Public Function NewtblIDXSumGroup1Row() As tblIDXSumGroup1Row
            Return CType(Me.NewRow, tblIDXSumGroup1Row)
        End Function

        ''' <summary>
        ''' The row factory.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXSumGroup1Row(builder)
        End Function

        ''' <summary>
        ''' Names the typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXSumGroup1Row)
        End Function

        ''' <summary>
        ''' Discards the row.
        ''' </summary>
        Public Sub RemovetblIDXSumGroup1Row(ByVal row As tblIDXSumGroup1Row)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXSumGroup1Row
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached.
        ''' </summary>
        Private tabletblIDXSumGroup1 As tblIDXSumGroup1DataTable

        ''' <summary>
        ''' The cast holds for factory-built rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXSumGroup1 = CType(Me.Table, tblIDXSumGroup1DataTable)
        End Sub

        ''' <summary>
        ''' A required key part.
        ''' </summary>
        Public Property ID_AccX() As Byte
            Get
                Return CType(Me(Me.tabletblIDXSumGroup1.ID_AccXColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tabletblIDXSumGroup1.ID_AccXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Second key part; checked against the pair constraint.
        ''' </summary>
        Public Property SumCode1() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup1.SumCode1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup1.SumCode1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Unguarded; a DBNull SumName1 throws InvalidCastException.
        ''' </summary>
        Public Property SumName1() As String
            Get
                Return CType(Me(Me.tabletblIDXSumGroup1.SumName1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup1.SumName1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' BalanceName, Multiply and MultiplySum are guarded and have null helpers.
        ''' </summary>
        Public Property BalanceName() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXSumGroup1.BalanceNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BalanceName' in table 'tblIDXSumGroup1' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup1.BalanceNameColumn) = value
            End Set
        End Property

        Public Property Multiply() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXSumGroup1.MultiplyColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Multiply' in table 'tblIDXSumGroup1' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup1.MultiplyColumn) = value
            End Set
        End Property

        Public Property MultiplySum() As String
            Get
                Try
                    Return CType(Me(Me.tabletblIDXSumGroup1.MultiplySumColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MultiplySum' in table 'tblIDXSumGroup1' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblIDXSumGroup1.MultiplySumColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when BalanceName is DBNull.
        ''' </summary>
        Public Function IsBalanceNameNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXSumGroup1.BalanceNameColumn)
        End Function

        Public Sub SetBalanceNameNull()
            Me(Me.tabletblIDXSumGroup1.BalanceNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsMultiplyNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXSumGroup1.MultiplyColumn)
        End Function

        Public Sub SetMultiplyNull()
            Me(Me.tabletblIDXSumGroup1.MultiplyColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' True when MultiplySum is DBNull.
        ''' </summary>
        Public Function IsMultiplySumNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXSumGroup1.MultiplySumColumn)
        End Function

        ''' <summary>
        ''' Sets MultiplySum to DBNull.
        ''' </summary>
        Public Sub SetMultiplySumNull()
            Me(Me.tabletblIDXSumGroup1.MultiplySumColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class
