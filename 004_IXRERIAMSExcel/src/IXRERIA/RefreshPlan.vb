Imports IXRERIA.MSExcel
Imports System.Data.SqlClient
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg

Namespace Global.IXRERIA
''' <summary>
''' Keeps a plan of page names, each with destination and format settings, in the SQL Server table
''' tblRefreshPlan, and mirrors it in a typed dataset. LoadData makes sure the schema exists through
''' createTables, then fills the dataset through one data adapter. SaveSettings writes the dataset's
''' pending changes back inside one transaction. AddRows replaces the whole plan by loading it,
''' deleting every row, adding the given names and saving, while ListNames and CleanRows query and
''' empty the table directly. All members share one connection, opening it when needed and closing
''' it before they return, except createTables, which leaves closing to its caller.
''' </summary>
Public Class RefreshPlan
    Inherits Global.System.ComponentModel.Component

    'Required by the Component Designer
    Private components As Global.System.ComponentModel.IContainer

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New(ByVal container As Global.System.ComponentModel.IContainer)
        ' Chains to the parameterless constructor, so the designer setup and the run-time
        ' connection string are in place before the component joins the container.
        MyClass.New()
        If (Not (container) Is Nothing) Then
            ' Adding to the container means the component is disposed along with it.
            container.Add(Me)
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New()
        'This call is required by the component designer.
        InitializeComponent
        ' Replaces the connection string set in InitializeComponent.
        SqlConnection1.ConnectionString = Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Default)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try 
            ' Contained components are released only on an explicit Dispose, not from a finalizer;
            ' the Finally still disposes the base class if that step throws.
            If (disposing AndAlso (Not (components) Is Nothing)) Then
                components.Dispose
            End If
        Finally 
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitializeComponent()
        Dim resources As Global.System.ComponentModel.ComponentResourceManager = New Global.System.ComponentModel.ComponentResourceManager(GetType(RefreshPlan))
        Me.SqlConnection1 = New Global.System.Data.SqlClient.SqlConnection()
        Me.SqlCommand2 = New Global.System.Data.SqlClient.SqlCommand()
        Me.SqlCommand3 = New Global.System.Data.SqlClient.SqlCommand()
        Me.SqlRefreshPlan = New Global.System.Data.SqlClient.SqlDataAdapter()
        Me.SqlCommand1 = New Global.System.Data.SqlClient.SqlCommand()
        Me.SqlCommand4 = New Global.System.Data.SqlClient.SqlCommand()
        Me.DsRefreshPlan1 = New Global.IXRERIA.DsRefreshPlan()
        CType(Me.DsRefreshPlan1,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Persist Security Info=False;Initial Catalog=Melvotix-Edemo-SQL14;Trusted_connecti"& _ 
            "on=True;Data Source=sqlhost.example\MSSQL14EXP;App=Melvotix17;Pooling='True';Connect Timeou"& _ 
            "t=1200"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = false
        '
        'SqlCommand2
        '
        Me.SqlCommand2.CommandText = resources.GetString("SqlCommand2.CommandText")
        Me.SqlCommand2.Connection = Me.SqlConnection1
        Me.SqlCommand2.Parameters.AddRange(New Global.System.Data.SqlClient.SqlParameter() {New Global.System.Data.SqlClient.SqlParameter("@PageName", Global.System.Data.SqlDbType.NVarChar, 0, "PageName"), New Global.System.Data.SqlClient.SqlParameter("@FolderDestination", Global.System.Data.SqlDbType.NVarChar, 0, "FolderDestination"), New Global.System.Data.SqlClient.SqlParameter("@PageNameDestination", Global.System.Data.SqlDbType.NVarChar, 0, "PageNameDestination"), New Global.System.Data.SqlClient.SqlParameter("@CreateFlatFormat", Global.System.Data.SqlDbType.Bit, 0, "CreateFlatFormat"), New Global.System.Data.SqlClient.SqlParameter("@Margin", Global.System.Data.SqlDbType.TinyInt, 0, "Margin"), New Global.System.Data.SqlClient.SqlParameter("@Append", Global.System.Data.SqlDbType.Bit, 0, "Append")})
        '
        'SqlCommand3
        '
        Me.SqlCommand3.CommandText = "SELECT     PageName, FolderDestination, PageNameDestination, CreateFlatFormat, Ma"& _ 
            "rgin, Append"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM        tblRefreshPlan"
        Me.SqlCommand3.Connection = Me.SqlConnection1
        '
        'SqlRefreshPlan
        '
        Me.SqlRefreshPlan.DeleteCommand = Me.SqlCommand1
        Me.SqlRefreshPlan.InsertCommand = Me.SqlCommand2
        Me.SqlRefreshPlan.SelectCommand = Me.SqlCommand3
        Me.SqlRefreshPlan.TableMappings.AddRange(New Global.System.Data.Common.DataTableMapping() {New Global.System.Data.Common.DataTableMapping("Table", "tblRefreshPlan", New Global.System.Data.Common.DataColumnMapping() {New Global.System.Data.Common.DataColumnMapping("PageName", "PageName"), New Global.System.Data.Common.DataColumnMapping("FolderDestination", "FolderDestination"), New Global.System.Data.Common.DataColumnMapping("PageNameDestination", "PageNameDestination"), New Global.System.Data.Common.DataColumnMapping("CreateFlatFormat", "CreateFlatFormat"), New Global.System.Data.Common.DataColumnMapping("Margin", "Margin"), New Global.System.Data.Common.DataColumnMapping("Append", "Append")})})
        Me.SqlRefreshPlan.UpdateCommand = Me.SqlCommand4
        '
        'SqlCommand1
        '
        Me.SqlCommand1.CommandText = resources.GetString("SqlCommand1.CommandText")
        Me.SqlCommand1.Connection = Me.SqlConnection1
        Me.SqlCommand1.Parameters.AddRange(New Global.System.Data.SqlClient.SqlParameter() {New Global.System.Data.SqlClient.SqlParameter("@Original_PageName", Global.System.Data.SqlDbType.NVarChar, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "PageName", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_FolderDestination", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "FolderDestination", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_FolderDestination", Global.System.Data.SqlDbType.NVarChar, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "FolderDestination", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_PageNameDestination", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "PageNameDestination", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_PageNameDestination", Global.System.Data.SqlDbType.NVarChar, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "PageNameDestination", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_CreateFlatFormat", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "CreateFlatFormat", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_CreateFlatFormat", Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "CreateFlatFormat", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_Margin", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "Margin", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_Margin", Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "Margin", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_Append", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "Append", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_Append", Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "Append", Global.System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlCommand4
        '
        Me.SqlCommand4.CommandText = resources.GetString("SqlCommand4.CommandText")
        Me.SqlCommand4.Connection = Me.SqlConnection1
        Me.SqlCommand4.Parameters.AddRange(New Global.System.Data.SqlClient.SqlParameter() {New Global.System.Data.SqlClient.SqlParameter("@PageName", Global.System.Data.SqlDbType.NVarChar, 0, "PageName"), New Global.System.Data.SqlClient.SqlParameter("@FolderDestination", Global.System.Data.SqlDbType.NVarChar, 0, "FolderDestination"), New Global.System.Data.SqlClient.SqlParameter("@PageNameDestination", Global.System.Data.SqlDbType.NVarChar, 0, "PageNameDestination"), New Global.System.Data.SqlClient.SqlParameter("@CreateFlatFormat", Global.System.Data.SqlDbType.Bit, 0, "CreateFlatFormat"), New Global.System.Data.SqlClient.SqlParameter("@Margin", Global.System.Data.SqlDbType.TinyInt, 0, "Margin"), New Global.System.Data.SqlClient.SqlParameter("@Append", Global.System.Data.SqlDbType.Bit, 0, "Append"), New Global.System.Data.SqlClient.SqlParameter("@Original_PageName", Global.System.Data.SqlDbType.NVarChar, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "PageName", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_FolderDestination", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "FolderDestination", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_FolderDestination", Global.System.Data.SqlDbType.NVarChar, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "FolderDestination", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_PageNameDestination", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "PageNameDestination", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_PageNameDestination", Global.System.Data.SqlDbType.NVarChar, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "PageNameDestination", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_CreateFlatFormat", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "CreateFlatFormat", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_CreateFlatFormat", Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "CreateFlatFormat", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_Margin", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "Margin", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_Margin", Global.System.Data.SqlDbType.TinyInt, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "Margin", Global.System.Data.DataRowVersion.Original, Nothing), New Global.System.Data.SqlClient.SqlParameter("@IsNull_Append", Global.System.Data.SqlDbType.Int, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "Append", Global.System.Data.DataRowVersion.Original, true, Nothing, "", "", ""), New Global.System.Data.SqlClient.SqlParameter("@Original_Append", Global.System.Data.SqlDbType.Bit, 0, Global.System.Data.ParameterDirection.Input, false, CType(0,Byte), CType(0,Byte), "Append", Global.System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsRefreshPlan1
        '
        Me.DsRefreshPlan1.DataSetName = "DsRefreshPlan"
        Me.DsRefreshPlan1.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        CType(Me.DsRefreshPlan1,System.ComponentModel.ISupportInitialize).EndInit
        
    End Sub
    ''' <summary>
    ''' The one connection that every command and the schema setup share; its designer string is
    ''' overwritten in New and again in LoadData.
    ''' </summary>
    Private WithEvents SqlConnection1 As Global.System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlCommand2 As Global.System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand3 As Global.System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Maps the dataset table tblRefreshPlan to the database table of the same name; inserts,
    ''' updates and deletes run through SqlCommand2, SqlCommand4 and SqlCommand1.
    ''' </summary>
    Private WithEvents SqlRefreshPlan As Global.System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlCommand1 As Global.System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand4 As Global.System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the plan rows between LoadData and SaveSettings; the two methods exchange data only
    ''' through it.
    ''' </summary>
    Friend WithEvents DsRefreshPlan1 As Global.IXRERIA.DsRefreshPlan

    ''' <summary>
    ''' Reloads the plan from the database and discards any unsaved edits in the dataset. Errors are
    ''' shown and swallowed, so after a failure the dataset may hold no rows and the caller is not
    ''' told.
    ''' </summary>
    Sub LoadData()
        Try
            Try
                ' The connection string is read again on every load, so the designer value is
                ' never used at run time.
                SqlConnection1.ConnectionString = Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Default)
                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

                ' The table must exist before Fill runs; on a new database the Fill would fail
                ' without this.
                createTables(SqlConnection1)
                ' Points the adapter's commands at the shared connection before Fill uses them.
                SqlRefreshPlan.SelectCommand.Connection = SqlConnection1
                SqlRefreshPlan.DeleteCommand.Connection = SqlConnection1
                SqlRefreshPlan.UpdateCommand.Connection = SqlConnection1

                ' Cleared first so that rows removed from the database do not linger from an
                ' earlier load.
                DsRefreshPlan1.tblRefreshPlan.Clear()
                SqlRefreshPlan.Fill(DsRefreshPlan1)
            Catch exp As Exception
                Msg.MsgLogBox.MsgBox(exp, False)
            Finally
                ' Closed here so each load leaves no connection open.
                If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the dataset's pending changes in one transaction, which commits only if every Update
    ''' call succeeds. A DBConcurrencyException is rolled back and shown without being thrown; any
    ''' other error is rolled back and rethrown to the caller.
    ''' </summary>
    Public Sub SaveSettings(Optional isHeader As Boolean = False)
        Dim TR As SqlTransaction = Nothing
        Try
            If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
            TR = SqlConnection1.BeginTransaction
            ' With this off, rows keep their Added, Modified or Deleted state through all three
            ' Update calls, so each Select still finds its rows. On a rollback the edits stay
            ' pending, because AcceptChanges below is skipped.
            SqlRefreshPlan.AcceptChangesDuringUpdate = False
            SqlRefreshPlan.InsertCommand.Transaction = TR
            SqlRefreshPlan.UpdateCommand.Transaction = TR
            SqlRefreshPlan.DeleteCommand.Transaction = TR
            ' Deleted rows go first so a PageName removed and added again in the same save frees
            ' its primary key before the insert. Added rows follow, then modified rows.
            SqlRefreshPlan.Update(DsRefreshPlan1.tblRefreshPlan.Select("", "", DataViewRowState.Deleted))
            SqlRefreshPlan.Update(DsRefreshPlan1.tblRefreshPlan.Select("", "", DataViewRowState.Added))
            SqlRefreshPlan.Update(DsRefreshPlan1.tblRefreshPlan.Select("", "", DataViewRowState.ModifiedCurrent))
            ' Marks every row unchanged so the next save does not send the same changes again.
            DsRefreshPlan1.AcceptChanges()
        Catch exp As DBConcurrencyException
            If Not TR Is Nothing Then
                TR.Rollback()
                TR = Nothing
            End If
            MsgLogBox.MsgBox(exp.ToString)
        Catch ex As Exception
            If Not TR Is Nothing Then
                TR.Rollback()
                ' Cleared so the Finally block does not commit a transaction that was already
                ' rolled back.
                TR = Nothing
            End If
            Throw ex
        Finally
            ' TR is still set here only when no exception occurred, so this is the commit of a
            ' successful save.
            If Not TR Is Nothing Then
                TR.Commit()
                TR = Nothing
            End If
            ' Closed unconditionally, so even a connection the caller had already opened is closed
            ' after a save.
            SqlConnection1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True whenever SaveSettings returns, including after it has shown and swallowed a
    ''' concurrency failure. Returns False when building the rows or the save throws; a Nothing Arr,
    ''' for example, fails in the For Each and gives False.
    ''' </summary>
    Public Function AddRows(ByVal Arr As Array) As Boolean
        Dim Row As DsRefreshPlan.tblRefreshPlanRow
        Try
            ' Every stored row is marked deleted and saved with the new names in one transaction,
            ' so the list replaces the stored plan rather than adding to it.
            LoadData()
            ' Select() returns a separate array of rows, so deleting rows while looping does not
            ' disturb the loop.
            For Each oldRow As DataRow In DsRefreshPlan1.tblRefreshPlan.Select()
                oldRow.Delete()
            Next
            With DsRefreshPlan1.tblRefreshPlan
                .BeginInit()
                ' Each element must convert to String. PageName is the table's primary key, so a
                ' name repeated in Arr fails on insert, the error is shown and False is returned.
                For Each pageName As String In Arr
                    ' Only PageName is set here; the other columns keep whatever default the
                    ' dataset table gives them.
                    Row = DsRefreshPlan1.tblRefreshPlan.NewRow
                    Row.PageName = pageName
                    DsRefreshPlan1.tblRefreshPlan.AddtblRefreshPlanRow(Row)
                Next
                .EndInit()
                ' Because deletions are saved before inserts, a name that is already in the stored
                ' plan can appear in Arr again.
                SaveSettings(False)
            End With
            Return True

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Return False
        Finally
            Row = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads names from the database, not the dataset, so unsaved rows are not listed.
    ''' </summary>
    Public Function ListNames() As Array
        ' Names come back in whatever order the server returns them, because the query has no
        ' ORDER BY.
        Dim pageNames() As String = Nothing
        ' Returns Nothing without querying when the dataset holds no rows, and also when the query
        ' returns no rows.
        If DsRefreshPlan1.tblRefreshPlan.Rows.Count() > 0 Then
            Dim Reader As SqlClient.SqlDataReader
            Dim cm As New SqlClient.SqlCommand
            Try

                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

                With cm
                    .Connection = SqlConnection1
                    .CommandType = CommandType.Text
                    .CommandText = "SELECT PageName from tblRefreshPlan "
                    Reader = .ExecuteReader()
                End With
                Do While Reader.Read
                    If pageNames Is Nothing Then
                        ReDim pageNames(0)
                    Else
                        ' The array grows by one element for each row read; three rows give bounds
                        ' 0 to 2.
                        ReDim Preserve pageNames(UBound(pageNames) + 1)
                    End If
                    ' GetValue returns an Object, which is converted to String on assignment.
                    pageNames(UBound(pageNames)) = Reader.GetValue(0)
                Loop

            Catch ex As Exception
                ' After an error, the names read so far are still returned.
                MsgLogBox.MsgBox(ex.Message)
            Finally
                cm.Dispose()
                If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            End Try
        End If
        Return pageNames
    End Function
    ''' <summary>
    ''' Deletes every stored row directly in the database and leaves the dataset untouched, so
    ''' DsRefreshPlan1 still lists the old rows until LoadData runs again.
    ''' </summary>
    Sub CleanRows()
        Dim Reader As SqlClient.SqlDataReader
        Dim cm As New SqlClient.SqlCommand
        Try

            If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

            With cm
                .Connection = SqlConnection1
                .CommandType = CommandType.Text
                ' Runs outside any transaction and reports errors without throwing, so callers
                ' carry on after a failed delete.
                .CommandText = "Delete from tblRefreshPlan "
                Reader = .ExecuteReader()
            End With

        Catch ex As Exception
            MsgLogBox.MsgBox(ex.Message)
        Finally
            cm.Dispose()
            If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Opens cn if needed but does not close it; the caller owns the connection.
    ''' </summary>
    Public Sub createTables(cn As SqlConnection)
        ' Declared outside the Try so the Finally can close a reader that is left open when a step
        ' throws.
        Dim Reader As SqlClient.SqlDataReader = Nothing
        ' Steps run in order: create tblRefreshPlan, then for each of NotKey, GL2 and GroupingBy,
        ' add the column to tblCrCDestination and set its NULLs to 0. A failure at any step skips
        ' the remaining steps.
        Try
            Dim cm As New SqlClient.SqlCommand
            If cn.State <> ConnectionState.Open Then cn.Open()

            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript()
                Reader = .ExecuteReader()
            End With
            ' Each reader is closed before the next command runs because the connection holds only
            ' one open reader at a time.
            Reader.Read()
            Reader.Close()

            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript2()
                Reader = .ExecuteReader()
            End With
            Reader.Read()
            Reader.Close()
            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                ' Adding a nullable column with a default leaves existing rows NULL, so this sets
                ' them to 0. It must run after getScript2 has added the column.
                .CommandText = " update [dbo].[tblCrCDestination] set [NotKey] = 0  where(NotKey Is NULL) "
                Reader = .ExecuteReader()
            End With
            Reader.Read()
            Reader.Close()

            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript3()
                Reader = .ExecuteReader()
            End With
            Reader.Read()
            Reader.Close()

            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                ' Like the NotKey update, this must run after getScript3 has added GL2.
                .CommandText = " update [dbo].[tblCrCDestination] set [GL2] = 0  where(GL2 Is NULL) "
                Reader = .ExecuteReader()
            End With
            Reader.Read()
            Reader.Close()

            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript4()
                Reader = .ExecuteReader()
            End With
            Reader.Read()
            Reader.Close()

            With cm
                .Connection = cn
                .CommandType = CommandType.Text
                ' Must run after getScript4 has added GroupingBy.
                .CommandText = " update [dbo].[tblCrCDestination] set [GroupingBy] = 0  where(GroupingBy Is NULL) "
                Reader = .ExecuteReader()
            End With
            Reader.Read()
            Reader.Close()
        Catch ex As Exception
            ' The message is shown but not thrown, so LoadData goes on to Fill with the schema
            ' possibly incomplete.
            MsgLogBox.MsgBox(ex.Message)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try
    End Sub
    Private Function getScript2() As String
        ' Runs only when the column is missing, so calling it on every load is harmless.
        Return " IF not  EXISTS(  SELECT * FROM sys.columns   WHERE Name      = N'NotKey'   AND Object_ID = Object_ID(N'tblCrCDestination'))  BEGIN  ALTER TABLE [dbo].[tblCrCDestination]  ADD [NotKey] [bit] NULL DEFAULT ((0))  END "
    End Function
    ''' <summary>
    ''' Adds GL2 to tblCrCDestination behind the same existence check as getScript2; createTables
    ''' runs it after the NotKey steps.
    ''' </summary>
    Private Function getScript3() As String
        Return " IF not  EXISTS(  SELECT * FROM sys.columns   WHERE Name      = N'GL2'   AND Object_ID = Object_ID(N'tblCrCDestination'))  BEGIN  ALTER TABLE [dbo].[tblCrCDestination]  ADD [GL2] [bit] NULL DEFAULT ((0))  END "
    End Function
    ''' <summary>
    ''' Adds GroupingBy the same way; createTables runs it last, just before the GroupingBy NULL
    ''' update.
    ''' </summary>
    Private Function getScript4() As String
        Return " IF not  EXISTS(  SELECT * FROM sys.columns   WHERE Name      = N'GroupingBy'   AND Object_ID = Object_ID(N'tblCrCDestination'))  BEGIN  ALTER TABLE [dbo].[tblCrCDestination]  ADD [GroupingBy] [bit] NULL DEFAULT ((0))  END "
    End Function
    ''' <summary>
    ''' The pieces end in spaces or tabs so they do not run together when joined. PageName is
    ''' nvarchar(50) and the clustered primary key, so a name longer than 50 characters is rejected
    ''' on insert.
    ''' </summary>
    Private Function getScript() As String
        ' Creates tblRefreshPlan only when it is missing; an existing table is left unchanged.
        ' Margin is tinyint, so only values from 0 to 255 fit.
        Return " SET ANSI_NULLS ON SET QUOTED_IDENTIFIER ON  IF not EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.TABLES  WHERE TABLE_TYPE='BASE TABLE'  AND TABLE_NAME='tblRefreshPlan')  " +
      " begin " +
     " CREATE TABLE [dbo].[tblRefreshPlan]( " + vbTab +
      "[PageName] [nvarchar](50) NOT NULL,  " + vbTab +
      "[FolderDestination] [nvarchar](250) NULL,  " + vbTab +
       "[PageNameDestination] [nvarchar](50) NULL,  " + vbTab +
       "[CreateFlatFormat] [bit] NULL,  " + vbTab +
       "[Margin] [tinyint] NULL,  " + vbTab +
       "[Append] [bit] NULL,    CONSTRAINT [PK_tblRefreshPlan] PRIMARY KEY CLUSTERED    ( " +
            " " + vbTab + "[PageName] ASC   )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]   " +
           ") ON [PRIMARY] " +
           " End ;"
    End Function
End Class
End Namespace
