' Stand-in for Excel's interop assembly: pivot caches and tables, cube fields, calculated members,
' slicers, workbook connections and the data model. Excel computes these itself from OLAP cubes and
' Power Pivot; here they keep what the code set and recorded what it asked (Application.Requests).
' Model, ModelTables, ModelTable and PivotCaches are 019's declarations, with the members that the
' code also calls added here.
Namespace Microsoft.Office.Interop.Excel

    Partial Public Interface Model
        ReadOnly Property Name As String
        ReadOnly Property ModelMeasures As ModelMeasures
        ReadOnly Property DataModelConnection As WorkbookConnection
        Sub Initialize()
        Function ModelFormatGeneral() As Object
        Function ModelFormatWholeNumber(Optional UseThousandSeparator As Object = Nothing) As Object
        Function ModelFormatDecimalNumber(Optional UseThousandSeparator As Object = Nothing, Optional DecimalPlaces As Object = Nothing) As Object
        Function ModelFormatPercentageNumber(Optional UseThousandSeparator As Object = Nothing, Optional DecimalPlaces As Object = Nothing) As Object
        Function ModelFormatScientificNumber(Optional DecimalPlaces As Object = Nothing) As Object
        Function ModelFormatCurrency(Optional Symbol As Object = Nothing, Optional DecimalPlaces As Object = Nothing) As Object
        Function ModelFormatDate(Optional FormatString As Object = Nothing) As Object
        Function ModelFormatBoolean() As Object
    End Interface

    Partial Public Interface PivotCaches
        ReadOnly Property Count As Integer
        Function Create(SourceType As XlPivotTableSourceType, Optional SourceData As Object = Nothing, Optional Version As Object = Nothing) As PivotCache
        Function Add(SourceType As XlPivotTableSourceType, Optional SourceData As Object = Nothing) As PivotCache
    End Interface

    ''' <summary>A number format of the data model, as asked for.</summary>
    Public Class ModelFormat
        Public Sub New(kind As String, ParamArray settings() As Object)
            Me.Kind = kind : Me.Settings = settings
        End Sub
        Public ReadOnly Property Kind As String
        Public ReadOnly Property Settings As Object()
    End Class

    Friend Class ModelImpl
        Implements Model
        Private ReadOnly wb As Workbook
        Private ReadOnly tables As New ModelTablesImpl
        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub
        Public ReadOnly Property ModelTables As ModelTables Implements Model.ModelTables
            Get
                Return tables
            End Get
        End Property
        Public ReadOnly Property Name As String = "ThisWorkbookDataModel" Implements Model.Name
        Public ReadOnly Property ModelMeasures As New ModelMeasures Implements Model.ModelMeasures
        Public ReadOnly Property DataModelConnection As WorkbookConnection Implements Model.DataModelConnection
            Get
                Return wb.Connections.Item("ThisWorkbookDataModel")
            End Get
        End Property
        Public Sub Refresh() Implements Model.Refresh
            wb.Application.Record("Model.Refresh " & wb.Name)
        End Sub
        Public Sub Initialize() Implements Model.Initialize
            wb.Application.Record("Model.Initialize " & wb.Name)
        End Sub
        Public Function ModelFormatGeneral() As Object Implements Model.ModelFormatGeneral
            Return New ModelFormat("General")
        End Function
        Public Function ModelFormatWholeNumber(Optional UseThousandSeparator As Object = Nothing) As Object Implements Model.ModelFormatWholeNumber
            Return New ModelFormat("WholeNumber", UseThousandSeparator)
        End Function
        Public Function ModelFormatDecimalNumber(Optional UseThousandSeparator As Object = Nothing, Optional DecimalPlaces As Object = Nothing) As Object Implements Model.ModelFormatDecimalNumber
            Return New ModelFormat("DecimalNumber", UseThousandSeparator, DecimalPlaces)
        End Function
        Public Function ModelFormatPercentageNumber(Optional UseThousandSeparator As Object = Nothing, Optional DecimalPlaces As Object = Nothing) As Object Implements Model.ModelFormatPercentageNumber
            Return New ModelFormat("PercentageNumber", UseThousandSeparator, DecimalPlaces)
        End Function
        Public Function ModelFormatScientificNumber(Optional DecimalPlaces As Object = Nothing) As Object Implements Model.ModelFormatScientificNumber
            Return New ModelFormat("ScientificNumber", DecimalPlaces)
        End Function
        Public Function ModelFormatCurrency(Optional Symbol As Object = Nothing, Optional DecimalPlaces As Object = Nothing) As Object Implements Model.ModelFormatCurrency
            Return New ModelFormat("Currency", Symbol, DecimalPlaces)
        End Function
        Public Function ModelFormatDate(Optional FormatString As Object = Nothing) As Object Implements Model.ModelFormatDate
            Return New ModelFormat("Date", FormatString)
        End Function
        Public Function ModelFormatBoolean() As Object Implements Model.ModelFormatBoolean
            Return New ModelFormat("Boolean")
        End Function
    End Class

    ''' <summary>The data model's tables: none are loaded here (there is no Power Pivot engine).</summary>
    Friend Class ModelTablesImpl
        Implements ModelTables
        Friend ReadOnly Items As New List(Of ModelTable)
        Public ReadOnly Property Count As Integer Implements ModelTables.Count
            Get
                Return Items.Count
            End Get
        End Property
        Default Public ReadOnly Property _Default(Index As Object) As ModelTable Implements ModelTables._Default
            Get
                ' A name that matches no table throws InvalidOperationException from First, where
                ' Excel raises a COM error.
                If TypeOf Index Is String Then Return Items.First(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Items(Convert.ToInt32(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements ModelTables.GetEnumerator, IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class ModelMeasure
        Friend Owner As ModelMeasures
        Public Property Name As String
        Public Property AssociatedTable As Object
        Public Property Formula As String
        Public Property FormatInformation As Object
        Public Property Description As String
        Public Sub Delete()
            Owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class ModelMeasures
        Inherits NamedItems(Of ModelMeasure)
        Public Sub New()
            MyBase.New(Function(x) x.Name)
        End Sub
        Public Function Add(MeasureName As String, AssociatedTable As Object, Formula As String, FormatInformation As Object,
                            Optional Description As Object = Nothing) As ModelMeasure
            Dim m As New ModelMeasure With {.Owner = Me, .Name = MeasureName, .AssociatedTable = AssociatedTable, .Formula = Formula,
                                            .FormatInformation = FormatInformation, .Description = CStr(If(Description, ""))}
            Items.Add(m)
            Return m
        End Function
    End Class

    Public Class OLEDBConnection
        Public Property Connection As Object = ""
        Public Property CommandText As Object = ""
        Public Property CommandType As XlCmdType = XlCmdType.xlCmdDefault
        Public Property MaintainConnection As Boolean
        Public Property EnableRefresh As Boolean = True
        Public Property LocalConnection As Object = ""
        Public Property UseLocalConnection As Boolean
        ''' <summary>
        ''' The body is empty. Unlike Excel, nothing is refreshed, and unlike
        ''' WorkbookConnection.Refresh, nothing is recorded.
        ''' </summary>
        Public Sub Refresh()
        End Sub
    End Class

    Public Class ModelConnection
        Public Property CommandText As Object = ""
        Public Property CommandType As XlCmdType = XlCmdType.xlCmdDefault
        ''' <summary>The ADO connection of Excel's own data model: there is none here.</summary>
        Public ReadOnly Property ADOConnection As Object
    End Class

    Public Class WorkbookConnection
        Private ReadOnly wb As Workbook
        Friend Sub New(wb As Workbook, name As String, type As XlConnectionType)
            Me.wb = wb : Me.Name = name : Me.Type = type
        End Sub
        Public Property Name As String
        Public Property Description As String = ""
        Public ReadOnly Property Type As XlConnectionType
        Public ReadOnly Property OLEDBConnection As New OLEDBConnection
        Public ReadOnly Property ModelConnection As New ModelConnection
        Public ReadOnly Property Parent As Workbook
            Get
                Return wb
            End Get
        End Property
        Public Sub Refresh()
            wb.Application.Record("Refresh connection " & Name)
        End Sub
        Public Sub Delete()
            wb.Connections.Items.Remove(Me)
        End Sub
    End Class

    ''' <summary>A workbook's connections; the data model's own connection is always there.</summary>
    Public Class Connections
        Inherits NamedItems(Of WorkbookConnection)
        Private ReadOnly wb As Workbook
        Friend Sub New(wb As Workbook)
            MyBase.New(Function(c) c.Name)
            Me.wb = wb
            Items.Add(New WorkbookConnection(wb, "ThisWorkbookDataModel", XlConnectionType.xlConnectionTypeMODEL))
        End Sub
        ''' <summary>
        ''' lCmdtype, CreateModelConnection and ImportRelationships are ignored. CommandType stays
        ''' xlCmdDefault and no table reaches the data model, where Excel acts on all three.
        ''' </summary>
        Public Function Add2(Name As String, Description As String, ConnectionString As Object, CommandText As Object,
                             Optional lCmdtype As Object = Nothing, Optional CreateModelConnection As Object = Nothing, Optional ImportRelationships As Object = Nothing) As WorkbookConnection
            Dim c As New WorkbookConnection(wb, Name, XlConnectionType.xlConnectionTypeOLEDB) With {.Description = Description}
            c.OLEDBConnection.Connection = ConnectionString
            c.OLEDBConnection.CommandText = CommandText
            Items.Add(c)
            Return c
        End Function
    End Class

    Public Class PivotCache
        Friend ReadOnly wb As Workbook
        Friend Sub New(wb As Workbook, sourceType As XlPivotTableSourceType, sourceData As Object)
            Me.wb = wb : Me.SourceType = sourceType : Me.SourceData = sourceData
            WorkbookConnection = New WorkbookConnection(wb, "Connection" & wb.Connections.Count, XlConnectionType.xlConnectionTypeOLEDB)
        End Sub
        Public ReadOnly Property SourceType As XlPivotTableSourceType
        Public Property SourceData As Object
        Public Property Connection As Object
            Get
                Return WorkbookConnection.OLEDBConnection.Connection
            End Get
            Set(value As Object)
                WorkbookConnection.OLEDBConnection.Connection = value
            End Set
        End Property
        Public Property CommandText As Object
            Get
                Return WorkbookConnection.OLEDBConnection.CommandText
            End Get
            Set(value As Object)
                WorkbookConnection.OLEDBConnection.CommandText = value
            End Set
        End Property
        Public Property CommandType As XlCmdType = XlCmdType.xlCmdDefault
        Public Property LocalConnection As Object = ""
        Public Property UseLocalConnection As Boolean
        Public Property MaintainConnection As Boolean
        Public Property EnableRefresh As Boolean = True
        Public Property UpgradeOnRefresh As Boolean
        Public Property RobustConnect As XlRobustConnect = XlRobustConnect.xlAsRequired
        Public Property MissingItemsLimit As XlPivotTableMissingItems = XlPivotTableMissingItems.xlMissingItemsDefault
        Public ReadOnly Property WorkbookConnection As WorkbookConnection
        ''' <summary>
        ''' The value comes from the connection string alone: any string containing MSOLAP gives
        ''' True. Excel reports whether the cache really is an OLAP one.
        ''' </summary>
        Public ReadOnly Property OLAP As Boolean
            Get
                Return CStr(If(Connection, "")).IndexOf("MSOLAP", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property
        ''' <summary>
        ''' This is never set, so it stays False even after MakeConnection, which in Excel connects
        ''' the cache.
        ''' </summary>
        Public ReadOnly Property IsConnected As Boolean
        Public Sub MakeConnection()
            wb.Application.Record("MakeConnection " & CStr(Connection))
        End Sub
        Public Sub Refresh()
            wb.Application.Record("Refresh pivot cache " & CStr(Connection))
        End Sub

        ''' <summary>A pivot table at TableDestination; its fields come from the cube, which is not read here.</summary>
        Public Function CreatePivotTable(TableDestination As Object, Optional TableName As Object = Nothing, Optional ReadData As Object = Nothing,
                                         Optional DefaultVersion As Object = Nothing) As PivotTable
            Dim dest = TryCast(TableDestination, Range)
            If dest Is Nothing Then dest = Range.Resolve(wb, CStr(TableDestination))
            ' ReadData and DefaultVersion are ignored, while Excel builds the new table at
            ' DefaultVersion.
            Dim pt As New PivotTable(Me, CStr(If(TableName, "PivotTable" & (CType(dest.Worksheet.PivotTables(), PivotTables).Count + 1))), dest)
            dest.Worksheet.AddPivot(pt)
            wb.Application.Record("CreatePivotTable " & pt.Name & " at " & dest.FullAddress() & " from " & CStr(Connection))
            Return pt
        End Function
    End Class

    Friend Class PivotCachesImpl
        Implements PivotCaches
        Private ReadOnly wb As Workbook
        Private ReadOnly items As New List(Of PivotCache)
        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub
        Friend Function IndexOf(cache As PivotCache) As Integer
            Return items.IndexOf(cache)
        End Function
        Default Public ReadOnly Property _Default(Index As Object) As PivotCache Implements PivotCaches._Default
            Get
                Return items(Convert.ToInt32(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer Implements PivotCaches.Count
            Get
                Return items.Count
            End Get
        End Property
        Public Function Item(Index As Object) As PivotCache
            Return _Default(Index)
        End Function
        ''' <summary>
        ''' Version is ignored, where Excel builds the cache at that pivot table version.
        ''' </summary>
        Public Function Create(SourceType As XlPivotTableSourceType, Optional SourceData As Object = Nothing, Optional Version As Object = Nothing) As PivotCache Implements PivotCaches.Create
            Dim pc As New PivotCache(wb, SourceType, SourceData)
            items.Add(pc)
            Return pc
        End Function
        Public Function Add(SourceType As XlPivotTableSourceType, Optional SourceData As Object = Nothing) As PivotCache Implements PivotCaches.Add
            Return Create(SourceType, SourceData)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements PivotCaches.GetEnumerator, IEnumerable.GetEnumerator
            Return items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class CalculatedMember
        Friend Owner As CalculatedMembers
        Public Property Name As String
        Public Property Formula As String
        Public Property Type As Integer
        Public Sub Delete()
            Owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class CalculatedMembers
        Inherits NamedItems(Of CalculatedMember)
        Public Sub New()
            MyBase.New(Function(x) x.Name)
        End Sub
        Public Function Add(Name As String, Formula As Object, Optional SolveOrder As Object = Nothing, Optional Type As Object = Nothing) As CalculatedMember
            ' SolveOrder is ignored and kept nowhere, unlike Excel, which uses it to order the
            ' evaluation of calculated members.
            Dim m As New CalculatedMember With {.Owner = Me, .Name = Name, .Formula = CStr(Formula), .Type = If(Type Is Nothing, 0, Convert.ToInt32(Type))}
            Items.Add(m)
            Return m
        End Function
    End Class

    Public Class CubeField
        Public Property Name As String
        Public Property Caption As String
        Public Property CubeFieldType As XlCubeFieldType
        Public Property Orientation As Integer
    End Class

    ''' <summary>The cube's fields: the cube is not read here, so only what the code added to it.</summary>
    Public Class CubeFields
        Inherits NamedItems(Of CubeField)
        Public Sub New()
            MyBase.New(Function(x) x.Name)
        End Sub
    End Class

    Public Class PivotTable
        Private ReadOnly cache As PivotCache
        Friend Sub New(cache As PivotCache, name As String, where As Range)
            ' TableRange1 and TableRange2 are both just the destination range. In Excel they cover
            ' the laid-out table, and TableRange2 also covers its page fields.
            Me.cache = cache : Me.Name = name : TableRange1 = where : TableRange2 = where
        End Sub
        Public Property Name As String
        Public ReadOnly Property TableRange1 As Range
        Public ReadOnly Property TableRange2 As Range
        Public ReadOnly Property CalculatedMembers As New CalculatedMembers
        Public ReadOnly Property CubeFields As New CubeFields
        Public Property ManualUpdate As Boolean
        Public Property MissingItemsLimit As XlPivotTableMissingItems = XlPivotTableMissingItems.xlMissingItemsDefault
        Public Function PivotCache() As PivotCache
            Return cache
        End Function
        Public ReadOnly Property Application As Application
            Get
                Return cache.wb.Application
            End Get
        End Property
        ''' <summary>The 1-based index of the table's cache in its workbook's PivotCaches.</summary>
        Public ReadOnly Property CacheIndex As Integer
            Get
                Return CType(cache.wb.PivotCaches(), PivotCachesImpl).IndexOf(cache) + 1
            End Get
        End Property
        Public Sub Update()
            cache.wb.Application.Record("Update " & Name)
        End Sub
        Public Function RefreshTable() As Boolean
            cache.wb.Application.Record("RefreshTable " & Name)
            Return True
        End Function
    End Class

    Public Class PivotTables
        Inherits NamedItems(Of PivotTable)
        Friend Sub New(items As List(Of PivotTable))
            MyBase.New(Function(p) p.Name, items)
        End Sub
    End Class

    Public Class QueryTable
        Public Property Connection As Object = ""
        Public Property CommandText As Object = ""
        Public Property Name As String = ""
        ''' <summary>
        ''' The body is empty: unlike Excel, nothing is queried and no rows are written to the
        ''' sheet.
        ''' </summary>
        Public Sub Refresh(Optional BackgroundQuery As Object = Nothing)
        End Sub
    End Class

    Public Class SlicerCacheLevel
        Public Property CrossFilterType As XlSlicerCrossFilterType = XlSlicerCrossFilterType.xlSlicerCrossFilterShowItemsWithDataAtTop
    End Class

    Public Class Slicer
        Friend Cache As SlicerCache
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Style As Object = "SlicerStyleLight1"
        Public Property Top As Double
        Public Property Left As Double
        Public Property Width As Double = 144
        Public Property Height As Double = 200
        Public Property RowHeight As Double = 19.2
        Public Property ColumnWidth As Double = 130
        Public Property NumberOfColumns As Integer = 1
        Public Property DisableMoveResizeUI As Boolean
        Public Property Locked As Boolean
        ''' <summary>
        ''' Shape is a separate new object, not tied to Top, Left, Width or Height, while Excel's
        ''' Slicer.Shape follows the slicer's position and size.
        ''' </summary>
        Public ReadOnly Property Shape As New Shape
        Public ReadOnly Property SlicerCacheLevel As New SlicerCacheLevel
        Public ReadOnly Property SlicerCache As SlicerCache
            Get
                Return Cache
            End Get
        End Property
        Public ReadOnly Property SlicerCacheType As XlSlicerCacheType
            Get
                Return If(Cache Is Nothing, XlSlicerCacheType.xlSlicer, Cache.SlicerCacheType)
            End Get
        End Property
    End Class

    Public Class Slicers
        Inherits NamedItems(Of Slicer)
        Public Sub New()
            MyBase.New(Function(x) x.Name)
        End Sub
    End Class

    Public Class SlicerCache
        Public Property Name As String = ""
        Public Property SlicerCacheType As XlSlicerCacheType = XlSlicerCacheType.xlSlicer
        Public ReadOnly Property Slicers As New Slicers
    End Class

    ''' <summary>A workbook's slicer caches: ClosedXML reads no slicers, so a workbook has none until added.</summary>
    Public Class SlicerCaches
        Inherits NamedItems(Of SlicerCache)
        Public Sub New()
            MyBase.New(Function(x) x.Name)
        End Sub
    End Class
End Namespace
