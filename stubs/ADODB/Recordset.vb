' Stand-in for ADODB.Recordset (ADO 2.x COM library). The rows are a DataTable filled through the
' connection (SqlClient for SQL Server; empty for the providers that can't be had here); Filter and
' Find take ADO's criteria, which DataView expressions read alike.
Public Class Recordset
    Private _connection As Connection
    Private _table As DataTable
    Private _adapter As SqlDataAdapter
    Private _view As DataView
    Private _position As Integer
    Private _filter As Object = 0
    Private _state As Integer = ObjectStateEnum.adStateClosed

    Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
    Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
    Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
    Public ReadOnly Property Fields As New Fields

    Public Sub let_ActiveConnection(pvar As Object)
        _connection = ToConnection(pvar)
    End Sub

    Private Function ToConnection(value As Object) As Connection
        If TypeOf value Is Connection Then Return DirectCast(value, Connection)
        If TypeOf value Is String Then
            Dim cn As New Connection
            cn.Open(DirectCast(value, String))
            Return cn
        End If
        Throw AdoError(3001, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
    End Function

    Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing,
                    Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                    Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
        If _state = ObjectStateEnum.adStateOpen Then Throw AdoError(3705, "Operation is not allowed when the object is open.")
        If CursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = CursorType
        If LockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = LockType
        ' Only a string Source is taken here. ADO also accepts a Command object, and other Source
        ' types, where this stub raises 3001.
        If Not TypeOf Source Is String Then Throw AdoError(3001, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.")
        If TypeOf ActiveConnection Is String AndAlso Pairs(CStr(ActiveConnection)).Exists(Function(kv) kv.Key.Equals("Provider", StringComparison.OrdinalIgnoreCase) AndAlso kv.Value.Equals("MSPersist", StringComparison.OrdinalIgnoreCase)) Then
            Load(Nothing, ReadPersisted(CStr(Source)), Nothing)
            Return
        End If
        If ActiveConnection IsNot Nothing Then _connection = ToConnection(ActiveConnection)
        If _connection Is Nothing Then Throw AdoError(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        Dim adapter As SqlDataAdapter = Nothing
        Dim table As DataTable = _connection.Query(CStr(Source), 0, adapter)
        Load(_connection, table, adapter)
    End Sub

    ''' <summary>A recordset saved by ADO in its XML format (Provider=MSPersist).</summary>
    Private Shared Function ReadPersisted(path As String) As DataTable
        If Not IO.File.Exists(path) Then Throw AdoError(3002, "File could not be opened.")
        Dim doc As New Xml.XmlDocument
        doc.Load(path)
        Dim table As New DataTable
        For Each def As Xml.XmlElement In doc.GetElementsByTagName("AttributeType", "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882")
            table.Columns.Add(def.GetAttribute("name"))
        Next
        For Each row As Xml.XmlElement In doc.GetElementsByTagName("row", "#RowsetSchema")
            Dim r As DataRow = table.NewRow()
            For Each a As Xml.XmlAttribute In row.Attributes
                If table.Columns.Contains(a.Name) Then r(a.Name) = a.Value
            Next
            table.Rows.Add(r)
        Next
        Return table
    End Function

    Friend Sub Load(connection As Connection, table As DataTable, adapter As SqlDataAdapter)
        _connection = connection
        _table = table
        _adapter = adapter
        _view = New DataView(table)
        _position = 0
        Fields.Clear()
        For i As Integer = 0 To table.Columns.Count - 1
            Fields.Add(New Field(Me, i, table.Columns(i).ColumnName))
        Next
        _state = ObjectStateEnum.adStateOpen
    End Sub

    Private ReadOnly Property View As DataView
        Get
            If _state <> ObjectStateEnum.adStateOpen Then Throw AdoError(3704, "Operation is not allowed when the object is closed.")
            Return _view
        End Get
    End Property

    Friend ReadOnly Property CurrentRow As DataRow
        Get
            If BOF OrElse EOF Then Throw AdoError(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return _view(_position).Row
        End Get
    End Property

    Public ReadOnly Property State As Integer
        Get
            Return _state
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Return _position >= View.Count
        End Get
    End Property

    Public ReadOnly Property BOF As Boolean
        Get
            Return _position < 0 OrElse View.Count = 0
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer
        Get
            ' Gives the row count whatever the cursor type or location. ADO gives -1 when the
            ' cursor can't report a count, as with a forward-only server-side cursor.
            Return View.Count
        End Get
    End Property

    ''' <summary>1-based; -1 (unknown) when there are no rows, -2 at BOF, -3 at EOF.</summary>
    Public ReadOnly Property AbsolutePosition As Integer
        Get
            If View.Count = 0 Then Return -1
            If _position < 0 Then Return -2
            If _position >= _view.Count Then Return -3
            Return _position + 1
        End Get
    End Property

    Public Sub MoveFirst()
        If View.Count = 0 Then Throw AdoError(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        _position = 0
    End Sub

    Public Sub MoveNext()
        If EOF Then Throw AdoError(3021, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        _position += 1
    End Sub

    ''' <summary>A criteria string keeps only the rows that meet it; 0 (adFilterNone) shows all.</summary>
    Public Property Filter As Object
        Get
            Return _filter
        End Get
        Set(value As Object)
            ' Any value that isn't a string shows every row here. That includes a FilterGroupEnum
            ' constant other than 0 or an array of bookmarks, both of which ADO filters by.
            View.RowFilter = If(TypeOf value Is String, CStr(value), "")
            _filter = value
            _position = 0
        End Set
    End Property

    ''' <summary>Moves to the next row (from the current one, after SkipRecords) that meets the
    ''' criteria; to EOF (or BOF searching backward) when none does.</summary>
    Public Sub Find(Criteria As String, Optional SkipRecords As Integer = 0, Optional SearchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward)
        ' ADO's Find also takes a Start bookmark. This stub has none and always counts from the
        ' current row.
        Dim hits As New HashSet(Of DataRow)
        For Each v As DataRowView In New DataView(_table, Criteria, "", DataViewRowState.CurrentRows)
            hits.Add(v.Row)
        Next
        Dim i As Integer = _position + SkipRecords * SearchDirection
        Do While i >= 0 AndAlso i < View.Count
            If hits.Contains(_view(i).Row) Then
                _position = i
                Return
            End If
            i += SearchDirection
        Loop
        _position = If(SearchDirection = SearchDirectionEnum.adSearchForward, _view.Count, -1)
    End Sub

    Public Sub AddNew()
        ' AddNew takes no field list or values here and doesn't check the lock type or state. ADO
        ' raises 3251 at once on a read-only recordset, where this stub only fails later in Save.
        Dim row As DataRow = _table.NewRow()
        _table.Rows.Add(row)
        _position = View.Count - 1
    End Sub

    ''' <summary>Sets the given fields (a name or an array of names, with their values) on the
    ''' current row, then saves unless the lock type is batch optimistic.</summary>
    Public Sub Update(Optional Fields As Object = Nothing, Optional Values As Object = Nothing)
        If Fields IsNot Nothing Then
            If TypeOf Fields Is Array Then
                For i As Integer = 0 To DirectCast(Fields, Array).Length - 1
                    Me.Fields(Fields(i)).Value = Values(i)
                Next
            Else
                Me.Fields(Fields).Value = Values
            End If
        End If
        If LockType <> LockTypeEnum.adLockBatchOptimistic Then Save()
    End Sub

    Public Sub UpdateBatch()
        Save()
    End Sub

    Private Sub Save()
        If LockType = LockTypeEnum.adLockReadOnly Then Throw AdoError(3251, "Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
        If _adapter IsNot Nothing Then
            _adapter.Update(_table)
        ElseIf _connection IsNot Nothing Then
            Log("ADODB", "Update " & _table.GetChanges()?.Rows.Count & " row(s)")
            _table.AcceptChanges()
        End If
    End Sub

    Public Sub Close()
        If _state = ObjectStateEnum.adStateClosed Then Throw AdoError(3704, "Operation is not allowed when the object is closed.")
        _state = ObjectStateEnum.adStateClosed
    End Sub
End Class
