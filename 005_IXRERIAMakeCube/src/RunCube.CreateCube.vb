' Builds a local OLAP cube file from SQL Server data for a RunCube instance, reporting progress
' and results through its events. CreateCube removes the previous preparation cube and stages the
' OLAP tables. Cube types containing "1" or "2" go through CreateCubeTIK, and types without "0"
' stop there. Otherwise the *_MDX builders fill the shared strCubeStruc, strInsertInto, strSelect,
' strFROM and strWhere strings, which are joined into one MSOLAP connection text. That text is
' written to log scripts and views and then handed to an external LocalCubeFromText.exe. Whatever
' happens inside the main Try, its Finally empties the staging tables and releases ClSetCube.
#Region " Imports "

Imports System
Imports System.Collections.Generic
Imports System.IO

Imports System.Text
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
Imports System.ComponentModel.Design


Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UserControls
Imports IXRERIA.DefineCube
Imports dw = IXRERIA.DefineCube.General
#End Region

#Region "Profiling"
Partial Public Class RunCube

#Region " Create Cube "

    ''' <summary>
    ''' Nonzero results mark early stops: 100 when the old Tmp.Cub can't be deleted, 1 when
    ''' ReturnLocalPath reports true, 4 when AccX_MDX fails and 5 for the other stage failures.
    ''' Success or failure of a full build is signalled through Finish(True/False), not through this
    ''' value.
    ''' </summary>
    Public Function CreateCube() As Long
        Dim sel As String = Nothing

        updateStatusBar("Initialising Cube Creation...")
        If Not CreateCubeScriptsOnly Then
            Try
                ' A preparation cube left by an earlier run is deleted first. If the delete fails,
                ' the method returns 100 before any table or SQL work, and this Try has no cleanup
                ' of its own.
                If IO.File.Exists(WorkPath & "\Tmp.Cub") Then
                    updateStatusBar(TXT("Delete") & " " & TXT("preparation cube") & " " & WorkPath & "\Tmp.Cub")
                    IO.File.Delete(WorkPath & "\Tmp.Cub")
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                CreateCube = 100
                RaiseEvent Finish(False)
                Exit Function
            Finally
            End Try
        End If

        ' The Log folder receives every script this method writes: CreateLastCubeMDX.sql,
        ' CreateLastCubeSelect.sql, the union files and _cube.mdx.
        Dim sPathMDXLog As String = WorkPath & "\Log\"
        If Not IO.Directory.Exists(sPathMDXLog) Then IO.Directory.CreateDirectory(sPathMDXLog)
        Dim StarTime As Date = Now
        Dim cubedatefinished As Date

        Try
            Dim sbReportLine As New StringBuilder
            ' A 60-dash separator line that opens the start report here and closes the timing
            ' report at the end.
            Dim sReportLine As String = sbReportLine.Append("-"c, 60).ToString
            ' ClSetCube is a shared field; it is set to Nothing again in the Finally below, so it
            ' only lives for this run.
            ClSetCube = New ClCubeSet
            ClSetCube.ConnectionString = SqlConstr(Registration.TimeOut.Fast)
            ClSetCube.CreateDataSet()

            strReport = sReportLine & vbCrLf
            strReport &= " " & "Create Cube: " & CubeName & vbCrLf
            strReport &= " " & "Starting at: " & Now & vbCrLf

            MsgLogBox.LogWrite(strReport)

            RaiseEvent WriteCubeName(CubeName)

            ' This exit returns 1 without raising Finish, but the Finally of this Try still
            ' truncates the staging tables.
            If ReturnLocalPath(LocalPath, CubeName) Then
                CreateCube = 1
                Exit Function
            End If
            ' Add check for settings validity
            checkValidateSettings()

            updateStatusBar("Populating Obs Number")

            ' A True result from CreatetblIDXOBSNumber means failure, so the run stops with 5.
            If CreatetblIDXOBSNumber() Then
                CreateCube = 5
                RaiseEvent Finish(False)
                Exit Function
            End If
            ' With KeepTablesOlP set, the OLAP tables already in the database are reused as they
            ' are and not rebuilt.
            If Not KeepTablesOlP Then
                CreateOlapTables()
            Else
            End If
            RaiseEvent NameCube(WorkPath & "\Tmp.Cub", LocalPath)

            ' Any CubeType containing "1" or "2" builds the TIK cube first; a nonzero result from
            ' CreateCubeTIK aborts with 5.
            If InStr(CubeType, "1", CompareMethod.Text) > 0 Or InStr(CubeType, "2", CompareMethod.Text) > 0 Then
                Dim sCubetxt As String = ""
                Select Case CubeType.Trim
                    Case "1"
                        sCubetxt = " FNC"
                    Case "2"
                        sCubetxt = " TIK"
                    Case Else
                End Select
                If bScriptMode Then
                    RaiseEvent WriteStatus("Create Cube " & CubeType)
                Else
                    RaiseEvent WriteToForm("Create Cube " & CubeType)
                End If
                If CreateCubeTIK() = 0 Then
                Else
                    ClSetCube = Nothing
                    CreateCube = 5
                    RaiseEvent Finish(False)
                    Exit Function
                End If
            End If

            ' A CubeType without "0" ends here after the step above. For example, "2" reports
            ' "Finished Cube TIK" and returns 0. "02" holds a "0", so it goes on to build the
            ' customized cube as well.
            If InStr(CubeType, "0", CompareMethod.Text) < 1 Then
                Dim sCubetxt As String = ""
                Select Case CubeType
                    Case "1"
                        sCubetxt = " FNC"
                    Case "2"
                        sCubetxt = " TIK"
                    Case Else
                End Select
                If bScriptMode Then
                    RaiseEvent WriteStatus("Create Cube " & CubeType)
                Else
                    RaiseEvent WriteToForm("Create Cube " & CubeType)
                End If
                If bScriptMode Then
                    RaiseEvent WriteStatus("Finished Cube" & sCubetxt)
                Else
                    If Len(strReport) > 0 Then
                        MsgLogBox.MsgBox(strReport, MsgBoxStyle.Information, "Create" & CubeType & " Cube")
                    End If
                End If

                ClSetCube = Nothing
                CreateCube = 0
                RaiseEvent Finish(True)
                ' These truncations run again in the Finally, because Exit Function inside the Try
                ' still passes through it.
                TruncateTable("tblOlapAccounts")
                TruncateTable("tblOlapDates")
                TruncateTable("tblOlapNumeric")
                TruncateTable("tblOlapObsActStronger")
                TruncateTable("tblOlapObsAccStronger")
                Exit Function
            End If

            Dim CubeSource As String
            Dim Provider As String
            Dim Cube As String
            ' The builders called below append to these shared strings, so they must start empty
            ' on each run; strSelect starts with a space so the " SELECT  " prefix added later is
            ' kept apart from the first column.
            strCalcMembers = ""
            strCubeStruc = ""
            strInsertInto = ""
            strSelect = " "
            strFROM = ""
            strWhere = ""
            strCalcMeasures = ""

            CubeSource = "DATA SOURCE=" & WorkPath & "\Tmp.Cub;"

            If bScriptMode Then
                RaiseEvent WriteStatus("Balance")
            Else
                RaiseEvent WriteToForm("Balance")
            End If
            If bScriptMode Then
                RaiseEvent WriteStatus("Create Customized Cube")
            Else
                RaiseEvent WriteToForm("Create Cube")
            End If
            ' The AccX, Dates and GeneralDimensions exits return 4 or 5 and raise Finish(False).
            If AccX_MDX() > 0 Then
                CreateCube = 4
                RaiseEvent Finish(False)
                Exit Function
            End If
            If Dates_MDX() > 0 Then
                CreateCube = 5
                RaiseEvent Finish(False)
                Exit Function
            End If

            If Obs_MDX_2() > 0 Then
                CreateCube = 5
                RaiseEvent Finish(False)
                Exit Function
            End If


            If GeneralDimensions_MDX() > 0 Then
                CreateCube = 5
                RaiseEvent Finish(False)
                Exit Function
            End If

            If Measures_MDX(False) > 0 Then
                CreateCube = 5
                RaiseEvent Finish(False)
                Exit Function
            End If
            ' Calculated measures are loaded after all dimensions and measures, and are placed
            ' after them in the CREATE CUBE text.
            LoadCalcMeasures(False)


            Provider = "PROVIDER=MSOLAP;"

            Dim Source As String
            ' The ODBC connection string is wrapped in doubled quotes so that its inner semicolons
            ' stay inside the single SOURCE_DSN property of the outer OLE DB string. With NT
            ' authentication, Trusted_Connection=yes is added ahead of the database name.
            If Not NTAuthentication Then
                Source = " SOURCE_DSN=""Driver={SQL Server};Server=" & SQLServerName & _
                                ";Database=" & SQLDBName & ";Pooling=" & SQLComandPooling & ";UID=" & SQLUser & _
                                ";PWD=" & SQLPwd & ";"";"

            Else
                Source = " SOURCE_DSN=""Driver={SQL Server};Server=" & SQLServerName & _
                                ";Trusted_Connection=yes" & ";Database=" & SQLDBName & ";Pooling=" & SQLComandPooling & ";UID=" & SQLUser & _
                                ";PWD=" & SQLPwd & ";"";"
            End If
            Dim UidPwd As String = " UID=" & strUser & ";PWD=" & strPassword & ";"
            ' CREATE CUBE lists dimensions and measures first, then calculated members and
            ' calculated measures, closed by " ) ;".
            strCubeStruc = " CREATECUBE=CREATE CUBE " & CubeName & "( " & strCubeStruc
            strCubeStruc &= strCalcMembers & strCalcMeasures & " ) " & ";"

            strInsertInto = " InsertInto=INSERT INTO " & CubeName & "( " & strInsertInto & " ) " & " OPTIONS Passthrough "

            strSelect = " SELECT  " & strSelect
            getWhere()

            ' The cube text is joined in this order: provider, target file, source DSN, CREATE
            ' CUBE, INSERT INTO with the pass-through option, and the SELECT/FROM/WHERE query that
            ' fills it.
            Cube = (Provider & CubeSource & Source & strCubeStruc & strInsertInto _
                    & strSelect & strFROM & strWhere)
            If Not CreateCubeScriptsOnly Then
                Try
                    Dim myHistoryFile As New StreamWriter(sPathMDXLog & "CreateLastCubeMDX.sql", False, Encoding.UTF8, 512)
                    ' These replacements change Cube itself, so the reformatted text with line
                    ' breaks is the one later written to _cube.mdx. Every "--" becomes a space
                    ' there, so no column in the cube query stays commented out.
                    Cube = Cube.Replace(" , ", "," & vbCrLf)
                    Cube = Cube.Replace(" AND ", " AND " & vbCrLf)
                    Cube = Cube.Replace(" ON ", " ON " & vbCrLf)
                    Cube = Cube.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                    Cube = Cube.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                    Cube = Cube.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                    Cube = Cube.Replace(" JOIN ", " JOIN " & vbCrLf)
                    Cube = Cube.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                    Cube = Cube.Replace(" InsertInto", vbCrLf & " InsertInto")
                    Cube = Cube.Replace("--", " ")
                    ' Only this written copy is masked; Cube keeps the real password for the
                    ' build. Masking only matches the exact "PWD=<SQLPwd>;" text.
                    myHistoryFile.WriteLine(Cube.Replace("PWD=" & SQLPwd & ";", "PWD=****;"))
                    myHistoryFile.Close()
                Catch ex As Exception
                    MsgLogBox.MsgBox(ex, False)
                End Try
            End If
            Try
                sel = strSelect
                Dim myHistoryFileSel As New StreamWriter(sPathMDXLog & "CreateLastCubeSelect.sql", False, Encoding.UTF8, 512)
                ' strSelect, strFROM and strWhere are overwritten with their formatted, multi-line
                ' forms here. Everything after this point (log, views, CSV export, TOP 1 check)
                ' uses those forms.
                strSelect = strSelect.Replace(",", "," & vbCrLf)
                strSelect = strSelect.Replace(NotEndingComma, ",")
                strSelect = strSelect.Replace(" AND ", " AND " & vbCrLf)
                strSelect = strSelect.Replace(" ON ", " ON " & vbCrLf)
                strSelect = strSelect.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                strSelect = strSelect.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                strSelect = strSelect.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                strSelect = strSelect.Replace(" JOIN ", " JOIN " & vbCrLf)
                strSelect = strSelect.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                strSelect = strSelect.Replace(" InsertInto", vbCrLf & " InsertInto")



                ' With GroupMore, each quoted dimension name in the SELECT is replaced by its
                ' quoted caption, e.g. 'x' becomes 'Caption of x'. A failing item only prints to
                ' debug output and ends the remaining replacements.
                If GroupMore Then
                    Try


                        For Each agd As Object In GeneralDims
                            strSelect = strSelect.Replace("'" & agd.getName & "'", "'" & agd.getCaption & "'")
                        Next
                    Catch exfdsdf As Exception
                        System.Diagnostics.Debug.Print(exfdsdf.Message)
                    End Try
                End If

                Dim arrF As String() = strSelect.Split(Environment.NewLine)
                Try
                    For ai As Integer = 0 To arrF.Count - 1
                        ' Leading CR, LF and spaces are trimmed so that the "--" test sees the
                        ' first real characters of each line.
                        Dim afi As Object = arrF(ai).TrimStart(vbLf, vbCr, " ")
                        ' Among consecutive commented lines holding ".AccCode" (or ".ActCode"),
                        ' only the last in the run has its "--" removed. For example,
                        ' "--a.AccCode1" followed by "--a.AccCode2" and then "b.X" leaves the
                        ' first commented and activates the second.
                        If afi.StartsWith("--") Then
                            If afi.Contains(".AccCode") Then
                                If Not arrF(ai + 1).Contains(".AccCode") Then
                                    arrF(ai) = afi.Substring(2)
                                End If
                            ElseIf afi.Contains(".ActCode") Then
                                If Not arrF(ai + 1).Contains(".ActCode") Then
                                    arrF(ai) = afi.Substring(2)
                                End If
                            End If
                        End If
                    Next
                Catch fdsf As Exception
                    System.Diagnostics.Debug.Print(fdsf.Message)
                End Try
                strSelect = String.Join(Environment.NewLine, arrF)
                ' The blank placeholder, together with the space in front of it, is removed from
                ' the final SELECT text.
                strSelect = strSelect.Replace(" " & getBlankPlaceHolder, "")

                myHistoryFileSel.WriteLine(strSelect)
                strFROM = strFROM.Replace(",", "," & vbCrLf)
                strFROM = strFROM.Replace(" AND ", " AND " & vbCrLf)
                strFROM = strFROM.Replace(" ON ", " ON " & vbCrLf)
                strFROM = strFROM.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                strFROM = strFROM.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                strFROM = strFROM.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                strFROM = strFROM.Replace(" JOIN ", " JOIN " & vbCrLf)
                strFROM = strFROM.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                strFROM = strFROM.Replace(" InsertInto", vbCrLf & " InsertInto")
                myHistoryFileSel.WriteLine(strFROM)
                strWhere = strWhere.Replace(",", "," & vbCrLf)
                strWhere = strWhere.Replace(" AND ", " AND " & vbCrLf)
                strWhere = strWhere.Replace(" ON ", " ON " & vbCrLf)
                strWhere = strWhere.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                strWhere = strWhere.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                strWhere = strWhere.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                strWhere = strWhere.Replace(" JOIN ", " JOIN " & vbCrLf)
                strWhere = strWhere.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                strWhere = strWhere.Replace(" InsertInto", vbCrLf & " InsertInto")
                myHistoryFileSel.WriteLine(strWhere)
                myHistoryFileSel.Close()
            Catch tex As Threading.ThreadAbortException
                Throw tex
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try


            If Not CreateCubeScriptsOnly Then
                Try
                    ' The full log entry uses the formatted query parts; a failure to log is
                    ' ignored and the build continues.
                    MsgLogBox.LogWrite(Cube.Replace("PWD=" & SQLPwd & ";", "PWD=****;") & vbCrLf & strSelect & vbCrLf & strFROM & vbCrLf & strWhere)
                Catch ex As Exception
                End Try
            End If
            Dim myviewfile As StreamWriter = Nothing
            Try
                ' For example, with LocalPath "C:\c\Sales.cub" this is
                ' WorkPath\Log\Sales-Union.sql. Any old file is deleted, and a missing one is only
                ' logged.
                Dim UnionFile As Object = sPathMDXLog & Path.GetFileNameWithoutExtension(LocalPath) & "-Union.sql"
                Try
                    If IO.File.Exists(CStr(UnionFile)) Then
                        Kill(CStr(UnionFile))
                    Else
                        MsgLogBox.LogWrite("No Union SQL found at " & UnionFile)
                    End If
                Catch ex As Exception
                    MsgLogBox.LogWrite("Can't delete " & UnionFile)
                    MsgLogBox.LogWrite(ex)
                End Try
                ' The union file is created (emptied) even when IsCubePivot is false; in that case
                ' it stays empty and the Finally closes it.
                myviewfile = New StreamWriter(CStr(UnionFile), False, Encoding.UTF8, 512)

                ' Here "--" becomes a space, so the view keeps every column, including those still
                ' commented in strSelect.
                Create_View_From_SQL(ViewName, strSelect.Replace("--", " ") & vbCrLf & strFROM & vbCrLf & strWhere, False)
                If CreateTabFile Then
                    RaiseEvent CubeReport(TXT("Writing Tabular Data to file..."))
                    Dim fi As New IO.FileInfo(LocalPath)
                    ' The export goes to a folder named after the cube file. "C:\c\Sales.cub"
                    ' gives "C:\c\Sales\Sales-tab.csv".
                    Dim dname As String = fi.Name.Remove(fi.Name.Length - fi.Extension.Length)
                    Dim gSelect As String = strSelect.Replace("--", vbCrLf & " ")
                    ' A failed export is shown, and the union scripts below are still written.
                    Try
                        SQLtoFile(gSelect & strFROM & strWhere, fi.DirectoryName & "\" & dname & "\" & dname & "-tab.csv", False)
                    Catch ex As Exception
                        MsgLogBox.MsgBox(ex, False)
                    End Try
                End If

                If IsCubePivot() Then
                    WriteToLog("Extracting cube union sql " & DateTime.Now())
                    myviewfile.WriteLine(RunningTotalSQL(ViewName))
                    myviewfile.Close()
                    ' The fewer-keys view gets strSelect unchanged, so lines still carrying "--"
                    ' act as SQL comments there and their text is left out of that view.
                    If NotKey Then
                        Dim LKUnionFile As Object = sPathMDXLog & Path.GetFileNameWithoutExtension(LocalPath) & "-LK-Union.sql"
                        myviewfile = New StreamWriter(CStr(LKUnionFile), False, Encoding.UTF8, 512)
                        Create_View_From_SQL(FewerKeysViewName, strSelect & vbCrLf & strFROM & vbCrLf & strWhere, True)
                        myviewfile.WriteLine(RunningTotalSQL(FewerKeysViewName))
                        myviewfile.Close()
                    End If
                    RaiseEvent WriteStatus(TXT("Cube union sql finished") & DateTime.Now())
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite(ex.Message)
            Finally
                ' Closing a writer already closed above has no further effect, so this single
                ' Close covers every path.
                If myviewfile IsNot Nothing Then myviewfile.Close()
            End Try

            If CreateCubeScriptsOnly Then
                RaiseEvent CubeReport("Skipping cube creation, create scripts only selected...")
            Else
                Dim cubedate As DateTime
                Try
                    strReport = vbCrLf & "     Begin build Cube"

                    cubedate = Now
                    strReport &= vbCrLf & "     --------------------------------"
                    strReport &= vbCrLf & "    at: " & CStr(cubedate)
                    MsgLogBox.LogWrite(strReport)

                    Try
                        Dim sCubeMDXfile As Object = WorkPath & "\Log\_cube.mdx"
                        Dim sExeTextToCube As Object = GetInstallPath & "LocalCubeFromText.exe"
                        ' The builder receives the reformatted Cube text with the real password. A
                        ' nonzero exit code or no started process counts as a failed build.
                        IO.File.WriteAllText(CStr(sCubeMDXfile), Cube)


                        ' Process.Start can return Nothing without starting a process; that case
                        ' is treated as a build failure.
                        ' The file is quoted so that it reaches the builder as one argument, backslashes and spaces included.
                        Dim CubeBuilder As Process = System.Diagnostics.Process.Start(CStr(sExeTextToCube), """" & CStr(sCubeMDXfile) & """")
                        If IsNothing(CubeBuilder) Then Throw New ArgumentException("Failed create .cub")

                        CubeBuilder.WaitForExit()
                        If CubeBuilder.ExitCode <> 0 Then Throw New ArgumentException("Failed create .cub")

                        cubedatefinished = Now
                    Catch tex As Threading.ThreadAbortException
                        Throw tex
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        Using SqlConn As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Fast))
                            SqlConn.Open()

                            ' After failure, the same query is run with TOP 1 to tell an empty
                            ' result from a failing build. " SELECT " is still present because the
                            ' formatting above kept the spaces around it.
                            Dim strSelectTop1 As String = strSelect.Replace(" SELECT ", " SELECT TOP 1 ")
                            Dim sqlCheckQuery As New SqlCommand(strSelectTop1 & " " & strFROM & strWhere, SqlConn)


                            ' Val reads the leading number of TimeOutLong; text that is not a
                            ' number yields 0, which ADO.NET treats as no timeout.
                            sqlCheckQuery.CommandTimeout = CInt(Val(TimeOutLong))

                            Dim checkRows As Long
                            Try
                                ' ExecuteScalar gives Nothing only when there is no row, so a row
                                ' whose first value is NULL still counts as data. If the query
                                ' itself throws, checkRows stays 0 and the "no data" message is
                                ' chosen.
                                Dim oresult As Object = sqlCheckQuery.ExecuteScalar
                                If oresult Is Nothing Then
                                    checkRows = 0
                                Else
                                    checkRows = 1
                                End If
                            Catch myex1 As Exception
                                MsgLogBox.LogWrite(sqlCheckQuery.CommandText)
                                MsgLogBox.MsgBox(myex1, False)
                            End Try
                            If checkRows > 0 Then
                                ' Both messages wrap the original build exception as the inner
                                ' exception, so its details reach the log and message box.
                                Throw New Exception(TXT("Error filling the Cube, Query is Valid and returned rows") & vbCrLf & vbCrLf _
                                & TXT("Possible cause: more then 64.000 items in a single level (not supported by local cubes)") & vbCrLf _
                                & TXT("or some problem with the MDX level\dimension names or Syntax ") & vbCrLf & TXT("or some problem with the Connection Pooling for Commands"), ex)
                            Else
                                Throw New Exception(TXT("Error filling the Cube, possible cause: No data returned" & vbCrLf & "Check Settings for Valid names and valid filters"), ex)
                            End If
                        End Using
                    Finally
                        GC.Collect()
                    End Try
                Catch tex As Threading.ThreadAbortException
                    Throw tex
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                    ' The build error is rethrown with its full text as the message; the outer
                    ' handler then raises Finish(False) and shows it.
                    Throw New Exception(ex.ToString, ex)

                Finally
                End Try

                ' Build time runs from the start of the builder to its end, and total time from
                ' the start of CreateCube. For example, 3725 seconds becomes TimeSpan 1:02:05,
                ' shown through TimeSerial as 01:02:05.
                Dim ElapsedSeconds As Long = DateDiff(DateInterval.Second, cubedate, cubedatefinished, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                Dim elapsedt As New System.TimeSpan(0, 0, CInt(ElapsedSeconds))
                Dim ElapsedSecondsT As Long = DateDiff(DateInterval.Second, StarTime, cubedatefinished, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                Dim elapsedtT As New System.TimeSpan(0, 0, CInt(ElapsedSecondsT))
                strReport = vbCrLf & "     Finished at: " & Now
                strReport &= vbCrLf & "     Build cube: " & TimeSerial(elapsedt.Hours, elapsedt.Minutes, elapsedt.Seconds)
                strReport &= vbCrLf & "     Total Time: " & TimeSerial(elapsedtT.Hours, elapsedtT.Minutes, elapsedtT.Seconds)
                strReport &= vbCrLf & "     " & sReportLine

                WriteToLog(strReport)


                ' Script mode reports through WriteStatus and CubeReport; interactive mode raises
                ' one ElapsedTime message instead.
                If bScriptMode Then
                    RaiseEvent WriteStatus("Created Customized Cube")
                    RaiseEvent CubeReport(strReport)
                    RaiseEvent CubeReport(vbCrLf & " Create Cube :" & vbCrLf & TXT("Elapsed time ") & ":" & TimeSerial(elapsedtT.Hours, elapsedtT.Minutes, elapsedtT.Seconds))
                Else
                    RaiseEvent ElapsedTime(TXT("Customized Cube Build Succesfully") & vbCrLf & vbCrLf & TXT("Elapsed time ") & ":" & TimeSerial(elapsedtT.Hours, elapsedtT.Minutes, elapsedtT.Seconds))
                End If
            End If

            ' This is also reached when only scripts are created, so Finish(True) there means the
            ' scripts were produced.
            RaiseEvent Finish(True)
        Catch tex As Threading.ThreadAbortException
            Throw tex

        Catch ex As Exception
            ' Finish(False) is raised before the message box is shown.
            RaiseEvent Finish(False)
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' These truncations run on every exit from the main Try, including early returns 1, 4
            ' and 5 and the TIK-only path, so staging data never carries over into the next run.
            TruncateTable("tblOlapAccounts")
            TruncateTable("tblOlapDates")
            TruncateTable("tblOlapNumeric")
            TruncateTable("tblOlapObsActStronger")
            TruncateTable("tblOlapObsAccStronger")
            ClSetCube = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Function


#End Region
End Class
#End Region
