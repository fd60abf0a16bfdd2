' Body of the typed DataSet CubToTikDataSet (written by hand, no designer file): the DataSet itself, the tables
' DataSourceInfo and Periods, the missing members of MoneySetsMeasuresDataTable and PeriodsRow, and the row
' classes, with the columns that ModCreateDB.CreateTables gives the MDB. Text columns read as "" when empty.
Partial Public Class CubToTikDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the DataSourceInfo table created in the constructor. The DataSourceInfo property
    ''' returns this same object, so callers work on the table that sits in Tables, not on a copy.
    ''' </summary>
    Private tableDataSourceInfo As DataSourceInfoDataTable
    ''' <summary>
    ''' Holds the MoneySetsMeasures table. It is added second in the constructor, so it sits at
    ''' index 1 of Tables in a freshly built dataset.
    ''' </summary>
    Private tableMoneySetsMeasures As MoneySetsMeasuresDataTable
    ''' <summary>
    ''' Holds the Periods table. It is added last, so it sits at index 2 of Tables after
    ''' construction.
    ''' </summary>
    Private tablePeriods As PeriodsDataTable

    ''' <summary>
    ''' Builds the whole schema at once. Each table's constructor already creates its columns and
    ''' its SetName key, so a new CubToTikDataSet can take rows or a Fill with no further setup
    ''' call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' DataSetName becomes the root element name when the dataset is written or read as XML.
        ' Changing it changes the element name that any stored XML of this dataset must carry.
        Me.DataSetName = "CubToTikDataSet"
        ' Each table has to exist before Tables.Add. The three table constructors set three
        ' different TableName values, which Tables.Add needs: two tables with one name would throw
        ' DuplicateNameException.
        Me.tableDataSourceInfo = New DataSourceInfoDataTable()
        MyBase.Tables.Add(Me.tableDataSourceInfo)
        Me.tableMoneySetsMeasures = New MoneySetsMeasuresDataTable()
        MyBase.Tables.Add(Me.tableMoneySetsMeasures)
        Me.tablePeriods = New PeriodsDataTable()
        MyBase.Tables.Add(Me.tablePeriods)
    End Sub

    ''' <summary>
    ''' Reads the cached field rather than looking the table up by name in Tables. It therefore
    ''' keeps returning the same object even if a caller changes the table's TableName.
    ''' </summary>
    Public ReadOnly Property DataSourceInfo() As DataSourceInfoDataTable
        Get
            Return Me.tableDataSourceInfo
        End Get
    End Property

    ''' <summary>
    ''' Typed entry point to the MoneySetsMeasures rows. Its SetName primary key lets a caller reach
    ''' one set's row with Rows.Find.
    ''' </summary>
    Public ReadOnly Property MoneySetsMeasures() As MoneySetsMeasuresDataTable
        Get
            Return Me.tableMoneySetsMeasures
        End Get
    End Property

    ''' <summary>
    ''' Typed entry point to the Periods rows. Like the other tables, it is keyed by SetName, with
    ''' one row per set name.
    ''' </summary>
    Public ReadOnly Property Periods() As PeriodsDataTable
        Get
            Return Me.tablePeriods
        End Get
    End Property

    Partial Public Class DataSourceInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of DataSourceInfoRow)

        ''' <summary>
        ''' Cached references to the seven string columns. InitClass fills them on construction and
        ''' InitVars fills them again after Clone, and every column property and row property of
        ''' this table reads through them.
        ''' </summary>
        Private columnSetName As Global.System.Data.DataColumn
        Private columnMelvoTixMDB As Global.System.Data.DataColumn
        Private columnCubeFile As Global.System.Data.DataColumn
        Private columnCubeName As Global.System.Data.DataColumn
        Private columnOBS As Global.System.Data.DataColumn
        Private columnActFile As Global.System.Data.DataColumn
        Private columnAccFile As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is assigned before InitClass runs, so the table already carries the name that
        ''' the dataset's Tables collection and any XML or adapter mapping use. BeginInit and
        ''' EndInit bracket the column and key setup.
        ''' </summary>
        Public Sub New()
            Me.TableName = "DataSourceInfo"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub
        ''' <summary>
        ''' Exposes the key column object for Select filters, DataView sorts or Find. The object is
        ''' the one InitClass created, or the one InitVars looked up on a clone.
        ''' </summary>
        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetName
            End Get
        End Property
        ''' <summary>
        ''' The column objects returned here are the live schema. Changing MaxLength, AllowDBNull or
        ''' DefaultValue through one of them changes the rule for every row of this table.
        ''' </summary>
        Public ReadOnly Property MelvoTixMDBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMelvoTixMDB
            End Get
        End Property
        ''' <summary>
        ''' Returns the CubeFile column, which DataSourceInfoRow.CubeFile reads and writes through
        ''' the same cached field.
        ''' </summary>
        Public ReadOnly Property CubeFileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCubeFile
            End Get
        End Property
        ''' <summary>
        ''' Returns the CubeName column, the third of the five path and name columns after SetName
        ''' and MelvoTixMDB.
        ''' </summary>
        Public ReadOnly Property CubeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCubeName
            End Get
        End Property
        ''' <summary>
        ''' Returns the OBS column; like the other text columns apart from SetName, it may hold
        ''' DBNull.
        ''' </summary>
        Public ReadOnly Property OBSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOBS
            End Get
        End Property
        ''' <summary>
        ''' Returns the ActFile column, at ordinal 5 in the order InitClass adds the columns.
        ''' </summary>
        Public ReadOnly Property ActFileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActFile
            End Get
        End Property
        ''' <summary>
        ''' Returns the AccFile column, the last one InitClass adds, at ordinal 6.
        ''' </summary>
        Public ReadOnly Property AccFileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccFile
            End Get
        End Property

        ''' <summary>
        ''' Adds a row made with NewRow. Rows.Add enforces the key: a second row with the same
        ''' SetName throws ConstraintException, a row whose SetName is still DBNull throws
        ''' NoNullAllowedException, and a row that already belongs to a table throws
        ''' ArgumentException.
        ''' </summary>
        Public Sub AddDataSourceInfoRow(ByVal row As DataSourceInfoRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' MyBase.Clone builds the copy through CreateInstance and copies the schema but no rows.
        ''' InitVars then points the column fields at the copy's own DataColumn objects; without
        ''' that step the clone's typed accessors would return the source table's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DataSourceInfoDataTable = CType(MyBase.Clone(), DataSourceInfoDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base DataTable create a DataSourceInfoDataTable, not a plain DataTable, when it
        ''' clones or copies the table. This is why the CType in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DataSourceInfoDataTable()
        End Function

        ''' <summary>
        ''' Rebinds each field by column name. Columns(name) gives Nothing for a name the table
        ''' lacks, so a column renamed in InitClass must be renamed here too, or its accessor
        ''' returns Nothing on clones.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnSetName = MyBase.Columns("SetName")
            Me.columnMelvoTixMDB = MyBase.Columns("MelvoTixMDB")
            Me.columnCubeFile = MyBase.Columns("CubeFile")
            Me.columnCubeName = MyBase.Columns("CubeName")
            Me.columnOBS = MyBase.Columns("OBS")
            Me.columnActFile = MyBase.Columns("ActFile")
            Me.columnAccFile = MyBase.Columns("AccFile")
        End Sub

        ''' <summary>
        ''' Adds the columns in a fixed order, which is also their ordinal order in ItemArray and
        ''' for positional readers: SetName 0, MelvoTixMDB 1, CubeFile 2, CubeName 3, OBS 4, ActFile
        ''' 5, AccFile 6.
        ''' </summary>
        Private Sub InitClass()
            ' MappingType.Element writes the column as a child element when the dataset is
            ' serialised to XML. The Nothing expression means the value is stored, not computed.
            Me.columnSetName = New Global.System.Data.DataColumn("SetName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetName)
            Me.columnMelvoTixMDB = New Global.System.Data.DataColumn("MelvoTixMDB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMelvoTixMDB)
            Me.columnCubeFile = New Global.System.Data.DataColumn("CubeFile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCubeFile)
            Me.columnCubeName = New Global.System.Data.DataColumn("CubeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCubeName)
            Me.columnOBS = New Global.System.Data.DataColumn("OBS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOBS)
            Me.columnActFile = New Global.System.Data.DataColumn("ActFile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActFile)
            Me.columnAccFile = New Global.System.Data.DataColumn("AccFile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccFile)
            ' The True argument makes this unique constraint the table's primary key, so
            ' PrimaryKey is {SetName} and Rows.Find("x") returns the row for set "x". A duplicate
            ' is refused both when a row is added and when an attached row's SetName is changed.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnSetName}, True))
            ' A primary key column refuses DBNull anyway. Setting the same rule on the column
            ' itself keeps it in force even if the key constraint is later removed.
            Me.columnSetName.AllowDBNull = False
            ' Text longer than 255 characters is rejected with an ArgumentException at the moment
            ' it is assigned. For example, a 300-character path given to CubeFile fails in the
            ' property setter, not later when the row is saved.
            Me.columnSetName.MaxLength = 255
            Me.columnMelvoTixMDB.MaxLength = 255
            Me.columnCubeFile.MaxLength = 255
            Me.columnCubeName.MaxLength = 255
            Me.columnOBS.MaxLength = 255
            Me.columnActFile.MaxLength = 255
            Me.columnAccFile.MaxLength = 255
            ' The table's Locale governs its string comparisons, sorting and Select filters, so
            ' set-name keys are compared under en-US rules on any machine. CaseSensitive stays at
            ' its default of False, so "Sales" and "SALES" count as the same key.
            Me.Locale = New Global.System.Globalization.CultureInfo("en-US")
        End Sub

        ''' <summary>
        ''' NewRow calls this, so every row of this table is a DataSourceInfoRow and its typed
        ''' properties work on it. The row stays detached until AddDataSourceInfoRow or Rows.Add
        ''' attaches it.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DataSourceInfoRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it builds arrays of rows, such as the
        ''' result of Select, so those arrays can be cast to DataSourceInfoRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DataSourceInfoRow)
        End Function
    End Class

    Partial Public Class PeriodsDataTable
        Inherits Global.System.Data.TypedTableBase(Of PeriodsRow)

        ''' <summary>
        ''' SetName keys this table as well, with one Periods row per set name.
        ''' </summary>
        Private columnSetName As Global.System.Data.DataColumn
        ''' <summary>
        ''' Twelve numbered period slots, counted from 1. Slot n is made of PeriodName n, FromDate
        ''' n, UntillDate n and includeOpenBalans n, so the four column groups share the same index
        ''' range 1 to 12.
        ''' </summary>
        Private columnPeriodName1 As Global.System.Data.DataColumn
        Private columnPeriodName2 As Global.System.Data.DataColumn
        Private columnPeriodName3 As Global.System.Data.DataColumn
        Private columnPeriodName4 As Global.System.Data.DataColumn
        Private columnPeriodName5 As Global.System.Data.DataColumn
        Private columnPeriodName6 As Global.System.Data.DataColumn
        Private columnPeriodName7 As Global.System.Data.DataColumn
        Private columnPeriodName8 As Global.System.Data.DataColumn
        Private columnPeriodName9 As Global.System.Data.DataColumn
        Private columnPeriodName10 As Global.System.Data.DataColumn
        Private columnPeriodName11 As Global.System.Data.DataColumn
        Private columnPeriodName12 As Global.System.Data.DataColumn
        ''' <summary>
        ''' Start dates of the twelve slots. They are DateTime columns with no length limit and no
        ''' default value.
        ''' </summary>
        Private columnFromDate1 As Global.System.Data.DataColumn
        Private columnFromDate2 As Global.System.Data.DataColumn
        Private columnFromDate3 As Global.System.Data.DataColumn
        Private columnFromDate4 As Global.System.Data.DataColumn
        Private columnFromDate5 As Global.System.Data.DataColumn
        Private columnFromDate6 As Global.System.Data.DataColumn
        Private columnFromDate7 As Global.System.Data.DataColumn
        Private columnFromDate8 As Global.System.Data.DataColumn
        Private columnFromDate9 As Global.System.Data.DataColumn
        Private columnFromDate10 As Global.System.Data.DataColumn
        Private columnFromDate11 As Global.System.Data.DataColumn
        Private columnFromDate12 As Global.System.Data.DataColumn
        ''' <summary>
        ''' End dates of the twelve slots. The spelling "Untill" is part of the column names and
        ''' must match exactly in InitVars and in any query text.
        ''' </summary>
        Private columnUntillDate1 As Global.System.Data.DataColumn
        Private columnUntillDate2 As Global.System.Data.DataColumn
        Private columnUntillDate3 As Global.System.Data.DataColumn
        Private columnUntillDate4 As Global.System.Data.DataColumn
        Private columnUntillDate5 As Global.System.Data.DataColumn
        Private columnUntillDate6 As Global.System.Data.DataColumn
        Private columnUntillDate7 As Global.System.Data.DataColumn
        Private columnUntillDate8 As Global.System.Data.DataColumn
        Private columnUntillDate9 As Global.System.Data.DataColumn
        Private columnUntillDate10 As Global.System.Data.DataColumn
        Private columnUntillDate11 As Global.System.Data.DataColumn
        Private columnUntillDate12 As Global.System.Data.DataColumn
        ''' <summary>
        ''' Boolean flags of the twelve slots. The lower-case "include" prefix is part of both the
        ''' column names and the row property names.
        ''' </summary>
        Private columnincludeOpenBalans1 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans2 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans3 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans4 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans5 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans6 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans7 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans8 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans9 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans10 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans11 As Global.System.Data.DataColumn
        Private columnincludeOpenBalans12 As Global.System.Data.DataColumn

        ''' <summary>
        ''' Same construction order as DataSourceInfoDataTable: the name first, then all 49 columns
        ''' and the key inside BeginInit and EndInit.
        ''' </summary>
        Public Sub New()
            Me.TableName = "Periods"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub
        ''' <summary>
        ''' Key column of Periods, used with Find or Select to reach one set's period definitions.
        ''' </summary>
        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetName
            End Get
        End Property
        ''' <summary>
        ''' Each numbered accessor returns the column of its own slot. Code that chooses a slot at
        ''' run time can use Columns("PeriodName" &amp; n) instead, which gives the same object.
        ''' </summary>
        Public ReadOnly Property PeriodName1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName1
            End Get
        End Property
        Public ReadOnly Property PeriodName2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName2
            End Get
        End Property
        Public ReadOnly Property PeriodName3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName3
            End Get
        End Property
        Public ReadOnly Property PeriodName4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName4
            End Get
        End Property
        Public ReadOnly Property PeriodName5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName5
            End Get
        End Property
        Public ReadOnly Property PeriodName6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName6
            End Get
        End Property
        Public ReadOnly Property PeriodName7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName7
            End Get
        End Property
        Public ReadOnly Property PeriodName8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName8
            End Get
        End Property
        Public ReadOnly Property PeriodName9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName9
            End Get
        End Property
        Public ReadOnly Property PeriodName10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName10
            End Get
        End Property
        Public ReadOnly Property PeriodName11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName11
            End Get
        End Property
        Public ReadOnly Property PeriodName12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodName12
            End Get
        End Property
        ''' <summary>
        ''' FromDate columns hold DateTime values. A Select filter on them is parsed with the
        ''' table's en-US Locale set in InitClass.
        ''' </summary>
        Public ReadOnly Property FromDate1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate1
            End Get
        End Property
        Public ReadOnly Property FromDate2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate2
            End Get
        End Property
        Public ReadOnly Property FromDate3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate3
            End Get
        End Property
        Public ReadOnly Property FromDate4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate4
            End Get
        End Property
        Public ReadOnly Property FromDate5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate5
            End Get
        End Property
        Public ReadOnly Property FromDate6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate6
            End Get
        End Property
        Public ReadOnly Property FromDate7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate7
            End Get
        End Property
        Public ReadOnly Property FromDate8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate8
            End Get
        End Property
        Public ReadOnly Property FromDate9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate9
            End Get
        End Property
        Public ReadOnly Property FromDate10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate10
            End Get
        End Property
        Public ReadOnly Property FromDate11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate11
            End Get
        End Property
        Public ReadOnly Property FromDate12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromDate12
            End Get
        End Property
        ''' <summary>
        ''' UntillDate1Column pairs with FromDate1Column to bound slot 1. Nothing in the schema
        ''' checks that the until date lies after the from date.
        ''' </summary>
        Public ReadOnly Property UntillDate1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate1
            End Get
        End Property
        Public ReadOnly Property UntillDate2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate2
            End Get
        End Property
        Public ReadOnly Property UntillDate3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate3
            End Get
        End Property
        Public ReadOnly Property UntillDate4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate4
            End Get
        End Property
        Public ReadOnly Property UntillDate5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate5
            End Get
        End Property
        Public ReadOnly Property UntillDate6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate6
            End Get
        End Property
        Public ReadOnly Property UntillDate7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate7
            End Get
        End Property
        Public ReadOnly Property UntillDate8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate8
            End Get
        End Property
        Public ReadOnly Property UntillDate9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate9
            End Get
        End Property
        Public ReadOnly Property UntillDate10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate10
            End Get
        End Property
        Public ReadOnly Property UntillDate11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate11
            End Get
        End Property
        Public ReadOnly Property UntillDate12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUntillDate12
            End Get
        End Property
        ''' <summary>
        ''' Flag column of slot 1. New rows hold DBNull in it until a value is set, because the
        ''' column has no default.
        ''' </summary>
        Public ReadOnly Property includeOpenBalans1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans1
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans2
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans3
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans4
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans5
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans6
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans7
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans8
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans9
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans10
            End Get
        End Property
        Public ReadOnly Property includeOpenBalans11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans11
            End Get
        End Property
        ''' <summary>
        ''' Flag column of the last slot. Index 12 here matches PeriodName12, FromDate12 and
        ''' UntillDate12.
        ''' </summary>
        Public ReadOnly Property includeOpenBalans12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnincludeOpenBalans12
            End Get
        End Property

        ''' <summary>
        ''' Adds a row made with NewRow under the same key rules as AddDataSourceInfoRow. The date
        ''' and flag columns accept DBNull, so a row with only SetName filled can be added.
        ''' </summary>
        Public Sub AddPeriodsRow(ByVal row As PeriodsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Copies the schema with no rows, then rebinds all 49 column fields to the copy's own
        ''' columns through InitVars, so the clone's accessors do not return the source table's
        ''' columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PeriodsDataTable = CType(MyBase.Clone(), PeriodsDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Gives the base DataTable a PeriodsDataTable to fill when it clones, so the cast in Clone
        ''' holds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PeriodsDataTable()
        End Function

        ''' <summary>
        ''' Looks up 49 columns by name, SetName plus four groups of twelve. Each string has to
        ''' match the name given in InitClass, or that field becomes Nothing on a clone.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnSetName = MyBase.Columns("SetName")
            Me.columnPeriodName1 = MyBase.Columns("PeriodName1")
            Me.columnPeriodName2 = MyBase.Columns("PeriodName2")
            Me.columnPeriodName3 = MyBase.Columns("PeriodName3")
            Me.columnPeriodName4 = MyBase.Columns("PeriodName4")
            Me.columnPeriodName5 = MyBase.Columns("PeriodName5")
            Me.columnPeriodName6 = MyBase.Columns("PeriodName6")
            Me.columnPeriodName7 = MyBase.Columns("PeriodName7")
            Me.columnPeriodName8 = MyBase.Columns("PeriodName8")
            Me.columnPeriodName9 = MyBase.Columns("PeriodName9")
            Me.columnPeriodName10 = MyBase.Columns("PeriodName10")
            Me.columnPeriodName11 = MyBase.Columns("PeriodName11")
            Me.columnPeriodName12 = MyBase.Columns("PeriodName12")
            Me.columnFromDate1 = MyBase.Columns("FromDate1")
            Me.columnFromDate2 = MyBase.Columns("FromDate2")
            Me.columnFromDate3 = MyBase.Columns("FromDate3")
            Me.columnFromDate4 = MyBase.Columns("FromDate4")
            Me.columnFromDate5 = MyBase.Columns("FromDate5")
            Me.columnFromDate6 = MyBase.Columns("FromDate6")
            Me.columnFromDate7 = MyBase.Columns("FromDate7")
            Me.columnFromDate8 = MyBase.Columns("FromDate8")
            Me.columnFromDate9 = MyBase.Columns("FromDate9")
            Me.columnFromDate10 = MyBase.Columns("FromDate10")
            Me.columnFromDate11 = MyBase.Columns("FromDate11")
            Me.columnFromDate12 = MyBase.Columns("FromDate12")
            Me.columnUntillDate1 = MyBase.Columns("UntillDate1")
            Me.columnUntillDate2 = MyBase.Columns("UntillDate2")
            Me.columnUntillDate3 = MyBase.Columns("UntillDate3")
            Me.columnUntillDate4 = MyBase.Columns("UntillDate4")
            Me.columnUntillDate5 = MyBase.Columns("UntillDate5")
            Me.columnUntillDate6 = MyBase.Columns("UntillDate6")
            Me.columnUntillDate7 = MyBase.Columns("UntillDate7")
            Me.columnUntillDate8 = MyBase.Columns("UntillDate8")
            Me.columnUntillDate9 = MyBase.Columns("UntillDate9")
            Me.columnUntillDate10 = MyBase.Columns("UntillDate10")
            Me.columnUntillDate11 = MyBase.Columns("UntillDate11")
            Me.columnUntillDate12 = MyBase.Columns("UntillDate12")
            Me.columnincludeOpenBalans1 = MyBase.Columns("includeOpenBalans1")
            Me.columnincludeOpenBalans2 = MyBase.Columns("includeOpenBalans2")
            Me.columnincludeOpenBalans3 = MyBase.Columns("includeOpenBalans3")
            Me.columnincludeOpenBalans4 = MyBase.Columns("includeOpenBalans4")
            Me.columnincludeOpenBalans5 = MyBase.Columns("includeOpenBalans5")
            Me.columnincludeOpenBalans6 = MyBase.Columns("includeOpenBalans6")
            Me.columnincludeOpenBalans7 = MyBase.Columns("includeOpenBalans7")
            Me.columnincludeOpenBalans8 = MyBase.Columns("includeOpenBalans8")
            Me.columnincludeOpenBalans9 = MyBase.Columns("includeOpenBalans9")
            Me.columnincludeOpenBalans10 = MyBase.Columns("includeOpenBalans10")
            Me.columnincludeOpenBalans11 = MyBase.Columns("includeOpenBalans11")
            Me.columnincludeOpenBalans12 = MyBase.Columns("includeOpenBalans12")
        End Sub

        ''' <summary>
        ''' Column ordinals follow this order: SetName 0, PeriodName1–12 at 1–12, FromDate1–12 at
        ''' 13–24, UntillDate1–12 at 25–36, includeOpenBalans1–12 at 37–48. For slot n the ordinals
        ''' are n, 12+n, 24+n and 36+n, so slot 3 uses 3, 15, 27 and 39.
        ''' </summary>
        Private Sub InitClass()
            Me.columnSetName = New Global.System.Data.DataColumn("SetName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetName)
            Me.columnPeriodName1 = New Global.System.Data.DataColumn("PeriodName1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName1)
            Me.columnPeriodName2 = New Global.System.Data.DataColumn("PeriodName2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName2)
            Me.columnPeriodName3 = New Global.System.Data.DataColumn("PeriodName3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName3)
            Me.columnPeriodName4 = New Global.System.Data.DataColumn("PeriodName4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName4)
            Me.columnPeriodName5 = New Global.System.Data.DataColumn("PeriodName5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName5)
            Me.columnPeriodName6 = New Global.System.Data.DataColumn("PeriodName6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName6)
            Me.columnPeriodName7 = New Global.System.Data.DataColumn("PeriodName7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName7)
            Me.columnPeriodName8 = New Global.System.Data.DataColumn("PeriodName8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName8)
            Me.columnPeriodName9 = New Global.System.Data.DataColumn("PeriodName9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName9)
            Me.columnPeriodName10 = New Global.System.Data.DataColumn("PeriodName10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName10)
            Me.columnPeriodName11 = New Global.System.Data.DataColumn("PeriodName11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName11)
            Me.columnPeriodName12 = New Global.System.Data.DataColumn("PeriodName12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodName12)
            ' GetType(Date) is System.DateTime. The column keeps whatever time of day is assigned,
            ' and nothing here cuts a value down to midnight.
            Me.columnFromDate1 = New Global.System.Data.DataColumn("FromDate1", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate1)
            Me.columnFromDate2 = New Global.System.Data.DataColumn("FromDate2", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate2)
            Me.columnFromDate3 = New Global.System.Data.DataColumn("FromDate3", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate3)
            Me.columnFromDate4 = New Global.System.Data.DataColumn("FromDate4", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate4)
            Me.columnFromDate5 = New Global.System.Data.DataColumn("FromDate5", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate5)
            Me.columnFromDate6 = New Global.System.Data.DataColumn("FromDate6", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate6)
            Me.columnFromDate7 = New Global.System.Data.DataColumn("FromDate7", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate7)
            Me.columnFromDate8 = New Global.System.Data.DataColumn("FromDate8", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate8)
            Me.columnFromDate9 = New Global.System.Data.DataColumn("FromDate9", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate9)
            Me.columnFromDate10 = New Global.System.Data.DataColumn("FromDate10", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate10)
            Me.columnFromDate11 = New Global.System.Data.DataColumn("FromDate11", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate11)
            Me.columnFromDate12 = New Global.System.Data.DataColumn("FromDate12", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromDate12)
            Me.columnUntillDate1 = New Global.System.Data.DataColumn("UntillDate1", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate1)
            Me.columnUntillDate2 = New Global.System.Data.DataColumn("UntillDate2", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate2)
            Me.columnUntillDate3 = New Global.System.Data.DataColumn("UntillDate3", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate3)
            Me.columnUntillDate4 = New Global.System.Data.DataColumn("UntillDate4", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate4)
            Me.columnUntillDate5 = New Global.System.Data.DataColumn("UntillDate5", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate5)
            Me.columnUntillDate6 = New Global.System.Data.DataColumn("UntillDate6", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate6)
            Me.columnUntillDate7 = New Global.System.Data.DataColumn("UntillDate7", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate7)
            Me.columnUntillDate8 = New Global.System.Data.DataColumn("UntillDate8", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate8)
            Me.columnUntillDate9 = New Global.System.Data.DataColumn("UntillDate9", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate9)
            Me.columnUntillDate10 = New Global.System.Data.DataColumn("UntillDate10", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate10)
            Me.columnUntillDate11 = New Global.System.Data.DataColumn("UntillDate11", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate11)
            Me.columnUntillDate12 = New Global.System.Data.DataColumn("UntillDate12", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUntillDate12)
            ' Boolean columns with no default value. Reading one through a typed property before
            ' it has been set raises StrongTypingException, not False.
            Me.columnincludeOpenBalans1 = New Global.System.Data.DataColumn("includeOpenBalans1", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans1)
            Me.columnincludeOpenBalans2 = New Global.System.Data.DataColumn("includeOpenBalans2", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans2)
            Me.columnincludeOpenBalans3 = New Global.System.Data.DataColumn("includeOpenBalans3", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans3)
            Me.columnincludeOpenBalans4 = New Global.System.Data.DataColumn("includeOpenBalans4", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans4)
            Me.columnincludeOpenBalans5 = New Global.System.Data.DataColumn("includeOpenBalans5", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans5)
            Me.columnincludeOpenBalans6 = New Global.System.Data.DataColumn("includeOpenBalans6", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans6)
            Me.columnincludeOpenBalans7 = New Global.System.Data.DataColumn("includeOpenBalans7", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans7)
            Me.columnincludeOpenBalans8 = New Global.System.Data.DataColumn("includeOpenBalans8", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans8)
            Me.columnincludeOpenBalans9 = New Global.System.Data.DataColumn("includeOpenBalans9", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans9)
            Me.columnincludeOpenBalans10 = New Global.System.Data.DataColumn("includeOpenBalans10", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans10)
            Me.columnincludeOpenBalans11 = New Global.System.Data.DataColumn("includeOpenBalans11", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans11)
            Me.columnincludeOpenBalans12 = New Global.System.Data.DataColumn("includeOpenBalans12", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincludeOpenBalans12)
            ' Makes SetName the primary key of Periods. A second row for the same set name is
            ' refused just as in DataSourceInfo.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnSetName}, True))
            ' Keeps SetName non-null even apart from the key, so every Periods row names its set.
            Me.columnSetName.AllowDBNull = False
            ' MaxLength applies only to string columns, so the limit goes on SetName and the
            ' twelve PeriodName columns, thirteen settings in all. The date and flag columns have
            ' no such limit.
            Me.columnSetName.MaxLength = 255
            Me.columnPeriodName1.MaxLength = 255
            Me.columnPeriodName2.MaxLength = 255
            Me.columnPeriodName3.MaxLength = 255
            Me.columnPeriodName4.MaxLength = 255
            Me.columnPeriodName5.MaxLength = 255
            Me.columnPeriodName6.MaxLength = 255
            Me.columnPeriodName7.MaxLength = 255
            Me.columnPeriodName8.MaxLength = 255
            Me.columnPeriodName9.MaxLength = 255
            Me.columnPeriodName10.MaxLength = 255
            Me.columnPeriodName11.MaxLength = 255
            Me.columnPeriodName12.MaxLength = 255
            ' en-US comparison and filter rules for this table, matching DataSourceInfo, so a set
            ' name resolves to the same key in both tables.
            Me.Locale = New Global.System.Globalization.CultureInfo("en-US")
        End Sub

        ''' <summary>
        ''' Makes NewRow return a PeriodsRow, whose constructor caches this table for the typed
        ''' properties.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PeriodsRow(builder)
        End Function

        ''' <summary>
        ''' Used by the base table when it builds arrays of rows, such as the result of Select, so
        ''' they hold PeriodsRow instances.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PeriodsRow)
        End Function
    End Class

    Partial Public Class MoneySetsMeasuresDataTable
        Inherits Global.System.Data.TypedTableBase(Of MoneySetsMeasuresRow)

        ''' <summary>
        ''' Key column; MoneySetsMeasuresRow.SetName reads it with no DBNull fallback.
        ''' </summary>
        Private columnSetName As Global.System.Data.DataColumn
        ''' <summary>
        ''' Integer column read by MoneySetsMeasuresRow.CountMoney. It is the only Integer column of
        ''' this table.
        ''' </summary>
        Private columnCountMoney As Global.System.Data.DataColumn
        ''' <summary>
        ''' Thirteen numbered slots counted from 0 to 12, unlike the 1-to-12 slots of Periods. Slot
        ''' n is made of MoneySets n, Measure n, IsCalculated n and Qty n.
        ''' </summary>
        Private columnMoneySets0 As Global.System.Data.DataColumn
        Private columnMoneySets1 As Global.System.Data.DataColumn
        Private columnMoneySets2 As Global.System.Data.DataColumn
        Private columnMoneySets3 As Global.System.Data.DataColumn
        Private columnMoneySets4 As Global.System.Data.DataColumn
        Private columnMoneySets5 As Global.System.Data.DataColumn
        Private columnMoneySets6 As Global.System.Data.DataColumn
        Private columnMoneySets7 As Global.System.Data.DataColumn
        Private columnMoneySets8 As Global.System.Data.DataColumn
        Private columnMoneySets9 As Global.System.Data.DataColumn
        Private columnMoneySets10 As Global.System.Data.DataColumn
        Private columnMoneySets11 As Global.System.Data.DataColumn
        Private columnMoneySets12 As Global.System.Data.DataColumn
        ''' <summary>
        ''' Text columns of the thirteen slots, read as String.Empty when they hold DBNull.
        ''' </summary>
        Private columnMeasure0 As Global.System.Data.DataColumn
        Private columnMeasure1 As Global.System.Data.DataColumn
        Private columnMeasure2 As Global.System.Data.DataColumn
        Private columnMeasure3 As Global.System.Data.DataColumn
        Private columnMeasure4 As Global.System.Data.DataColumn
        Private columnMeasure5 As Global.System.Data.DataColumn
        Private columnMeasure6 As Global.System.Data.DataColumn
        Private columnMeasure7 As Global.System.Data.DataColumn
        Private columnMeasure8 As Global.System.Data.DataColumn
        Private columnMeasure9 As Global.System.Data.DataColumn
        Private columnMeasure10 As Global.System.Data.DataColumn
        Private columnMeasure11 As Global.System.Data.DataColumn
        Private columnMeasure12 As Global.System.Data.DataColumn
        ''' <summary>
        ''' Boolean columns of the thirteen slots. Their row properties throw StrongTypingException
        ''' on DBNull instead of returning False.
        ''' </summary>
        Private columnIsCalculated0 As Global.System.Data.DataColumn
        Private columnIsCalculated1 As Global.System.Data.DataColumn
        Private columnIsCalculated2 As Global.System.Data.DataColumn
        Private columnIsCalculated3 As Global.System.Data.DataColumn
        Private columnIsCalculated4 As Global.System.Data.DataColumn
        Private columnIsCalculated5 As Global.System.Data.DataColumn
        Private columnIsCalculated6 As Global.System.Data.DataColumn
        Private columnIsCalculated7 As Global.System.Data.DataColumn
        Private columnIsCalculated8 As Global.System.Data.DataColumn
        Private columnIsCalculated9 As Global.System.Data.DataColumn
        Private columnIsCalculated10 As Global.System.Data.DataColumn
        Private columnIsCalculated11 As Global.System.Data.DataColumn
        Private columnIsCalculated12 As Global.System.Data.DataColumn
        ''' <summary>
        ''' Quantity columns of the thirteen slots. The row properties read and write them as
        ''' strings.
        ''' </summary>
        Private columnQty0 As Global.System.Data.DataColumn
        Private columnQty1 As Global.System.Data.DataColumn
        Private columnQty2 As Global.System.Data.DataColumn
        Private columnQty3 As Global.System.Data.DataColumn
        Private columnQty4 As Global.System.Data.DataColumn
        Private columnQty5 As Global.System.Data.DataColumn
        Private columnQty6 As Global.System.Data.DataColumn
        Private columnQty7 As Global.System.Data.DataColumn
        Private columnQty8 As Global.System.Data.DataColumn
        Private columnQty9 As Global.System.Data.DataColumn
        Private columnQty10 As Global.System.Data.DataColumn
        Private columnQty11 As Global.System.Data.DataColumn
        Private columnQty12 As Global.System.Data.DataColumn

        ''' <summary>
        ''' Same order as the other tables: the name first, then InitClass between BeginInit and
        ''' EndInit. InitClass must set every column field before any accessor below is used.
        ''' </summary>
        Public Sub New()
            Me.TableName = "MoneySetsMeasures"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub
        ''' <summary>
        ''' Key column of MoneySetsMeasures, used with Find to reach one set's row.
        ''' </summary>
        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSetName
            End Get
        End Property
        ''' <summary>
        ''' Column behind CountMoney. A DBNull here makes the typed getter throw, so a filter such
        ''' as "CountMoney IS NULL" is a way to find rows that lack a value.
        ''' </summary>
        Public ReadOnly Property CountMoneyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountMoney
            End Get
        End Property
        ''' <summary>
        ''' Slot 0 of the MoneySets group. The numbering starts at 0 here, so slot 12 is the
        ''' thirteenth column.
        ''' </summary>
        Public ReadOnly Property MoneySets0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets0
            End Get
        End Property
        Public ReadOnly Property MoneySets1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets1
            End Get
        End Property
        Public ReadOnly Property MoneySets2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets2
            End Get
        End Property
        Public ReadOnly Property MoneySets3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets3
            End Get
        End Property
        Public ReadOnly Property MoneySets4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets4
            End Get
        End Property
        Public ReadOnly Property MoneySets5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets5
            End Get
        End Property
        Public ReadOnly Property MoneySets6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets6
            End Get
        End Property
        Public ReadOnly Property MoneySets7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets7
            End Get
        End Property
        Public ReadOnly Property MoneySets8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets8
            End Get
        End Property
        Public ReadOnly Property MoneySets9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets9
            End Get
        End Property
        Public ReadOnly Property MoneySets10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets10
            End Get
        End Property
        Public ReadOnly Property MoneySets11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets11
            End Get
        End Property
        ''' <summary>
        ''' Last MoneySets slot. A loop over all slots runs n from 0 to 12 inclusive.
        ''' </summary>
        Public ReadOnly Property MoneySets12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoneySets12
            End Get
        End Property
        ''' <summary>
        ''' Slot 0 of the Measure group, which shares its index with MoneySets0, IsCalculated0 and
        ''' Qty0.
        ''' </summary>
        Public ReadOnly Property Measure0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure0
            End Get
        End Property
        Public ReadOnly Property Measure1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure1
            End Get
        End Property
        Public ReadOnly Property Measure2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure2
            End Get
        End Property
        Public ReadOnly Property Measure3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure3
            End Get
        End Property
        Public ReadOnly Property Measure4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure4
            End Get
        End Property
        Public ReadOnly Property Measure5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure5
            End Get
        End Property
        Public ReadOnly Property Measure6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure6
            End Get
        End Property
        Public ReadOnly Property Measure7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure7
            End Get
        End Property
        Public ReadOnly Property Measure8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure8
            End Get
        End Property
        Public ReadOnly Property Measure9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure9
            End Get
        End Property
        Public ReadOnly Property Measure10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure10
            End Get
        End Property
        Public ReadOnly Property Measure11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure11
            End Get
        End Property
        Public ReadOnly Property Measure12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasure12
            End Get
        End Property
        ''' <summary>
        ''' Flag column of slot 0. It is read as Boolean by IsCalculated0.
        ''' </summary>
        Public ReadOnly Property IsCalculated0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated0
            End Get
        End Property
        Public ReadOnly Property IsCalculated1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated1
            End Get
        End Property
        Public ReadOnly Property IsCalculated2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated2
            End Get
        End Property
        Public ReadOnly Property IsCalculated3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated3
            End Get
        End Property
        Public ReadOnly Property IsCalculated4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated4
            End Get
        End Property
        Public ReadOnly Property IsCalculated5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated5
            End Get
        End Property
        Public ReadOnly Property IsCalculated6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated6
            End Get
        End Property
        Public ReadOnly Property IsCalculated7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated7
            End Get
        End Property
        Public ReadOnly Property IsCalculated8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated8
            End Get
        End Property
        Public ReadOnly Property IsCalculated9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated9
            End Get
        End Property
        Public ReadOnly Property IsCalculated10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated10
            End Get
        End Property
        Public ReadOnly Property IsCalculated11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated11
            End Get
        End Property
        ''' <summary>
        ''' Last flag column, slot 12.
        ''' </summary>
        Public ReadOnly Property IsCalculated12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalculated12
            End Get
        End Property
        ''' <summary>
        ''' Quantity column of slot 0. The Qty0 row property treats it as text.
        ''' </summary>
        Public ReadOnly Property Qty0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty0
            End Get
        End Property
        Public ReadOnly Property Qty1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty1
            End Get
        End Property
        Public ReadOnly Property Qty2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty2
            End Get
        End Property
        Public ReadOnly Property Qty3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty3
            End Get
        End Property
        Public ReadOnly Property Qty4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty4
            End Get
        End Property
        Public ReadOnly Property Qty5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty5
            End Get
        End Property
        Public ReadOnly Property Qty6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty6
            End Get
        End Property
        Public ReadOnly Property Qty7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty7
            End Get
        End Property
        Public ReadOnly Property Qty8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty8
            End Get
        End Property
        Public ReadOnly Property Qty9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty9
            End Get
        End Property
        Public ReadOnly Property Qty10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty10
            End Get
        End Property
        Public ReadOnly Property Qty11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty11
            End Get
        End Property
        ''' <summary>
        ''' Last quantity column, completing the four groups of thirteen slots.
        ''' </summary>
        Public ReadOnly Property Qty12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnQty12
            End Get
        End Property
    End Class

    Partial Public Class DataSourceInfoRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed reference to the owning table, cached once so each property reaches its DataColumn
        ''' without casting Me.Table again.
        ''' </summary>
        Private tableDataSourceInfo As DataSourceInfoDataTable

        ''' <summary>
        ''' Friend, so rows are made by the table through NewRowFromBuilder rather than by callers.
        ''' The base constructor has already tied the row to its table, which is why Me.Table can be
        ''' cast here.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDataSourceInfo = CType(Me.Table, DataSourceInfoDataTable)
        End Sub

        ''' <summary>
        ''' No DBNull fallback here. A row inside the table always has a set name because of the
        ''' key, but a row fresh from NewRow holds DBNull until this is assigned, and CType then
        ''' throws InvalidCastException.
        ''' </summary>
        Public Property SetName() As String
            Get
                Return CType(Me(Me.tableDataSourceInfo.SetNameColumn), String)
            End Get
            Set(ByVal value As String)
                ' On a row already in the table, a new SetName is checked against the unique key,
                ' so renaming to another row's set name throws ConstraintException.
                Me(Me.tableDataSourceInfo.SetNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' DBNull reads as String.Empty, so this property cannot tell an unset path from one set to
        ''' "". Test IsNull(MelvoTixMDBColumn) when that difference matters.
        ''' </summary>
        Public Property MelvoTixMDB() As String
            Get
                Return If(Me.IsNull(Me.tableDataSourceInfo.MelvoTixMDBColumn), String.Empty, CType(Me(Me.tableDataSourceInfo.MelvoTixMDBColumn), String))
            End Get
            Set(ByVal value As String)
                ' The 255-character MaxLength of the column applies to this assignment, so a
                ' longer path is refused here with an ArgumentException.
                Me(Me.tableDataSourceInfo.MelvoTixMDBColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same null rule as MelvoTixMDB: a row added with only SetName reads "" here. Code that
        ''' opens the file has to check for an empty value before using it as a path.
        ''' </summary>
        Public Property CubeFile() As String
            Get
                Return If(Me.IsNull(Me.tableDataSourceInfo.CubeFileColumn), String.Empty, CType(Me(Me.tableDataSourceInfo.CubeFileColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableDataSourceInfo.CubeFileColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns "" for DBNull, like the other optional text columns, and is limited to 255
        ''' characters on write.
        ''' </summary>
        Public Property CubeName() As String
            Get
                Return If(Me.IsNull(Me.tableDataSourceInfo.CubeNameColumn), String.Empty, CType(Me(Me.tableDataSourceInfo.CubeNameColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableDataSourceInfo.CubeNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' OBS follows the same read and write rules: String.Empty for DBNull, and a 255-character
        ''' limit on assignment.
        ''' </summary>
        Public Property OBS() As String
            Get
                Return If(Me.IsNull(Me.tableDataSourceInfo.OBSColumn), String.Empty, CType(Me(Me.tableDataSourceInfo.OBSColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableDataSourceInfo.OBSColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ActFile is read with the same DBNull-to-"" mapping. Its setter stores the given string
        ''' as it is, with no trimming or path checks.
        ''' </summary>
        Public Property ActFile() As String
            Get
                Return If(Me.IsNull(Me.tableDataSourceInfo.ActFileColumn), String.Empty, CType(Me(Me.tableDataSourceInfo.ActFileColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableDataSourceInfo.ActFileColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' AccFile is the last text property of the row. It returns String.Empty when the column
        ''' holds DBNull.
        ''' </summary>
        Public Property AccFile() As String
            Get
                Return If(Me.IsNull(Me.tableDataSourceInfo.AccFileColumn), String.Empty, CType(Me(Me.tableDataSourceInfo.AccFileColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableDataSourceInfo.AccFileColumn) = value
            End Set
        End Property
    End Class

    Partial Public Class MoneySetsMeasuresRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Cached owning table, set once in the constructor and used by every property below.
        ''' </summary>
        Private tableMoneySetsMeasures As MoneySetsMeasuresDataTable

        ''' <summary>
        ''' Created only through the table's row builder. The cast fixes the table type that the
        ''' column accessors below depend on.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMoneySetsMeasures = CType(Me.Table, MoneySetsMeasuresDataTable)
        End Sub

        ''' <summary>
        ''' Like DataSourceInfoRow.SetName, this has no DBNull fallback, so reading it on a new row
        ''' before assignment throws InvalidCastException.
        ''' </summary>
        Public Property SetName() As String
            Get
                Return CType(Me(Me.tableMoneySetsMeasures.SetNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.SetNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' An Integer cannot take the "" fallback used for text, so DBNull is reported as an error
        ''' instead. CType fails with InvalidCastException and the getter rethrows it as a
        ''' StrongTypingException that names the column and keeps the original as InnerException.
        ''' </summary>
        Public Property CountMoney() As Integer
            Get
                Try
                    ' A row whose CountMoney was set to 3 returns 3. A row never given a count
                    ' reaches the Catch below.
                    Return CType(Me(Me.tableMoneySetsMeasures.CountMoneyColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CountMoney' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Accepts any Integer, zero and negative values included. Nothing here limits the
                ' value to the thirteen slot columns.
                Me(Me.tableMoneySetsMeasures.CountMoneyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 0 text. DBNull reads as "", so an unused slot and one holding an empty string look
        ''' the same through this property.
        ''' </summary>
        Public Property MoneySets0() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets0Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets0Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets0Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 1 text, with the same DBNull-to-"" rule as slot 0.
        ''' </summary>
        Public Property MoneySets1() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets1Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets1Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets1Column) = value
            End Set
        End Property

        Public Property MoneySets2() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets2Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets2Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets2Column) = value
            End Set
        End Property

        Public Property MoneySets3() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets3Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets3Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets3Column) = value
            End Set
        End Property

        Public Property MoneySets4() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets4Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets4Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets4Column) = value
            End Set
        End Property

        Public Property MoneySets5() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets5Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets5Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets5Column) = value
            End Set
        End Property

        Public Property MoneySets6() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets6Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets6Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets6Column) = value
            End Set
        End Property

        Public Property MoneySets7() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets7Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets7Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets7Column) = value
            End Set
        End Property

        Public Property MoneySets8() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets8Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets8Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets8Column) = value
            End Set
        End Property

        Public Property MoneySets9() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets9Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets9Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets9Column) = value
            End Set
        End Property

        Public Property MoneySets10() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets10Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets10Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets10Column) = value
            End Set
        End Property

        Public Property MoneySets11() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets11Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets11Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets11Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 12, the last MoneySets slot, readable as "" when it was never set.
        ''' </summary>
        Public Property MoneySets12() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.MoneySets12Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.MoneySets12Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.MoneySets12Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Measure text of slot 0. It returns String.Empty for DBNull, like MoneySets0.
        ''' </summary>
        Public Property Measure0() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure0Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure0Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure0Column) = value
            End Set
        End Property

        Public Property Measure1() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure1Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure1Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure1Column) = value
            End Set
        End Property

        Public Property Measure2() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure2Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure2Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure2Column) = value
            End Set
        End Property

        Public Property Measure3() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure3Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure3Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure3Column) = value
            End Set
        End Property

        Public Property Measure4() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure4Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure4Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure4Column) = value
            End Set
        End Property

        Public Property Measure5() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure5Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure5Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure5Column) = value
            End Set
        End Property

        Public Property Measure6() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure6Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure6Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure6Column) = value
            End Set
        End Property

        Public Property Measure7() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure7Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure7Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure7Column) = value
            End Set
        End Property

        Public Property Measure8() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure8Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure8Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure8Column) = value
            End Set
        End Property

        Public Property Measure9() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure9Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure9Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure9Column) = value
            End Set
        End Property

        Public Property Measure10() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure10Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure10Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure10Column) = value
            End Set
        End Property

        Public Property Measure11() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure11Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure11Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure11Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Measure text of slot 12, the last Measure slot.
        ''' </summary>
        Public Property Measure12() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Measure12Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Measure12Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Measure12Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean flag of slot 0. Unlike the text slots it has no fallback, so reading an unset
        ''' flag throws StrongTypingException rather than returning False.
        ''' </summary>
        Public Property IsCalculated0() As Boolean
            Get
                Try
                    ' CType of DBNull to Boolean raises InvalidCastException, which the Catch
                    ' turns into the StrongTypingException that typed rows use.
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated0Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated0' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Assigning True or False clears any DBNull, after which the getter no longer
                ' throws.
                Me(Me.tableMoneySetsMeasures.IsCalculated0Column) = value
            End Set
        End Property

        Public Property IsCalculated1() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated1Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated1' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated1Column) = value
            End Set
        End Property

        Public Property IsCalculated2() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated2Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated2' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated2Column) = value
            End Set
        End Property

        Public Property IsCalculated3() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated3Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated3' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated3Column) = value
            End Set
        End Property

        Public Property IsCalculated4() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated4Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated4' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated4Column) = value
            End Set
        End Property

        Public Property IsCalculated5() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated5Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated5' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated5Column) = value
            End Set
        End Property

        Public Property IsCalculated6() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated6Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated6' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated6Column) = value
            End Set
        End Property

        Public Property IsCalculated7() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated7Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated7' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated7Column) = value
            End Set
        End Property

        Public Property IsCalculated8() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated8Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated8' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated8Column) = value
            End Set
        End Property

        Public Property IsCalculated9() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated9Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated9' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated9Column) = value
            End Set
        End Property

        Public Property IsCalculated10() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated10Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated10' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated10Column) = value
            End Set
        End Property

        Public Property IsCalculated11() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated11Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated11' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated11Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Flag of the last slot, with the same throw-on-DBNull rule as IsCalculated0.
        ''' </summary>
        Public Property IsCalculated12() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMoneySetsMeasures.IsCalculated12Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalculated12' in table 'MoneySetsMeasures' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMoneySetsMeasures.IsCalculated12Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Quantities are kept as text, so arithmetic needs a parse first. An unset quantity reads
        ''' "", which Integer.Parse rejects with a FormatException.
        ''' </summary>
        Public Property Qty0() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty0Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty0Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty0Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 1 quantity, with the same text storage and DBNull-to-"" rule as Qty0.
        ''' </summary>
        Public Property Qty1() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty1Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty1Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty1Column) = value
            End Set
        End Property

        Public Property Qty2() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty2Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty2Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty2Column) = value
            End Set
        End Property

        Public Property Qty3() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty3Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty3Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty3Column) = value
            End Set
        End Property

        Public Property Qty4() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty4Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty4Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty4Column) = value
            End Set
        End Property

        Public Property Qty5() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty5Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty5Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty5Column) = value
            End Set
        End Property

        Public Property Qty6() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty6Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty6Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty6Column) = value
            End Set
        End Property

        Public Property Qty7() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty7Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty7Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty7Column) = value
            End Set
        End Property

        Public Property Qty8() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty8Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty8Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty8Column) = value
            End Set
        End Property

        Public Property Qty9() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty9Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty9Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty9Column) = value
            End Set
        End Property

        Public Property Qty10() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty10Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty10Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty10Column) = value
            End Set
        End Property

        Public Property Qty11() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty11Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty11Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty11Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Quantity of slot 12, the last column of the row's four groups.
        ''' </summary>
        Public Property Qty12() As String
            Get
                Return If(Me.IsNull(Me.tableMoneySetsMeasures.Qty12Column), String.Empty, CType(Me(Me.tableMoneySetsMeasures.Qty12Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoneySetsMeasures.Qty12Column) = value
            End Set
        End Property
    End Class

    Partial Public Class PeriodsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Created only by PeriodsDataTable.NewRowFromBuilder, so Me.Table is always a
        ''' PeriodsDataTable here.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Stores the owning table once; every property and null test below reaches its column
            ' through this reference.
            Me.tablePeriods = CType(Me.Table, PeriodsDataTable)
        End Sub

        ''' <summary>
        ''' Key of the Periods row. It has no DBNull fallback, so it throws InvalidCastException if
        ''' read before assignment.
        ''' </summary>
        Public Property SetName() As String
            Get
                Return CType(Me(Me.tablePeriods.SetNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.SetNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Name of slot 1. DBNull reads as "", so an unset slot and an empty name look the same
        ''' through this getter.
        ''' </summary>
        Public Property PeriodName1() As String
            Get
                Return If(Me.IsNull(Me.tablePeriods.PeriodName1Column), String.Empty, CType(Me(Me.tablePeriods.PeriodName1Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.PeriodName1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Name of slot 2, with the same DBNull-to-"" rule as slot 1.
        ''' </summary>
        Public Property PeriodName2() As String
            Get
                Return If(Me.IsNull(Me.tablePeriods.PeriodName2Column), String.Empty, CType(Me(Me.tablePeriods.PeriodName2Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.PeriodName2Column) = value
            End Set
        End Property

        Public Property PeriodName3() As String
            Get
                Return If(Me.IsNull(Me.tablePeriods.PeriodName3Column), String.Empty, CType(Me(Me.tablePeriods.PeriodName3Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.PeriodName3Column) = value
            End Set
        End Property

        Public Property PeriodName4() As String
            Get
                Return If(Me.IsNull(Me.tablePeriods.PeriodName4Column), String.Empty, CType(Me(Me.tablePeriods.PeriodName4Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.PeriodName4Column) = value
            End Set
        End Property

        Public Property PeriodName5() As String
            Get
                Return If(Me.IsNull(Me.tablePeriods.PeriodName5Column), String.Empty, CType(Me(Me.tablePeriods.PeriodName5Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.PeriodName5Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Name of slot 6. It follows the same rule: "" on DBNull, and the 255-character limit on
        ''' write.
        ''' </summary>
        Public Property PeriodName6() As String
            Get
                Return If(Me.IsNull(Me.tablePeriods.PeriodName6Column), String.Empty, CType(Me(Me.tablePeriods.PeriodName6Column), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tablePeriods.PeriodName6Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Flag of slot 11. A row whose flag was never set throws StrongTypingException here, so
        ''' set the flag or test IsNull(includeOpenBalans11Column) before reading it.
        ''' </summary>
        Public Property includeOpenBalans11() As Boolean
            Get
                Try
                    ' CType of DBNull fails with InvalidCastException, which the Catch rethrows
                    ' with the column and table named.
                    Return CType(Me(Me.tablePeriods.includeOpenBalans11Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans11' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tablePeriods.includeOpenBalans11Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Flag of slot 12, the last slot, with the same throw-on-DBNull rule as slot 11.
        ''' </summary>
        Public Property includeOpenBalans12() As Boolean
            Get
                Try
                    Return CType(Me(Me.tablePeriods.includeOpenBalans12Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans12' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tablePeriods.includeOpenBalans12Column) = value
            End Set
        End Property

        ''' <summary>
        ''' True when slot 7's name holds DBNull. A getter of the PeriodName1 kind returns "" for
        ''' both DBNull and an empty string, so this test is what tells an unset name from an empty
        ''' one.
        ''' </summary>
        Public Function IsPeriodName7Null() As Boolean
            Return Me.IsNull(Me.tablePeriods.PeriodName7Column)
        End Function

        ''' <summary>
        ''' Null test for slot 8's name, reading the column through the cached table reference.
        ''' </summary>
        Public Function IsPeriodName8Null() As Boolean
            Return Me.IsNull(Me.tablePeriods.PeriodName8Column)
        End Function

        ''' <summary>
        ''' Null test for slot 9's name. It returns False for a stored empty string.
        ''' </summary>
        Public Function IsPeriodName9Null() As Boolean
            Return Me.IsNull(Me.tablePeriods.PeriodName9Column)
        End Function

        ''' <summary>
        ''' Null test for slot 10's name, with the same meaning as IsPeriodName7Null.
        ''' </summary>
        Public Function IsPeriodName10Null() As Boolean
            Return Me.IsNull(Me.tablePeriods.PeriodName10Column)
        End Function

        ''' <summary>
        ''' Null test for slot 11's name. It is separate from the includeOpenBalans11 flag, which
        ''' can be set while the name stays DBNull.
        ''' </summary>
        Public Function IsPeriodName11Null() As Boolean
            Return Me.IsNull(Me.tablePeriods.PeriodName11Column)
        End Function

        ''' <summary>
        ''' Null test for slot 12, the last period slot of the row.
        ''' </summary>
        Public Function IsPeriodName12Null() As Boolean
            Return Me.IsNull(Me.tablePeriods.PeriodName12Column)
        End Function
    End Class

    ''' <summary>
    ''' Handler signature for MoneySetsMeasures row events. The argument carries the typed row and
    ''' the DataRowAction that happened to it, such as Add, Change or Delete.
    ''' </summary>
    Public Delegate Sub MoneySetsMeasuresRowChangeEventHandler(ByVal sender As Object, ByVal e As MoneySetsMeasuresRowChangeEvent)

    ''' <summary>
    ''' Event data that pairs a MoneySetsMeasuresRow with the action done on it. Both values are
    ''' fixed when the object is built and cannot be changed afterwards.
    ''' </summary>
    Public Class MoneySetsMeasuresRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Stores the row and the action given by the code that raises the event. A null row is
        ''' kept as passed, with no check.
        ''' </summary>
        Public Sub New(ByVal row As MoneySetsMeasuresRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub

        ''' <summary>
        ''' Read-only auto property, so it can be assigned only in the constructor above.
        ''' </summary>
        Public ReadOnly Property Row As MoneySetsMeasuresRow
        ''' <summary>
        ''' The DataRowAction that raised the event, fixed at construction like Row.
        ''' </summary>
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class
End Class
