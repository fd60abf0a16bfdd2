' Core of the table adapters of CubToTikDataSet (written by hand, no designer code): the OleDb adapter of each
' table with the commands the designer writes for an Access table, Fill and Update, and the
' TableAdapterManager that ViewModel shares one MDB connection through. MoneySetsMeasuresTableAdapter's
' Insert and Update overloads are in its own files and use the parameter order built here.
Imports System.Data.OleDb

Namespace CubToTikDataSetTableAdapters

    ''' <summary>The designer's commands for an Access table keyed on one column.</summary>
    Friend Module AccessCommands

        ''' <summary>
        ''' Maps a column's .NET type to the OleDb parameter type: Integer, Boolean and Date keep
        ''' their own kind, and every other type, including String, is sent as VarWChar.
        ''' </summary>
        Private Function ParamType(c As DataColumn) As OleDbType
            If c.DataType Is GetType(Integer) Then Return OleDbType.Integer
            If c.DataType Is GetType(Boolean) Then Return OleDbType.Boolean
            If c.DataType Is GetType(Date) Then Return OleDbType.Date
            Return OleDbType.VarWChar
        End Function

        ''' <summary>
        ''' A flag parameter is always Integer with SourceColumnNullMapping set, so ADO.NET fills it
        ''' with 1 when the row's original value is null and 0 otherwise. This feeds the "? = 1 AND
        ''' col IS NULL" test in the WHERE clause that Build writes.
        ''' </summary>
        Private Function Param(name As String, c As DataColumn, version As DataRowVersion, Optional isNullFlag As Boolean = False) As OleDbParameter
            Dim p As New OleDbParameter(name, If(isNullFlag, OleDbType.Integer, ParamType(c))) With {
                .SourceColumn = c.ColumnName, .SourceVersion = version, .SourceColumnNullMapping = isNullFlag}
            ' String values get a size of 255; flag parameters and other types keep the default
            ' size.
            If Not isNullFlag AndAlso c.DataType Is GetType(String) Then p.Size = 255
            Return p
        End Function

        ''' <summary>
        ''' Select, Insert (every column), Update (every column, then the original key, then an IsNull flag
        ''' and the original value of each other column) and Delete (the same condition).
        ''' </summary>
        Friend Function Build(table As DataTable, key As String) As OleDbDataAdapter
            ' OleDb binds "?" placeholders by position, not by name, so each command's parameter
            ' list must follow its SQL text exactly. Callers that add parameters by hand, such as
            ' the MoneySetsMeasures overloads, depend on this order.
            Dim cols = table.Columns.Cast(Of DataColumn)().ToList()
            Dim names = String.Join(", ", cols.Select(Function(c) "`" & c.ColumnName & "`"))
            Dim ad As New OleDbDataAdapter()
            ' "Table" is the source table name that Fill uses by default. Mapping it to the typed
            ' table's name, with every column mapped to itself, makes Fill load into that table.
            Dim map As New Common.DataTableMapping("Table", table.TableName)
            For Each c In cols
                map.ColumnMappings.Add(c.ColumnName, c.ColumnName)
            Next
            ad.TableMappings.Add(map)
            ' Backticks quote each table and column name, so Access accepts names that hold spaces
            ' or reserved words.
            ad.SelectCommand = New OleDbCommand("SELECT " & names & " FROM `" & table.TableName & "`")

            Dim where As New List(Of String), whereParams As New List(Of OleDbParameter)
            For Each c In cols
                ' The key's test is put at the front of both lists, so the text and the parameters
                ' stay aligned. For columns SetName (the key) and A, the clause is ((`SetName` =
                ' ?) AND ((? = 1 AND `A` IS NULL) OR (`A` = ?))), bound to Original_SetName,
                ' IsNull_A and Original_A.
                If c.ColumnName = key Then
                    where.Insert(0, "(`" & key & "` = ?)")
                    whereParams.Insert(0, Param("Original_" & key, c, DataRowVersion.Original))
                Else
                    where.Add("((? = 1 AND `" & c.ColumnName & "` IS NULL) OR (`" & c.ColumnName & "` = ?))")
                    whereParams.Add(Param("IsNull_" & c.ColumnName, c, DataRowVersion.Original, True))
                    whereParams.Add(Param("Original_" & c.ColumnName, c, DataRowVersion.Original))
                End If
            Next
            ' Update and Delete share this condition, so a row only matches while every column
            ' still holds its original value. If no row matches, DataAdapter.Update reports a
            ' concurrency violation.
            Dim condition = " WHERE (" & String.Join(" AND ", where) & ")"

            ad.InsertCommand = New OleDbCommand("INSERT INTO `" & table.TableName & "` (" & names & ") VALUES (" &
                                                String.Join(", ", cols.Select(Function(c) "?")) & ")")
            ' The SET list takes each column's current value in table order. The WHERE parameters
            ' come after it, matching the order in which their placeholders appear.
            ad.UpdateCommand = New OleDbCommand("UPDATE `" & table.TableName & "` SET " &
                                                String.Join(", ", cols.Select(Function(c) "`" & c.ColumnName & "` = ?")) & condition)
            ad.DeleteCommand = New OleDbCommand("DELETE FROM `" & table.TableName & "`" & condition)
            For Each c In cols
                ad.InsertCommand.Parameters.Add(Param(c.ColumnName, c, DataRowVersion.Current))
                ad.UpdateCommand.Parameters.Add(Param(c.ColumnName, c, DataRowVersion.Current))
            Next
            For Each p In whereParams
                ' Each where parameter is cloned for Update because an OleDbParameter can belong
                ' to only one collection at a time. The originals go to Delete.
                ad.UpdateCommand.Parameters.Add(CType(CType(p, ICloneable).Clone(), OleDbParameter))
                ad.DeleteCommand.Parameters.Add(p)
            Next
            Return ad
        End Function

        ''' <summary>
        ''' All four commands get the same connection; a command left without one would fail when
        ''' the adapter runs it.
        ''' </summary>
        Friend Sub SetConnection(ad As OleDbDataAdapter, value As OleDbConnection)
            ad.SelectCommand.Connection = value
            ad.InsertCommand.Connection = value
            ad.UpdateCommand.Connection = value
            ad.DeleteCommand.Connection = value
        End Sub
    End Module

    Partial Public Class DataSourceInfoTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As OleDbDataAdapter
        Private _connection As OleDbConnection

        Public Property ClearBeforeFill As Boolean = True

        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter
            Get
                ' The adapter is built on first use. A connection assigned before that point is
                ' applied here.
                If Me._adapter Is Nothing Then
                    ' Each of the three adapters is built with SetName as its key column.
                    Me._adapter = AccessCommands.Build(New CubToTikDataSet.DataSourceInfoDataTable(), "SetName")
                    If Me._connection IsNot Nothing Then AccessCommands.SetConnection(Me._adapter, Me._connection)
                End If
                Return Me._adapter
            End Get
        End Property

        Friend Property Connection() As OleDbConnection
            Get
                Return Me._connection
            End Get
            Set(value As OleDbConnection)
                Me._connection = value
                ' Reading Me.Adapter builds the adapter if it does not exist yet, so this setter
                ' always leaves all four commands on the new connection.
                AccessCommands.SetConnection(Me.Adapter, value)
            End Set
        End Property

        Public Overridable Function Fill(ByVal dataTable As CubToTikDataSet.DataSourceInfoDataTable) As Integer
            ' Unless ClearBeforeFill is set to False, the table is emptied first, so it holds only
            ' what the query returns. Fill returns the number of rows it loaded.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me.Adapter.Fill(dataTable)
        End Function

        Public Overridable Overloads Function Update(ByVal dataTable As CubToTikDataSet.DataSourceInfoDataTable) As Integer
            ' Runs Insert, Update or Delete for each changed row according to its RowState.
            ' Returns the number of rows affected.
            Return Me.Adapter.Update(dataTable)
        End Function
    End Class

    Partial Public Class MoneySetsMeasuresTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As OleDbDataAdapter
        Private _connection As OleDbConnection

        Public Property ClearBeforeFill As Boolean = True

        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter
            Get
                If Me._adapter Is Nothing Then
                    ' The MoneySetsMeasures Insert and Update overloads bind values in the column
                    ' order used here.
                    Me._adapter = AccessCommands.Build(New CubToTikDataSet.MoneySetsMeasuresDataTable(), "SetName")
                    If Me._connection IsNot Nothing Then AccessCommands.SetConnection(Me._adapter, Me._connection)
                End If
                Return Me._adapter
            End Get
        End Property

        Friend Property Connection() As OleDbConnection
            Get
                Return Me._connection
            End Get
            Set(value As OleDbConnection)
                Me._connection = value
                AccessCommands.SetConnection(Me.Adapter, value)
            End Set
        End Property

        Public Overridable Function Fill(ByVal dataTable As CubToTikDataSet.MoneySetsMeasuresDataTable) As Integer
            ' Works the same way as DataSourceInfoTableAdapter.Fill: the table is cleared first by
            ' default.
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return Me.Adapter.Fill(dataTable)
        End Function

        Public Overridable Overloads Function Update(ByVal dataTable As CubToTikDataSet.MoneySetsMeasuresDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
    End Class

    Partial Public Class PeriodsTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As OleDbDataAdapter
        Private _connection As OleDbConnection

        Public Property ClearBeforeFill As Boolean = True

        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter
            Get
                If Me._adapter Is Nothing Then
                    ' Periods also uses SetName as its key, so every other column is checked in
                    ' the concurrency condition.
                    Me._adapter = AccessCommands.Build(New CubToTikDataSet.PeriodsDataTable(), "SetName")
                    If Me._connection IsNot Nothing Then AccessCommands.SetConnection(Me._adapter, Me._connection)
                End If
                Return Me._adapter
            End Get
        End Property

        Friend Property Connection() As OleDbConnection
            Get
                Return Me._connection
            End Get
            Set(value As OleDbConnection)
                Me._connection = value
                AccessCommands.SetConnection(Me.Adapter, value)
            End Set
        End Property

        Public Overridable Function Fill(ByVal dataTable As CubToTikDataSet.PeriodsDataTable) As Integer
            If Me.ClearBeforeFill Then dataTable.Clear()
            ' Returns the number of rows loaded from Periods.
            Return Me.Adapter.Fill(dataTable)
        End Function

        Public Overridable Overloads Function Update(ByVal dataTable As CubToTikDataSet.PeriodsDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
    End Class

    ''' <summary>The table adapters of CubToTikDataSet over one connection; UpdateAll saves every table.</summary>
    Partial Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component

        Public Property DataSourceInfoTableAdapter As DataSourceInfoTableAdapter
        Public Property MoneySetsMeasuresTableAdapter As MoneySetsMeasuresTableAdapter
        Public Property PeriodsTableAdapter As PeriodsTableAdapter
        Public Property Connection As Global.System.Data.IDbConnection

        Public Overridable Function UpdateAll(ByVal dataSet As CubToTikDataSet) As Integer
            ' Tables are saved in a fixed order: DataSourceInfo, MoneySetsMeasures, then Periods.
            ' An adapter left as Nothing is skipped.
            If dataSet Is Nothing Then Throw New ArgumentNullException("dataSet")
            ' The result is the total of rows affected across all the tables saved. Each Update
            ' runs separately, so if a later table fails, the earlier ones stay saved.
            Dim result As Integer = 0
            If Me.DataSourceInfoTableAdapter IsNot Nothing Then result += Me.DataSourceInfoTableAdapter.Update(dataSet.DataSourceInfo)
            If Me.MoneySetsMeasuresTableAdapter IsNot Nothing Then result += Me.MoneySetsMeasuresTableAdapter.Update(dataSet.MoneySetsMeasures)
            If Me.PeriodsTableAdapter IsNot Nothing Then result += Me.PeriodsTableAdapter.Update(dataSet.Periods)
            Return result
        End Function
    End Class

End Namespace
