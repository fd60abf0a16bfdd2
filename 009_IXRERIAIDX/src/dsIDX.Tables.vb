' The table and row classes of this typed dataset (dsIDX holds the same tables as dsIndexes). Columns and types come from
' the data adapters' table mappings and parameters in Indexes.InitializeComponent.Designer.vb.

Partial Public Class dsIDX

    Partial Public Class tblIDXActXDataTable

        ''' <summary>
        ''' Looks the row up by the primary key that InitClass below sets to ID_ActX alone.
        ''' Rows.Find returns Nothing when no row matches, so FindByID_ActX(7) on a table holding
        ''' keys 1 and 2 gives Nothing rather than throwing.
        ''' </summary>
        Public Function FindByID_ActX(ByVal ID_ActX As Short) As tblIDXActXRow
            Return CType(Me.Rows.Find(New Object() {ID_ActX}), tblIDXActXRow)
        End Function

        ''' <summary>
        ''' Re-reads both column references by name from columns that already exist, as after a
        ''' clone or a schema load. A name that is not present leaves its field Nothing, and the row
        ''' accessors that use that field then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID_ActX = MyBase.Columns("ID_ActX")
            Me.columnActXName = MyBase.Columns("ActXName")
        End Sub

        ''' <summary>
        ''' The column order here is the order that AddtblIDXActXRow's ItemArray fills. The True
        ''' flag makes Constraint1 the primary key that FindByID_ActX depends on, and a row without
        ''' an ID_ActX is refused when it is added.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID_ActX = New Global.System.Data.DataColumn("ID_ActX", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID_ActX)
            Me.columnActXName = New Global.System.Data.DataColumn("ActXName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActXName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID_ActX}, True))
            Me.columnID_ActX.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Returns a detached row. It joins the table only when passed to AddtblIDXActXRow, so an
        ''' ActXName that is never set stays DBNull.
        ''' </summary>
        Public Function NewtblIDXActXRow() As tblIDXActXRow
            Return CType(Me.NewRow, tblIDXActXRow)
        End Function

        ''' <summary>
        ''' NewRow routes through here, which is why every row this table hands out can be cast to
        ''' tblIDXActXRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXActXRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIDXActXRow)
        End Function

        ''' <summary>
        ''' Remove drops the row outright instead of marking it Deleted, so a later data adapter
        ''' Update has no delete to send for it.
        ''' </summary>
        Public Sub RemovetblIDXActXRow(ByVal row As tblIDXActXRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    Partial Public Class tblIDXActXRow
        Inherits Global.System.Data.DataRow

        Private tabletblIDXActX As tblIDXActXDataTable

        ''' <summary>
        ''' Keeps the owning table typed so the properties reach column objects without name
        ''' lookups. Rows are only built by NewRowFromBuilder above, so the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblIDXActX = CType(Me.Table, tblIDXActXDataTable)
        End Sub

        Public Property ID_ActX() As Short
            Get
                Return CType(Me(Me.tabletblIDXActX.ID_ActXColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tabletblIDXActX.ID_ActXColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ActXName may hold DBNull, so check IsActXNameNull first. Reading a DBNull here throws
        ''' StrongTypingException with the cast failure as its inner exception.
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

        Public Function IsActXNameNull() As Boolean
            Return Me.IsNull(Me.tabletblIDXActX.ActXNameColumn)
        End Function

        ''' <summary>
        ''' Convert.DBNull is the value that IsActXNameNull tests for. Assigning a string through
        ''' ActXName is the way back to a value.
        ''' </summary>
        Public Sub SetActXNameNull()
            Me(Me.tabletblIDXActX.ActXNameColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Handler signature for row-change notifications that carry the typed row instead of a plain
    ''' DataRow.
    ''' </summary>
    Public Delegate Sub tblIDXActXRowChangeEventHandler(ByVal sender As Object, ByVal e As tblIDXActXRowChangeEvent)

    ''' <summary>
    ''' Event data that pairs the changed typed row with the DataRowAction behind the change. Both
    ''' fields are fixed at construction and cannot be reassigned.
    ''' </summary>
    Public Class tblIDXActXRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Row As tblIDXActXRow
        Public ReadOnly Action As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblIDXActXRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    ''' <summary>
    ''' Each class from here to the end reuses the dsIndexes table of the same name by inheritance.
    ''' Columns, keys, typed rows and accessors all come from the base, and both constructors only
    ''' pass through to it.
    ''' </summary>
    Public Class tblIDXObsNameDataTable
        Inherits dsIndexes.tblIDXObsNameDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Through the base, copies name, locale, namespace, prefix and minimum capacity from
        ''' table. No columns are built here.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXObsDataTable
        Inherits dsIndexes.tblIDXObsDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXFirmaDataTable
        Inherits dsIndexes.tblIDXFirmaDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXAccountsDataTable
        Inherits dsIndexes.tblIDXAccountsDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXSumGroup3DataTable
        Inherits dsIndexes.tblIDXSumGroup3DataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXAccXDataTable
        Inherits dsIndexes.tblIDXAccXDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXActivitiesDataTable
        Inherits dsIndexes.tblIDXActivitiesDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class VwAccountsDataTable
        Inherits dsIndexes.VwAccountsDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class DistinctAccountsDataTable
        Inherits dsIndexes.DistinctAccountsDataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXSumGroup2DataTable
        Inherits dsIndexes.tblIDXSumGroup2DataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

    Public Class tblIDXSumGroup1DataTable
        Inherits dsIndexes.tblIDXSumGroup1DataTable

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table)
        End Sub
    End Class

End Class
