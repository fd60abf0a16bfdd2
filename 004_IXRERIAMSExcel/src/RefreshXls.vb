' Keeps named sets of Excel workbook and worksheet entries in the SQL Server table
' tblRefreshXlWSheetDetails, and refreshes those workbooks through OpenExcel. LoadData fills the
' typed dataset DsRefreshXls1, first adding the RefreshSQL and TrustedRefresh columns if the table
' lacks them. The editing methods change rows in that dataset and then call SaveSettings, which
' writes them back inside one transaction. ListNames and FileNamesInSet read straight from the
' database, but only once LoadData has put rows in the dataset, so LoadData must come first.
' RefreshData reloads the data, works through each file of a set, and passes progress text from
' OpenExcel on through the RefreshInfo event; every method shares SqlConnection1 and shows errors
' with MsgBox.
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Logs.fMsgBox
Imports System.Data.SqlClient
Imports IXRERIA.LANG.Language
Imports IXRERIA.Melvotix.Registration

Public Class RefreshXls
    Inherits System.ComponentModel.Component
    ''' <summary>
    ''' Set only while RefreshData runs; its StrInfo text is passed on through RefreshInfo by
    ''' clExcel_StrInfo.
    ''' </summary>
    Private WithEvents clExcel As OpenExcel
    ''' <summary>
    ''' Raised with each progress text from OpenExcel during RefreshData, and with the full
    ''' exception text of a file whose refresh fails.
    ''' </summary>
    Public Event RefreshInfo(ByVal strInfo As String)
