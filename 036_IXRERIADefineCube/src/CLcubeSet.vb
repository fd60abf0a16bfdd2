' Loads a typed settings DataSet (DsSetts) from SQL Server table by table, seeds empty lookup
' tables with fixed rows, prepares default rows for a named cube set, and writes local edits back
' to the database. CreateDataSet is the entry point. It fills DsSetts and leaves sdaCubSet
' assigned, and the save methods call it themselves when sdaCubSet is still Nothing. The Filter
' and Find methods add missing rows for a set and dimension into DsSetts and point DefaultView
' filters at them; some of them save at once through UpdateTbl. The save methods open a connection
' per call, build a fresh adapter and command builder for each table, and run all statements in
' one transaction. They return 0 on commit, 500 when the dataset is Nothing and 1000 after a
' rollback. The shared SetName is the current set for SetBalance and RenameDimension.
Imports System.Data.SqlClient
Imports IXRERIA.Melvotix

Public Class ClCubeSet
  ''' <summary>
  ''' Raised only before the first successful load, because CreateDataSet checks
  ''' DidPreviouslyConnect first.
  ''' </summary>
  Public Event ConnectionStatusChange(ByVal status As String)
  ''' <summary>
  ''' Carries the exception message; CreateDataSet raises it and then rethrows the same exception.
  ''' </summary>
  Public Event ConnectionFailure(ByVal reason As String)
  ''' <summary>
  ''' Raised only after a full load and seed pass, and always with True, since a failure leaves
  ''' CreateDataSet by the rethrow.
  ''' </summary>
  Public Event ConnectionCompleted(ByVal success As Boolean)

#Region "Fields"
  ''' <summary>
  ''' Shared, so every instance of the class sees and changes the same current set name.
  ''' </summary>
  Private Shared p_SetName As String
  ''' <summary>
  ''' CreateDataSet replaces this with a new empty DataSet on each call; findRecord reads its tables
  ''' by position.
  ''' </summary>
  Protected dsCubSet As DataSet
  Private CnString As String
  Private p_Dimension As String
  'list of tables
  Protected Const TBLCUBSETTINGS As String = "tblSetCreateCube"
  Protected Const TBLDIMENSIONS As String = "TblCrCDimensions"
  Protected Const tblDataDates = "tblSetDatesFields"
  Protected Const VwDATES As String = "VwDimDAtes"
  Protected Const TBLSETDESTINATION As String = "tblSetDestination"
  'server constants
  Public Const LOCALHOST As String = "localhost"
#End Region
  ''' <summary>
  ''' The typed dataset that nearly every method reads and changes; both constructors create it
  ''' empty, and CreateDataSet fills it.
  ''' </summary>
  Public DsSetts As DsSettings
  Dim dvFormat As DataView
  Private WithEvents dataTbl As DataTable
  Public ArrBalances As ArrayList
  ''' <summary>
  ''' Upper bound 4 gives five slots; findRecord uses only the bound, to visit tables 0 to 4.
  ''' </summary>
  Private arrTblNames(4) As String
  ''' <summary>
  ''' Set True after the first successful CreateDataSet so the status event is raised once per
  ''' instance.
  ''' </summary>
  Protected DidPreviouslyConnect As Boolean = False
  ''' <summary>
  ''' Adapter reused across methods. Each save replaces it with one built for the table being
  ''' written. While it is Nothing, the save methods call CreateDataSet before writing.
  ''' </summary>
  Private sdaCubSet As SqlDataAdapter

  Private sdaProducts As SqlDataAdapter

  Protected strConn As String
  ''' <summary>
  ''' Default values returned by sDataSource and ServerDb; no member of this class assigns these two
  ''' fields.
  ''' </summary>
  Protected p_ServerDataSource As String = LOCALHOST
  Protected p_ServerDataBase As String = "Hdemo"

#Region " Constructor "
  ''' <summary>
  ''' Leaves strConn Nothing, so ConnectionString must be assigned before any method that opens a
  ''' SqlConnection.
  ''' </summary>
  Public Sub New()

    MyBase.New()

    DsSetts = New DsSettings
  End Sub
  ''' <summary>
  ''' Keeps the connection string that every database method here passes to a new SqlConnection.
  ''' </summary>
  Public Sub New(ByVal StrConnection As String)

    MyBase.New()
    strConn = StrConnection
    DsSetts = New DsSettings
  End Sub
#End Region

#Region " Properties "
  Public ReadOnly Property ServerDb() As String
    Get
      Return p_ServerDataBase
    End Get
  End Property


  Public Property ConnectionString() As String

    Get
      Return strConn
    End Get

    Set(ByVal ConnectionString As String)
      strConn = ConnectionString
    End Set
  End Property

  Public ReadOnly Property sDataSource() As String
    Get
      Return p_ServerDataSource
    End Get
  End Property
