Namespace Global.IXRERIA
''' <summary>
''' The typed DataSet of RefreshPlan (no .xsd), written by hand from the adapter's table and
''' column mappings and the table that createTables makes: the pages of the flat plan, keyed by PageName.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Partial Public Class DsRefreshPlan
    Inherits DataSet

    ''' <summary>
    ''' With no table of that name, the property returns Nothing.
    ''' </summary>
    Public ReadOnly Property tblRefreshPlan As tblRefreshPlanDataTable
        Get
            Return CType(Tables("tblRefreshPlan"), tblRefreshPlanDataTable)
        End Get
    End Property

    Public Sub New()
        DataSetName = "DsRefreshPlan"
        Tables.Add(New tblRefreshPlanDataTable)
    End Sub

    Public Class tblRefreshPlanDataTable
        Inherits DataTable

        ''' <summary>
        ''' PageName may not be DBNull and is the primary key. Adding a second row with the same
        ''' PageName throws a ConstraintException. Margin is a Byte, so it holds 0 to 255.
        ''' </summary>
        Public Sub New()
            MyBase.New("tblRefreshPlan")
            Columns.Add("PageName", GetType(String)).AllowDBNull = False
            Columns.Add("FolderDestination", GetType(String))
            Columns.Add("PageNameDestination", GetType(String))
            Columns.Add("CreateFlatFormat", GetType(Boolean))
            Columns.Add("Margin", GetType(Byte))
            Columns.Add("Append", GetType(Boolean))
            PrimaryKey = {Columns("PageName")}
        End Sub

        ''' <summary>
        ''' The row must come from this table's NewRow; a row that already belongs to a table is
        ''' refused by Rows.Add.
        ''' </summary>
        Public Sub AddtblRefreshPlanRow(ByVal row As tblRefreshPlanRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' With this and GetRowType, NewRow creates tblRefreshPlanRow objects instead of plain
        ''' DataRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblRefreshPlanRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(tblRefreshPlanRow)
        End Function
    End Class

    Public Class tblRefreshPlanRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Once the row is in the table, PageName cannot be DBNull. On a detached row, an unset
        ''' value makes the CStr throw.
        ''' </summary>
        Public Property PageName As String
            Get
                Return CStr(Me("PageName"))
            End Get
            Set(ByVal value As String)
                Me("PageName") = value
            End Set
        End Property
    End Class
End Class
End Namespace
