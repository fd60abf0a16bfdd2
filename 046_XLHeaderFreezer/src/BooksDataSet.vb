''' <summary>
''' The typed DataSet of the ViewModel (no .xsd), written by hand from the table that
''' LoadData creates (tblFreezingList: ID identity, GroupName, FilePath) and the members that the ViewModel
''' and 011 use.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Partial Public Class BooksDataSet
    Inherits DataSet

    Public ReadOnly Property tblFreezingList As tblFreezingListDataTable
        Get
            ' The table is looked up by name on each call; the constructor adds it, so it is found
            ' unless removed.
            Return CType(Tables("tblFreezingList"), tblFreezingListDataTable)
        End Get
    End Property

    Public Sub New()
        DataSetName = "BooksDataSet"
        Tables.Add(New tblFreezingListDataTable)
    End Sub

    Public Class tblFreezingListDataTable
        Inherits TypedTableBase(Of tblFreezingListRow)

        Public Sub New()
            TableName = "tblFreezingList"
            Dim id = Columns.Add("ID", GetType(Integer))
            ' Rows added here get -1, -2, -3 and so on. That keeps them apart from IDs loaded by
            ' Fill, as long as the database's IDs are positive.
            id.AutoIncrement = True : id.AutoIncrementSeed = -1 : id.AutoIncrementStep = -1
            id.ReadOnly = True : id.AllowDBNull = False
            ' A row whose GroupName is Nothing can't be added, so AddtblFreezingListRow needs a
            ' group name.
            Columns.Add("GroupName", GetType(String)).AllowDBNull = False
            Columns.Add("FilePath", GetType(String))
            ' The key on ID lets Rows.Find look rows up by ID. It also lets Fill with
            ' ClearBeforeFill False refresh matching rows instead of duplicating them.
            PrimaryKey = {id}
        End Sub

        Public Function AddtblFreezingListRow(ByVal GroupName As String, ByVal FilePath As String) As tblFreezingListRow
            ' The cast holds because NewRow builds its row through NewRowFromBuilder below. ID
            ' comes from the auto-increment.
            Dim row = CType(NewRow(), tblFreezingListRow)
            row.GroupName = GroupName
            row.FilePath = FilePath
            Rows.Add(row)
            Return row
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Without this override and GetRowType, NewRow and Fill would create plain DataRows,
            ' and the typed casts would fail.
            Return New tblFreezingListRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(tblFreezingListRow)
        End Function
    End Class

    Public Class tblFreezingListRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property GroupName As String
            Get
                Return CStr(Me("GroupName"))
            End Get
            Set(ByVal value As String)
                Me("GroupName") = value
            End Set
        End Property

        Public Property FilePath As String
            Get
                ' FilePath may be DBNull in the database; it is returned as Nothing.
                Return If(IsDBNull(Me("FilePath")), Nothing, CStr(Me("FilePath")))
            End Get
            Set(ByVal value As String)
                Me("FilePath") = value
            End Set
        End Property
    End Class
End Class

Namespace BooksDataSetTableAdapters
    ''' <summary>The adapter of tblFreezingList: its select; the ViewModel builds the other commands.</summary>
    <System.ComponentModel.DesignerCategory("code")>
    Public Class tblFreezingListTableAdapter
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' Only a select is built here. Update needs the insert, update and delete commands set on
        ''' Adapter for rows of each kind; without them it throws on any change.
        ''' </summary>
        Public ReadOnly Property Adapter As New SqlClient.SqlDataAdapter(New SqlClient.SqlCommand("SELECT ID, GroupName, FilePath FROM dbo.tblFreezingList"))
        Public Property ClearBeforeFill As Boolean = True

        Public Sub New()
            ' Result sets come back under the default name Table, which this maps to
            ' tblFreezingList.
            Adapter.TableMappings.Add("Table", "tblFreezingList")
        End Sub

        Public Property Connection As SqlClient.SqlConnection
            Get
                Return Adapter.SelectCommand.Connection
            End Get
            Set(ByVal value As SqlClient.SqlConnection)
                ' Only the select command gets this connection. Commands added to Adapter later
                ' need their own.
                Adapter.SelectCommand.Connection = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As BooksDataSet.tblFreezingListDataTable) As Integer
            ' With the default True, the table is emptied first, so rows deleted in the database
            ' vanish and unsaved local changes are lost. With False, loaded rows merge by ID.
            If ClearBeforeFill Then dataTable.Clear()
            Return Adapter.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataTable As BooksDataSet.tblFreezingListDataTable) As Integer
            Return Adapter.Update(dataTable)
        End Function
    End Class

    ''' <summary>Holds the adapters of BooksDataSet and their connection.</summary>
    <System.ComponentModel.DesignerCategory("code")>
    Public Class TableAdapterManager
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' These are plain properties: setting Connection here doesn't reach the adapter's own
        ''' Connection, so each must be set.
        ''' </summary>
        Public Property Connection As SqlClient.SqlConnection
        Public Property tblFreezingListTableAdapter As tblFreezingListTableAdapter
    End Class
End Namespace