#End Region
  Public Property Dimension() As String
    Get
      Return p_Dimension
    End Get
    Set(ByVal value As String)
      p_Dimension = value
    End Set
  End Property


  ''' <summary>
  ''' Backed by the shared field, so changing it on one instance changes the current set for all of
  ''' them.
  ''' </summary>
  Public Shared Property SetName() As String
    Get
      Return p_SetName
    End Get
    Set(ByVal value As String)
      p_SetName = value
    End Set
  End Property

  ''' <summary>
  ''' Fills every table of DsSetts except tbllistformat with SELECT * by its own table name, then
  ''' inserts fixed rows into eight lookup tables that came back empty. The While loop makes one
  ''' pass in practice: success clears bKeepTrying, and the Catch rethrows. Returns the same DsSetts
  ''' instance the class holds.
  ''' </summary>
  Public Function CreateDataSet() As DsSettings
    Dim bKeepTrying As Boolean = True

    ' Raise an event to indicate the connection is being tried, if this is
    ' the first time.
    If Not DidPreviouslyConnect Then
      RaiseEvent ConnectionStatusChange("Connecting to SQL Server")
    End If


    While bKeepTrying

      Try

        ' Create new DataAdapter
        Dim cnn As New SqlConnection(strConn)
        Dim strSelect As String
        Dim cmd As New SqlCommand
        Dim ds As DataSet
        Dim sqlCB As New SqlCommandBuilder
        ' Fill the dataset.
        dsCubSet = New DataSet()

        ' A child table can come before its parent (tblCrCAccountFields before tblCrcAccount), so
        ' the relations are checked once every table is filled.
        DsSetts.EnforceConstraints = False
        ' Both sides are upper-cased, so a table named with any casing of tbllistformat is matched
        ' and skipped.
        For Each myTbl As DataTable In DsSetts.Tables
          Select Case myTbl.TableName.ToUpper
            ' The empty Case is what leaves this table out of the load.
            Case "tbllistformat".ToUpper
            Case Else
              strSelect = "SELECT * FROM " & myTbl.TableName

              cmd = New SqlCommand(strSelect, cnn)
              cmd.CommandTimeout = Registration.TimeOutMedium
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)

              ' The connection is still closed here, so Fill opens it for this one query and
              ' closes it again.
              sdaCubSet.Fill(DsSetts, myTbl.TableName)
          End Select

        Next
        ' Turning constraints back on checks every relation across all the loaded tables at once
        ' and throws if the database rows break one.
        DsSetts.EnforceConstraints = True
        With DsSetts

          With .tblCrcGlobalSettings
            ' Count on DefaultView serves as the emptiness test; one row is seeded, with "00000"
            ' as the unassigned cost centre.
            If .DefaultView.Count = 0 Then
              Dim dr As DataRow
              dr = .NewRow
              dr("UnasignedCostCenter") = "00000"
              ' Adding the value array creates a separate new row, so dr itself stays detached.
              .Rows.Add(dr.ItemArray)

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              ' Only rows in the Added state go to the database, here as INSERTs built by the
              ' command builder; Update opens and closes the closed connection itself.
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Seeds ids 0 to 3, with the name in columns 1 and 2; for example, k = 2 gives the row
          ' (2, "MAX", "MAX").
          With .tblCrcTypeMeasures
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"SUM", "COUNT", "MAX", "MIN"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Two rows, ids 0 and 1, each using the same text for both name columns.
          With .tblCrCStrongName
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Strong Activity", "Strong Account"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' A single row with id 0 and the text "Original".
          With .tblCrCOrderBy
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Original"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Four rows, ids 0 to 3, in the order the array lists the name and number combinations.
          With .tblCrCMergeType
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Name", "Number", "Name Number", "Number Name"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Three rows, ids 0 to 2; the first text keeps its trailing space as stored.
          With .tblCrCIncomplete
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Break For new ", "Find and don't stop", "Don't find"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Four cube types with ids 0 to 3; Tabular gets id 3.
          With .tblCrCCubeType
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Pivot", "Function", "Reports", "Tabular"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Five conversion modes with ids 0 to 4, so "Foreign To Local" is id 4.
          With .tblCrCConvertion
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Nominal", "Inflation Correct", "Local To Foreign M", "Local To Foreign D", "Foreign To Local"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = arrNames(k)
                .Rows.Add(dr.ItemArray)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With
          ' Unlike the tables above, this adds dr itself and copies column 1 into column 2 from
          ' the row rather than from the array.
          With .tblCrCSourceType
            If .DefaultView.Count = 0 Then
              Dim arrNames() As String = {"Local Cube", "TAB-File"}
              For k As Integer = 0 To UBound(arrNames)
                Dim dr As DataRow
                dr = .NewRow
                dr(0) = k
                dr(1) = arrNames(k)
                dr(2) = dr(1)
                .Rows.Add(dr)
              Next

              strSelect = "SELECT * FROM " & .TableName
              cmd = New SqlCommand(strSelect, cnn)
              sdaCubSet = New SqlDataAdapter(cmd)
              sqlCB = New SqlCommandBuilder(sdaCubSet)
              DsSetts.EnforceConstraints = False
              sdaCubSet.Update(.Select("", "", DataViewRowState.Added))
              DsSetts.EnforceConstraints = True
            End If
          End With


        End With


        ' The connection was opened and closed by each Fill or Update, so this leaves it closed.
        cnn.Close()
        bKeepTrying = False
        ' Marks the first success so later calls skip the status event.
        DidPreviouslyConnect = True


      Catch ex As Exception
        RaiseEvent ConnectionFailure(ex.Message)
        ' The rethrow passes the original exception to the caller, so ConnectionCompleted is not
        ' raised on failure.
        Throw
      End Try

    End While

    RaiseEvent ConnectionCompleted(True)
    Return DsSetts

  End Function
  ''' <summary>
  ''' The getter returns the create-cube table of DsSetts; the setter discards the value it is
  ''' given.
  ''' </summary>
  Public Property GetCubeSettings() As DataTable
    Get
      Return DsSetts.tblCrCCreateCube
    End Get
    Set(ByVal Value As DataTable)
    End Set
  End Property

