' Classes of the namespace IXRERIA.MelvoTix.Data that 009, 006 and 011 use.
' They live here, in 009, the lowest part that needs them (006 and 011 reference 009).
Imports System.Data.SqlClient

Namespace Global.IXRERIA.MelvoTix.Data

    ''' <summary>
    ''' The import/export settings of the index workbooks (WorkPath\IXRERIA.IDX.Sets.xml): one row a workbook,
    ''' with the database, AccX, ActX and OBS name it shows and which parts it takes.
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategory("code"), Global.System.ComponentModel.ToolboxItem(True)>
    Partial Public Class dsLocalSettings
        Inherits Global.System.Data.DataSet

        ''' <summary>
        ''' Typed handle on the set's only table. Clone has to reset it, or a copy's tblImExportIDX
        ''' would not return the copy's own table.
        ''' </summary>
        Private tabletblImExportIDX As tblImExportIDXDataTable

        ''' <summary>
        ''' BeginInit and EndInit bracket the setup. The table is built and added to Tables under
        ''' the name "tblImExportIDX", the name Clone later looks it up by.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.BeginInit()
            Me.DataSetName = "dsLocalSettings"
            ' The old MivibexSets.xml used the tempuri.org URI; ExportIDX swaps it for this one.
            Me.Namespace = "http://vendor.example/dsLocalSettings.xsd"
            Me.tabletblImExportIDX = New tblImExportIDXDataTable()
            MyBase.Tables.Add(Me.tabletblImExportIDX)
            Me.EndInit()
        End Sub

        <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
        Public ReadOnly Property tblImExportIDX() As tblImExportIDXDataTable
            Get
                Return Me.tabletblImExportIDX
            End Get
        End Property

        ''' <summary>
        ''' MyBase.Clone gives a copy of the schema of this same type. The typed field is then
        ''' pointed at the copy's own table, found by the name the constructor gave it.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataSet
            Dim cln As dsLocalSettings = CType(MyBase.Clone, dsLocalSettings)
            cln.tabletblImExportIDX = CType(cln.Tables("tblImExportIDX"), tblImExportIDXDataTable)
            Return cln
        End Function

        Partial Public Class tblImExportIDXDataTable
            Inherits Global.System.Data.TypedTableBase(Of tblImExportIDXRow)

            ' The column order is the one frmEditImpExportIDXxml's BtnNew fills by position.
            Private Shared ReadOnly ColumnTypes As Object(,) = {{"DataBase", GetType(String)}, {"AccX", GetType(Short)}, {"ActX", GetType(Short)},
                {"ObsName", GetType(String)}, {"FilePath", GetType(String)}, {"ExportSSGs", GetType(Boolean)}, {"ExportAccs", GetType(Boolean)},
                {"ExportActs", GetType(Boolean)}, {"ExportObs", GetType(Boolean)}}

            ''' <summary>
            ''' Builds the columns in the order of ColumnTypes. GetUpperBound(0) is 8 for the nine
            ''' pairs, so i runs 0 to 8, and column i takes its name from (i, 0) and its type from
            ''' (i, 1). For example, i = 1 adds AccX as Short. A name repeated in the array would
            ''' make Columns.Add throw DuplicateNameException.
            ''' </summary>
            Public Sub New()
                MyBase.New()
                Me.TableName = "tblImExportIDX"
                For i As Integer = 0 To ColumnTypes.GetUpperBound(0)
                    Me.Columns.Add(CStr(ColumnTypes(i, 0)), CType(ColumnTypes(i, 1), Type))
                Next
            End Sub

            ''' <summary>
            ''' Passes Rows.Count straight through, so it is 0 for a table with no rows.
            ''' </summary>
            Public ReadOnly Property Count() As Integer
                Get
                    Return Me.Rows.Count
                End Get
            End Property

            ''' <summary>
            ''' The cast holds because NewRowFromBuilder makes every row of this table a
            ''' tblImExportIDXRow. An index outside 0 to Count - 1 throws from Rows.
            ''' </summary>
            Public Default ReadOnly Property Item(ByVal index As Integer) As tblImExportIDXRow
                Get
                    Return CType(Me.Rows(index), tblImExportIDXRow)
                End Get
            End Property

            ''' <summary>
            ''' The row returned is detached. It joins the table only through AddtblImExportIDXRow.
            ''' </summary>
            Public Function NewtblImExportIDXRow() As tblImExportIDXRow
                Return CType(Me.NewRow(), tblImExportIDXRow)
            End Function

            Public Sub AddtblImExportIDXRow(ByVal row As tblImExportIDXRow)
                Me.Rows.Add(row)
            End Sub

            ''' <summary>
            ''' The base table's NewRow calls this, which is how NewtblImExportIDXRow and rows
            ''' loaded into the table come out typed.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
                Return New tblImExportIDXRow(builder)
            End Function

            ''' <summary>
            ''' Tells the base table which row type it holds, to match NewRowFromBuilder.
            ''' </summary>
            Protected Overrides Function GetRowType() As Global.System.Type
                Return GetType(tblImExportIDXRow)
            End Function
        End Class

        Partial Public Class tblImExportIDXRow
            Inherits Global.System.Data.DataRow

            ''' <summary>
            ''' Friend, so rows come only from the table's row builder and never from outside code.
            ''' </summary>
            Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub

            Public Property DataBase() As String
                Get
                    ' A field never set holds DBNull, because the columns have no default. CStr of
                    ' DBNull throws InvalidCastException, so set every field before reading it
                    ' back.
                    Return CStr(Me("DataBase"))
                End Get
                Set(ByVal value As String)
                    Me("DataBase") = value
                End Set
            End Property

            Public Property AccX() As Short
                Get
                    ' The AccX column is typed Short, so the stored value converts back directly.
                    ' The DBNull rule of DataBase applies here and to every getter below.
                    Return CShort(Me("AccX"))
                End Get
                Set(ByVal value As Short)
                    Me("AccX") = value
                End Set
            End Property

            Public Property ActX() As Short
                Get
                    Return CShort(Me("ActX"))
                End Get
                Set(ByVal value As Short)
                    Me("ActX") = value
                End Set
            End Property

            Public Property ObsName() As String
                Get
                    Return CStr(Me("ObsName"))
                End Get
                Set(ByVal value As String)
                    Me("ObsName") = value
                End Set
            End Property

            Public Property FilePath() As String
                Get
                    Return CStr(Me("FilePath"))
                End Get
                Set(ByVal value As String)
                    Me("FilePath") = value
                End Set
            End Property

            Public Property ExportSSGs() As Boolean
                Get
                    ' CBool of an unset field throws in the same way. BtnNew's positional fill
                    ' must therefore supply all nine values.
                    Return CBool(Me("ExportSSGs"))
                End Get
                Set(ByVal value As Boolean)
                    Me("ExportSSGs") = value
                End Set
            End Property

            Public Property ExportAccs() As Boolean
                Get
                    Return CBool(Me("ExportAccs"))
                End Get
                Set(ByVal value As Boolean)
                    Me("ExportAccs") = value
                End Set
            End Property

            Public Property ExportActs() As Boolean
                Get
                    Return CBool(Me("ExportActs"))
                End Get
                Set(ByVal value As Boolean)
                    Me("ExportActs") = value
                End Set
            End Property

            Public Property ExportObs() As Boolean
                Get
                    Return CBool(Me("ExportObs"))
                End Get
                Set(ByVal value As Boolean)
                    Me("ExportObs") = value
                End Set
            End Property
        End Class
    End Class

    Namespace DSindexesTA
        ''' <summary>
        ''' Brings the index tables up to date with the imported data on the server: runs the stored procedure
        ''' SinchronizeMetadata with the four flags (SSG, Acc, Act, Obs, e.g. "1010") and passes the server's
        ''' messages on through Info.
        ''' </summary>
        Public Class ImportIndexesTableAdapter
            Inherits Global.System.ComponentModel.Component

            ''' <summary>
            ''' Carries each informational message the server sends while the procedure runs.
            ''' </summary>
            Public Event Info(ByVal Info As String)
            ''' <summary>
            ''' WithEvents lets Connection_InfoMessage attach through Handles. The connection lives
            ''' as long as the adapter but is open only inside SinchronizeMetadata.
            ''' </summary>
            Private WithEvents _connection As SqlConnection

            ''' <summary>
            ''' With an empty connection string, Open in SinchronizeMetadata throws
            ''' InvalidOperationException. No setter for the string is exposed.
            ''' </summary>
            Public Sub New()
                Me.New("")
            End Sub

            Public Sub New(ByVal connectionString As String)
                _connection = New SqlConnection(connectionString)
            End Sub

            ''' <summary>
            ''' SqlClient raises InfoMessage for PRINT output and low-severity messages. They reach
            ''' Info during ExecuteNonQuery, on the calling thread.
            ''' </summary>
            Private Sub Connection_InfoMessage(ByVal sender As Object, ByVal e As SqlInfoMessageEventArgs) Handles _connection.InfoMessage
                RaiseEvent Info(e.Message)
            End Sub

            ''' <summary>
            ''' Returns ExecuteNonQuery's count of rows affected, or -1 when the procedure reports
            ''' none, for example under SET NOCOUNT ON.
            ''' </summary>
            Public Function SinchronizeMetadata(ByVal Synchro As String) As Integer
                Using cmd As New SqlCommand("SinchronizeMetadata", _connection)
                    cmd.CommandType = CommandType.StoredProcedure
                    ' The size of 4 matches the four flag characters. A longer string is cut to
                    ' its first four characters when sent.
                    cmd.Parameters.Add("@Synchro", SqlDbType.NVarChar, 4).Value = Synchro
                    ' Open sits before Try, so a failed Open leaves nothing to close. Once open,
                    ' Finally closes the connection even when the procedure raises an error, and
                    ' Using then disposes the command.
                    _connection.Open()
                    Try
                        Return cmd.ExecuteNonQuery()
                    Finally
                        _connection.Close()
                    End Try
                End Using
            End Function
        End Class
    End Namespace

    ''' <summary>The metadata sync on a given connection (frmIndexes, 011's scheduled operations).</summary>
    Public Class NewIDXdata
        Inherits DSindexesTA.ImportIndexesTableAdapter

        ''' <summary>
        ''' Only the connection string is taken. The given SqlConnection is never opened or used
        ''' here, since the adapter opens its own. A Nothing connection throws
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal connection As SqlConnection)
            MyBase.New(connection.ConnectionString)
        End Sub
    End Class

End Namespace
