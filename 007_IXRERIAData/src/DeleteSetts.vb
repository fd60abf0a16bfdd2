Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
''' <summary>
''' The named "delete data" rule sets (of frmDeleteSettings and 011's
''' operations). A set is a row of tblDeleteData; its conditions are rows of tblDeleteDataDetails,
''' each naming a value (ID_Data1, with an optional second bound ID_Data2) of column ColumName of
''' TblName and the data column (tblNameDestination.ColumNameDestination) it selects.
''' </summary>
Public Class DeleteSetts
    Implements IDisposable

    ''' <summary>
    ''' Values of a condition's TypeData column. Only eDate changes how Compare passes a value: it
    ''' converts it with CDate before it becomes a parameter, while eString and eNumeric values go
    ''' to the server as read from the row.
    ''' </summary>
    Public Enum DataTypes
        eString = 0
        eNumeric = 1
        eDate = 2
    End Enum

    ''' <summary>
    ''' DeleteData raises this with a translated line naming the set, once when the set has no
    ''' conditions and once just before the deletion runs.
    ''' </summary>
    Public Event MsgToForm(ByVal Msg As String)
    ''' <summary>
    ''' The settings form works on this dataset. LoadData fills it, the form edits it, SaveSettings
    ''' and DeleteItem send its row changes back, and Dispose releases it.
    ''' </summary>
    Public DsDeleteSettings1 As New DsDeleteSettings

    ''' <summary>The data tables whose rows (by ID_Data) a set deletes, children first.</summary>
    Private Shared ReadOnly DataTables() As String = {"tblDataNumeric", "tblDataDates", "tblDataAttributes"}
    ''' <summary>
    ''' The only operators Compare will write into SQL text, since an operator cannot be a
    ''' parameter. Prefix1 and Prefix2 are checked against this list, and anything else throws, so
    ''' the whole DeleteData call fails and returns 1.
    ''' </summary>
    Private Shared ReadOnly Operators() As String = {"=", ">=", ">", "<=", "<", "<>", "Like"}

    ''' <summary>Fills every table of the dataset; 0 on success.</summary>
    Public Function LoadData() As Integer
        Try
            ' Constraints are off while filling so the tables can be filled in any order;
            ' conditions read before their set would otherwise break the SetDetails relation.
            DsDeleteSettings1.EnforceConstraints = False
            Using con As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                ' On a repeat call, rows of tblDeleteData and tblDeleteDataDetails merge with the
                ' loaded ones by primary key, while rows of the keyless lookup tables are
                ' appended.
                For Each t As DataTable In DsDeleteSettings1.Tables
                    ' The table names are the dataset's own.
                    Using da As New SqlDataAdapter("SELECT * FROM [" & t.TableName & "]", con)
                        da.Fill(t)
                    End Using
                Next
            End Using
            ' Turning constraints back on checks the whole dataset. A condition whose Name has no
            ' set row throws here, the catch reports it, and the result is 1.
            DsDeleteSettings1.EnforceConstraints = True
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>Writes the sets and their conditions back to the database.</summary>
    Public Sub SaveSettings()
        Try
            Using con As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                ' UPDATE and DELETE find a set by the Original version of Name, so a renamed set
                ' is matched under its old name while @Name carries the new one.
                Dim daNames As New SqlDataAdapter With {
                    .InsertCommand = New SqlCommand("INSERT INTO tblDeleteData (Name) VALUES (@Name)", con),
                    .UpdateCommand = New SqlCommand("UPDATE tblDeleteData SET Name = @Name WHERE Name = @Original_Name", con),
                    .DeleteCommand = New SqlCommand("DELETE FROM tblDeleteData WHERE Name = @Original_Name", con)}
                ' Each of the three commands gets both parameters, mapped to the Name column; size
                ' 0 lets each value's own length decide.
                For Each cmd As SqlCommand In {daNames.InsertCommand, daNames.UpdateCommand, daNames.DeleteCommand}
                    cmd.Parameters.Add("@Name", SqlDbType.NVarChar, 0, "Name")
                    cmd.Parameters.Add("@Original_Name", SqlDbType.NVarChar, 0, "Name").SourceVersion = DataRowVersion.Original
                Next
                ' The columns written for a condition. ID is left out because the database assigns
                ' it.
                Dim cols() As String = {"Name", "TblName", "ColumName", "tblNameDestination", "ColumNameDestination", "TypeData", "ID_Data1", "Prefix1", "ID_Data2", "Prefix2"}
                ' The SELECT after the INSERT returns the new identity, which the adapter writes
                ' back into the row, replacing the negative temporary ID the dataset gave it.
                Dim daDetails As New SqlDataAdapter With {
                    .InsertCommand = New SqlCommand("INSERT INTO tblDeleteDataDetails (" & String.Join(", ", cols) & ") VALUES (@" & String.Join(", @", cols) & "); SELECT ID FROM tblDeleteDataDetails WHERE ID = SCOPE_IDENTITY()", con),
                    .UpdateCommand = New SqlCommand("UPDATE tblDeleteDataDetails SET " & String.Join(", ", cols.Select(Function(c) c & " = @" & c)) & " WHERE ID = @Original_ID", con),
                    .DeleteCommand = New SqlCommand("DELETE FROM tblDeleteDataDetails WHERE ID = @Original_ID", con)}
                For Each cmd As SqlCommand In {daDetails.InsertCommand, daDetails.UpdateCommand, daDetails.DeleteCommand}
                    For Each c As String In cols
                        ' TypeData goes as int and every other column as nvarchar, matching the
                        ' dataset, where only TypeData and ID are integers.
                        cmd.Parameters.Add("@" & c, If(c = "TypeData", SqlDbType.Int, SqlDbType.NVarChar), 0, c)
                    Next
                    ' @Original_ID reads the ID as it was loaded, so UPDATE and DELETE match the
                    ' database row for that condition.
                    cmd.Parameters.Add("@Original_ID", SqlDbType.Int, 0, "ID").SourceVersion = DataRowVersion.Original
                Next
                ' Conditions of removed sets go first, then the sets, then the other conditions.
                With DsDeleteSettings1
                    ' Sending the deleted conditions first clears the rows that refer to a removed
                    ' set before daNames deletes it. The last call then finds only the added and
                    ' modified conditions, because the first call has already accepted the deleted
                    ' ones. For example, removing set X with two conditions deletes those two
                    ' rows, then X, and then sends nothing more.
                    daDetails.Update(.tblDeleteDataDetails.Select("", "", DataViewRowState.Deleted))
                    daNames.Update(.tblDeleteData)
                    ' This runs after daNames, so a condition added to a new set is inserted after
                    ' that set's row.
                    daDetails.Update(.tblDeleteDataDetails)
                End With
            End Using
        Catch ex As Exception
            ' Errors are only reported, and the caller gets no result. Rows that an earlier Update
            ' call already sent stay accepted in the dataset.
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>Removes a set with its conditions and saves; 0 on success.</summary>
    Public Function DeleteItem(ByVal Name As String) As Integer
        ' The set name is quoted for DataTable filter syntax by doubling each single quote; for
        ' example, it's becomes 'it''s'.
        Dim rows() As DataRow = DsDeleteSettings1.tblDeleteData.Select("Name = '" & Replace(Name, "'", "''") & "'")
        ' The set is not in the loaded dataset, so nothing is deleted or saved.
        If rows.Length = 0 Then Return 1
        For Each r As DataRow In DsDeleteSettings1.tblDeleteDataDetails.Select("Name = '" & Replace(Name, "'", "''") & "'")
            r.Delete()
        Next
        rows(0).Delete()
        ' SaveSettings reports its own errors, so 0 here means only that the set was found and
        ' marked.
        SaveSettings()
        Return 0
    End Function

#Region "Search: the conditions of one set on one field"
    ''' <summary>
    ''' A view of the set's current (not deleted) conditions on one source table and column. TblName
    ''' and ColumName come from the fixed callers below.
    ''' </summary>
    Private Function Search(ByVal Name As String, ByVal TblName As String, ByVal ColumName As String) As DataView
        Return New DataView(DsDeleteSettings1.tblDeleteDataDetails, "Name = '" & Replace(Name, "'", "''") & "' AND TblName = '" & TblName & "' AND ColumName = '" & ColumName & "'", "", DataViewRowState.CurrentRows)
    End Function
    Public Function SearchLine(ByVal Name As String) As DataView
        Return Search(Name, "tblDataAttributes", "ID_Data")
    End Function
    Public Function SearchDates(ByVal Name As String) As DataView
        Return Search(Name, "tblDataDates", "Dates")
    End Function
    Public Function SearchFile(ByVal Name As String) As DataView
        Return Search(Name, "tblDIFile", "Path")
    End Function
    Public Function SearchDateType(ByVal Name As String) As DataView
        Return Search(Name, "tblDIDateTypes", "DateName")
    End Function
    Public Function SearchMoneySet(ByVal Name As String) As DataView
        Return Search(Name, "tblNumGroupNames", "GroupName")
    End Function
    Public Function SearchID_Cur(ByVal Name As String) As DataView
        Return Search(Name, "tblNumCurNames", "CurName")
    End Function
    Public Function SearchFirma(ByVal Name As String) As DataView
        Return Search(Name, "tblDataImportAccX", "Firma")
    End Function
    ''' <summary>
    ''' OpenBalance, Extra and GenAtt conditions are all on tblDataAttributes and differ only by
    ''' column.
    ''' </summary>
    Public Function SearchOpenBal(ByVal Name As String) As DataView
        Return Search(Name, "tblDataAttributes", "OpenBalance")
    End Function
    Public Function SearchExtra(ByVal Name As String) As DataView
        Return Search(Name, "tblDataAttributes", "Extra")
    End Function
    Public Function SearchGenAtt(ByVal Name As String) As DataView
        Return Search(Name, "tblDataAttributes", "GenAtt")
    End Function
#End Region

    ''' <summary>
    ''' Deletes the data rows (by ID_Data, from every data table) that meet all the conditions of the
    ''' set, in one transaction. Rows of one field with "=" are alternatives; other operators must all
    ''' hold. A value "IS NULL" tests for an empty field. 0 on success; a set with no condition deletes
    ''' nothing and gives 1.
    ''' </summary>
    Public Function DeleteData(ByVal Name As String) As Long
        Try
            ' Conditions are read again from the database, not from DsDeleteSettings1, so unsaved
            ' edits in the form play no part.
            Dim details As New DataTable
            ' This one command collects every parameter that Compare adds while the SQL is built
            ' and then runs that SQL. Because of that, the parameter names @p0, @p1, ... stay
            ' unique across all conditions.
            Dim cmd As New SqlCommand
            Using con As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                con.Open()
                Using da As New SqlDataAdapter("SELECT * FROM tblDeleteDataDetails WHERE Name = @Name", con)
                    da.SelectCommand.Parameters.AddWithValue("@Name", Name)
                    da.Fill(details)
                End Using
                Dim where As New List(Of String)
                ' Conditions are grouped by destination table and column plus source table and
                ' column. For example, two rows on tblDataDates.Dates form one group, and each
                ' group becomes one ID_Data IN (...) term.
                For Each field In details.Rows.Cast(Of DataRow).GroupBy(Function(r) r("tblNameDestination") & "." & r("ColumNameDestination") & "." & r("TblName") & "." & r("ColumName"))
                    Dim tests As New List(Of String)
                    For Each r As DataRow In field
                        tests.Add(Condition(r, cmd))
                    Next
                    Dim r0 As DataRow = field.First
                    ' The joiner comes from the group's first row only, whatever the other rows
                    ' hold. With Prefix1 "=" it gives ([Dates] = @p0 OR [Dates] = @p1); with any
                    ' other operator it gives ([Dates] >= @p0 AND [Dates] < @p1).
                    Dim joined As String = "(" & String.Join(If(CStr(r0("Prefix1")) = "=", " OR ", " AND "), tests) & ")"
                    ' A field of a lookup table selects the data rows through the destination column.
                    If CStr(r0("TblName")) <> CStr(r0("tblNameDestination")) Then
                        ' With destination column X and lookup table L this reads [X] IN (SELECT
                        ' [X] FROM [L] WHERE (...)), so the tests run on the lookup table's
                        ' column.
                        joined = Q(r0("ColumNameDestination")) & " IN (SELECT " & Q(r0("ColumNameDestination")) & " FROM " & Q(r0("TblName")) & " WHERE " & joined & ")"
                    End If
                    ' Every term yields a set of ID_Data values, and the terms are joined with AND
                    ' below, so a data row must match every field group.
                    where.Add("ID_Data IN (SELECT ID_Data FROM " & Q(r0("tblNameDestination")) & " WHERE " & joined & ")")
                Next
                ' No terms means the set has no saved conditions or does not exist; the WHERE
                ' clause would otherwise be empty.
                If where.Count = 0 Then
                    RaiseEvent MsgToForm(LANG.Language.ModLang.TXT("No conditions in", Nothing) & " " & Name)
                    Return 1
                End If
                ' The matching IDs are fixed in #Del before any delete runs. Deleting from
                ' tblDataNumeric or tblDataDates therefore cannot change which IDs the conditions
                ' on those tables select. The temp table exists only on this connection.
                Dim sql As New System.Text.StringBuilder("CREATE TABLE #Del (ID_Data int);" & vbCrLf)
                ' IDs are drawn from tblDataAttributes, so a data row is deleted only if it has an
                ' attributes row.
                sql.AppendLine("INSERT INTO #Del SELECT ID_Data FROM tblDataAttributes WHERE " & String.Join(" AND ", where) & ";")
                For Each t As String In DataTables
                    sql.AppendLine("DELETE FROM " & t & " WHERE ID_Data IN (SELECT ID_Data FROM #Del);")
                Next
                sql.Append("DROP TABLE #Del;")
                RaiseEvent MsgToForm(LANG.Language.ModLang.TXT("delete", Nothing) & " : " & Name)
                ' The whole batch runs in one transaction. If any statement throws, Commit is
                ' skipped and disposing tr rolls back, so no table is left partly cleared.
                Using tr As SqlTransaction = con.BeginTransaction
                    cmd.Connection = con
                    cmd.Transaction = tr
                    cmd.CommandText = sql.ToString
                    cmd.CommandTimeout = 0
                    cmd.ExecuteNonQuery()
                    tr.Commit()
                End Using
            End Using
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>One condition row as SQL on its column, its values added to the command as parameters.</summary>
    Private Function Condition(ByVal r As DataRow, ByVal cmd As SqlCommand) As String
        ' Column names go through Q because names cannot be parameters.
        Dim col As String = Q(r("ColumName"))
        Dim test As String = Compare(col, r("Prefix1"), r("ID_Data1"), r("TypeData"), cmd)
        ' The second bound counts only when both Prefix2 and ID_Data2 are set. For example, >= 1
        ' and < 10 give ([col] >= @p0 AND [col] < @p1), and = A with = IS NULL gives ([col] = @p0
        ' OR [col] IS NULL).
        If Not IsDBNull(r("Prefix2")) AndAlso Not IsDBNull(r("ID_Data2")) Then
            ' A second bound "IS NULL" also takes the empty fields; any other second bound narrows a range.
            test = "(" & test & If(CStr(r("ID_Data2")) = "IS NULL", " OR ", " AND ") & Compare(col, r("Prefix2"), r("ID_Data2"), r("TypeData"), cmd) & ")"
        End If
        Return test
    End Function

    Private Function Compare(ByVal col As String, ByVal op As Object, ByVal value As Object, ByVal type As Object, ByVal cmd As SqlCommand) As String
        If Array.IndexOf(Operators, CStr(op)) < 0 Then Throw New ArgumentException("Operator " & CStr(op))
        ' The marker IS NULL becomes a null test with no parameter: with <> it gives IS NOT NULL,
        ' and with any other listed operator it gives IS NULL.
        If CStr(value) = "IS NULL" Then Return col & If(CStr(op) = "<>", " IS NOT NULL", " IS NULL")
        ' The name comes from the current parameter count, so names follow the order of calls:
        ' @p0, @p1, ...
        Dim p As String = "@p" & cmd.Parameters.Count
        ' Dates are converted on the client with CDate, which uses the current culture's date
        ' format. Other types are sent as the stored text and left to the server to convert.
        cmd.Parameters.AddWithValue(p, If(CInt(type) = DataTypes.eDate, CObj(CDate(value)), value))
        Return col & " " & CStr(op) & " " & p
    End Function

    ''' <summary>A table or column name from the settings, bracketed with each "]" doubled.</summary>
    Private Shared Function Q(ByVal name As Object) As String
        ' For example, a]b becomes [a]]b].
        Return "[" & CStr(name).Replace("]", "]]") & "]"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the dataset is held between calls; every connection is opened and closed within a
        ' method.
        DsDeleteSettings1.Dispose()
    End Sub
End Class

''' <summary>
''' The typed DataSet of DeleteSetts: the sets, their conditions, and the lookup tables and views
''' that frmDeleteSettings offers (with the columns that the code reads; LoadData adds the rest).
''' </summary>
Public Class DsDeleteSettings
    Inherits DataSet

    Public Sub New()
        DataSetName = "DsDeleteSettings"
        ' Keyed on Name, so two sets cannot share a name in the dataset.
        Dim names As DataTable = Add("tblDeleteData", "Name")
        names.PrimaryKey = {names.Columns("Name")}
        ' All these columns are strings, including ID_Data1 and ID_Data2, whatever TypeData says;
        ' Compare converts dates itself.
        Dim details As DataTable = Add("tblDeleteDataDetails", "Name", "TblName", "ColumName", "tblNameDestination", "ColumNameDestination", "ID_Data1", "Prefix1", "ID_Data2", "Prefix2")
        details.Columns.Add("TypeData", GetType(Integer))
        ' Added conditions get the IDs -1, -2, ..., which stay apart from loaded IDs as long as
        ' those are positive. The INSERT in SaveSettings replaces them with the server's values.
        With details.Columns.Add("ID", GetType(Integer))
            .AutoIncrement = True
            .AutoIncrementSeed = -1
            .AutoIncrementStep = -1
        End With
        details.PrimaryKey = {details.Columns("ID")}
        ' Renaming or removing a set carries over to its conditions.
        Relations.Add("SetDetails", names.Columns("Name"), details.Columns("Name"))
        ' Each lookup table starts with the one column the code reads. The table names match the
        ' tables and views that LoadData selects from.
        Add("tblDIDateTypes", "DateName")
        Add("tblDIFile", "Path")
        Add("tblNumCurNames", "CurName")
        Add("tblNumGroupNames", "GroupName")
        Add("tblIDXFirma", "Firma")
        Add("VWOpenBalance", "OpenBalance")
        Add("VWExtra", "Extra")
        Add("vwGenAtt", "GenAtt")
    End Sub

    ''' <summary>
    ''' Adds a table of string columns to the dataset and returns it for further setup.
    ''' </summary>
    Private Function Add(ByVal name As String, ParamArray columns() As String) As DataTable
        Dim t As DataTable = Tables.Add(name)
        For Each c As String In columns
            t.Columns.Add(c, GetType(String))
        Next
        Return t
    End Function

    ''' <summary>
    ''' These properties look the tables up by name, so they show whatever LoadData filled.
    ''' </summary>
    Public ReadOnly Property tblDeleteData As DataTable
        Get
            Return Tables("tblDeleteData")
        End Get
    End Property
    Public ReadOnly Property tblDeleteDataDetails As DataTable
        Get
            Return Tables("tblDeleteDataDetails")
        End Get
    End Property
    Public ReadOnly Property tblDIDateTypes As DataTable
        Get
            Return Tables("tblDIDateTypes")
        End Get
    End Property
    Public ReadOnly Property tblDIFile As DataTable
        Get
            Return Tables("tblDIFile")
        End Get
    End Property
    Public ReadOnly Property tblNumCurNames As DataTable
        Get
            Return Tables("tblNumCurNames")
        End Get
    End Property
    Public ReadOnly Property tblNumGroupNames As DataTable
        Get
            Return Tables("tblNumGroupNames")
        End Get
    End Property
    Public ReadOnly Property tblIDXFirma As DataTable
        Get
            Return Tables("tblIDXFirma")
        End Get
    End Property
    Public ReadOnly Property VWOpenBalance As DataTable
        Get
            Return Tables("VWOpenBalance")
        End Get
    End Property
    Public ReadOnly Property VWExtra As DataTable
        Get
            Return Tables("VWExtra")
        End Get
    End Property
    Public ReadOnly Property vwGenAtt As DataTable
        Get
            Return Tables("vwGenAtt")
        End Get
    End Property
End Class