#Region " Methods "
  ''' <summary>
  ''' Writes the Added rows and then the ModifiedCurrent rows of every table in ds whose name passes
  ''' the prefix test, all in one transaction, and shows a message box either way. Deleted rows are
  ''' not sent by this method.
  ''' </summary>
  Public Function UpdateDataSet(ByVal ds As DataSet) As Long

    If ds Is Nothing Then
      Return 500

    Else


      Dim strSQL As String
      Dim cnn As New SqlConnection(strConn)
      Dim sqlCmd As New SqlCommand
      Dim sqlCB As New SqlCommandBuilder(sdaCubSet)
      Dim sqlTran As SqlTransaction
      ' Open and BeginTransaction run before the Try, so a failure to connect propagates to the
      ' caller instead of returning 1000.
      cnn.Open()
      sqlTran = cnn.BeginTransaction

      Try
        If sdaCubSet Is Nothing Then
          ' CreateDataSet reloads DsSetts on its own connections, outside this transaction.
          CreateDataSet()

        End If

        ds.EnforceConstraints = False

        For Each thisTable As DataTable In ds.Tables
          strSQL = "SELECT * FROM " & thisTable.TableName
          sqlCmd = New SqlCommand(strSQL, cnn)

          sdaCubSet = New SqlDataAdapter(sqlCmd)
          sqlCB = New SqlCommandBuilder(sdaCubSet)

          ' Keeps only tables whose first two characters sort before "Vw" in a case-insensitive
          ' text compare. For example, "tblCrCMeasures" gives "tb" < "Vw" and is saved, while
          ' "VwDimDAtes" compares equal and is skipped, as does any name from "Vw" upward.
          If StrComp(Left(thisTable.TableName, 2), "Vw", CompareMethod.Text) < 0 Then
            ' A command on a connection with an open local transaction must carry that
            ' transaction. The select command is set first because the builder uses it to read the
            ' table's schema when it generates the other commands.
            sdaCubSet.SelectCommand.Transaction = sqlTran
            sqlCB.GetUpdateCommand.Transaction = sqlTran
            sqlCB.GetInsertCommand.Transaction = sqlTran
            sqlCB.GetDeleteCommand.Transaction = sqlTran

            sdaCubSet.Update(thisTable.Select("", "", DataViewRowState.Added))
            ''Falls to DIM insert
            sdaCubSet.Update(thisTable.Select("", "", DataViewRowState.ModifiedCurrent))
          End If
        Next

        ' The commit covers every table written in the loop, so a failure in any table rolls them
        ' all back.
        sqlTran.Commit()
        ds.EnforceConstraints = True

        cnn.Close()

        ' A success dialog is shown on this path, while UpdateTbl reports only failures.
        MsgBox("Updated", MsgBoxStyle.OkOnly)
        Return 0

      Catch ex As Exception

        MsgBox(ex, MsgBoxStyle.OkOnly)
        ' Undoes all statements of the loop, then returns 1000 after the error has been shown.
        sqlTran.Rollback()
        cnn.Close()
        Return 1000

      Finally

        ' The Finally block runs after either Return has chosen the result, so the connection is
        ' disposed on every path that reached the Try.
        cnn.Dispose()
        cnn = Nothing

      End Try
    End If

  End Function

  ''' <summary>
  ''' Visits tables 0 to 4 of dsCubSet, points dataTbl at each one and stores StrFind as the shared
  ''' SetName. The function assigns no return value, so callers get 0, and any exception is shown in
  ''' a message box.
  ''' </summary>
  Public Function findRecord(ByVal StrFind As String) As Long
    Try

      For indxTBls As Integer = 0 To UBound(Me.arrTblNames)
        Me.dataTbl = dsCubSet.Tables(indxTBls)
        Me.dsCubSet.Tables(indxTBls).Select("SetName= '" & StrFind & "'", "setname")
        SetName = StrFind
      Next

    Catch ex As Exception
      MsgBox(ex, MsgBoxStyle.OkOnly)
    End Try
  End Function

  ''' <summary>
  ''' Same prefix test and single transaction as UpdateDataSet. When delMode is False it sends Added
  ''' and then ModifiedCurrent rows; when True it sends only Deleted rows. No dialog is shown on
  ''' success.
  ''' </summary>
  Public Function UpdateTbl(ByVal ds As DataSet, Optional ByVal delMode As Boolean = False) As Long

    If ds Is Nothing Then
      Return 500

    Else


      Dim strSQL As String
      Dim cnn As New SqlConnection(strConn)
      Dim sqlCmd As New SqlCommand
      Dim sqlCB As New SqlCommandBuilder(sdaCubSet)
      Dim sqlTran As SqlTransaction
      cnn.Open()
      sqlTran = cnn.BeginTransaction
      ' Constraints are relaxed for the whole save and restored on both the success path and the
      ' error path.
      ds.EnforceConstraints = False

      Try
        If sdaCubSet Is Nothing Then
          CreateDataSet()
        End If

        For Each thisTable As DataTable In ds.Tables
          strSQL = "SELECT * FROM " & thisTable.TableName
          sqlCmd = New SqlCommand(strSQL, cnn)

          sdaCubSet = New SqlDataAdapter(sqlCmd)
          sqlCB = New SqlCommandBuilder(sdaCubSet)

          If StrComp(Left(thisTable.TableName, 2), "Vw", CompareMethod.Text) < 0 Then

            sdaCubSet.SelectCommand.Transaction = sqlTran
            sqlCB.GetUpdateCommand.Transaction = sqlTran
            sqlCB.GetInsertCommand.Transaction = sqlTran
            sqlCB.GetDeleteCommand.Transaction = sqlTran

            If delMode = False Then
              sdaCubSet.Update(thisTable.Select("", "", DataViewRowState.Added))
              ''Falls to DIM insert
              sdaCubSet.Update(thisTable.Select("", "", DataViewRowState.ModifiedCurrent))

            Else
              sdaCubSet.Update(thisTable.Select("", "", DataViewRowState.Deleted))

            End If
          End If
        Next
        sqlTran.Commit()
        ds.EnforceConstraints = True
        ' After the commit every row in ds is marked Unchanged, so a later save sends only edits
        ' made after this one.
        ds.AcceptChanges()
        cnn.Close()
        Return 0

      Catch ex As Exception

        MsgBox(ex, MsgBoxStyle.OkOnly)
        sqlTran.Rollback()
        ds.EnforceConstraints = True
        cnn.Close()
        Return 1000

      Finally

        cnn.Dispose()
        cnn = Nothing

      End Try
    End If

  End Function

  ''' <summary>
  ''' Sends only the ModifiedCurrent rows of TblCrCDimensions in DsSetts. The command builder's
  ''' UPDATE matches rows by their original values, which is what lets RenameDimension change the
  ''' dimension name column.
  ''' </summary>
  Public Function UpdateDimesion() As Long
    If DsSetts Is Nothing Then
      Return 500

    Else

      Dim strSQL As String
      Dim cnn As New SqlConnection(strConn)
      Dim sqlCmd As New SqlCommand
      Dim sqlCB As New SqlCommandBuilder(sdaCubSet)
      Dim sqlTran As SqlTransaction
      cnn.Open()
      sqlTran = cnn.BeginTransaction
      DsSetts.EnforceConstraints = False

      Try
        If sdaCubSet Is Nothing Then
          CreateDataSet()
        End If
        strSQL = "SELECT * FROM " & DsSetts.TblCrCDimensions.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)
        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran
        ''Falls to DIM insert
        sdaCubSet.Update(DsSetts.TblCrCDimensions.Select("", "", DataViewRowState.ModifiedCurrent))
        sqlTran.Commit()
        DsSetts.EnforceConstraints = True
        ' AcceptChanges runs on all of DsSetts, so pending edits in other tables also become
        ' Unchanged and are no longer picked up by a later save.
        DsSetts.AcceptChanges()
        cnn.Close()
        Return 0

      Catch ex As Exception

        MsgBox(ex, MsgBoxStyle.OkOnly)
        sqlTran.Rollback()
        DsSetts.EnforceConstraints = True
        cnn.Close()
        Return 1000

      Finally

        cnn.Dispose()
        cnn = Nothing

      End Try
    End If

  End Function

  ''' <summary>
  ''' Sends only Deleted rows, in a fixed order: date types, date fields, account fields, accounts,
  ''' activity fields, activities, measures, dimensions, and last the create-cube rows. Every step
  ''' shares one transaction, so an error at any table also undoes the deletions already sent for
  ''' earlier tables.
  ''' </summary>
  Public Function UpdateDeleteTbl(ByVal ds As DsSettings, Optional ByVal delMode As Boolean = False) As Long

    If ds Is Nothing Then
      Return 500

    Else

      Dim strSQL As String
      Dim cnn As New SqlConnection(strConn)
      Dim sqlCmd As New SqlCommand
      Dim sqlCB As New SqlCommandBuilder(sdaCubSet)
      Dim sqlTran As SqlTransaction
      cnn.Open()
      sqlTran = cnn.BeginTransaction
      ds.EnforceConstraints = False

      Try
        If sdaCubSet Is Nothing Then
          CreateDataSet()

        End If
        ''mast delete type first return error on shortcut
        strSQL = "SELECT * FROM " & ds.tblCrCDateType.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        sdaCubSet.Update(ds.tblCrCDateType.Select("", "", DataViewRowState.Deleted))

        'Now dates

        strSQL = "SELECT * FROM " & ds.tblCrCDatesFields.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        ''mast delete Fields first return error on shortcut
        sdaCubSet.Update(ds.tblCrCDatesFields.Select("", "", DataViewRowState.Deleted))

        'Account


        strSQL = "SELECT * FROM " & ds.tblCrCAccountFields.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran
        ''mast delete Fields first return error on shortcut
        sdaCubSet.Update(ds.tblCrCAccountFields.Select("", "", DataViewRowState.Deleted))
        ' Accounts come after their field rows have been removed in the step above.
        strSQL = "SELECT * FROM " & ds.tblCrcAccount.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran
        sdaCubSet.Update(ds.tblCrcAccount.Select("", "", DataViewRowState.Deleted))

        'Activities
        strSQL = "SELECT * FROM " & ds.tblCrCActivityFields.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        ''mast delete Fields first return error on shortcut
        sdaCubSet.Update(ds.tblCrCActivityFields.Select("", "", DataViewRowState.Deleted))
        ' Activities follow their field rows, in the same pattern as accounts.
        strSQL = "SELECT * FROM " & ds.tblCrCActivities.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        sdaCubSet.Update(ds.tblCrCActivities.Select("", "", DataViewRowState.Deleted))

        'measures;
        strSQL = "SELECT * FROM " & ds.tblCrCMeasures.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        sdaCubSet.Update(ds.tblCrCMeasures.Select("", "", DataViewRowState.Deleted))


        'Dimension
        strSQL = "SELECT * FROM " & ds.TblCrCDimensions.TableName
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        sdaCubSet.Update(ds.TblCrCDimensions.Select("", "", DataViewRowState.Deleted))


        'setname, destination and rest
        strSQL = "SELECT * FROM " & ds.tblCrCCreateCube.TableName
        ' The create-cube table holds the set row itself, so it is written last, after every table
        ' that refers to the set.
        sqlCmd = New SqlCommand(strSQL, cnn)

        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        sdaCubSet.Update(ds.tblCrCCreateCube.Select("", "", DataViewRowState.Deleted))

        sqlTran.Commit()
        ds.EnforceConstraints = True
        cnn.Close()
        ' Runs only after the commit, so locally deleted rows are removed from ds only once the
        ' database has accepted the deletions.
        ds.AcceptChanges()
        Return 0

      Catch ex As Exception

        MsgBox(ex, MsgBoxStyle.OkOnly)
        sqlTran.Rollback()
        ds.EnforceConstraints = True
        cnn.Close()
        Return 1000

      Finally

        cnn.Dispose()
        cnn = Nothing

      End Try
    End If

  End Function

  ''' <summary>
  ''' Rebuilds the balance dimensions of the current shared SetName. It collects the named balances
  ''' for Accx from tblIDXSumGroup1, deletes the dimension rows that the set's existing balance rows
  ''' name, then adds one dimension row and one balance row per collected balance and inserts them.
  ''' No transaction is used, and exceptions are not caught here.
  ''' </summary>
  Public Sub SetBalance(ByVal Accx As Integer)
    Dim DR As DataRow
    Dim tBlBalances As DataTable = DsSetts.tblIDXSumGroup1
    Dim SqlCon As New SqlConnection(strConn)
    Dim SqlCommBuild As SqlCommandBuilder
    Dim sqlCmd As New SqlCommand
    ' Accx is an Integer, so it goes into the filter unquoted; rows with an empty BalanceName are
    ' skipped.
    Dim sWhere As String = "(LEN(BalanceName) > 0) AND  (ID_AccX =" & Accx & ")"

    Dim srcRows() As DataRow = tBlBalances.Select(sWhere)
    Dim strSQL As String
    Dim arrDIMCost As ArrayList ''balances dimension name
    Dim RangeName As Integer
    Dim dv As DataView
    ''arrBalances->tblCrCBalances->TblCrCDimensions
    ArrBalances = New ArrayList
    For Each DR In srcRows
      ' The id is always 0. Column 1 becomes the column id and column 3 the name; a row with "C5"
      ' in column 1 and "Opening" in column 3 gives getColId "C5" and getName "Opening".
      ArrBalances.Add(New StructBalances(0, CType(DR.Item(1), String), CType(DR.Item(3), String)))
    Next
    'dim name
    arrDIMCost = New ArrayList
    dv = DsSetts.tblCrCBalances.DefaultView
    ' Uses the shared SetName, not a parameter, so the caller must set it to the intended set
    ' before calling.
    dv.RowFilter = "SetName= '" & SetName & "'"

    If dv.Count = 0 Then
    Else
      For RangeName = 0 To dv.Count - 1
        ' Column 2 of a balance row holds its dimension name, the same value written as DR(2)
        ' further down.
        arrDIMCost.Add(dv.Item(RangeName).Item(2))
      Next
    End If
    dv = Nothing
    With DsSetts
      If arrDIMCost.Count > 0 Then

        ''dell dimension row
        ''arrBalances->tblCrCBalances->TblCrCDimensions
        For RangeName = 0 To arrDIMCost.Count - 1
          With .TblCrCDimensions
            ' The typed Find returns Nothing when no dimension row matches, and the Delete then
            ' throws out of SetBalance.
            .FindByDim_NameSetName(arrDIMCost.Item(RangeName), SetName).Delete()
          End With
        Next

        strSQL = "SELECT * FROM tblCrCBalances"
        sqlCmd = New SqlCommand(strSQL, SqlCon)
        sdaCubSet = New SqlDataAdapter(sqlCmd)
        SqlCommBuild = New SqlCommandBuilder(sdaCubSet)
        ' The connection is opened only on this branch; when there is nothing to delete, the later
        ' Updates open and close it themselves.
        SqlCon.Open()

        ' Deletions go out for balances first and then dimensions, each through its own adapter
        ' and with no shared transaction.
        sdaCubSet.Update(.tblCrCBalances.Select("", "", DataViewRowState.Deleted))
        strSQL = "SELECT * FROM tblCrCDimensions"
        sqlCmd = New SqlCommand(strSQL, SqlCon)
        sdaCubSet = New SqlDataAdapter(sqlCmd)
        SqlCommBuild = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.Update(.TblCrCDimensions.Select("", "", DataViewRowState.Deleted))

        ' Accepting here drops the deleted rows locally, so the Added selects below pick up only
        ' the rows created afterwards.
        .tblCrCBalances.AcceptChanges()
        .TblCrCDimensions.AcceptChanges()

      End If
      ' Column 0 is the dimension name and column 1 the set; a name that is already present for
      ' the set breaks the table's key and throws.
      For indxDim As Integer = 0 To ArrBalances.Count - 1
        Dim dr1 As DataRow
        dr1 = .TblCrCDimensions.NewRow
        dr1(1) = SetName
        dr1(0) = ArrBalances(indxDim).getname
        .TblCrCDimensions.Rows.Add(dr1)
      Next
      ' Each balance row gets True in column 0, the name in columns 1 and 2, the set in column 3
      ' and the column id in column 4.
      For intLoop As Integer = 0 To ArrBalances.Count - 1
        DR = .tblCrCBalances.NewRow
        DR(0) = True
        DR(1) = ArrBalances(intLoop).getname
        DR(2) = ArrBalances(intLoop).getname
        DR(4) = ArrBalances(intLoop).getColId
        DR(3) = SetName
        .tblCrCBalances.Rows.Add(DR)
      Next
      strSQL = "SELECT * FROM tblCrCDimensions"
      sqlCmd = New SqlCommand(strSQL, SqlCon)
      sdaCubSet = New SqlDataAdapter(sqlCmd)
      SqlCommBuild = New SqlCommandBuilder(sdaCubSet)

      ' Dimension rows are inserted before the balance rows that name them.
      sdaCubSet.Update(.TblCrCDimensions.Select("", "", DataViewRowState.Added))
      .TblCrCDimensions.AcceptChanges()

      strSQL = "SELECT * FROM tblCrCBalances"
      sqlCmd = New SqlCommand(strSQL, SqlCon)
      sdaCubSet = New SqlDataAdapter(sqlCmd)
      SqlCommBuild = New SqlCommandBuilder(sdaCubSet)


      sdaCubSet.Update(.tblCrCBalances.Select("", "", DataViewRowState.Added))
      .tblCrCBalances.AcceptChanges()
      .TblCrCDimensions.AcceptChanges()

    End With

    ' Disposing closes the connection if the deletion branch opened it.
    SqlCon.Dispose()
  End Sub
  ''' <summary>
  ''' Saves one named table of DsSetts: Added, then ModifiedCurrent, then Deleted rows in one
  ''' transaction. If no table has that name, Tables.Item returns Nothing, the Select throws, and
  ''' the method rolls back and returns 1000.
  ''' </summary>
  Public Function UpdateTable(ByVal strTbl As String) As Long

    If DsSetts Is Nothing Then
      Return 500

    Else

      Dim strSQL As String
      Dim cnn As New SqlConnection(strConn)
      Dim sqlCmd As New SqlCommand
      Dim sqlCB As New SqlCommandBuilder(sdaCubSet)
      Dim sqlTran As SqlTransaction
      cnn.Open()
      sqlTran = cnn.BeginTransaction
      DsSetts.EnforceConstraints = False

      Try
        If sdaCubSet Is Nothing Then
          CreateDataSet()
        End If
        ' QuoteIdentifier uses the builder's default brackets, so "tblCrCMeasures" becomes
        ' "[tblCrCMeasures]" in the SELECT.
        strSQL = "SELECT * FROM " & sqlCB.QuoteIdentifier(strTbl)
        sqlCmd = New SqlCommand(strSQL, cnn)
        sdaCubSet = New SqlDataAdapter(sqlCmd)
        sqlCB = New SqlCommandBuilder(sdaCubSet)

        sdaCubSet.SelectCommand.Transaction = sqlTran
        sqlCB.GetUpdateCommand.Transaction = sqlTran
        sqlCB.GetInsertCommand.Transaction = sqlTran
        sqlCB.GetDeleteCommand.Transaction = sqlTran

        sdaCubSet.Update(DsSetts.Tables.Item(strTbl).Select("", "", DataViewRowState.Added))
        sdaCubSet.Update(DsSetts.Tables.Item(strTbl).Select("", "", DataViewRowState.ModifiedCurrent))
        sdaCubSet.Update(DsSetts.Tables.Item(strTbl).Select("", "", DataViewRowState.Deleted))
        sqlTran.Commit()
        DsSetts.EnforceConstraints = True
        ' Accepts changes across every table of DsSetts, not only the table just saved.
        DsSetts.AcceptChanges()
        cnn.Close()
        Return 0

      Catch ex As Exception

        MsgBox(ex, MsgBoxStyle.OkOnly)
        sqlTran.Rollback()
        DsSetts.EnforceConstraints = True
        cnn.Close()
        Return 1000

      Finally

        cnn.Dispose()
        cnn = Nothing

      End Try
    End If

  End Function
  ''' <param name="strDim">Name of Dimension</param>
  ''' <param name="strnew">New Name of Dimension</param>
  Public Sub RenameDimension(ByVal strDim As String, ByVal strnew As String)
    ' Looks up the dimension of the current shared SetName, writes strnew into column 0 of the
    ' first match, and saves through UpdateDimesion. Exceptions are swallowed without any message.
    Dim strFilter As String
    Dim DsView As DataView
    DsView = DsSetts.TblCrCDimensions.DefaultView
    ' Names go into the filter inside single quotes, so a name containing an apostrophe makes the
    ' filter expression fail.
    strFilter = "SetName= '" & SetName & _
          "' AND Dim_Name = '" & strDim & "'"
    Try

      DsView.RowFilter = strFilter
      If DsView.Count > 0 Then

        DsView.BeginInit()
        ' Only the first matching row is renamed; after the change it no longer matches the filter
        ' and leaves the view.
        DsView.Item(0).Item(0) = strnew
        DsView.EndInit()

      End If

      UpdateDimesion()
      DsSetts.TblCrCDimensions.AcceptChanges()
    Catch ex As Exception
    End Try
    DsView = Nothing
  End Sub

  ''' <summary>
  ''' Makes sure DsSetts has, for strSet and strDim, a dimension row, a date-type row with
  ''' Id_DateType 0 and six date field rows. It then filters and sorts the views. Nothing is saved
  ''' to the database here.
  ''' </summary>
  Public Sub FilterDate(ByVal strSet As String, ByVal strDim As String)
    ' The local variable refers to the same object as the field, so setting it to Nothing at the
    ' end leaves the field unchanged.
    Dim DsSetts As DsSettings

    ' Each entry's position becomes its Order_ID, so "MonthName" gets 2 and "WeekDay" gets 5.
    Dim arrDates As String() = {"YEAR", "QUARTER", "MonthName", "WeekNumber", "DAY", "WeekDay"}

    Dim DR As DataRow
    DsSetts = Me.DsSetts
    Dim sWhere As String = "SetName= '" & strSet & _
    "' AND Dim_Name = '" & strDim & "'"

    Try
      ' Both branches add the same row. The empty-table branch just skips the filter, which would
      ' find nothing anyway.
      If DsSetts.TblCrCDimensions.Rows.Count > 0 Then
        DsSetts.TblCrCDimensions.DefaultView.RowFilter = sWhere
        If DsSetts.TblCrCDimensions.DefaultView.Count = 0 Then
          DR = DsSetts.TblCrCDimensions.NewRow
          DR.Item("Dim_Name") = strDim
          DR.Item("SetName") = strSet
          DsSetts.TblCrCDimensions.Rows.Add(DR)
        End If
      Else
        DR = DsSetts.TblCrCDimensions.NewRow
        DR.Item("Dim_Name") = strDim
        DR.Item("SetName") = strSet
        DsSetts.TblCrCDimensions.Rows.Add(DR)
      End If
      With DsSetts.tblCrCDateType
        .DefaultView.RowFilter = ""
        ' Clearing the filter first resets the view before applying the new pair.
        .DefaultView.RowFilter = sWhere
        If .DefaultView.Count > 0 Then
        Else
          DR = .NewRow
          DR.Item("Dim_Name") = strDim
          DR.Item("SetName") = strSet
          DR.Item("Id_DateType") = 0
          .Rows.Add(DR)
        End If


      End With


      With DsSetts.tblCrCDatesFields
        ' When the table is completely empty, the six rows are added and the view is sorted but
        ' not filtered; otherwise rows are added only if the pair has none.
        If .Rows.Count <= 0 Then
          For i As Integer = 0 To UBound(arrDates)

            DR = .NewRow

            DR.Item(0) = True
            DR.Item(1) = arrDates(i)
            DR.Item(2) = arrDates(i)
            DR.Item(3) = strDim
            DR.Item(4) = strSet
            DR.Item(5) = i

            .Rows.Add(DR.ItemArray)



          Next
          .DefaultView.Sort = "Order_ID"
        Else
          .DefaultView.RowFilter = sWhere
          If .DefaultView.Count > 0 Then
            .DefaultView.Sort = "Order_ID"
          Else
            For i As Integer = 0 To UBound(arrDates)

              DR = .NewRow
              DR.Item(0) = True
              DR.Item(1) = arrDates(i)
              DR.Item(2) = arrDates(i)
              DR.Item(3) = strDim
              DR.Item(4) = strSet
              DR.Item(5) = i

              .Rows.Add(DR.ItemArray)



            Next
            .DefaultView.Sort = "Order_ID"
          End If

        End If
      End With
    Catch ex As Exception
      MsgBox(ex, MsgBoxStyle.OkOnly)
    End Try
    DsSetts = Nothing

  End Sub

  ''' <summary>
  ''' Finds the dimension by its composite key. A new dimension gets one account row and five
  ''' account field rows, which are saved at once through UpdateTbl and accepted; an existing one
  ''' only has the dimension, account and field views filtered to the pair. The new-dimension branch
  ''' leaves those view filters as they were.
  ''' </summary>
  Public Sub FilterAcc(ByVal strSet As String, ByVal strDim As String)
    Dim DsSetts As DsSettings
    ' Paired by index with the captions below; for example, index 3 pairs "AccCode" with "Account"
    ' and Order_ID 3.
    Dim arrAccommon As String() = {"SumCode1", "SumCode2", "SumCode3", _
    "AccCode", "PL"}
    Dim arrAccmainCaptions As String() = {"Account Summary", "Level2", _
    "Seifim", "Account", "PL"}
    Dim DR As DataRow
    DsSetts = Me.DsSetts
    Dim sWhere As String = "SetName= '" & strSet & _
    "' AND Dim_Name = '" & strDim & "'"
    Dim indx As Integer
    Try
      DR = DsSetts.TblCrCDimensions.FindByDim_NameSetName(strDim, strSet)
      If DR Is Nothing Then
        DR = DsSetts.TblCrCDimensions.NewTblCrCDimensionsRow
        DR.Item("Dim_Name") = strDim
        DR.Item("SetName") = strSet
        DsSetts.TblCrCDimensions.Rows.Add(DR)
        DR = DsSetts.tblCrcAccount.NewRow
        DR.Item(0) = 0
        DR.Item(1) = 0
        DR.Item(2) = 0

        DR.Item(3) = strDim
        DR.Item(4) = strSet
        DR.Item(5) = ""
        DsSetts.tblCrcAccount.Rows.Add(DR.ItemArray)
        For i As Integer = 0 To UBound(arrAccommon)

          DR = DsSetts.tblCrCAccountFields.NewRow
          DR.Item(0) = arrAccommon(i)
          DR.Item(1) = True
          DR.Item(2) = arrAccmainCaptions(i)
          DR.Item(3) = strDim
          DR.Item(4) = strSet
          DR.Item(5) = i
          ' Every account field row gets 1 in column 6.
          DR.Item(6) = 1

          DsSetts.tblCrCAccountFields.Rows.Add(DR.ItemArray)

        Next
        ' The return code is not checked here; UpdateTbl shows its own message on failure, and the
        ' AcceptChanges below runs either way.
        UpdateTbl(Me.DsSetts)

        Me.DsSetts.AcceptChanges()
        DsSetts.tblCrCAccountFields.DefaultView.Sort = "Order_ID  ASC"
      Else

        DsSetts.TblCrCDimensions.DefaultView.RowFilter = sWhere
        DsSetts.tblCrcAccount.DefaultView.RowFilter = sWhere
        DsSetts.tblCrCAccountFields.DefaultView.RowFilter = sWhere

        DsSetts.tblCrCAccountFields.DefaultView.Sort = "Order_ID  ASC"

      End If

    Catch ex As Exception
      MsgBox(ex, MsgBoxStyle.OkOnly)
    End Try
    DsSetts = Nothing

  End Sub
  ''' <summary>
  ''' Same pattern as FilterAcc, for activities: a new dimension gets one activity row and eleven
  ''' field rows, which are saved at once, while an existing one only has its three views filtered.
  ''' </summary>
  Public Sub FilterAct(ByVal strSet As String, ByVal strDim As String)
    Dim DsSetts As DsSettings
    ' Both arrays hold eleven entries and are paired by index; "CcRank" is shown as "CostCenter"
    ' with Order_ID 2.
    Dim arrActMain As String() = {"PlBsAct", "ActCode", "CcRank", "L1", "L2", "L3", "L4", "L5", "L6", "L7", "L8"}
    Dim arrActCaption As String() = {"PlBsAct", "Activity", "CostCenter", "#1", "#2", "#3", "#4", "#5", "#6", "#7", "#8"}
    Dim DR As DataRow
    DsSetts = Me.DsSetts
    Dim sWhere As String = "SetName= '" & strSet & _
    "' AND Dim_Name = '" & strDim & "'"
    Dim indx As Integer
    Try
      DR = DsSetts.TblCrCDimensions.FindByDim_NameSetName(strDim, strSet)
      If DR Is Nothing Then
        DR = DsSetts.TblCrCDimensions.NewRow
        DR.Item("Dim_Name") = strDim
        DR.Item("SetName") = strSet
        DsSetts.TblCrCDimensions.Rows.Add(DR)
        DR = DsSetts.tblCrCActivities.NewRow
        DR.Item(0) = 0
        DR.Item(1) = "00000"
        ' Takes the first row of the tblIDXActX view; if that view is empty, the lookup throws and
        ' the Catch shows it.
        DR.Item(2) = DsSetts.tblIDXActX.DefaultView.Item(0).Item(0)
        DR.Item(3) = -1

        DR.Item(4) = ""
        DR.Item(5) = ""
        DR.Item(6) = strDim
        DR.Item(7) = strSet
        DR.Item(8) = 0
        DsSetts.tblCrCActivities.Rows.Add(DR.ItemArray)


        For i As Integer = 0 To UBound(arrActMain)

          DR = DsSetts.tblCrCActivityFields.NewRow
          DR.Item(0) = True
          DR.Item(1) = arrActMain(i)
          DR.Item(2) = arrActCaption(i)
          DR.Item(3) = strDim
          DR.Item(4) = strSet
          DR.Item(5) = i

          DsSetts.tblCrCActivityFields.Rows.Add(DR.ItemArray)

        Next
        UpdateTbl(Me.DsSetts)

        Me.DsSetts.AcceptChanges()
        Me.DsSetts.tblCrCActivityFields.DefaultView.Sort = "Order_ID  ASC"
      Else
        DsSetts.TblCrCDimensions.DefaultView.RowFilter = sWhere
        DsSetts.tblCrCActivities.DefaultView.RowFilter = sWhere
        DsSetts.tblCrCActivityFields.DefaultView.RowFilter = sWhere

        DsSetts.tblCrCActivityFields.DefaultView.Sort = "Order_ID  ASC"
      End If

    Catch ex As Exception
      MsgBox(ex, MsgBoxStyle.OkOnly)
    End Try
    DsSetts = Nothing

  End Sub
  ''' <summary>
  ''' Adds a destination row for the set only when none passes the filter, with zero in columns 2,
  ''' 6, 9 and 10. The filter stays on the view afterwards.
  ''' </summary>
  Public Sub FindDestination(ByVal strSetName As String)
    Dim DR As DataRow
    Dim DsSetts As DsSettings = Me.DsSetts
    Me.DsSetts.tblCrCDestination.DefaultView.RowFilter = "SetName= '" & strSetName & "'"
    If Me.DsSetts.tblCrCDestination.DefaultView.Count = 0 Then
      DR = Me.DsSetts.tblCrCDestination.NewRow
      DR.Item(0) = strSetName
      DR.Item(2) = 0
      DR.Item(6) = 0
      DR.Item(9) = 0
      DR.Item(10) = 0

      Me.DsSetts.tblCrCDestination.Rows.Add(DR.ItemArray)
    End If
    DsSetts = Nothing
  End Sub
  ''' <summary>
  ''' if empty add one
  ''' </summary>
  ''' <param name="strSetName">Name Of Cube</param>
  ''' <remarks>tbl->tblCrCGeneralDimensionsCaptions</remarks>
  Public Sub FindDimensions(ByVal strSetName As String)
    ' Runs only when the set has no caption rows. It then adds six dimension rows and six matching
    ' caption rows and saves them through UpdateTbl. A dimension that already exists for the set
    ' breaks the key and throws, since nothing here catches it.
    Dim DsSetts As DsSettings
    Dim arrfrom As String() = {"Firma", "PL", "Extra", "PlBsAct", "OpeningBalance", "MoneySet"}
    Dim itmfrom As Integer
    DsSetts = Me.DsSetts
    DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.RowFilter = "SetName= '" & strSetName & "'"

    If DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.Count = 0 Then
      For itmfrom = 0 To UBound(arrfrom)
        Dim DR As DataRow
        DR = DsSetts.TblCrCDimensions.NewRow
        DR.Item("Dim_Name") = arrfrom(itmfrom)
        DR.Item("SetName") = strSetName
        DsSetts.TblCrCDimensions.Rows.Add(DR)
        DR = DsSetts.tblCrCGeneralDimensionsCaptions.NewRow
        DR.Item(0) = 0
        DR.Item(1) = arrfrom(itmfrom)
        DR.Item(2) = arrfrom(itmfrom)
        DR.Item(3) = 0
        DR.Item(4) = ""
        DR.Item(5) = strSetName
        DsSetts.tblCrCGeneralDimensionsCaptions.Rows.Add(DR.ItemArray)
      Next itmfrom
      UpdateTbl(Me.DsSetts)
    End If
    DsSetts = Nothing
  End Sub
  ''' <summary>
  ''' Seeds balances only when the set has none; SetBalance works on the shared SetName, so it
  ''' matches strSetName only when that property already holds it.
  ''' </summary>
  Public Sub FindBalances(ByVal strSetName As String, ByVal Accx As Integer)
    Dim DsSetts As DsSettings = Me.DsSetts
    DsSetts.tblCrCBalances.DefaultView.RowFilter = "SetName= '" & strSetName & "'"
    If DsSetts.tblCrCBalances.DefaultView.Count = 0 Then
      SetBalance(Accx)
    End If
    DsSetts = Nothing
  End Sub
  ''' <summary>
  ''' clear rows of cube
  ''' </summary>
  ''' <param name="strDel">Name of Cube</param>
  ''' <remarks>tbl->tblCrCCreateCube</remarks>
  Public Function deleteSet(ByVal strDel As String) As Long
    ' Marks the set row Deleted in DsSetts only; UpdateDeleteTbl sends it to the database. A
    ' missing set makes the Find return Nothing, and the error is shown. No return value is
    ' assigned, so callers get 0.
    Try
      Me.DsSetts.tblCrCCreateCube.FindBySetName(strDel).Delete()
    Catch ex As Exception
      MsgBox(ex.ToString, MsgBoxStyle.Critical, Me.DsSetts.tblCrCCreateCube.TableName)
    End Try
  End Function

  Public Function deleteDimension(ByVal strDim As String, ByVal strSet As String) As Long
    Try
      ' Returns 0 on success and 1 on any error, including a missing row. AcceptChanges right
      ' after the Delete removes the row locally and clears every pending change in DsSetts.
      Me.DsSetts.TblCrCDimensions.FindByDim_NameSetName(strDim, strSet).Delete()
      Me.DsSetts.AcceptChanges()
      deleteDimension = 0
      Me.DsSetts.TblCrCDimensions.DefaultView.RowFilter = ""

    Catch ex As Exception
      deleteDimension = 1

      MsgBox(ex.ToString, MsgBoxStyle.Critical, Me.DsSetts.TblCrCDimensions.TableName)
    End Try
  End Function

  ''' <summary>
  ''' Creates first member of Cube
  ''' and more
  ''' </summary>
  ''' <param name="strSetName">name of cube</param>
  ''' <remarks>tbls->ticCrCCreateCube->tblCrCDestination</remarks>
  Public Sub FindSetName(ByVal strSetName As String)
    ' Adds the set's create-cube row and its destination row only when the set is not yet present.
    ' The destination row differs from FindDestination in having True in column 6.
    Dim DsSetts As DsSettings

    DsSetts = Me.DsSetts
    DsSetts.tblCrCCreateCube.DefaultView.RowFilter = "SetName= '" & strSetName & "'"
    If DsSetts.tblCrCCreateCube.DefaultView.Count = 0 Then
      Dim DR As DataRow
      DR = DsSetts.tblCrCCreateCube.NewRow
      ' id,Setname,Numerator,DestinationMood,srcName
      DR.Item(0) = strSetName
      DsSetts.tblCrCCreateCube.Rows.Add(DR.ItemArray)
      'From,Name,OriginalDimName,OrderBy,Interactive,
      ' Nessted,CostCenter,DimensionType,Numeric,sOffset,modeSum,MeasureType,Id_Cube,SetName
      DR = DsSetts.tblCrCDestination.NewRow
      DR.Item(0) = strSetName
      DR.Item(2) = 0
      DR.Item(6) = True
      DR.Item(9) = 0
      DR.Item(10) = 0

      DsSetts.tblCrCDestination.Rows.Add(DR.ItemArray)
    End If

    DsSetts = Nothing
  End Sub


#End Region

  ''' <summary>
  ''' Holds one balance's id, name and column id, and offers read-only access to them. SetBalance
  ''' stores these values in an ArrayList, so it reaches the properties through late binding on
  ''' Object; VB's case-insensitive name lookup lets getname resolve to getName.
  ''' </summary>
  Public Structure StructBalances
    Private IncId As Integer
    Private Name As String
    Private ColPosition As String

    Friend Sub New(ByVal id As Integer, ByVal ColId As String, ByVal sname As String)

      IncId = id
      Name = sname
      ColPosition = ColId

    End Sub

    Public ReadOnly Property getColId() As String
      Get
        Return ColPosition
      End Get
    End Property

    Public ReadOnly Property getId() As Integer
      Get
        Return IncId
      End Get
    End Property
    Public ReadOnly Property getName() As String
      Get
        Return Name
      End Get
    End Property
  End Structure
End Class
