' Stand-in for ADODB.Connection / ADODB.ConnectionClass (ADO 2.x COM library).
' SQL Server providers (SQLOLEDB, SQLNCLI, MSOLEDBSQL) hand on to System.Data.SqlClient.
' MSOLAP, ACE/Jet and MSDASQL (ODBC) can't be had here: Open records the connection string, Execute
' and Recordset.Open record their command text, OpenSchema returns an empty rowset with the schema's
' columns. Nothing is computed. MSOLAP opens only a local cube (see LocalCube.vb), whose schema rows
' OpenSchema answers.
Public Class Connection
    Private _connectionString As String = ""
    Private _sql As SqlConnection
    Private _cubeFile As String
    Private _state As Integer = ObjectStateEnum.adStateClosed
    Private _defaultDatabase As String = ""

    Public Property Provider As String = "MSDASQL"
    Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
    Public Property CommandTimeout As Integer = 30

    Public Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = If(value, "")
            For Each kv In Pairs(_connectionString)
                If kv.Key.Equals("Provider", StringComparison.OrdinalIgnoreCase) Then Provider = kv.Value
            Next
        End Set
    End Property

    Public ReadOnly Property State As Integer
        Get
            Return _state
        End Get
    End Property

    Public Property DefaultDatabase As String
        Get
            Return _defaultDatabase
        End Get
        Set(value As String)
            If _sql IsNot Nothing Then _sql.ChangeDatabase(value)
            _defaultDatabase = value
        End Set
    End Property

    ''' <summary>The connection string's keywords, as the provider's dynamic properties.</summary>
    Public ReadOnly Property Properties As Properties
        Get
            Dim list As New Properties
            For Each kv In Pairs(_connectionString)
                list.Add(New [Property](kv.Key, kv.Value))
            Next
            Return list
        End Get
    End Property

    ''' <summary>
    ''' Options is ignored: the open is always synchronous. Real ADO honours adAsyncConnect there
    ''' and returns before the connection is open.
    ''' </summary>
    Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
        If _state = ObjectStateEnum.adStateOpen Then Throw AdoError(3705, "Operation is not allowed when the object is open.")
        If Not String.IsNullOrEmpty(ConnectionString) Then Me.ConnectionString = ConnectionString
        Dim p As String = Provider.Trim().ToLowerInvariant()
        If p.StartsWith("sqloledb") OrElse p.StartsWith("sqlncli") OrElse p.StartsWith("msoledbsql") Then
            Dim builder As New SqlConnectionStringBuilder
            For Each kv In Pairs(_connectionString)
                Try
                    If Not kv.Key.Equals("Provider", StringComparison.OrdinalIgnoreCase) Then builder(kv.Key) = kv.Value
                Catch ex As ArgumentException
                    ' an OLE DB keyword that SqlClient doesn't know (DataTypeCompatibility...)
                End Try
            Next
            If Not String.IsNullOrEmpty(UserID) Then builder.UserID = UserID
            If Not String.IsNullOrEmpty(Password) Then builder.Password = Password
            _sql = New SqlConnection(builder.ConnectionString)
            _sql.Open()
            _defaultDatabase = _sql.Database
        ElseIf p.StartsWith("msolap") OrElse p.StartsWith("microsoft.ace.oledb") OrElse p.StartsWith("microsoft.jet.oledb") OrElse p.StartsWith("msdasql") Then
            Log("ADODB", "Open " & _connectionString)
            If p.StartsWith("msolap") Then _cubeFile = LocalCube.Open(Pairs(_connectionString))
            For Each kv In Pairs(_connectionString)
                If kv.Key.Equals("Initial Catalog", StringComparison.OrdinalIgnoreCase) Then _defaultDatabase = kv.Value
            Next
        Else
            Throw AdoError(3706, "Provider cannot be found. It may not be properly installed.")
        End If
        _state = ObjectStateEnum.adStateOpen
    End Sub

    Public Sub Close()
        If _state = ObjectStateEnum.adStateClosed Then Throw AdoError(3704, "Operation is not allowed when the object is closed.")
        If _sql IsNot Nothing Then
            _sql.Close()
            _sql = Nothing
        Else
            Log("ADODB", "Close")
            _cubeFile = Nothing
        End If
        _state = ObjectStateEnum.adStateClosed
    End Sub

    Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
        Dim affected As Integer
        Dim rs As New Recordset
        rs.Load(Me, Query(CommandText, affected), Nothing)
        RecordsAffected = affected
        Return rs
    End Function

    ''' <summary>Runs a command: on SQL Server through SqlClient, elsewhere it is recorded.</summary>
    Friend Function Query(commandText As String, ByRef affected As Integer, Optional ByRef adapter As SqlDataAdapter = Nothing) As DataTable
        If _state <> ObjectStateEnum.adStateOpen Then Throw AdoError(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        Dim table As New DataTable
        If _sql Is Nothing Then
            Log("ADODB", "Execute " & commandText)
            Return table
        End If
        adapter = New SqlDataAdapter(New SqlCommand(commandText, _sql) With {.CommandTimeout = CommandTimeout})
        Dim builder As New SqlCommandBuilder(adapter)
        affected = adapter.Fill(table)
        Return table
    End Function

    ''' <summary>
    ''' This stub ignores Restrictions and SchemaID and returns every row. Real ADO passes the
    ''' restrictions to the provider, which returns only matching rows.
    ''' </summary>
    Public Function OpenSchema(Schema As SchemaEnum, Optional Restrictions As Object = Nothing, Optional SchemaID As Object = Nothing) As Recordset
        If _state <> ObjectStateEnum.adStateOpen Then Throw AdoError(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        Dim columns As String
        Select Case Schema
            Case SchemaEnum.adSchemaCatalogs
                columns = "CATALOG_NAME DESCRIPTION ROLES DATE_MODIFIED"
            Case SchemaEnum.adSchemaCubes
                columns = "CATALOG_NAME SCHEMA_NAME CUBE_NAME CUBE_TYPE CUBE_GUID CREATED_ON LAST_SCHEMA_UPDATE SCHEMA_UPDATED_BY LAST_DATA_UPDATE DATA_UPDATED_BY DESCRIPTION"
            Case SchemaEnum.adSchemaDimensions
                columns = "CATALOG_NAME SCHEMA_NAME CUBE_NAME DIMENSION_NAME DIMENSION_UNIQUE_NAME DIMENSION_GUID DIMENSION_CAPTION DIMENSION_ORDINAL DIMENSION_TYPE DIMENSION_CARDINALITY DEFAULT_HIERARCHY DESCRIPTION IS_VIRTUAL"
            Case SchemaEnum.adSchemaMeasures
                columns = "CATALOG_NAME SCHEMA_NAME CUBE_NAME MEASURE_NAME MEASURE_UNIQUE_NAME MEASURE_CAPTION MEASURE_GUID MEASURE_AGGREGATOR DATA_TYPE NUMERIC_PRECISION NUMERIC_SCALE MEASURE_UNITS DESCRIPTION EXPRESSION"
            Case Else
                Throw AdoError(3251, "Object or provider is not capable of performing requested operation.")
        End Select
        ' On a SQL Server connection this stub throws 3251 for every schema. ADO over SQLOLEDB
        ' answers adSchemaCatalogs with the server's databases.
        If _sql IsNot Nothing Then Throw AdoError(3251, "Object or provider is not capable of performing requested operation.")
        Log("ADODB", "OpenSchema " & Schema.ToString() & " " & _defaultDatabase)
        Dim table As New DataTable
        For Each name In columns.Split(" "c)
            table.Columns.Add(name, If(name = "MEASURE_AGGREGATOR", GetType(Integer), GetType(String)))
        Next
        If _cubeFile IsNot Nothing Then LocalCube.Fill(table, Schema, _cubeFile)
        Dim rs As New Recordset
        rs.Load(Me, table, Nothing)
        Return rs
    End Function
End Class

''' <summary>The creatable class of the COM library; the code news this one up.</summary>
Public Class ConnectionClass
    Inherits Connection
End Class

''' <summary>One dynamic property of a connection.</summary>
Public Class [Property]
    Public Sub New(name As String, value As Object)
        Me.Name = name
        Me.Value = value
    End Sub
    Public ReadOnly Property Name As String
    Public Property Value As Object
End Class

Public Class Properties
    Inherits ObjectModel.Collection(Of [Property])
End Class
