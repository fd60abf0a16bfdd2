' Generates and creates SQL Server views for a cube: the main view, a union view of running
' totals, and a dates view. Create_View_From_SQL creates the main view and a ZZZ_LastOlapData
' copy, then calls Create_Dates_View. It then reloads ReportDataSet with three tables: sample rows
' under the view's name, per-column source info under "Fields", and view text under "ViewText".
' RunningTotalSQL reads those three tables, so it only works after Create_View_From_SQL has filled
' them for the same view. Create_Dates_View first calls CheckDatesDefinitionTable, which creates
' tblDateDefenitions when it is absent.
Imports System.Data.SqlClient
Imports System.IO
Imports IXRERIA.Melvotix
Imports IXRERIA.LANG
Imports System.Text.RegularExpressions
Imports IXRERIA.DefineCube
Imports IXRERIA.Logs.Msg

Partial Public Class RunCube

#Const CodeMode = 0 'Debug mode
    ''' <summary>
    ''' Returns a query that starts with every row of the view tagged 'Data' and adds one UNION ALL
    ''' branch per balance group. Each branch is the template strRowOne run through String.Format,
    ''' with SumCode1 as {0} and BalanceName as {1}. The same text is also created as the view
    ''' strViewName_Union. If anything throws before the branches are added, the error is logged and
    ''' only the plain 'Data' select is returned.
    ''' </summary>
    Function RunningTotalSQL(ByVal strViewName As String) As String
        ' It Uses tblOlapAccount as index of Accounts name
        Dim SQL As String = ""
        Dim strRowOne As String = ""
        Dim strGroupBy As String = ""
        Dim strRegularView As String = ""

        Dim ShowValue As Boolean = True
        Dim FisrtColYYY As Boolean = False
        Dim FirstPLColZZZ As Boolean = False

        Dim vGroupField As String = ""
        Dim vAltGrpFld As String = ""
        Dim tblOlapAccounts As String = "tblolapaccounts"

        Dim fldName As String = String.Empty
        Dim fnGroup As String = String.Empty

        SQL = "SELECT 'Data' as [Data-PL Balance], *  FROM [" & Registration.SQLDBName & "].dbo.[" & strViewName & "]"

        Try

            Dim newTableQry = From r As DataRow In ReportDataSet.Tables("Fields").Rows Where r.Item(2).ToString.ToLower = tblOlapAccounts Select r
            Dim qryLstNewDates As List(Of String) = newTableQry.Select(Function(r) (r.Item(0).ToString.ToLower)).ToList

            ' Finds the ViewText row from tblOlapAccounts whose text mentions SumCode3 and strips
            ' it down to its alias. For example, "tblOlapAccounts.SumCode3 AS 'Grp3'," becomes
            ' Grp3. If no row matches, FirstOrDefault gives Nothing, the .Item call throws, and
            ' the outer Catch logs it.
            fldName = (From r As DataRow In ReportDataSet.Tables("ViewText").Rows Where r.Item(2).ToString.ToLower = tblOlapAccounts AndAlso r.Item(5).ToString.Contains("SumCode3") Select r).FirstOrDefault().Item(0).ToString
            fldName = fldName.Replace("tblOlapAccounts.SumCode3 AS", "").Replace("'", "").Replace(",", "").Trim
            fnGroup = (From r As DataRow In ReportDataSet.Tables("ViewText").Rows Where r.Item(2).ToString.ToLower = tblOlapAccounts AndAlso r.Item(5).ToString.Contains("SumCode1") Select r).FirstOrDefault().Item(0).ToString
            fnGroup = fnGroup.Replace("tblOlapAccounts.SumCode1 AS", "").Replace("'", "").Replace(",", "").Trim

            ' {0} is later replaced by each group's SumCode1, so a branch covers every row whose
            ' group code is up to and including its own. With groups '1', '2' and '3', the branch
            ' for '3' includes rows of all three, which gives the running total. The comparison is
            ' between strings.
            strGroupBy = " WHERE [" & fnGroup & "] <= '{0}' "

#If CodeMode = 0 Then
            ' GroupingBy is a class member; when it is True, rows whose SumCode3 alias column
            ' equals '000' are left out of every branch.
            If GroupingBy = True Then
                strGroupBy = strGroupBy + " AND [" & fldName & "] <> '000' "
            End If
#End If
            Dim cmd As SqlCommand

            With ReportDataSet.Tables(strViewName)
                ' Walks columns from last to first and prepends each fragment, so the finished
                ' select list keeps the view's column order.
                For iCol As Int16 = .Columns.Count - 1 To 0 Step -1
                    ' Fields comes from sys.dm_exec_describe_first_result_set, so index 1 is
                    ' source_column and index 2 is source_table for the column with this name. A
                    ' column with no match makes FirstOrDefault return Nothing, and indexing it
                    ' throws into the outer Catch.
                    Dim szFirstOri As String = ReportDataSet.Tables("Fields").Select(" name = '" & .Columns(iCol).ColumnName & "'").FirstOrDefault()(1).ToString
                    Dim szTbl As String = ReportDataSet.Tables("Fields").Select(" name = '" & .Columns(iCol).ColumnName & "'").FirstOrDefault()(2).ToString

                    ' Trailing columns whose source column is empty or is "value" are summed. The
                    ' first column with any other non-empty source sets ShowValue to False. From
                    ' then on, every column to its left is handled as a grouping column, even one
                    ' with an empty source.
                    If ShowValue AndAlso (String.IsNullOrEmpty(szFirstOri) OrElse szFirstOri.ToLower.Trim = "value") Then

                        strRowOne = ", Sum([" & .Columns(iCol).ColumnName & "])" & vbCrLf & strRowOne

                    Else
                        If Not String.IsNullOrEmpty(szFirstOri) Then
                            ShowValue = False
                        End If

                        Dim strFN As Object = "[" & .Columns(iCol).ColumnName & "]"
                        Dim wFN As Object = strFN

#If CodeMode = 0 Then
                        ' FirstPLColZZZ is only set while scanning columns to the right, so this
                        ' branch applies only to a SumCode1 column left of the PL column or left
                        ' of a dashed column. That column gets the placeholder '{0}.1', so group
                        ' '4' shows '4.1'.
                        If szFirstOri.ToLower = "sumcode1" AndAlso szTbl.ToLower = "tblolapaccounts" AndAlso FirstPLColZZZ Then

                            vAltGrpFld = .Columns(iCol).ColumnName

                            ' Any placeholder already added by a column further right is turned
                            ' into '-', which leaves only the leftmost SumCode1 column carrying
                            ' the group code.
                            strRowOne = strRowOne.Replace("'{0}.1'", "'-'")
                            strRowOne = ",'{0}.1' as [" & vAltGrpFld & "]" & vbCrLf & strRowOne

                            strRegularView = strRegularView & ", [" & .Columns(iCol).ColumnName & "]"

                        ElseIf szFirstOri.ToLower = "sumname1" AndAlso szTbl.ToLower = "tblolapaccounts" AndAlso FirstPLColZZZ Then
                            ' Same treatment for SumName1: only the leftmost such column shows the
                            ' BalanceName, and any earlier one becomes '-'.
                            strRowOne = strRowOne.Replace("'{1}'", "'-'")
                            strRowOne = ",'{1}' as [" & .Columns(iCol).ColumnName & "]" & vbCrLf & strRowOne
                            strRegularView = strRegularView & ", [" & .Columns(iCol).ColumnName & "]"
                        Else

                            If szTbl.ToLower.Contains("tbldatadates") Then
                                FisrtColYYY = True
                            End If
                            ' The PL column of tblOlapAccounts sets the flag before the test
                            ' below, so the PL column itself is also output as '-'.
                            If szTbl.ToLower = "tblolapaccounts" AndAlso szFirstOri.ToLower = "pl" Then
                                FirstPLColZZZ = True
                            End If
                            ' A column is replaced by a '-' literal when it lies left of a
                            ' tblDataDates column without being one itself, or left of the PL
                            ' column, unless its source is "firma". Setting FirstPLColZZZ here
                            ' lets SumCode1 and SumName1 columns further left take the
                            ' placeholders.
                            If (FisrtColYYY AndAlso Not szTbl.ToLower.Contains("tbldatadates") AndAlso szFirstOri.ToLower <> "firma") Or (FirstPLColZZZ AndAlso szFirstOri.ToLower <> "firma") Then
                                strRowOne = ",'-' as [" & .Columns(iCol).ColumnName & "]" & vbCrLf & strRowOne
                                FirstPLColZZZ = True
                            Else
                                strRowOne = ", " & strFN & vbCrLf & strRowOne
                            End If

                            ' Every non-summed column goes into the GROUP BY list under its real
                            ' name, including those shown as '-', so the grouping stays valid SQL.
                            strRegularView = ", " & wFN & " " & strRegularView

                        End If
#End If
                    End If
                Next

                ' Substring(1) drops the leading comma of the GROUP BY list. If there are no
                ' grouping columns the list is empty, and Substring throws into the outer Catch.
                strRowOne = "SELECT 'PL-Balance' AS [Data-PL Balance]" & vbCrLf & strRowOne & vbCrLf & " FROM [" & Registration.SQLDBName & "].dbo.[" & strViewName & "]" & vbCrLf & strGroupBy & " GROUP BY " & strRegularView.Substring(1)

            End With

            With ClSetCube.DsSetts.tblIDXSumGroup1.DefaultView
                ' Only groups with ID_AccX 0, a BalanceName and SumCode1 above '0' get a branch,
                ' in ascending code order. Rows '1' Assets and '2' Liabilities, for example, give
                ' branches with <= '1' and <= '2'.
                .RowFilter = " ID_AccX = 0 AND BalanceName IS NOT NULL AND SumCode1 > '0' "
                .Sort = " SumCode1 ASC"
                For i As Int16 = 0 To .Count - 1
                    SQL = SQL & vbCrLf & " UNION ALL " & vbCrLf & String.Format(strRowOne, .Item(i)("SumCode1"), .Item(i)("BalanceName"))
                Next i
            End With

            cmd = New SqlCommand
            Try
                cmd.Connection = New SqlConnection(ClSetCube.ConnectionString)
                cmd.CommandTimeout = IXRERIA.Melvotix.Registration.TimeOutMedium
                cmd.Connection.Open()

                ' Errors from this CREATE VIEW, such as the view already existing, are dropped by
                ' the empty Catch, and SQL is still returned.
                cmd.CommandText = "CREATE VIEW [" & strViewName & "_Union] AS " & SQL
                cmd.ExecuteNonQuery()

            Catch

            Finally
                cmd.Connection.Close()
                cmd = Nothing
            End Try
        Catch Err As Exception
            MsgLogBox.LogWrite("RunningTotalSQL: " & Err.Message)
        End Try

        Return SQL

    End Function

    ''' <summary>
    ''' Returns True only when tblDateDefenitions already exists. OBJECT_ID gives NULL for a missing
    ''' table, and in that case the table is created and False is returned, so the caller skips the
    ''' dates view on that run. Any error is printed to debug output and also yields False.
    ''' </summary>
    Function CheckDatesDefinitionTable() As Boolean
        Dim myConn As SqlConnection = Nothing
        Dim sqlQuery As Object = "select OBJECT_ID(N'dbo.tblDateDefenitions', N'U')"

        Dim strTable As Object = "CREATE TABLE [dbo].[tblDateDefenitions](
	                        [ID] [smallint] IDENTITY(1,1) NOT NULL,
	                        [Name] [nvarchar](20)   DEFAULT (N'Global'),
	                        [XlFile] [nvarchar](300) NULL,
	                        [Comment] [nvarchar](300) NULL,
                            CONSTRAINT [PK_tblDateDefenitions_1] PRIMARY KEY CLUSTERED 
                            (
	                        [ID] ASC
                            ))"

        CheckDatesDefinitionTable = False
        Try
            myConn = New SqlConnection()
            myConn.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Short)
            myConn.Open()

            Dim command As New SqlCommand(sqlQuery, myConn)
            Dim resultSql = command.ExecuteScalar()
            If IsNothing(resultSql) OrElse IsDBNull(resultSql) OrElse resultSql < 1 Then
                command.CommandText = strTable
                command.ExecuteNonQuery()
            Else
                CheckDatesDefinitionTable = True
            End If

        Catch Err As Exception
            Debug.Print(Err.Message)
        Finally
            If Not IsNothing(myConn) AndAlso myConn.State = Global.System.Data.ConnectionState.Open Then
                myConn.Close()
            End If

        End Try


    End Function

    ''' <summary>
    ''' Names ending in _LK are skipped. Otherwise the method takes the smallest XlFile path from
    ''' tblDateDefenitions, records Setname in tblLastCube, collects the date dimensions flagged
    ''' IsLimitSlicers and works out a year range. It then creates strViewName_Dates either over the
    ''' Excel sheet Date$ or over tblDates. Errors are logged and reported through WriteStatus
    ''' rather than thrown.
    ''' </summary>
    Public Sub Create_Dates_View(ByVal strViewName As String, Optional ByVal isDirectlyLinked As Boolean = False)

        If strViewName.EndsWith("_LK") Then
            Return
        End If

        If Not CheckDatesDefinitionTable() Then Return

        RaiseEvent WriteStatus(Language.ModLang.TXT("Creating Dates View.", Nothing) & " " & Date.Now)

        'tblDateDefenitions
        Dim sqlMinDateFileTbl As Object = "SELECT min([XlFile]) FROM tblDateDefenitions"
        Dim sqlListDates As Object = "SELECT  * FROM tblCrCDateType where SetName='{0}'"

        Dim qryLstNewDates As List(Of StructDate) = New List(Of StructDate)

        Dim _getDatesPerDims As Object = "SELECT  min (dates),max(dates)  from tblDataDates where ID_datename = {0}"
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter
        Dim strSQL As Object = "CREATE VIEW {0} AS SELECT * FROM OPENDATASOURCE('Microsoft.ACE.OLEDB.12.0',
                        'Data Source={1};Extended Properties=Excel 12.0')...[Date$]
                        where Year between {2} and {3}"

        Dim strSQLTbl As Object = "CREATE VIEW {0} AS SELECT * FROM tblDates where Year between {1} and {2}"

        '--update LastCube
        Dim strUpdCube As Object = "select '" + Replace(Me.Setname, "'", "''") + "' as [Name] INTO tblLastCube"
        Dim strDelCube As Object = "drop table tblLastCube"


        Dim strView As Object = "create view vLstDates as select distinct ISNULL(CAST((row_number() OVER (ORDER BY Date)) AS int), 0) AS ID, Date from tblDates"

        Dim dr As SqlDataReader = Nothing
        Dim iMaxDate As Integer = 0
        Dim iMinDate As Integer = 0

        Dim sCmd As Object = ""
        Dim nameArr As New List(Of String)
        Dim dayArr As New List(Of String)

        Dim myConn As New SqlConnection()
        Dim fromDate = Nothing
        Dim toDateValue = Nothing

        Try

            myConn = New SqlConnection(ClSetCube.ConnectionString)
            myConn.Open()
            Dim command As New SqlCommand(sqlMinDateFileTbl, myConn)

            sCmd = command.ExecuteScalar()

            ' Exit Sub inside the Try still runs the Finally block, so the connection is closed.
            If IsDBNull(sCmd) OrElse String.IsNullOrEmpty(sCmd) OrElse Not System.IO.File.Exists(sCmd) Then
                RaiseEvent WriteStatus(Language.ModLang.TXT("Skipped. File not exists or not set.", Nothing))
                Exit Sub
            End If

            ' The DROP fails when tblLastCube does not exist; that error is ignored so the SELECT
            ' INTO below can create the table again.
            Try
                command.CommandText = strDelCube
                command.ExecuteNonQuery()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
            command.CommandText = strUpdCube
            command.ExecuteNonQuery()

            qryLstNewDates = (From d As StructDate In (Me.DatesDims) Where d.IsLimitSlicers).ToList

            If qryLstNewDates.Count = 0 Then
                RaiseEvent WriteStatus(Language.ModLang.TXT("Skipped. No dates choosen.", Nothing))
                Exit Sub
            End If
            Dim dtl As New DateDefinitionControls.DataUtilities
            dtl.CheckDatesTable(sCmd)

            ' Creating vLstDates fails if it already exists; that error is only printed.
            Try
                command.CommandText = strView
                command.ExecuteNonQuery()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

            For Each iDimDate In qryLstNewDates
                Dim followDates = String.Format(_getDatesPerDims, iDimDate.getId_DateType)

                da.SelectCommand = New SqlCommand(followDates, myConn)
                Dim drDates As SqlDataReader = da.SelectCommand.ExecuteReader()

                ' An aggregate query always returns one row, so Read succeeds. Both values are
                ' DBNull when tblDataDates has no rows for that date type.
                drDates.Read()

                fromDate = drDates(0)
                toDateValue = drDates(1)
                drDates.Close()
                ' When chkDates is set, the user's range narrows the data range. Data from
                ' 2015-01-01 to 2022-06-30 with a user range of 2018-01-01 to 2030-12-31 gives
                ' 2018-01-01 to 2022-06-30.
                If iDimDate.getchkDates Then
                    If IsDBNull(fromDate) OrElse iDimDate.getFromDate > fromDate Then
                        fromDate = iDimDate.getFromDate
                    End If

                    If IsDBNull(toDateValue) OrElse iDimDate.getToDate < toDateValue Then
                        toDateValue = iDimDate.getToDate
                    End If
                End If


                ' Across all dimensions the widest span of years is kept. Zero means no year has
                ' been found yet.
                If Not IsNothing(toDateValue) AndAlso Not IsDBNull(toDateValue) Then
                    If iMaxDate = 0 OrElse Year(toDateValue) > iMaxDate Then
                        iMaxDate = Year(toDateValue)
                    End If
                End If

                If Not IsNothing(fromDate) AndAlso Not IsDBNull(fromDate) Then
                    If iMinDate = 0 OrElse Year(fromDate) < iMinDate Then
                        iMinDate = Year(fromDate)
                    End If

                End If
            Next iDimDate


            ' iMinDateLimit and iMaxDateLimit are class members. With no year found, or a maximum
            ' below the minimum limit, the maximum becomes iMaxDateLimit. A minimum below the
            ' limit becomes iMinDateLimit.
            If iMaxDate = 0 OrElse iMaxDate < iMinDateLimit Then
                iMaxDate = iMaxDateLimit
            End If

            If iMinDate = 0 OrElse iMinDate < iMinDateLimit Then
                iMinDate = iMinDateLimit
            End If
            Dim slq_codeDates As Object = ""
            If isDirectlyLinked Then
                ' The Excel path is inserted as the ACE Data Source, and rows are filtered on the
                ' sheet's Year column, with both end years included.
                slq_codeDates = String.Format(strSQL, "[" & strViewName & "_Dates]", sCmd, iMinDate, iMaxDate)
            Else
                slq_codeDates = String.Format(strSQLTbl, "[" & strViewName & "_Dates]", iMinDate, iMaxDate)
            End If

            RaiseEvent WriteStatus("Dates View SQL: " & slq_codeDates)

            Dim SqlCmd As New SqlCommand(slq_codeDates, myConn)
            SqlCmd.ExecuteNonQuery()

            RaiseEvent WriteStatus(Language.ModLang.TXT("Dates View Created.", Nothing) & " " & Date.Now)

        Catch sqlerr As SqlException
            MsgLogBox.LogWrite(sqlerr)
            RaiseEvent WriteStatus(Language.ModLang.TXT("Dates View Creation Failed. See Log.", Nothing) & " " & Date.Now)
        Catch Err As Exception

            MsgLogBox.LogWrite(Err)

            RaiseEvent WriteStatus(Language.ModLang.TXT("Dates View Creation Failed. See Log.", Nothing) & " " & Date.Now)
        Finally

            If Not IsNothing(dr) AndAlso Not dr.IsClosed Then
                dr.Close()
            End If

            If Not myConn Is Nothing And myConn.State = Global.System.Data.ConnectionState.Open Then
                myConn.Close()
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Creates a view on the SQL server
    ''' </summary>
    ''' <param name="strViewName">Full view name</param>
    ''' <param name="strSQL">Full SQL of the view</param>
    ''' <remarks></remarks>
    Public Sub Create_View_From_SQL(ByVal strViewName As String, ByVal strSQL As String, Optional ByVal isLK As Boolean = False)
        ' Built before the regex edits below, so the main view uses strSQL unchanged; only
        ' ZZZ_LastOlapData gets the edited text.
        Dim vSQLRun As String = "CREATE VIEW [" & strViewName & "] AS " & strSQL
        Dim vSQLLastData As String = "CREATE VIEW  [ZZZ_LastOlapData] AS "
        Dim SQL As String = "SELECT top 1000 * FROM [" & Registration.SQLDBName & "].dbo.[" & strViewName & "]"
        ' With browse mode 1, dm_exec_describe_first_result_set reports the source table and
        ' column of each result column; RunningTotalSQL relies on these.
        Dim sqlColFirstSource As String = "SELECT  name, source_column, source_table " & _
                "FROM    sys.dm_exec_describe_first_result_set (N'SELECT * from {0}', null, 1) "

        Dim sqlErrors As Object = "sp_help_view_text "
        sqlColFirstSource = String.Format(sqlColFirstSource, "[" & strViewName & "]")
        Dim cmd As New SqlCommand
        Try
            'regex:replace
            '1.DATEPART
            Dim pattern As String = "\,[^\,]*?DATEPART([^""]*?)tblDataDates[0-9]+([^""]*?)KEY([^\,]*?)\,"
            ' Removes a whole select item between two commas when it holds DATEPART, a
            ' tblDataDates table with digits and KEY. For example, ", DATEPART(year,
            ' tblDataDates1.Dates) AS [Year KEY]," collapses to a single comma. The negated
            ' classes also match across line breaks.
            Dim r As New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
            strSQL = r.Replace(strSQL, ",")

            '2.Find tblDates
            pattern = "\,[^\,]*?tblDataDates[0-9]([^""]*?)KEY([^\,]*?)\,"
            r = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
            strSQL = r.Replace(strSQL, ",")

            '2.AccAtt
            pattern = "\,[^\,]*?tblOlapAccounts.AccAtt([^""]*?)KEY([^\,]*?)\,"
            r = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
            strSQL = r.Replace(strSQL, ",")

            '2.formulas
            pattern = "\,[^\,]*?tblOlapNumeric.ID_Group([^""]*?)KEY([^\,]*?)\,"
            r = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
            strSQL = r.Replace(strSQL, ",")

            If isLK Then
                ' For LK views, everything from -- to the end of a line is removed from the CREATE
                ' text, so line comments cannot swallow the rest of the statement.
                vSQLRun = System.Text.RegularExpressions.Regex.Replace(vSQLRun, "--.+$", vbCrLf + " ", System.Text.RegularExpressions.RegexOptions.Multiline)
            End If
            vSQLLastData = vSQLLastData & strSQL
            DeleteViews(strViewName)
            cmd.Connection = New SqlConnection(ClSetCube.ConnectionString)
            cmd.CommandTimeout = IXRERIA.Melvotix.Registration.TimeOutMedium
            cmd.Connection.Open()
            cmd.CommandText = vSQLRun

            cmd.ExecuteNonQuery()

            ' ZZZ_LastOlapData is created for non-LK views only, and any failure is just printed.
            Try
                If Not isLK Then
                    cmd.CommandText = vSQLLastData
                    cmd.ExecuteNonQuery()
                End If

            Catch Ex As Exception
                Debug.Print(Ex.Message)

            End Try
            ' Called with isDirectlyLinked left False, so the dates view reads tblDates. For _LK
            ' names the call returns at once.
            Create_Dates_View(strViewName)

            Helper.killExcell()

            CreateView2TextDescriptor()
            ' The table names used here, the view's name, "Fields" and "ViewText", are the ones
            ' RunningTotalSQL reads, so they must stay in step with it.
            ReportDataSet.Tables.Clear()
            cmd.CommandText = SQL
            Dim ad = New SqlDataAdapter(cmd)
            ad.Fill(ReportDataSet, strViewName)
            ad.SelectCommand.CommandText = sqlColFirstSource
            ad.Fill(ReportDataSet, "Fields")

            sqlErrors = sqlErrors & "[dbo." & strViewName & "]"
            ad.SelectCommand.CommandText = sqlErrors
            ad.Fill(ReportDataSet, "ViewText")

        Catch sqlEx As SqlException
            MsgLogBox.LogWrite("SQL problem. " & sqlEx.Message)
        Catch Err As Exception

            MsgLogBox.LogWrite(Err.Message)


        Finally
            If Not cmd.Connection Is Nothing AndAlso cmd.Connection.State = ConnectionState.Open Then
                cmd.Connection.Close()
            End If
        End Try


    End Sub

End Class
