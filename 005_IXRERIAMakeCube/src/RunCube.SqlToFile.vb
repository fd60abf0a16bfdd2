' Checks that a cube setting set has its required rows, and exports the result of a SQL query to a
' tab-separated UTF-8 file through SQL Server views; two string helpers rewrite generated SQL.
' SQLtoFile can first recreate the view named by ViewName from the query, then load a 1000-row
' sample and the view's definition text into ReportDataSet. It then either keeps the query or
' builds a grouped aggregate over that view, recreates a companion view with a "_TAB" suffix, and
' reads the final query twice: once to count rows and once to write them. With CompressTab set,
' ReportDataSet must already hold tables named ViewName and "ViewText", and a call with
' isCreateView True provides both. Progress goes out through the CubeReport, WriteToForm and
' WriteStatus events, while getUnion and replaceInSelect only transform strings.
Imports IXRERIA.Melvotix
Partial Public Class RunCube

    ''' <summary>
    ''' Throws if the settings have no measure rows for Setname. For a nonzero CubeType it also
    ''' throws when account-field or date-field rows are missing. Single quotes in Setname are
    ''' doubled for the RowFilter literal, so O'Neil filters as 'O''Neil'. The filters stay set on
    ''' each table's DefaultView after the method returns, so later readers of those views see only
    ''' this set's rows.
    ''' </summary>
    Public Sub checkValidateSettings()
        With ClSetCube.DsSetts.tblCrCMeasures
            .DefaultView.RowFilter = "SetName ='" & Replace(Setname, "'", "''") & "'"

            If .DefaultView.Count = 0 Then
                Throw New Exception(LANG.Language.TXT("Not Measures found") & vbNewLine & LANG.Language.TXT("Please Check your Cube Settings"))

            End If
        End With

        ' CubeType's text is compared with a number, so VB converts it to Double. "0" skips the
        ' extra checks, "2" runs them, and text that is not numeric raises InvalidCastException.
        If CubeType.ToString.Trim > 0 Then

            With ClSetCube.DsSetts.tblCrCAccountFields
                .DefaultView.RowFilter = "SetName ='" & Replace(Setname, "'", "''") & "'"

                If .DefaultView.Count = 0 Then
                    Throw New Exception(LANG.Language.TXT("Not Account Dimensions found") & vbNewLine & LANG.Language.TXT("Please Check your Cube Settings"))

                End If
            End With

            With ClSetCube.DsSetts.tblCrCDatesFields
                .DefaultView.RowFilter = "SetName ='" & Replace(Setname, "'", "''") & "'"

                If .DefaultView.Count = 0 Then
                    ' A missing date-field set reports the same message text as a missing-measures
                    ' set.
                    Throw New Exception(LANG.Language.TXT("Not Measures found") & vbNewLine & LANG.Language.TXT("Please Check your Cube Settings"))

                End If
            End With

        End If

    End Sub

#Region "functions"
    ''' <summary>
    ''' Backed by dsRT. SQLtoFile clears and refills this DataSet, so it must not be Nothing when a
    ''' view is created or compression is requested.
    ''' </summary>
    Public Property ReportDataSet() As DataSet
        Get
            Return dsRT
        End Get
        Set(ByVal value As DataSet)
            dsRT = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Passes status text from the ExportIndexes object on to WriteToForm listeners unchanged.
    ''' </summary>
    Private Sub ExportIndexes_Status(ByVal strStatus As String) Handles ExportIndexes.Status
        RaiseEvent WriteToForm(strStatus)
    End Sub

    ''' <summary>
    ''' Writes the rows of sqlText, or a grouped form of it when CompressTab is set, to outPath as
    ''' tab-separated text with a header line, replacing any existing file. Errors from the view DDL
    ''' and from the sample load are only logged, so the export goes on. Errors elsewhere are
    ''' logged, raised as WriteStatus and rethrown. The Finally block closes the connection, the
    ''' readers and the writer in separate Try blocks, so one failed close does not skip the rest.
    ''' </summary>
    Private Sub SQLtoFile(ByVal sqlText As String, ByVal outPath As String, Optional ByVal isCreateView As Boolean = False)
        Dim sqlConnection As SqlClient.SqlConnection = Nothing
        Dim sqlReader As SqlClient.SqlDataReader = Nothing
        Dim sr As SqlClient.SqlDataReader = Nothing
        Dim writer As IO.StreamWriter = Nothing
        Dim sqlCommand As SqlClient.SqlCommand = Nothing
        Dim cmd As SqlClient.SqlCommand = Nothing

        Dim dtStart As Date
        Dim rowCount As Integer
        Dim sqlStringTab_csv As String = ""
        Dim ColumnSelect As String = ""
        Dim ColumnsGroupBy As String = ""

        ' Holds a tab character, not a line break. It separates the fields within a row and the
        ' names in the header.
        Const etbNewLine As String = Chr(9)

        Try
            killExcell()
            RaiseEvent CubeReport(LANG.Language.TXT("Initializing Tabular file creation..."))
            dtStart = System.DateTime.Now
            ' A CommandTimeout of 0 makes ADO.NET wait with no limit, so the command does not cut
            ' off long exports.
            sqlConnection = New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut._30MIN))

            sqlCommand = New SqlClient.SqlCommand
            sqlCommand.CommandTimeout = 0
            sqlCommand.Connection = sqlConnection

            If isCreateView Then
                If sqlConnection.State <> ConnectionState.Open Then sqlCommand.Connection.Open()

                RaiseEvent CubeReport(LANG.Language.TXT("Creating main View"))

                ' Every view name is bracket-quoted with ] doubled, so a ViewName of a]b becomes
                ' [a]]b] in all generated statements.
                Dim strDropView As String = "DROP VIEW [" & Replace(ViewName, "]", "]]") & "]"
                Dim strCreatView As String = "CREATE VIEW [" & Replace(ViewName, "]", "]]") & "] AS " & sqlText
                Dim strSelectView As String = "SELECT top 1000 * FROM [" & Replace(ViewName, "]", "]]") & "]"
                Dim TxtSelect As Object = "sp_help_view_text "
                CreateView2TextDescriptor()

                ' The drop fails when the view does not exist yet. That error is only logged, so
                ' the CREATE still runs.
                Try
                    sqlCommand.CommandText = strDropView
                    sqlCommand.ExecuteNonQuery()
                Catch exSQL As SqlClient.SqlException
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(exSQL.Message)
                Catch e As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(e.Message)
                End Try

                ' A failed CREATE is also only logged. The SELECT below then fails and is logged
                ' too, which leaves ReportDataSet without the tables the compress step reads.
                Try
                    sqlCommand.CommandText = strCreatView
                    sqlCommand.ExecuteNonQuery()
                Catch exSQL As SqlClient.SqlException
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(exSQL.Message)
                Catch e As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(e.Message)
                End Try

                ' The tables are cleared first, so the sample and the definition text are reloaded
                ' rather than merged. The 1000-row sample supplies column names and data types.
                ' The second fill runs the procedure named in TxtSelect with the bracketed view
                ' name and stores its rows as ViewText.
                Try
                    ReportDataSet.Tables.Clear()
                    sqlCommand.CommandText = strSelectView
                    Dim ad As New SqlClient.SqlDataAdapter(sqlCommand)
                    ad.Fill(ReportDataSet, ViewName)
                    TxtSelect = TxtSelect & "[" & Replace(ViewName, "]", "]]") & "]"
                    ad.SelectCommand.CommandText = TxtSelect
                    ad.Fill(ReportDataSet, "ViewText")

                Catch e As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(e)
                End Try

            End If

            RaiseEvent CubeReport(LANG.Language.TXT("Generating Tabular SQL"))

            ' Builds a GROUP BY query over the view. A column is summed when a ViewText row
            ' starting with its bracketed name also contains tblolapnumeric and .value, compared
            ' case-insensitively. Every other column takes min() and joins the GROUP BY list.
            ' Example: a column Amount defined from tblOlapNumeric.Value, plus a DateTime column D
            ' with GroupMonthly set, give select sum([Amount]) as [Amount], min([D]) as [D] From
            ' [V] Group By Year([D]), Month([D]). Each month then collapses to one row dated by
            ' its earliest date.
            If CompressTab Then

                With ReportDataSet.Tables(ViewName)
                    For I As Short = 0 To .Columns.Count - 1
                        Dim tmpQr As List(Of DataRow) = Nothing
                        Dim matchRow As Object = Nothing
                        Try
                            ' The match is a prefix test on "[" plus the column name, so a row for
                            ' a longer name such as [AmountTax] also counts for Amount. Any
                            ' exception here is logged, and that column is left out of both lists.
                            tmpQr = (From r As DataRow In ReportDataSet.Tables("ViewText").Rows Where CStr(r(0)).StartsWith("[" & (.Columns(I).ColumnName)) Select r).ToList()
                            matchRow = (From dr As DataRow In tmpQr Where dr(0).ToString.ToLower.Contains("tblolapnumeric") AndAlso dr(0).ToString.ToLower.Contains(".value")).FirstOrDefault()

                            If Not IsNothing(matchRow) Then
                                'write group
                                ColumnSelect = ColumnSelect & " sum(" & "[" & .Columns(I).ColumnName & "]" & ") as " & "[" & .Columns(I).ColumnName & "]" & ","
                            Else
                                ColumnSelect = ColumnSelect & " min(" & "[" & .Columns(I).ColumnName & "]" & ") as " & "[" & .Columns(I).ColumnName & "]" & ","
                                If .Columns(I).DataType Is Type.GetType("System.DateTime") AndAlso GroupMonthly Then
                                    ColumnsGroupBy = ColumnsGroupBy & "Year(" & "[" & .Columns(I).ColumnName & "]" & "), Month(" & "[" & .Columns(I).ColumnName & "]" & "),"
                                Else
                                    ColumnsGroupBy = ColumnsGroupBy & " " & "[" & .Columns(I).ColumnName & "]" & ","
                                End If
                            End If

                        Catch ex As Exception
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex.Message)
                        End Try
                    Next

                    ' Trim drops the trailing comma that each append leaves on both lists.
                    sqlStringTab_csv = "select " & ColumnSelect.Trim(","c) & " From [" & Replace(ViewName, "]", "]]") & "] Group By " & ColumnsGroupBy.Trim(","c)

                End With

            Else
                ' Without compression the caller's query is exported as given.
                sqlStringTab_csv = sqlText
            End If

            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("SQL String to create CSV: ")

            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(sqlStringTab_csv)


            RaiseEvent CubeReport(LANG.Language.TXT("Creating Tabular View"))

            ' The _TAB view is dropped and recreated from the final query with the same log-only
            ' error handling. The export below runs the query text directly, not this view.
            Dim strDropViewTAB As String = "DROP VIEW [" & Replace(ViewName, "]", "]]") & "_TAB]"

            sqlCommand.Connection = sqlConnection
            sqlCommand.CommandTimeout = 0
            ' When isCreateView is False, this is where the connection is first opened.
            If sqlConnection.State <> ConnectionState.Open Then sqlCommand.Connection.Open()

            Try
                sqlCommand.CommandText = strDropViewTAB
                sqlCommand.ExecuteNonQuery()
            Catch exSQL As SqlClient.SqlException
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(exSQL.Message)
            Catch e As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(e.Message)
            End Try

            Dim strCreatViewTAB As String = "CREATE VIEW [" & Replace(ViewName, "]", "]]") & "_TAB] AS " & sqlStringTab_csv

            Try
                sqlCommand.CommandText = strCreatViewTAB
                sqlCommand.ExecuteNonQuery()
            Catch exSQL As SqlClient.SqlException
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(exSQL.Message)
            Catch e As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(e.Message)
            End Try

            RaiseEvent CubeReport(LANG.Language.TXT("Continuing extract Tabular Data to csv file"))

            ' This first pass only counts rows, so the count can be reported before writing. If
            ' ExecuteReader fails, the error is shown and logged and sqlReader stays Nothing. The
            ' Read below then raises into the outer Catch, which rethrows.
            sqlCommand.CommandText = sqlStringTab_csv
            sqlCommand.CommandTimeout = 0
            If sqlConnection.State <> ConnectionState.Open Then
                sqlConnection.Open()
            End If
            Try
                sqlReader = sqlCommand.ExecuteReader(CommandBehavior.[Default])
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                Dim st2 As New StackTrace(ex, True)
                Dim Linenumb As String = Right(st2.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumb)
            End Try

            Do While sqlReader.Read
                rowCount = rowCount + 1
            Loop
            ' The counting reader is closed before the second command opens its own reader on the
            ' same connection, because a default SqlConnection allows only one open reader at a
            ' time.
            If Not IsNothing(sqlReader) Then sqlReader.Close()

            RaiseEvent CubeReport(LANG.Language.TXT("Start writing to ") & outPath & " " & rowCount.ToString & " lines")

            'If File already exists - delete
            If IO.File.Exists(outPath) Then IO.File.Delete(outPath)
            'Createing dir if not exists
            IO.Directory.CreateDirectory(IO.Directory.GetParent(outPath).ToString)

            ' The file was deleted above, so opening it for append still starts from an empty
            ' file. Encoding.UTF8 makes the writer emit a byte-order mark first.
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            writer = New IO.StreamWriter(outPath, True, encoding)
            If sqlConnection.State <> ConnectionState.Open Then sqlConnection.Open()
            cmd = New SqlClient.SqlCommand(sqlStringTab_csv, sqlConnection)

            cmd.CommandTimeout = 0

            Try
                sr = cmd.ExecuteReader(CommandBehavior.[Default])
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                Dim st2 As New StackTrace(ex, True)
                Dim Linenumb As String = Right(st2.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumb)
            End Try

            Dim arr() As Object = Nothing
            Dim colsName() As Object = Nothing
            Dim isWriteColsFirstTime As Boolean = True
            Dim isWriteColsFirstTime2 As Boolean = True

            rowCount = 0
            ' VB's ReDim takes an upper bound, so arr gets FieldCount + 1 slots. GetValues fills
            ' the first FieldCount, and the extra slot stays Nothing.
            ReDim arr(sr.FieldCount)
            Dim ncol As Integer = 0

            While sr.Read
                Dim sb As New System.Text.StringBuilder("")
                sr.GetValues(arr)

                ' Each field is followed by a tab, so every line ends with one: a row of 5, NULL
                ' and x is written as 5, tab, tab, x, tab. NULLs become empty text, DateTime
                ' values use dd/MM/yyyy, and other values use their default string form for the
                ' current culture.
                For i As Integer = 0 To sr.FieldCount - 1
                    If IsDBNull(arr(i)) Then
                        sb.Append("")
                    ElseIf ((arr(i).GetType) Is GetType(DateTime)) Then
                        Dim dateStr As DateTime = arr(i)
                        sb.Append(dateStr.ToString("dd/MM/yyyy"))
                    Else
                        sb.Append(arr(i))
                    End If

                    sb.Append(etbNewLine)
                    ' Header names are collected only while the first row is read. ncol advances
                    ' by the number of tabs in that row's value plus one, so it normally moves by
                    ' one. If the first field's value holds one tab, ncol goes from 0 to 2, the
                    ' next name lands in slot 2, and slot 1 stays Nothing.
                    If isWriteColsFirstTime AndAlso isWriteColsFirstTime2 Then
                        ReDim Preserve colsName(ncol)
                        colsName(ncol) = sr.GetName(i)
                        ncol = ncol + (arr(i).ToString.Count(Function(c) c = etbNewLine) + 1)
                    End If
                Next

                ' Empty slots, whether from unnamed result columns or from the gaps above, are
                ' filled in order as Tik1, Tik2 and so on. Example: names A and an unnamed column
                ' become A and Tik1.
                If isWriteColsFirstTime AndAlso isWriteColsFirstTime2 Then
                    Dim ind As Integer = 1
                    For i As Integer = 0 To (colsName.Count - 1)
                        If String.IsNullOrEmpty(colsName(i)) Then
                            colsName(i) = "Tik" & ind
                            ind += 1
                        End If
                    Next
                    ' The header is written once, just before the first data row. A query with no
                    ' rows leaves the file created but empty.
                    writer.WriteLine(String.Join(etbNewLine, colsName))
                End If


                writer.WriteLine(sb.ToString)
                rowCount = rowCount + 1
                ' Only this flag changes; isWriteColsFirstTime2 stays True throughout.
                isWriteColsFirstTime = False
            End While

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception, which keeps its stack trace
            ' for the caller.
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            RaiseEvent WriteStatus(ex.ToString)
            Dim st As New StackTrace(ex, True)
            Dim Linenumber As String = Right(st.ToString, 5)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumber)
            Throw

        Finally
            Try
                If sqlConnection.State = ConnectionState.Open Then
                    sqlConnection.Close()
                End If
                sqlConnection.Dispose()
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Dim st3 As New StackTrace(ex, True)
                Dim Linenumber As String = Right(st3.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumber)
            End Try

            Try
                If Not IsNothing(sqlReader) AndAlso Not sqlReader.IsClosed Then
                    sqlReader.Close()
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Dim st As New StackTrace(ex, True)
                Dim Linenumber As String = Right(st.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumber)
            End Try

            Try
                If Not IsNothing(sr) AndAlso Not sr.IsClosed Then
                    sr.Close()
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Dim st As New StackTrace(ex, True)
                Dim Linenumber As String = Right(st.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumber)
            End Try

            Try
                ' If the failure came before the writer was created, writer is Nothing, and the
                ' exception this raises is only logged.
                writer.Close()
                writer.Dispose()
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Dim st4 As New StackTrace(ex, True)
                Dim Linenumber As String = Right(st4.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumber)
            End Try

            Try
                ' rowCount is normally the count from the second pass, which was reset to zero
                ' before writing; after an earlier failure it can still hold the first-pass count.
                ' The elapsed time prints as TimeSpan text such as 00:01:05.1234567.
                RaiseEvent CubeReport("Finished in " & Now.Subtract(dtStart).ToString & " secs " & rowCount & " rows")
                sqlConnection = Nothing
                sqlReader = Nothing
                sr = Nothing
                writer = Nothing
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Dim st As New StackTrace(ex, True)
                Dim Linenumber As String = Right(st.ToString, 5)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error line " & Linenumber)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tail of one block in a UNION ALL query. For lab above 1 it appends a SumCode1
    ''' &lt;= sumCode limit and a GROUP BY list. The columns in that list are chosen by which table
    ''' or alias prefixes appear in strWhere or strFrom. lab 1 gives only a line break and UNION
    ''' ALL. lab 2 gives the limit, the GROUP BY list and UNION ALL. lab 3 or more gives the limit
    ''' and GROUP BY alone, and lab 0 or less gives an empty string.
    ''' </summary>
    Function getUnion(ByVal lab As Integer, ByVal sumCode As String, ByVal strWhere As String, ByVal strFrom As String) As String
        Dim strUnion As String = ""
        If lab > 1 Then
            ' sumCode goes into the SQL text as given, so it must already be a valid SQL value.
            strUnion = " AND tblOlapAccounts.SumCode1 <= " & sumCode.ToString & " " & vbNewLine & " Group BY " & ControlChars.NewLine
            If strWhere.Contains("tblOlapAccounts") Then
                strUnion = strUnion & "tblOlapAccounts.Firma,tblOlapAccounts.PL,"
            End If
            If strWhere.Contains("tblDataDates0") Then
                strUnion = strUnion & "tblDataDates0.Dates,"
            End If
            ' tblOlapAccounts1. also contains tblOlapAccounts, so such a strWhere adds both the
            ' Firma/PL pair above and this PL column.
            If strWhere.Contains("tblOlapAccounts1.") Then
                strUnion = strUnion & "tblOlapAccounts1.PL,"
            End If
            If strWhere.Contains("ActS.") Then
                If strFrom.Contains("ActS.N2") Then strUnion = strUnion & "ActS.N2,"
                If strFrom.Contains("ActS.L2") Then strUnion = strUnion & "ActS.L2,"
                If strFrom.Contains("ActS.N3") Then strUnion = strUnion & "ActS.N3,"
                If strFrom.Contains("ActS.L3") Then strUnion = strUnion & "ActS.L3,"
                If strFrom.Contains("ActS.N1") Then strUnion = strUnion & "ActS.N1,"
                If strFrom.Contains("ActS.L1") Then strUnion = strUnion & "ActS.L1,"
                If strFrom.Contains("ActS.CcRank") Then strUnion = strUnion & "ActS.CcRank,"
                If strFrom.Contains("ActS.CcName") Then strUnion = strUnion & "ActS.CcName,"
                If strFrom.Contains("ActS.ActCode") Then strUnion = strUnion & "ActS.ActCode,"
                If strFrom.Contains("ActS.ActName") Then strUnion = strUnion & "ActS.ActName,"
            End If
            ' Any ActS11. reference in strFrom adds all eight ActS11 columns together.
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.N2,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.L2,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.N1,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.L1,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.CcRank,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.CcName,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.ActCode,"
            If strFrom.Contains("ActS11.") Then strUnion = strUnion & "ActS11.ActName,"
            If strWhere.Contains("ActS1City.") Then strUnion = strUnion & "ActS1City.N2, ActS1City.L2, ActS1City.N1,ActS1City.L1, ActS1City.CcRank, ActS1City.CcName,"
            ' This branch also adds tblDataAttributes.OpenBalance. When strWhere also names
            ' tblDataAttributes, that column is listed twice.
            If strWhere.Contains("ActS1Distributer.") Then strUnion = strUnion & " ActS1Distributer.N1,ActS1Distributer.L1,tblDataAttributes.OpenBalance,"
            If strWhere.Contains("tblDataAttributes") Then strUnion = strUnion & "tblDataAttributes.OpenBalance,"
            If strWhere.Contains("tblOlapNumeric.") Then strUnion = strUnion & "tblOlapNumeric.GroupName,"
            If strWhere.Contains("ActS101.") Then strUnion = strUnion & "ActS101.N1,ActS101.L1,"

            ' RTrim removes trailing spaces, and then one trailing comma is dropped. Example: a
            ' list ending in "ActS.ActName," ends in "ActS.ActName" followed by a line break.
            strUnion = RTrim(strUnion)
            Dim lastchar As Char = Right(strUnion, 1)
            If lastchar = "," Then
                strUnion = strUnion.Remove(strUnion.Length - 1)
            End If
            strUnion = strUnion & ControlChars.NewLine
        End If
        If lab = 1 Or lab = 2 Then
            strUnion = strUnion & ControlChars.NewLine & " UNION ALL "
        End If
        Return strUnion
    End Function

    ''' <summary>
    ''' Rewrites a SELECT clause by plain text replacement. A leading -- comments out everything to
    ''' the end of its line, so it removes just one column only when that column sits on its own
    ''' line. Other expressions are turned into the literal '-'. iSel is a String compared with 1,
    ''' so VB converts it to a number, and "1" takes the first case.
    ''' </summary>
    Function replaceInSelect(ByVal strSelect As String, ByVal iSel As String, ByVal strDim As String) As String
        Dim strReplace As String = strSelect
        Dim Isel1 As String = iSel
        Select Case Isel1
            Case 1
                'delete the GL name and code from the selct clause
                strReplace = strReplace.Replace("tblOlapAccounts.AccCode AS 'GL Account KEY'", "--tblOlapAccounts.AccCode AS 'GL Account KEY'")
                ' This matches every occurrence of tblOlapAccounts.AccAtt, whatever alias follows
                ' it.
                strReplace = strReplace.Replace("tblOlapAccounts.AccAtt", "--tblOlapAccounts.AccAtt")
                strReplace = strReplace.Replace("tblOlapNumeric.ID_Group AS 'Data Source KEY'", "--tblOlapNumeric.ID_Group AS 'Data Source KEY'")
            Case Else
                'delete the Level 1 name and code from the selct clause
                strReplace = strReplace.Replace("tblOlapAccounts.AccName +  ' ' + tblOlapAccounts.AccCode", " '-' ") & ControlChars.NewLine
                strReplace = strReplace.Replace("tblOlapAccounts.AccCode + ' ' + tblOlapAccounts.AccName", " '-' ") & ControlChars.NewLine

                ' Example: with iSel 3 and strDim Sales, tblOlapAccounts.SumCode1 becomes the
                ' literal '3.1' and tblOlapAccounts.SumName1 becomes 'Sales'.
                ' tblOlapAccounts1.SumCode1 is not matched, because its prefix differs.
                strReplace = strReplace.Replace("tblOlapAccounts.SumCode1", "'" & iSel.ToString & ".1' ")

                strReplace = strReplace.Replace("tblOlapAccounts.SumName1", " '" & strDim & "'")

                strReplace = strReplace.Replace("NCHAR(8207) + tblOlapAccounts1.SumCode3 + ' ' + tblOlapAccounts1.SumName3", "'-'") & ControlChars.NewLine
                strReplace = strReplace.Replace("NCHAR(8207) + tblOlapAccounts1.SumName3 + ' ' + tblOlapAccounts1.SumCode3", "'-'") & ControlChars.NewLine
                strReplace = strReplace.Replace("NCHAR(8207) + tblOlapAccounts.SumName3 +  ' ' + tblOlapAccounts.SumCode3", "'-'") & ControlChars.NewLine
                strReplace = strReplace.Replace("tblOlapAccounts.SumName3 +  ' ' + tblOlapAccounts.SumCode3", "'-'") & ControlChars.NewLine
                ' Some patterns are given under both an English and a Hebrew alias, so either
                ' caption form found in the text is handled.
                strReplace = strReplace.Replace("tblOlapAccounts1.SumName3 +  ' ' + tblOlapAccounts1.SumCode3 AS 'סעיפי מאזן רמה 3'", "'-' AS 'סעיפי מאזן רמה 3'") & ControlChars.NewLine

                strReplace = strReplace.Replace("tblOlapAccounts.AccCode", "--tblOlapAccounts.AccCode ") & ControlChars.NewLine
                'Change code level 2
                strReplace = strReplace.Replace("tblOlapAccounts.SumCode2", "'-'")
                'Change Name level 2
                strReplace = strReplace.Replace("tblOlapAccounts.SumName2", "'-'")
                'delete level 3 and code 3
                strReplace = strReplace.Replace("tblOlapAccounts1.SumCode3 AS 'Balance GL L 3 KEY'", "--tblOlapAccounts1.SumCode3 AS 'Balance GL L 3 KEY'")
                strReplace = strReplace.Replace("tblOlapAccounts1.SumCode3 AS 'סעיפי מאזן רמה 3 KEY'", "--tblOlapAccounts1.SumCode3 AS 'סעיפי מאזן רמה 3 KEY'")
                ' Because the pattern ends at AS ', tblOlapAccounts.SumCode3 is commented out
                ' under any alias.
                strReplace = strReplace.Replace("tblOlapAccounts.SumCode3 AS '", "--tblOlapAccounts.SumCode3 AS '")

                'Change Name 3
                strReplace = strReplace.Replace("tblOlapAccounts.SumName3", "'-'")
                'Remove Account Sub Ledger
                strReplace = strReplace.Replace("tblOlapAccounts1.PL AS 'Sub Ledgers No KEY'", "--tblOlapAccounts1.PL AS 'Sub Ledgers No KEY'")
                strReplace = strReplace.Replace("tblOlapAccounts1.PL AS 'קבוצת מאזן KEY'", "--tblOlapAccounts1.PL AS 'קבוצת מאזן KEY'")

                strReplace = strReplace.Replace("tblOlapAccounts.AccAtt AS 'Line Details KEY'", "--tblOlapAccounts.AccAtt AS 'Line Details KEY'")
                strReplace = strReplace.Replace("tblOlapAccounts.AccAtt AS 'Line Details'", "'-' AS 'Line Details'")
                strReplace = strReplace.Replace("tblOlapAccounts.AccAtt AS 'פרטי שורה KEY'", "--tblOlapAccounts.AccAtt AS 'פרטי שורה KEY'")
                strReplace = strReplace.Replace("tblOlapAccounts.AccAtt AS 'פרטי שורה'", "'-' AS 'פרטי שורה'")


                'Change code 1 to '-'
                strReplace = strReplace.Replace("tblOlapAccounts1.SumCode1", "'-'")
                'Change name 1 to '-'
                strReplace = strReplace.Replace("tblOlapAccounts1.SumName1", "'-'")
                'Change code 2 to '-'
                strReplace = strReplace.Replace("tblOlapAccounts1.SumCode2", "'-'")
                'Change name 2 to '-'
                strReplace = strReplace.Replace("tblOlapAccounts1.SumName2", "'-'")
                'Change Details line
                strReplace = strReplace.Replace("ActS.ActCode AS", "--ActS.ActCode AS")
                strReplace = strReplace.Replace("tblDataDates0.Dates AS 'Invoice Date KEY'", "--tblDataDates0.Dates AS 'Invoice Date KEY'")
                'delete the level 3 code of account balance for the whole report
                strReplace = strReplace.Replace("tblOlapAccounts1.SumCode3 AS 'Balance GL L 3 KEY'", "--tblOlapAccounts1.SumCode3 AS 'Balance GL L 3 KEY'")
                strReplace = strReplace.Replace("tblOlapAccounts1.SumCode3 AS 'סעיפי מאזן רמה 3 KEY'", "--tblOlapAccounts1.SumCode3 AS 'סעיפי מאזן רמה 3 KEY'")
                strReplace = strReplace.Replace("tblOlapNumeric.ID_Group AS 'Data Source KEY'", "--tblOlapNumeric.ID_Group AS 'Data Source KEY'")
                strReplace = strReplace.Replace("tblOlapNumeric.ID_Group AS 'מקור נתונים KEY'", "--tblOlapNumeric.ID_Group AS 'מקור נתונים KEY'")
                ' Wrapping each CASE WHEN ... END AS expression in sum( ) turns the measure
                ' columns into aggregates, so they can stand beside a GROUP BY list such as the
                ' one getUnion builds. Only the exact two-space spacing shown is matched.
                strReplace = strReplace.Replace(" CASE  WHEN", "sum(CASE  WHEN")
                strReplace = strReplace.Replace(" END  AS", " END ) AS")
        End Select
        Return strReplace
    End Function

End Class