#Region " Commponent contructor "
    ''' <summary>
    ''' Runs the parameterless constructor first so the connection is ready, then adds the component
    ''' to the container so it is disposed along with it.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        'Required for Win Forms Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()
        ' Replaces the connection string set in InitializeComponent; it has to come after that
        ' call or the designer value would be used.
        SqlConnection1.ConnectionString = SqlConstr
        'Add any initialization after the InitializeComponent() call
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Private WithEvents SqlConnection1 As SqlClient.SqlConnection
    ''' <summary>
    ''' Maps the select result onto tblRefreshXlWSheetDetails for six columns; its update and delete
    ''' commands carry the original value of each of those columns as parameters.
    ''' </summary>
    Private WithEvents SqlDataXWsheet As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As SqlClient.SqlCommand
    Public WithEvents DsRefreshXls1 As DsRefreshXls
    Friend WithEvents SqlDeleteCommand1 As SqlClient.SqlCommand

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RefreshXls))
        Me.SqlConnection1 = New SqlClient.SqlConnection
        Me.SqlDataXWsheet = New SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.DsRefreshXls1 = New DsRefreshXls
        CType(Me.DsRefreshXls1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=sqlhost.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlDataXWsheet
        '
        Me.SqlDataXWsheet.DeleteCommand = Me.SqlDeleteCommand1
        Me.SqlDataXWsheet.InsertCommand = Me.SqlInsertCommand1
        Me.SqlDataXWsheet.SelectCommand = Me.SqlSelectCommand1
        Me.SqlDataXWsheet.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblRefreshXlWSheetDetails", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Name", "Name"), New System.Data.Common.DataColumnMapping("XlFile", "XlFile"), New System.Data.Common.DataColumnMapping("WSheet", "WSheet"), New System.Data.Common.DataColumnMapping("RefreshFunction", "RefreshFunction"), New System.Data.Common.DataColumnMapping("RefreshAllPivot", "RefreshAllPivot"), New System.Data.Common.DataColumnMapping("RefreshLiks", "RefreshLiks")})})
        Me.SqlDataXWsheet.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_XlFile", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "XlFile", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_WSheet", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WSheet", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RefreshFunction", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RefreshFunction", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RefreshAllPivot", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RefreshAllPivot", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RefreshLiks", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RefreshLiks", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@XlFile", System.Data.SqlDbType.NVarChar, 0, "XlFile"), New System.Data.SqlClient.SqlParameter("@WSheet", System.Data.SqlDbType.NVarChar, 0, "WSheet"), New System.Data.SqlClient.SqlParameter("@RefreshFunction", System.Data.SqlDbType.Bit, 0, "RefreshFunction"), New System.Data.SqlClient.SqlParameter("@RefreshAllPivot", System.Data.SqlDbType.Bit, 0, "RefreshAllPivot"), New System.Data.SqlClient.SqlParameter("@RefreshLiks", System.Data.SqlDbType.Bit, 0, "RefreshLiks")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT Name, XlFile, WSheet, RefreshFunction, RefreshAllPivot, RefreshLiks FROM " & _
            "tblRefreshXlWSheetDetails"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@XlFile", System.Data.SqlDbType.NVarChar, 0, "XlFile"), New System.Data.SqlClient.SqlParameter("@WSheet", System.Data.SqlDbType.NVarChar, 0, "WSheet"), New System.Data.SqlClient.SqlParameter("@RefreshFunction", System.Data.SqlDbType.Bit, 0, "RefreshFunction"), New System.Data.SqlClient.SqlParameter("@RefreshAllPivot", System.Data.SqlDbType.Bit, 0, "RefreshAllPivot"), New System.Data.SqlClient.SqlParameter("@RefreshLiks", System.Data.SqlDbType.Bit, 0, "RefreshLiks"), New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_XlFile", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "XlFile", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_WSheet", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WSheet", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RefreshFunction", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RefreshFunction", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RefreshAllPivot", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RefreshAllPivot", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RefreshLiks", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RefreshLiks", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsRefreshXls1
        '
        Me.DsRefreshXls1.DataSetName = "DsRefreshXls"
        Me.DsRefreshXls1.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DsRefreshXls1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        CType(Me.DsRefreshXls1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    '-----------------------------------------------------------------------------
    ' LoadData
    '-----------------------------------------------------------------------------
    Public Sub LoadData()

        ' The outer Try catches anything thrown from the inner catch or finally, such as a failing
        ' close, so LoadData itself never throws.
        Try

            Try


                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

                Dim SqlQuery As Object
                ' COL_LENGTH gives NULL when the column does not exist, so a NULL result or a
                ' length under 1 means RefreshSQL must be added.
                SqlQuery = "select COL_LENGTH('tblRefreshXlWSheetDetails', 'RefreshSQL')"
                Dim SqlCmd As SqlCommand = New SqlCommand(SqlQuery, SqlConnection1)
                Dim SqlCmdReturnObj As Object = SqlCmd.ExecuteScalar()


                If IsNothing(SqlCmdReturnObj) OrElse IsDBNull(SqlCmdReturnObj) OrElse SqlCmdReturnObj < 1 Then
                    ' The column is added as NOT NULL with default 0, so every existing row reads
                    ' as False and the lookup functions below never get NULL from it.
                    SqlCmd.CommandText = "ALTER TABLE [dbo].[tblRefreshXlWSheetDetails] ADD [RefreshSQL] [bit] DEFAULT 0 NOT NULL"
                    SqlCmd.ExecuteNonQuery()
                End If


                SqlQuery = "select COL_LENGTH('tblRefreshXlWSheetDetails', 'TrustedRefresh')"
                SqlCmd = New SqlCommand(SqlQuery, SqlConnection1)
                SqlCmdReturnObj = SqlCmd.ExecuteScalar()


                If IsNothing(SqlCmdReturnObj) OrElse IsDBNull(SqlCmdReturnObj) OrElse SqlCmdReturnObj < 1 Then
                    SqlCmd.CommandText = "ALTER TABLE [dbo].[tblRefreshXlWSheetDetails] ADD [TrustedRefresh] [bit] DEFAULT 0 NOT NULL"
                    SqlCmd.ExecuteNonQuery()
                End If

                ' Fill runs only after both columns exist; it leaves an already open connection
                ' open, hence the explicit close that follows.
                SqlDataXWsheet.Fill(Me.DsRefreshXls1)

                SqlConnection1.Close()


            Catch ex As Exception
                MsgBox(ex, False)
            Finally
                ' Closes the connection when an error skipped the close above.
                If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the RefreshSQL value of the first row found for the name, Nothing when no row
    ''' matches, or 0 when the query fails, so callers must handle all three.
    ''' </summary>
    Friend Function GetIsRefreshSQL(ByVal name As String) As Object
        Dim ret As Object = 0
        Try

            If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
            Dim SqlQuery As Object = "select distinct RefreshSQL from tblRefreshXlWSheetDetails " _
                                    & " where Name = @Name"
            Dim SqlCmd As SqlCommand = New SqlCommand(SqlQuery, SqlConnection1)
            ' A Nothing name is sent as an empty string so the parameter always carries a value.
            SqlCmd.Parameters.AddWithValue("@Name", If(name, ""))
            ret = SqlCmd.ExecuteScalar()
            SqlConnection1.Close()

        Catch ex As Exception

            MsgBox(ex, False)

        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Same lookup as GetIsRefreshSQL, for the TrustedRefresh column, with the same three kinds of
    ''' result.
    ''' </summary>
    Friend Function GetIsTrustedRefresh(ByVal name As String) As Object
        Dim ret As Object = 0
        Try

            If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
            Dim SqlQuery As Object = "select distinct TrustedRefresh from tblRefreshXlWSheetDetails " _
                                    & " where Name = @Name"
            Dim SqlCmd As SqlCommand = New SqlCommand(SqlQuery, SqlConnection1)
            SqlCmd.Parameters.AddWithValue("@Name", If(name, ""))
            ret = SqlCmd.ExecuteScalar()
            SqlConnection1.Close()

        Catch ex As Exception

            MsgBox(ex, False)

        End Try
        Return ret
    End Function

    '-----------------------------------------------------------------------------
    ' SaveSettings
    '-----------------------------------------------------------------------------
    Public Function SaveSettings() As Long

        ' Returns 0 when there is nothing to save or the save succeeded, and 111 when an error
        ' reaches the middle catch; the outermost catch swallows anything else.
        Try
            Dim txSql As SqlClient.SqlTransaction = Nothing
            Try
                If DsRefreshXls1.HasChanges = False Then
                    Return 0
                End If

                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
                ' Exit Try jumps past the inner block to the finally at the end, so the function
                ' returns its default value of 0.
                If DsRefreshXls1.GetChanges Is Nothing Then Exit Try
                ' Constraints are off while the three batches run, so a state between batches
                ' raises no constraint errors; the finally turns them back on for every path.
                DsRefreshXls1.EnforceConstraints = False 'End relation for time of saving
                Try
                    txSql = SqlConnection1.BeginTransaction
                    ' Leaves row states unchanged during Update, so rows still count as Added,
                    ' Modified or Deleted until the transaction commits. AcceptChanges after the
                    ' commit then clears them.
                    SqlDataXWsheet.AcceptChangesDuringUpdate = False
                    SqlDataXWsheet.InsertCommand.Transaction = txSql
                    SqlDataXWsheet.UpdateCommand.Transaction = txSql
                    SqlDataXWsheet.DeleteCommand.Transaction = txSql
                    ' Inserts go first, then updates, then deletes, each as its own batch chosen
                    ' by DataViewRowState. For example, one added row and one edited row give one
                    ' INSERT and then one UPDATE within the same transaction.
                    SqlDataXWsheet.Update(DsRefreshXls1.tblRefreshXlWSheetDetails.Select("", "", DataViewRowState.Added))
                    SqlDataXWsheet.Update(DsRefreshXls1.tblRefreshXlWSheetDetails.Select("", "", DataViewRowState.ModifiedCurrent))
                    SqlDataXWsheet.Update(DsRefreshXls1.tblRefreshXlWSheetDetails.Select("", "", DataViewRowState.Deleted))
                    DsRefreshXls1.EnforceConstraints = True
                Catch exConc As DBConcurrencyException
                    If Not txSql Is Nothing Then
                        txSql.Rollback()
                        txSql = Nothing
                    End If
                    ' Concurrency failures keep the local edits, unlike the general catch below,
                    ' and are rethrown so that the middle catch returns 111.
                    MsgBox("DBConcurrencyException")
                    Throw
                Catch ex As Exception
                    If Not txSql Is Nothing Then
                        txSql.Rollback()
                        txSql = Nothing
                    End If
                    ' Any other failure discards all unsaved edits, returning the dataset to its
                    ' state after the last load or successful save.
                    DsRefreshXls1.RejectChanges()
                    MsgBox(ex, False)
                    Throw ex
                Finally

                    ' Both catches set txSql to Nothing after rolling back, so only the
                    ' success path reaches this commit.
                    If Not txSql Is Nothing Then
                        txSql.Commit()
                        txSql = Nothing
                        ' Rows are marked unchanged only after the commit, so a commit that throws
                        ' leaves them pending.
                        If DsRefreshXls1.HasChanges() Then DsRefreshXls1.AcceptChanges()
                    End If
                    If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
                    DsRefreshXls1.EnforceConstraints = True
                End Try

                Return 0
            Catch ex As Exception
                SaveSettings = 111
                MsgBox(ex, False)
            Finally
                If SqlConnection1.State = ConnectionState.Closed Then SqlConnection1.Close()
            End Try
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes the flag directly to the database without touching the dataset, so DsRefreshXls1
    ''' keeps the old value until the next LoadData.
    ''' </summary>
    Friend Sub UpdateIsRefreshSQL(ByVal name As String, ByVal status As Boolean)
        Try
            If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
            ' CInt(True) is -1 in VB, so True builds "set RefreshSQL=-1", which SQL Server stores
            ' in the bit column as 1; False builds 0.
            Dim SqlQuery As Object = "update tblRefreshXlWSheetDetails set RefreshSQL=" & CInt(status) _
                                    & " where Name = @Name"
            Dim SqlCmd As SqlCommand = New SqlCommand(SqlQuery, SqlConnection1)
            SqlCmd.Parameters.AddWithValue("@Name", If(name, ""))
            SqlCmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex, False)

        Finally
            If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Same direct write as UpdateIsRefreshSQL, for the TrustedRefresh column.
    ''' </summary>
    Friend Sub UpdateIsTrustedRefresh(ByVal name As String, ByVal status As Boolean)
        Try
            If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
            Dim SqlQuery As Object = "update tblRefreshXlWSheetDetails set TrustedRefresh=" & CInt(status) _
                                    & " where Name = @Name"
            Dim SqlCmd As SqlCommand = New SqlCommand(SqlQuery, SqlConnection1)
            SqlCmd.Parameters.AddWithValue("@Name", If(name, ""))
            SqlCmd.ExecuteNonQuery()

        Catch ex As Exception

            MsgBox(ex, False)

        Finally
            If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Replaces the entries for one name and file pair. The old rows are deleted and saved at once,
    ''' while the new rows stay pending in the dataset until the next SaveSettings.
    ''' </summary>
    Public Function AddRow(ByVal Name As String, ByVal File As String, ByVal WSheet As Array, Optional ByVal isAdvanced As Boolean = False) As Boolean
        Dim row As DataRow
        Dim rows() As DataRow

        Try
            With DsRefreshXls1.tblRefreshXlWSheetDetails
                Dim crit As String
                ' Single quotes are doubled so that a file path containing an apostrophe still
                ' gives a valid DataTable filter literal.
                crit = .NameColumn.ColumnName & " ='" & Replace(Name, "'", "''") & "'" & _
                       " AND " & _
                       .XlFileColumn.ColumnName & " ='" & Replace(File, "'", "''") & "'"
                rows = .Select(crit)

                Dim r As Integer

                If Not rows Is Nothing Then
                    For Each row In rows
                        row.Delete()
                    Next
                End If
                .EndInit()
                SaveSettings()
                .BeginInit()
                ' Advanced mode adds one row per worksheet with all three flags True. Otherwise
                ' only the first worksheet is added, with RefreshAllPivot True and the other two
                ' False, and the loop ends after it. An empty WSheet array adds nothing.
                For r = 0 To WSheet.Length - 1
                    If isAdvanced Then
                        .AddtblRefreshXlWSheetDetailsRow(Name, File, WSheet(r), True, True, True)
                    Else
                        .AddtblRefreshXlWSheetDetailsRow(Name, File, WSheet(r), False, True, False)
                        Exit For
                    End If
                Next
                .EndInit()
            End With
        Catch ex As Exception
            MsgBox(ex, False)
        Finally
            rows = Nothing
            row = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies every row of oldName under the new name, keeping file, sheet and the three flags,
    ''' then saves; if the new name already exists in the dataset, an exception is raised and the
    ''' catch shows its text.
    ''' </summary>
    Public Function copyRow(ByVal Name As String, ByVal oldName As String) As Boolean
        Dim row As DataRow
        Dim rows() As DataRow

        Try
            With DsRefreshXls1.tblRefreshXlWSheetDetails
                Dim crit As String
                crit = .NameColumn.ColumnName & " ='" & Replace(Name, "'", "''") & "'"
                rows = .Select(crit)
                If rows Is Nothing OrElse rows.Length > 0 Then
                    Throw New Exception("Name exists. Please select a new name")
                Else
                    crit = .NameColumn.ColumnName & " ='" & Replace(oldName, "'", "''") & "'"
                    rows = .Select(crit)
                    .BeginInit()
                    For Each row In rows
                        .AddtblRefreshXlWSheetDetailsRow(Name, row(.XlFileColumn), row(.WSheetColumn), row(.RefreshFunctionColumn), row(.RefreshAllPivotColumn), row(.RefreshLiksColumn))
                    Next
                    .EndInit()
                    SaveSettings()
                End If
            End With
        Catch ex As Exception
            MsgBox(ex, False)
        Finally
            rows = Nothing
            row = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads distinct names from the database rather than the dataset, but returns Nothing without
    ''' querying when the dataset holds no rows, so LoadData must run first; no matches also give
    ''' Nothing.
    ''' </summary>
    Public Function ListNames() As Array
        Dim names() As String = Nothing

        If DsRefreshXls1.tblRefreshXlWSheetDetails.Rows.Count > 0 Then

            Dim cmd As New SqlClient.SqlCommand
            Dim reader As SqlClient.SqlDataReader
            Try
                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

                With cmd
                    .Connection = SqlConnection1
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT DISTINCT Name  " & _
                                   "FROM  tblRefreshXlWSheetDetails"

                    reader = .ExecuteReader()

                    Do While reader.Read()
                        If names Is Nothing Then
                            ReDim names(0)
                        Else
                            ' The array grows by one element per row read, so three names give it
                            ' bounds 0 to 2.
                            ReDim Preserve names(UBound(names) + 1)
                        End If
                        names(UBound(names)) = CStr(reader.GetValue(0))
                    Loop

                End With

            Catch ex As Exception
                MsgBox(ex, False)
            Finally
                cmd.Dispose()
                If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            End Try

        End If

        Return names
    End Function

    ''' <summary>
    ''' Gives the distinct workbook paths stored for one name, under the same rules as ListNames:
    ''' Nothing when the dataset is empty or nothing matches.
    ''' </summary>
    Public Function FileNamesInSet(ByVal name As String) As Array
        Dim fileNames() As String = Nothing
        If DsRefreshXls1.tblRefreshXlWSheetDetails.Rows.Count > 0 Then

            Dim cmd As New SqlClient.SqlCommand
            Dim reader As SqlClient.SqlDataReader
            Try
                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

                With cmd
                    .Connection = SqlConnection1
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT DISTINCT XlFile  " & _
                                   "FROM  tblRefreshXlWSheetDetails " & _
                                   " WHERE Name = @Name"
                    .Parameters.AddWithValue("@Name", If(name, ""))

                    reader = .ExecuteReader()

                    Do While reader.Read()
                        If fileNames Is Nothing Then
                            ReDim fileNames(0)
                        Else
                            ' Grows the array by one element per row read, as in ListNames.
                            ReDim Preserve fileNames(UBound(fileNames) + 1)
                        End If
                        fileNames(UBound(fileNames)) = CStr(reader.GetValue(0))
                    Loop

                End With

            Catch ex As Exception
                MsgBox(ex, False)
            Finally
                cmd.Dispose()
                If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            End Try

        End If
        Return fileNames
    End Function


    ''' <summary>
    ''' Removes the grid row and returns; nothing is saved here.
    ''' </summary>
    Public Function Delete(ByVal r As Xceed.Grid.CellRow) As Boolean
        Try
            With DsRefreshXls1.tblRefreshXlWSheetDetails
                .BeginInit()
                r.Remove()
                .EndInit()
            End With
        Catch ex As Exception
            MsgBox(ex, False)
        Finally
            r = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes every dataset row of the name and saves; True is returned unless an exception
    ''' reaches this catch, since SaveSettings shows its own errors.
    ''' </summary>
    Public Function DeleteName(ByVal Name As String) As Boolean
        Dim row As DataRow
        Dim rows() As DataRow
        Try
            With DsRefreshXls1.tblRefreshXlWSheetDetails
                .BeginInit()
                Dim crit As String
                crit = .NameColumn.ColumnName & " ='" & Replace(Name, "'", "''") & "'"
                rows = .Select(crit)
                If Not rows Is Nothing Then
                    For Each row In rows
                        row.Delete()
                    Next
                End If
                .EndInit()
                SaveSettings()

                Return True

            End With
        Catch ex As Exception
            MsgBox(ex, False)
            Return False
        Finally
            rows = Nothing
            row = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Renames every dataset row of oldName and saves; when nothing matches, nothing changes and
    ''' True is still returned.
    ''' </summary>
    Public Function ReName(ByVal oldName As String, ByVal NewName As String) As Boolean
        Dim row As DataRow
        Dim rows() As DataRow
        Try
            With DsRefreshXls1.tblRefreshXlWSheetDetails
                .BeginInit()
                Dim crit As String
                crit = .NameColumn.ColumnName & " ='" & Replace(oldName, "'", "''") & "'"
                rows = .Select(crit)
                If Not rows Is Nothing Then
                    For Each row In rows
                        row.BeginEdit()
                        row.Item(.NameColumn.ColumnName) = NewName
                        row.EndEdit()
                    Next
                End If
                .EndInit()
                SaveSettings()
                Return True
            End With
        Catch ex As Exception
            MsgBox(ex, False)
            Return False
        Finally
            rows = Nothing
            row = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sets one flag on all rows of the name and file pair, then saves. linkMode True writes
    ''' RefreshLiks, and False writes RefreshFunction.
    ''' </summary>
    Public Sub ReValueFunction(ByVal Name As String, ByVal File As String, ByVal Value As Boolean, ByVal linkMode As Boolean)
        Dim row As DataRow
        Dim rows() As DataRow

        Try
            With DsRefreshXls1.tblRefreshXlWSheetDetails
                .BeginInit()
                Dim crit As String
                crit = .NameColumn.ColumnName & " ='" & Replace(Name, "'", "''") & "'" & _
                       " AND " & _
                       .XlFileColumn.ColumnName & " ='" & Replace(File, "'", "''") & "'"
                rows = .Select(crit)
                If Not rows Is Nothing Then
                    If linkMode Then
                        For Each row In rows
                            row.BeginEdit()
                            row.Item(.RefreshLiksColumn.ColumnName) = Value
                            row.EndEdit()
                        Next
                    Else
                        For Each row In rows
                            row.BeginEdit()
                            row.Item(.RefreshFunctionColumn.ColumnName) = Value
                            row.EndEdit()
                        Next
                    End If
                End If
                .EndInit()
                SaveSettings()
            End With
        Catch ex As Exception
            MsgBox(ex, False)
        Finally
            rows = Nothing
            row = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes every workbook of the named set and returns False if any file fails. The path of
    ''' each file whose result is False is appended to fList once; fList must not be Nothing.
    ''' </summary>
    Public Function RefreshData(ByVal Name As String, ByVal fList As List(Of String)) As Boolean
        Dim result As Boolean = True
        Dim resultList As New List(Of Boolean?)
        Dim fileName As String = ""
        ' LogSilent is forced to True for the run only when IsRecommendedAlarm holds, and the same
        ' test restores the saved value in the finally.
        Dim savedLogSilent As Object = LogSilent
        Try
            If MsgLogBox.IsRecommendedAlarm Then LogSilent = True
            clExcel = New OpenExcel
            ' Reloading first lets FileNamesInSet see the current database rows and gives the
            ' dataset the rows selected below.
            Me.LoadData()
            Dim fileNames As Array = Me.FileNamesInSet(Name)

            If fileNames Is Nothing Then
                result = False
                Throw New Exception(TXT("No files found to refresh in '") & Name & "'")
            End If

            With Me.DsRefreshXls1.tblRefreshXlWSheetDetails
                Dim u As Integer
                Dim strCriteria As String
                Dim rows() As DataRow
                For u = 0 To fileNames.Length - 1
                    fileName = CStr(fileNames(u))
                    Try
                        ' A missing file is thrown inside the per-file Try, so it counts as a
                        ' failure and the loop goes on to the next file.
                        If Not IO.File.Exists(CStr(fileNames(u))) Then
                            Throw New Exception(TXT("File: ") & fileNames(u) & TXT(" Not found"))
                        End If
                        strCriteria = .NameColumn.ColumnName & " = '" & Replace(Name, "'", "''") & "'"
                        strCriteria += " AND " & .XlFileColumn.ColumnName & " = '" & Replace(fileName, "'", "''") & "'"

                        rows = .Select(strCriteria)

                        ' Passes only the rows for this name and file to OpenExcel, and records
                        ' its result for this file.
                        resultList.Add(clExcel.RefreshSheets(rows))
                    Catch ex0 As Exception
                        resultList.Add(False)
                        clExcel_StrInfo(ex0.ToString)
                        MsgBox(ex0, False)
                    Finally
                        ' LastOrDefault takes the entry just added for this file. With a nullable
                        ' value, Not Nothing is Nothing and the If treats it as False, so only an
                        ' explicit False adds the file to fList.
                        Dim localRefreshSucceeded As Boolean? = resultList.LastOrDefault
                        If Not localRefreshSucceeded AndAlso Not fList.Contains(fileName) Then fList.Add(fileName)
                    End Try
                Next
            End With
            ' A single False entry is enough to make the whole refresh return False.
            If resultList.Any(Function(r As Boolean?) Not r) Then
                result = False
            End If
        Catch ex As Exception
            MsgBox(ex, False)
            ' Rethrown after being shown, so a set with no files, or any error outside the
            ' per-file loop, reaches the caller as an exception rather than a False result.
            Throw ex
        Finally
            If MsgLogBox.IsRecommendedAlarm Then LogSilent = savedLogSilent
            ' Detaches from this run's OpenExcel instance; the next call creates a new one.
            RemoveHandler clExcel.StrInfo, AddressOf clExcel_StrInfo
            clExcel = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Passes OpenExcel status text straight to listeners of RefreshInfo; RefreshData also calls it
    ''' directly with the exception text of failed files.
    ''' </summary>
    Private Sub clExcel_StrInfo(ByVal info As String) Handles clExcel.StrInfo
        RaiseEvent RefreshInfo(info)
    End Sub

End Class
