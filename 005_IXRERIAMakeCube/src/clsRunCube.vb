' Drops and rebuilds the SQL Server objects that a cube build relies on, and holds the value types
' that carry cube settings between steps. DeleteViews removes a set's view and the views derived
' from it, one statement at a time. IsCubePivot reads the set's cube type from the settings
' dataset. CreateView2TextDescriptor recreates a helper procedure from a script in the install
' folder. ExecuteNonQueryAsyncronic runs a list of stored procedures in parallel, each on its own
' thread and unpooled connection, and reports through its Info event and a shared Failed flag,
' while DataHelper.ExecuteScript runs a script file batch by batch on a caller's connection.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.IO
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language

Partial Public Class RunCube

    ''' <summary>
    ''' Callback signatures for progress text, cube names, status and completion; all carry plain
    ''' strings except FinishEventHandler, which passes a Boolean.
    ''' </summary>
    Public Delegate Sub BegintimeEventHandler(ByVal strTxt As String)
    Public Delegate Sub CubeReportEventHandler(ByVal StrRep As String)
    Public Delegate Sub ElapsedTimeEventHandler(ByVal strTxt As String)
    Public Delegate Sub FinishEventHandler(ByVal bFinsish As Boolean)
    Public Delegate Sub NameCubeEventHandler(ByVal strTmp As String, ByVal strName As String)
    Public Delegate Sub WriteCubeNameEventHandler(ByVal CubeName As String)
    Public Delegate Sub WriteStatusEventHandler(ByVal StrStatus As String)
    Public Delegate Sub WriteToFormEventHandler(ByVal strTxt As String)

    ''' <summary>
    ''' Drops up to six views tied to strViewName: the view, its _Union and _Dates companions, the
    ''' FewerKeysViewName view and its _Union, and ZZZ_LastOlapData.
    ''' </summary>
    Public Sub DeleteViews(ByVal strViewName As String)
        ' When asked to drop the FewerKeysViewName view itself, nothing is dropped at all,
        ' including the fewer-keys views and ZZZ_LastOlapData.
        If strViewName = FewerKeysViewName Then Exit Sub

        ' Doubling a closing bracket keeps the name inside one bracketed identifier, e.g. "a]b"
        ' becomes [a]]b].
        Dim SafeViewName = Replace(strViewName, "]", "]]")
        Dim SafeFewerKeysViewName = Replace(FewerKeysViewName, "]", "]]")

        ' The full and union statements share one escaped base name, so "Sales" yields DROP VIEW
        ' [Sales] and DROP VIEW [Sales_Union].
        Dim FullSqlCommand = "DROP VIEW [" & SafeViewName & "]"
        Dim FullSelectGetUnionCommand = "DROP VIEW  [" & SafeViewName & "_Union]"

        Dim SmallSqlCommand = "DROP VIEW [" & SafeFewerKeysViewName & "]"
        Dim SmallSelectGetUnionCommand = "DROP VIEW  [" & SafeFewerKeysViewName & "_Union]"

        ' The _Dates view is derived from the full view name only; no fewer-keys counterpart is
        ' dropped.
        Dim sqlCommand_Dates = "DROP VIEW  [" & SafeViewName & "_Dates]"

        ' This view has a fixed name, so it is dropped on every call whatever set is passed.
        Dim sqlLastOlapData = "DROP VIEW  [ZZZ_LastOlapData]"

        Dim sqlCom As New SqlCommand
        ' The connection uses the cube settings' connection string rather than SqlConstr, and one
        ' command object is reused for every DROP below.
        sqlCom.Connection = New SqlConnection(ClSetCube.ConnectionString)
        sqlCom.CommandTimeout = TimeOutMedium
        ' Open is outside any Try, so a connection failure reaches the caller and no view is
        ' dropped.
        sqlCom.Connection.Open()

        ' Each DROP has its own Try so a missing view does not stop the later drops; SqlExceptions
        ' such as "view does not exist" are swallowed silently and only other exceptions are
        ' logged.
        Try
            sqlCom.CommandText = FullSqlCommand
            sqlCom.ExecuteNonQuery()
        Catch SqlExp As SqlException
        Catch exp As Exception
            MsgLogBox.LogWrite(exp.Message)
        End Try

        Try
            sqlCom.CommandText = FullSelectGetUnionCommand
            sqlCom.ExecuteNonQuery()
        Catch SqlExp As SqlException
        Catch exp As Exception
            MsgLogBox.LogWrite(exp.Message)
        End Try

        Try
            sqlCom.CommandText = SmallSqlCommand
            sqlCom.ExecuteNonQuery()
        Catch SqlExp As SqlException
        Catch exp As Exception
            MsgLogBox.LogWrite(exp.Message)
        End Try

        Try
            sqlCom.CommandText = SmallSelectGetUnionCommand
            sqlCom.ExecuteNonQuery()
        Catch SqlExp As SqlException
        Catch exp As Exception
            MsgLogBox.LogWrite(exp.Message)
        End Try

        Try
            sqlCom.CommandText = sqlCommand_Dates
            sqlCom.ExecuteNonQuery()
        Catch SqlExp As SqlException
        Catch exp As Exception
            MsgLogBox.LogWrite(exp.Message)
        End Try

        Try
            sqlCom.CommandText = sqlLastOlapData
            sqlCom.ExecuteNonQuery()
        Catch SqlExp As SqlException
        Catch exp As Exception
            MsgLogBox.LogWrite(exp.Message)
        End Try

        ' The connection is disposed before the command that points to it.
        sqlCom.Connection.Dispose()
        sqlCom.Dispose()
    End Sub


    ''' <summary>
    ''' Returns True when the destination row for the current Setname has a CubeType text containing
    ''' DefineCube.CubeType.Pivot, and False otherwise or on any error.
    ''' </summary>
    Friend Function IsCubePivot() As Boolean
        Dim bRetVal = False
        Try
            ' DefaultView is the table's shared view, so the RowFilter set below stays on it after
            ' this method returns.
            Dim dv = ClSetCube.DsSetts.tblCrCDestination.DefaultView
            MsgLogBox.LogWrite("tblCrCDestination contains " & dv.Count & " rows ")
            ' Single quotes in the set name are doubled to keep the DataView filter expression
            ' valid, e.g. O'Hara becomes 'O''Hara'.
            dv.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            ' With no matching row, Item(0) throws; the exception is logged and the method returns
            ' False.
            bRetVal = dv.Item(0)("CubeType").ToString.Contains(DefineCube.CubeType.Pivot)
            dv = Nothing
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
        MsgLogBox.LogWrite("IsCubePivot? " & bRetVal.ToString)
        Return bRetVal
    End Function

    ''' <summary>
    ''' Drops the sp_help_view_text procedure, if present, and recreates it by running
    ''' CreateViewDescriptor.sql from the install path.
    ''' </summary>
    Friend Sub CreateView2TextDescriptor()
        Dim Sp_DropSql = "DROP procedure sp_help_view_text"
        Dim Sp_CreateSql = "sp_help_view_text "
        Dim sqlCom As SqlCommand = Nothing
        Try
            ' The connection string comes from SqlConstr with the long timeout setting; the Using
            ' block closes it even when the script fails.
            Using connection = New SqlConnection(SqlConstr(Melvotix.Registration.TimeOut.Long))
                sqlCom = New SqlCommand
                ' A CommandTimeout of zero lets both statements run with no time limit.
                sqlCom.CommandTimeout = 0
                sqlCom.Connection = connection
                If connection.State <> ConnectionState.Open Then sqlCom.Connection.Open()

                ' The drop fails when the procedure does not exist yet, e.g. on a first run; that
                ' error is only printed to the debug output so the create still runs.
                Try
                    sqlCom.CommandText = Sp_DropSql
                    sqlCom.ExecuteNonQuery()
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

                ' The whole file is sent as one batch, unlike ExecuteScript, which splits on GO
                ' lines. A missing file or a failing script is logged by the outer Catch.
                sqlCom.CommandText = File.ReadAllText(Path.Combine(GetInstallPath, "CreateViewDescriptor.sql"))
                sqlCom.ExecuteNonQuery()
                connection.Close()
            End Using

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Immutable holder for one balance column: an include id, a name, a column position and a
    ''' second name exposed through getSaif. All fields are set only by the constructor.
    ''' </summary>
    Public Structure StructBalances

        Private IncId As Integer
        Private Name As String
        Private SeifName As String
        Private ColPosition As String

        Public Sub New(ByVal id As Integer, ByVal sname As String, ByVal ColId As String, ByVal sSeifName As String)
            ' Me.New() first sets every field to its default, and then the arguments overwrite
            ' them.
            Me.New()
            Me.IncId = id
            Me.Name = sname
            Me.ColPosition = ColId
            Me.SeifName = sSeifName
        End Sub

        Public ReadOnly Property getSaif() As String
            Get
                Return SeifName
            End Get
        End Property

        Public ReadOnly Property getColId() As String
            Get
                Return ColPosition
            End Get
        End Property

        Public ReadOnly Property getInclude() As Integer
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

    ''' <summary>
    ''' Immutable holder for a general field: include id, name, caption, a filter with its on/off
    ''' switch, and a merge id that defaults to 0 when omitted.
    ''' </summary>
    Public Structure StructGeneral

        Private IncId As Integer
        Private Name As String
        Private Caption As String
        Private IncFilter As Boolean
        Private Filter As String
        Private Merge_Id As Integer

        Public Sub New(ByVal id As Integer, ByVal sname As String, ByVal sCaption As String,
        ByVal bIncFilter As Boolean, ByVal sFilter As String, Optional ByVal iMerge_Id As Integer = 0)
            Me.New()
            Me.IncId = id
            Me.Name = sname
            Me.Caption = sCaption
            Me.IncFilter = bIncFilter
            Me.Filter = sFilter
            Me.Merge_Id = iMerge_Id
        End Sub

        Public ReadOnly Property getFilter() As String
            Get
                Return Filter
            End Get
        End Property

        Public ReadOnly Property getIncFilter() As Boolean
            Get
                Return IncFilter
            End Get
        End Property

        Public ReadOnly Property getCaption() As String
            Get
                Return Caption
            End Get
        End Property

        Public ReadOnly Property getInclude() As Integer
            Get
                Return IncId
            End Get
        End Property

        Public ReadOnly Property getMerge_ID() As Integer
            Get
                Return Merge_Id
            End Get
        End Property

        Public ReadOnly Property getName() As String
            Get
                Return Name
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Immutable holder for an account filter: axis and level numbers, the member to filter on, a
    ''' dimension name, a prefix and whether balances are included.
    ''' </summary>
    Protected Structure StructAccount

        Private Filter_AccX As Integer
        Private Filter_Level As Integer
        Private Filter_Member As String
        Private Dim_Name As String
        Private Prefix As String
        Private IncludeBalance As Boolean

        Public Sub New(ByVal iFilter_AccX As Integer, ByVal iFilter_Level As Integer, ByVal sFilter_Member As String, ByVal sDim_Name As String, ByVal sPrefix As String, ByVal bIncludeBalance As Boolean)
            Me.New()
            Me.Filter_AccX = iFilter_AccX
            Me.Filter_Level = iFilter_Level
            Me.Filter_Member = sFilter_Member
            Me.Dim_Name = sDim_Name
            Me.Prefix = sPrefix
            Me.IncludeBalance = bIncludeBalance
        End Sub

        Public ReadOnly Property getIncludeBalance() As Boolean
            Get
                Return IncludeBalance
            End Get
        End Property

        Public ReadOnly Property getFilter_AccX() As Integer
            Get
                Return Filter_AccX
            End Get
        End Property

        Public ReadOnly Property getFilter_Level() As Integer
            Get
                Return Filter_Level
            End Get
        End Property

        Public ReadOnly Property getFilter_Member() As String
            Get
                Return Filter_Member
            End Get
        End Property

        Public ReadOnly Property getPrefix() As String
            Get
                Return Prefix
            End Get
        End Property

        Public ReadOnly Property getDim_Name() As String
            Get
                Return Dim_Name
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Holder for an activity filter; Prefix and ShowAccInAct are public fields and can be changed
    ''' after construction, unlike the private ones.
    ''' </summary>
    Protected Structure StructActivity

        Private Filter_ActX As Integer
        Private Filter_OBS As String
        Private Strongs As Integer
        Private Filter_Level As String
        Private Filter_Member As String
        Private Def_Cost_Center As String
        Private OrderBy As Integer
        Private Dim_Name As String
        Public Prefix As String
        Public ShowAccInAct As String

        Public Sub New(ByVal iStrongs As Integer, ByVal sDef_Cost_Center As String, ByVal iFilter_ActX As Integer, ByVal iFilter_OBS As String, ByVal iFilter_Level As String, ByVal sFilter_Member As String,
    ByVal sDim_Name As String, ByVal sPrefix As String, ByVal bShowAccInAct As Boolean)
            Me.New()
            Me.Strongs = iStrongs
            Me.Def_Cost_Center = sDef_Cost_Center
            Me.Filter_ActX = iFilter_ActX
            Me.Filter_OBS = iFilter_OBS
            Me.Filter_Level = iFilter_Level
            Me.Filter_Member = sFilter_Member
            Me.Dim_Name = sDim_Name
            Me.Prefix = sPrefix
            ' The Boolean argument is stored in a String field as its text, and getShowAccInAct
            ' converts it back.
            Me.ShowAccInAct = bShowAccInAct
        End Sub

        Public ReadOnly Property getPrefix() As Integer
            Get
                ' CInt throws an InvalidCastException when Prefix is not numeric text, e.g. an
                ' empty prefix.
                Return CInt(Prefix)
            End Get
        End Property

        Public ReadOnly Property getDef_Cost_Center() As String
            Get
                Return Def_Cost_Center
            End Get
        End Property

        Public ReadOnly Property getFilter_OBS() As String
            Get
                Return Filter_OBS
            End Get
        End Property

        Public ReadOnly Property getStrongs() As Integer
            Get
                Return Strongs
            End Get
        End Property

        Public ReadOnly Property getFilter_ActX() As Integer
            Get
                Return Filter_ActX
            End Get
        End Property

        Public ReadOnly Property getFilter_Level() As String
            Get
                Return Filter_Level
            End Get
        End Property

        Public ReadOnly Property getFilter_Member() As String
            Get
                Return Filter_Member
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this structure assigns OrderBy, so it returns the value left by Me.New(),
        ''' which is 0.
        ''' </summary>
        Public ReadOnly Property getOrderBy() As Integer
            Get
                Return OrderBy
            End Get
        End Property

        Public ReadOnly Property getDim_Name() As String
            Get
                Return Dim_Name
            End Get
        End Property

        Public ReadOnly Property getShowAccInAct() As Boolean
            Get
                Return ShowAccInAct
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Holder for one activity level: its level name, whether it is included, a caption, a
    ''' dimension name and a merge number.
    ''' </summary>
    Protected Structure StructActivityFields

        Private LevelName As String
        Private Include As Boolean
        Private LevelCaption As String
        Private Dim_Name As String
        Private Merge_Name_Num As Integer

        Public Sub New(ByVal sLevelName As String, ByVal iInclude As Boolean, ByVal sName As String, ByVal sCaption As String, ByVal iMerge_Name_Num As Integer)
            Me.New()
            Me.LevelName = sLevelName
            Me.Include = iInclude
            Me.LevelCaption = sName
            Me.Dim_Name = sCaption
            Me.Merge_Name_Num = iMerge_Name_Num
        End Sub

        Public ReadOnly Property getMerge_Name_Num() As Integer
            Get
                Return Merge_Name_Num
            End Get
        End Property

        Public ReadOnly Property getLevelName() As String
            Get
                Return LevelName
            End Get
        End Property

        Public ReadOnly Property getInclude() As Boolean
            Get
                Return Include
            End Get
        End Property

        Public ReadOnly Property getLevelCaption() As String
            Get
                Return LevelCaption
            End Get
        End Property

        Public ReadOnly Property getDim_Name() As String
            Get
                Return Dim_Name
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Holder for one account level, like StructActivityFields with an added sort order.
    ''' </summary>
    Protected Structure StructAccountFields
        Private LevelName As String
        Private Include As Boolean
        Private LevelCaption As String
        Private Dim_Name As String
        Private Order_BY As Integer
        Private Merge_Name_Num As Integer

        Public Sub New(ByVal sLevelName As String, ByVal iInclude As Boolean, ByVal sName As String, ByVal sCaption As String, ByVal iOrder_BY As Integer, ByVal iMerge_Name_Num As Integer)
            Me.New()
            Me.LevelName = sLevelName
            Me.Include = iInclude
            Me.LevelCaption = sName
            Me.Dim_Name = sCaption
            Me.Order_BY = iOrder_BY
            Me.Merge_Name_Num = iMerge_Name_Num
        End Sub

        Public ReadOnly Property getMerge_Name_Num() As Integer
            Get
                Return Merge_Name_Num
            End Get
        End Property

        Public ReadOnly Property getLevelName() As String
            Get
                Return LevelName
            End Get
        End Property

        Public ReadOnly Property getInclude() As Boolean
            Get
                Return Include
            End Get
        End Property

        Public ReadOnly Property getLevelCaption() As String
            Get
                Return LevelCaption
            End Get
        End Property

        Public ReadOnly Property getDim_Name() As String
            Get
                Return Dim_Name
            End Get
        End Property

        Public ReadOnly Property getOrder_BY() As Integer
            Get
                Return Order_BY
            End Get
        End Property

    End Structure

    ''' <summary>
    ''' Holder for one date field: include id, name, caption and the format used for its level.
    ''' </summary>
    Protected Structure StructDateFields

        Private IncId As Integer
        Private Name As String
        Private Caption As String
        Private FormatLevel As String

        Public Sub New(ByVal id As Integer, ByVal sname As String, ByVal sCaption As String, ByVal sFormatLevel As String)
            Me.New()
            Me.IncId = id
            Me.Name = sname
            Me.Caption = sCaption
            Me.FormatLevel = sFormatLevel
        End Sub

        Public ReadOnly Property getFormatLevel() As String
            Get
                Return FormatLevel
            End Get
        End Property
        Public ReadOnly Property getCaption() As String
            Get
                Return Caption
            End Get
        End Property
        Public ReadOnly Property getInclude() As Integer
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

    ''' <summary>
    ''' Holder for a date range setting: type id, name, whether the range is checked, its from and
    ''' to dates, and whether slicers are limited.
    ''' </summary>
    Public Structure StructDate

        Private Name As String
        Private Id_DateType As Integer
        Private chkDates As Boolean
        Private FromDate As DateTime
        Private ToDate As DateTime

        ''' <summary>
        ''' An auto-implemented ReadOnly property, so it can only be assigned inside the
        ''' constructor; it defaults to False when the optional argument is omitted.
        ''' </summary>
        Public ReadOnly Property IsLimitSlicers

        Public Sub New(ByVal id As Integer, ByVal sname As String, ByVal bchkDates As Boolean, ByVal dFromDate As DateTime, ByVal dToDate As DateTime, Optional ByVal _limitSlicers As Boolean = False)
            Me.New()
            Me.Name = sname
            Me.Id_DateType = id
            Me.chkDates = bchkDates
            Me.FromDate = dFromDate
            Me.ToDate = dToDate
            Me.IsLimitSlicers = _limitSlicers
        End Sub

        Public ReadOnly Property getchkDates() As Boolean
            Get
                Return chkDates
            End Get
        End Property

        Public ReadOnly Property getId_DateType() As Integer
            Get
                Return Id_DateType
            End Get
        End Property
        Public ReadOnly Property getName() As String
            Get
                Return Name
            End Get
        End Property
        Public ReadOnly Property getFromDate() As Date
            Get
                Return FromDate
            End Get
        End Property
        Public ReadOnly Property getToDate() As Date
            Get
                Return ToDate
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Holder for one measure: its dimension name, money group, source currency (text) and
    ''' destination currency (integer), a rate date, type codes and a display format.
    ''' </summary>
    Protected Structure StructMeasures

        Private Dim_Name As String
        Private MoneyGroup As String
        Private ID_Cur As String
        Private dDate As DateTime
        Private TypeMoney As Integer
        Private MoneyConvertion As Integer
        Private TypeMeasure As Integer
        Private ID_Cur_Dest As Integer
        Private Format As String

        Public Sub New(ByVal sDim_Name As String, ByVal sMoneyGroup As String, ByVal iID_Cur As String, ByVal idDate As DateTime,
    ByVal iTypeMoney As Integer, ByVal iMoneyConvertion As Integer, ByVal iTypeMeasure As Integer, ByVal iID_Cur_Dest As Integer, ByVal s_format As String)
            Me.New()
            Me.Dim_Name = sDim_Name
            Me.MoneyGroup = sMoneyGroup
            Me.ID_Cur = iID_Cur
            If Not IsDBNull(idDate) Then Me.dDate = idDate
            Me.TypeMoney = iTypeMoney
            Me.MoneyConvertion = iMoneyConvertion
            Me.TypeMeasure = iTypeMeasure
            Me.ID_Cur_Dest = iID_Cur_Dest
            Me.Format = s_format
        End Sub

        Public ReadOnly Property getID_Cur_Dest() As Integer
            Get
                Return ID_Cur_Dest
            End Get
        End Property

        Public ReadOnly Property getMoneyGroup() As String
            Get
                Return MoneyGroup
            End Get
        End Property

        Public ReadOnly Property getID_Cur() As String
            Get
                Return ID_Cur
            End Get
        End Property

        Public ReadOnly Property getDate() As Date
            Get
                Return dDate
            End Get
        End Property

        Public ReadOnly Property getTypeMoney() As Integer
            Get
                Return TypeMoney
            End Get
        End Property

        Public ReadOnly Property getFormat() As String
            Get
                Return Format
            End Get
        End Property

        Public ReadOnly Property getMoneyConvertion() As Integer
            Get
                Return MoneyConvertion
            End Get
        End Property

        Public ReadOnly Property getDim_Name() As String
            Get
                Return Dim_Name
            End Get
        End Property

        Public ReadOnly Property getTypeMeasure() As Integer
            Get
                Return TypeMeasure
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Describes one stored procedure call: the procedure name, a label used in logs and the
    ''' connection's App name, and at most one parameter.
    ''' </summary>
    Private Class CommandInfo
        Public CommandText As String
        Public Info As String
        ''' <summary>
        ''' A SqlParameter can belong to only one command's parameter collection, so each
        ''' CommandInfo needs its own instance rather than a shared one.
        ''' </summary>
        Public SqlPar As SqlParameter

        Public Sub New(ByVal Command As String, ByVal Information As String, ByVal SqlParameter As SqlParameter)
            CommandText = Command
            Info = Information
            SqlPar = SqlParameter
        End Sub

    End Class

    ''' <summary>
    ''' Runs every queued CommandInfo as a stored procedure at the same time and waits for all of
    ''' them to finish.
    ''' </summary>
    Private Class ExecuteNonQueryAsyncronic
        ''' <summary>
        ''' Raised from the worker threads, so handlers run on those threads and not on the thread
        ''' that called ExecuteNonQueries.
        ''' </summary>
        Public Event Info(ByVal Info As String)
        ''' <summary>
        ''' Fill this list with CommandInfo objects before calling ExecuteNonQueries; it is read
        ''' without locking while the threads run.
        ''' </summary>
        Public CommandDetails As New ArrayList
        ' Set when a procedure fails on its thread, so the caller can tell the queue did not fill.
        Public Failed As Boolean

        Public Sub ExecuteNonQueries()
            GC.Collect()
            Dim CommandDetail As CommandInfo
            ' With an empty list the upper bound is -1, which gives a zero-length array; no thread
            ' starts and the finished message is still raised.
            Dim Ths(CommandDetails.Count - 1) As Threading.Thread

            Dim i As Integer
            ' All threads start before any Join, so the procedures run concurrently, with one
            ' connection each.
            For Each CommandDetail In CommandDetails
                Ths(i) = New Threading.Thread(AddressOf ExecuteNonQuery)
                Ths(i).Start(CommandDetail)
                i += 1
            Next

            ' Join in list order blocks until every thread has ended; a slow first procedure does
            ' not stop the later ones from running.
            For i = 0 To CommandDetails.Count - 1
                Ths(i).Join()
            Next
            GC.Collect()

            RaiseEvent Info(TXT("Finished") & ": All threads")
        End Sub

        ''' <summary>
        ''' Worker body for one procedure: it opens a dedicated connection, runs the procedure with
        ''' one retry, and reports start, finish and elapsed time through Info.
        ''' </summary>
        Private Sub ExecuteNonQuery(ByVal CommandDetail As CommandInfo)
            Dim connStr = SqlConstr(TimeOut.Long)
            ' The replacement matches only the exact text Pooling='True', so pooling is turned off
            ' only when SqlConstr writes it in that form.
            connStr = connStr.Replace("Pooling='True'", "Pooling='False'")
            ' Appending the label makes each session's application name unique, e.g. Info
            ' "Accounts" gives App=MelvoTixAccounts.
            connStr = connStr.Replace("App=MelvoTix", "App=MelvoTix" & CommandDetail.Info)

            Dim SqlConCommand As New SqlConnection(connStr)
            Dim strSql As String = ""

            Try
                strSql = ""
                strSql += vbCrLf & "     " & "Run Procedure :" & CommandDetail.Info
                Dim Start As DateTime = Now
                strSql += vbCrLf & "     " & "Starting: " & Start

                Dim CommandTm As New SqlCommand(CommandDetail.CommandText, SqlConCommand)
                With CommandTm
                    .CommandTimeout = TimeOutLong
                    .CommandType = CommandType.StoredProcedure
                    ' The parameter is attached once, so the retry below reuses the same command
                    ' and parameter.
                    If CommandDetail.SqlPar IsNot Nothing Then .Parameters.Add(CommandDetail.SqlPar)
                End With

                RaiseEvent Info(TXT("Start") & ": " & CommandDetail.Info)
                If SqlConCommand.State <> ConnectionState.Open Then
                    SqlConCommand.Open()
                    Do
                    Loop Until SqlConCommand.State = ConnectionState.Open
                End If
                Try
                    CommandTm.ExecuteNonQuery()
                Catch exSql As Exception
                    ' After any failure, all pools are cleared and the connection is reopened if
                    ' it was closed, and then the procedure runs once more; a second failure goes
                    ' to the outer Catch.
                    SqlClient.SqlConnection.ClearAllPools()
                    If SqlConCommand.State <> ConnectionState.Open Then
                        SqlConCommand.Open()
                        Do
                        Loop Until SqlConCommand.State = ConnectionState.Open
                    End If
                    Try
                        CommandTm.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw ex
                    End Try
                End Try


                Dim Finished As DateTime = Now
                ' DateDiff counts the seconds between the two times, e.g. 3725 seconds becomes the
                ' TimeSpan 1:02:05.
                Dim SecsElapsed As Long = DateDiff(DateInterval.Second, Start, Finished)
                Dim TimeElapsed As New TimeSpan(0, 0, SecsElapsed)

                strSql += vbCrLf & "     " & "Finished: " & Finished
                ' TimeSerial uses only the Hours, Minutes and Seconds parts, so days are dropped,
                ' e.g. 90000 seconds is shown as 1:00:00.
                strSql += vbCrLf & "     " & "Elapsed Time: " & TimeSerial(TimeElapsed.Hours, TimeElapsed.Minutes, TimeElapsed.Seconds)
                RaiseEvent Info(TXT("Finished") & ": " & CommandDetail.Info & strSql)
                CommandTm = Nothing


            Catch exp As Exception
                ' The error is logged and shown but not rethrown; Failed tells the caller. ExecuteNonQueries
                ' still joins this thread and reports all threads finished.
                Failed = True
                ' The error is logged and shown on the worker thread, so a message box can appear
                ' for each failing procedure.
                MsgLogBox.LogWrite(exp)
                MsgLogBox.MsgBox(TXT("Error") & ": " & CommandDetail.Info & vbCrLf & exp.ToString)

            Finally
                ' Each thread disposes its own connection, whether the procedure succeeded or
                ' failed.
                SqlConCommand.Dispose()
            End Try
        End Sub


    End Class
End Class

''' <summary>
''' Runs a T-SQL script file that uses GO batch separators on a caller's connection.
''' </summary>
Module DataHelper
    ''' <summary>
    ''' The connection is opened if needed and left open for the caller.
    ''' </summary>
    Public Sub ExecuteScript(scriptPath As String, ByRef connection As SqlConnection)

        Try
            Dim script = File.ReadAllText(scriptPath)
            ' split script on GO command 
            Dim commandStrings As IEnumerable = Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If connection.State <> ConnectionState.Open Then connection.Open()
            For Each commandString As String In commandStrings
                ' Empty pieces, such as text after a final GO, are skipped because an empty
                ' command cannot be executed.
                If commandString.Trim() <> "" Then
                    Dim cmd = New SqlCommand(commandString, connection)
                    ' Batches run in file order. The first failure logs its message and skips the
                    ' rest, and the batches already run stay applied.
                    cmd.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex.Message)
        End Try
    End Sub
End Module
