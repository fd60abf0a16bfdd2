' Builds a local OLAP cube by filling shared string fields (cube structure, insert list, SELECT,
' FROM and WHERE) through helper steps, joining them into one MSOLAP connection string and handing
' that string to an external builder program. Before the build it corrects dimension captions in
' SQL Server and can run an extra export when the cube type contains "2". Formatted copies of the
' generated statements are written to a Log folder under WorkPath. The result can also be saved as
' a CSV file and a SQL table. Other routines rebuild the balances table and run the stored
' procedure for the observation index table, retrying once after a script. Option Compare Text
' makes the VB Replace and InStr calls here ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Text
Imports IXRERIA.Logs.Msg
Imports System.IO
Imports IXRERIA.Melvotix
Imports IXRERIA.DefineCube
Imports IXRERIA.LANG

Imports IXRERIA.Melvotix.Registration
Imports IXRERIA.LANG.Language

Partial Public Class RunCube


    ''' <summary>
    ''' Resets GroupsIDs1 to its default layout through CombotoArr.
    ''' </summary>
    Private Sub FillGroupArrs()
        CombotoArr(GroupsIDs1)
    End Sub

    ''' <summary>
    ''' Leaves Arr with ten entries: "-1" at index 0, then nine "DEFAULT" entries, because the loop
    ''' runs for cnt = 2 through 10.
    ''' </summary>
    Private Sub CombotoArr(ByRef Arr As ArrayList)

        Arr.Clear()
        Arr.Add("-1")

        For cnt As Integer = 2 To 10
            Arr.Add("DEFAULT")
        Next cnt

    End Sub

    ''' <summary>
    ''' Rebuilds tblBalances in a fixed order: drop the CreateBalances table, run CreateBalances1
    ''' and then CreateBalances2, and then remove columns that hold no data. Errors are shown in a
    ''' message box and are not rethrown.
    ''' </summary>
    Friend Sub CreateBalanceTbl()

        Try
            ' A failed drop is reported and then ignored, so the stored procedures still run.
            DropTable("CreateBalances")
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
        Dim SQLConn As New SqlConnection(SqlConstr(TimeOut.Normal))
        Try
            If SQLConn.State = ConnectionState.Closed Then
                SQLConn.Open()
            End If
            Dim sqlComm As New SqlCommand("CreateBalances1", SQLConn)
            sqlComm.CommandTimeout = TimeOutMedium
            sqlComm.CommandType = CommandType.StoredProcedure
            sqlComm.ExecuteNonQuery()

            ' The second command uses the same open connection but does not set CommandTimeout, so
            ' it keeps the SqlCommand default of 30 seconds.
            sqlComm = New SqlCommand("CreateBalances2", SQLConn)
            sqlComm.CommandType = CommandType.StoredProcedure
            sqlComm.ExecuteNonQuery()

            Dim s As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
            Dim I As Int16

            Balance.Clear()
            ' Reuses the command object from CreateBalances2 for plain-text statements on the same
            ' connection.
            sqlComm.CommandType = CommandType.Text
            Dim Res As Integer
            For I = 0 To s.Length - 1
                ' COUNT(column) skips NULLs, so a result of zero means the column has no values.
                ' For example, I = 10 picks "A" and runs Select COUNT([A]) FROM tblBalances. An
                ' exception in any step jumps to the Catch block, and the remaining columns and
                ' the BalanceName drop are then skipped.
                sqlComm.CommandText = "Select COUNT([" & s.Substring(I, 1) & "]) FROM tblBalances"
                Res = sqlComm.ExecuteScalar
                If Res = 0 Then
                    sqlComm.CommandText = "ALTER TABLE tblBalances DROP COLUMN [" & s.Substring(I, 1) & "]"
                    sqlComm.ExecuteNonQuery()
                End If
            Next

            ' BalanceName is dropped every time the loop finishes, whatever its contents.
            sqlComm.CommandText = "ALTER TABLE tblBalances DROP COLUMN [BalanceName]"
            sqlComm.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex, False)
        Finally
            If SQLConn.State = ConnectionState.Open Then
                SQLConn.Close()
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Drops dbo.TblName from SQLDBName, but only when it exists as a user table. The existence
    ''' check passes the name as a parameter to object_id, and the DROP statement embeds it. Errors
    ''' are shown and not rethrown.
    ''' </summary>
    Friend Sub DropTable(ByVal TblName As String)

        Dim SQLConn As New SqlConnection(SqlConstr(TimeOut.Normal))

        ' Doubling closing brackets keeps the name inside its bracket quotes. For example, "a]b"
        ' becomes [dbo].[a]]b].
        Dim SafeName As String = Replace(TblName, "]", "]]")

        Dim Sql As String = " USE [" & SQLDBName & "] " & _
                            " if exists (select * from dbo.sysobjects where id = object_id(@TblName) " & _
                            "and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                            " drop table [dbo].[" & SafeName & "]"

        Dim SQLComm As New SqlCommand(Sql, SQLConn)
        SQLComm.Parameters.AddWithValue("@TblName", "[dbo].[" & SafeName & "]")

        Try
            SQLConn.Open()
            Dim N As Integer = SQLComm.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            If SQLConn.State = ConnectionState.Open Then
                SQLConn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns 0 on success and 1 after any error. Writes start and finish times to the log around
    ''' the stored procedure createAndUpdatetblIDXOBSNumber.
    ''' </summary>
    Friend Function CreatetblIDXOBSNumber() As Long
        Dim ret As Long

        Dim SB As New StringBuilder
        ' Five spaces used as the indent for each report line.
        Dim pref As String = SB.Append(" "c, 5).ToString
        strReport = ""
        strReport &= vbNewLine + pref + "Run Procedure :CreatetblIDXOBSNumber"
        Dim StartTime As DateTime = Now
        strReport &= vbNewLine + pref & "Starting: " & StartTime

        strReport &= vbNewLine

        LogWrite(strReport)


        Dim SQLConn As New SqlConnection(SqlConstr(TimeOut.Extended))
        Try
            If SQLConn.State = ConnectionState.Closed Then
                SQLConn.Open()
            End If

            Dim sqlComm As New SqlCommand("createAndUpdatetblIDXOBSNumber", SQLConn)
            sqlComm.CommandTimeout = TimeOutMedium
            sqlComm.CommandType = CommandType.StoredProcedure
            ' If the first run throws, the collation-check script from the install path's Scripts
            ' folder is run and the procedure is tried once more. A second failure falls to the
            ' outer Catch and returns 1.
            Try
                sqlComm.ExecuteNonQuery()
            Catch
                Dim S As String = GetInstallPath & "\\Scripts\\createtblIDXObsNumber_check_collate.sql"
                DataHelper.ExecuteScript(S, SQLConn)
                sqlComm.ExecuteNonQuery()
            End Try


            ret = 0

            Dim EndTime As DateTime = Now
            ' Elapsed seconds are turned into hours, minutes and seconds for TimeSerial. For
            ' example, 3725 seconds becomes 1 h 2 m 5 s, shown as 01:02:05.
            Dim elapsedTicks As Long = DateDiff(DateInterval.Second, StartTime, EndTime)
            Dim elapsedSpan As New TimeSpan(0, 0, elapsedTicks)
            strReport = vbNewLine + pref & "Finished: " & EndTime
            strReport &= vbNewLine + pref & "Elapsed Time: " & TimeSerial(elapsedSpan.Hours, elapsedSpan.Minutes, elapsedSpan.Seconds)
            LogWrite(strReport)

        Catch ex As Exception
            MsgBox(ex, False)
            ret = 1

        Finally
            If SQLConn.State = ConnectionState.Open Then
                SQLConn.Close()
            End If
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Finds caption rows, for sets whose CubeType is above '0', where Caption differs from
    ''' Dim_Name (GenAtt rows excluded). If the count is above zero, the UPDATE uses the same join
    ''' and filter to copy Dim_Name into Caption. Both counts are reported through WriteToForm, and
    ''' every exception is rethrown to the caller.
    ''' </summary>
    Private Sub FixWrongCaptions()
        Dim ret As Long = 0

        Try

            Dim SQLConn As SqlConnection
            Dim sqlComm As SqlCommand

            Try
                SQLConn = New SqlConnection(SqlConstr(TimeOut.Normal))

                If SQLConn.State = ConnectionState.Closed Then
                    SQLConn.Open()
                End If


                sqlComm = New SqlCommand
                With sqlComm
                    .Connection = SQLConn
                    .CommandText = "SELECT COUNT(*) AS WrongTikCaptions FROM tblCrCDestination INNER JOIN tblCrCGeneralDimensionsCaptions ON tblCrCDestination.SetName = tblCrCGeneralDimensionsCaptions.SetName WHERE (tblCrCDestination.CubeType > N'0') AND (tblCrCGeneralDimensionsCaptions.Dim_Name <> tblCrCGeneralDimensionsCaptions.Caption) AND (tblCrCGeneralDimensionsCaptions.Dim_Name <> N'GenAtt')"
                    .CommandType = CommandType.Text
                    ' Allows up to 3000 seconds for the count over the joined tables.
                    .CommandTimeout = 3000

                    ret = CLng(.ExecuteScalar)

                    If ret > 0 Then
                        RaiseEvent WriteToForm(TXT("Found ") & ret & TXT(" unmutable captions to none correct value"))
                    End If

                End With


                If ret > 0 Then


                    sqlComm = New SqlCommand
                    With sqlComm
                        .Connection = SQLConn
                        .CommandText = "UPDATE    tblCrCGeneralDimensionsCaptions SET Caption = tblCrCGeneralDimensionsCaptions.Dim_Name FROM tblCrCDestination INNER JOIN tblCrCGeneralDimensionsCaptions ON tblCrCDestination.SetName = tblCrCGeneralDimensionsCaptions.SetName WHERE (tblCrCDestination.CubeType > N'0') AND (tblCrCGeneralDimensionsCaptions.Dim_Name <> tblCrCGeneralDimensionsCaptions.Caption) AND (tblCrCGeneralDimensionsCaptions.Dim_Name <> N'GenAtt')"
                        .CommandType = CommandType.Text
                        .CommandTimeout = 3000
                        ret = .ExecuteNonQuery
                        RaiseEvent WriteToForm(TXT("Fixed ") & ret & TXT(" unmutable captions to correct value"))
                    End With
                End If
            Catch ex As Exception
                Throw ex
            Finally
                ' The Nothing check covers the case where the connection constructor threw before
                ' SQLConn was assigned.
                If SQLConn IsNot Nothing AndAlso SQLConn.State = ConnectionState.Open Then
                    SQLConn.Close()
                End If
                sqlComm = Nothing
                SQLConn = Nothing
            End Try
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "TIK"

    ' Local cubes in .cub format must be less than or equal to 4GB.The maximum number of members per dimension 
    'and the number of stored (non - empty) cells per cube is 2, 147, 483, 647. It is recommended that local cubes remain 
    'well below these summit values in order to avoid performance and stability issues.

    Public Function CreateCubeTIK() As Long

        ' Returns 4 if the account step fails, 5 if the dates step fails, or the nonzero code from
        ' the observation or measures step. Otherwise it falls through with the default value 0.
        ' Later exceptions are shown, then rethrown with the original as the inner exception.
        updateStatusBar("Initialising TIK\FNC Cube Creation...")

        ' FIX BEFORE CREATE CUBE
        FixWrongCaptions()

        Dim pathcub As String
        ' Splits LocalPath into its folder and file name. The case-insensitive Replace turns
        ' "Sales.CUB" into "Sales".
        Dim fi As New FileInfo(LocalPath) 'with filename
        pathcub = fi.DirectoryName
        Dim FileNm As String = fi.Name
        FileNm = Replace(FileNm, ".cub", "")
        fi = Nothing

        CreateListXlFiles(pathcub, FileNm)

        ' Any "2" in CubeType triggers ExportToTik, and TikReport records whether that happened.
        If InStr(CubeType, "2", CompareMethod.Text) > 0 Then
            ExportToTik()
            TikReport = True
        Else
            TikReport = False
        End If

        ' The helper steps append to these shared fields, so they are cleared before each build.
        ' strSelect starts as a single space.
        Dim MDXcube As String = ""
        strCalcMembers = ""
        strCubeStruc = ""
        strInsertInto = ""
        strSelect = " "
        strFROM = ""
        strWhere = ""
        strCalcMeasures = ""

        Dim StartTime As DateTime = Now
        Dim EndTime As DateTime
        ' The Log folder holds the script copies and the _cube.mdx file passed to the external
        ' builder.
        Dim s As String = WorkPath & "\Log\"
        If Not IO.Directory.Exists(s) Then
            IO.Directory.CreateDirectory(s)
        End If


        Try

            ' The cube is built into Tmp.Cub under WorkPath, not into LocalPath.
            Dim BaseDataS As String = "DATA SOURCE=" & WorkPath & "\Tmp.Cub;"

            'Load Accounts Table
            If BuildAccountMdx() > 0 Then
                Return 4
            End If

            'Load Dates Table 
            If Dates_MDX_TIK() > 0 Then
                Return 5
            End If

            ' Any nonzero code from the observation step is returned unchanged.
            Dim stepRet As Long = Obs_MDX_TIK()
            If stepRet > 0 Then
                Return stepRet
            End If

            stepRet = Measures_MDX(True)
            If stepRet > 0 Then
                Return stepRet
            End If

            ' Points SELECT columns that the earlier steps wrote against tblDataDates0 at
            ' tblDataDates instead.
            strSelect = strSelect.Replace("tblDataDates0", "tblDataDates")

            LoadCalcMeasures(True)

            Dim sProvider As String = "PROVIDER=MSOLAP;"
            Dim sSourceDns As String
            ' The two DSN strings differ only in Trusted_Connection=yes, which is added for
            ' Windows authentication.
            If NTAuthentication = False Then
                sSourceDns = " SOURCE_DSN=""Driver={SQL Server};Server=" & SQLServerName & ";Database=" & SQLDBName & ";Pooling=" & SQLComandPooling & ";UID=" & SQLUser & ";PWD=" & SQLPwd & ";"";"
            Else
                sSourceDns = " SOURCE_DSN=""Driver={SQL Server};Server=" & SQLServerName & ";Trusted_Connection=yes;Database=" & SQLDBName & ";Pooling=" & SQLComandPooling & ";UID=" & SQLUser & ";PWD=" & SQLPwd & ";"";"
            End If
            Dim UsPs As String = " UID=" & strUser & ";PWD=" & strPassword & ";"



            ' Wraps the collected dimensions, calculated members and calculated measures. For
            ' example, CubeName "Sales" gives " CREATECUBE=CREATE CUBE Sales( …dims… calc members
            ' calc measures ) ;".
            strCubeStruc = " CREATECUBE=CREATE CUBE " & CubeName & "( " & strCubeStruc
            strCubeStruc &= strCalcMembers & strCalcMeasures & " ) " & ";"

            strInsertInto = " InsertInto=INSERT INTO " & CubeName & "( " & strInsertInto
            strInsertInto &= " ) " & " OPTIONS Passthrough "

            strSelect = " SELECT  " & strSelect

            ' Either branch joins tblIDXTikXlFileName on ID_ActX and ObsName, and then tblIDXAccX.
            ' Only the observation table differs (ActStronger or AccStronger). The text is
            ' appended to whatever the helpers already put in strFROM.
            If TikAccActStrong = True Then
                strFROM &= "INNER JOIN"
                strFROM &= "  tblIDXTikXlFileName ON dbo.tblOlapObsActStronger.ID_ActX = tblIDXTikXlFileName.ID_ActX "
                strFROM &= "  AND dbo.tblOlapObsActStronger.ObsName = tblIDXTikXlFileName.ObsName "
                strFROM &= " INNER JOIN "
                strFROM &= "  dbo.tblIDXAccX ON dbo.tblOlapAccounts.ID_AccX = dbo.tblIDXAccX.ID_AccX "
            Else
                strFROM &= " INNER JOIN"
                strFROM &= "  tblIDXTikXlFileName ON dbo.tblOlapObsAccStronger.ID_ActX = tblIDXTikXlFileName.ID_ActX "
                strFROM &= "  AND dbo.tblOlapObsAccStronger.ObsName = tblIDXTikXlFileName.ObsName "
                strFROM &= "  INNER JOIN "
                strFROM &= "  dbo.tblIDXAccX ON dbo.tblOlapAccounts.ID_AccX = dbo.tblIDXAccX.ID_AccX "
            End If

            ' Fills strWhere, which is the last part of the connection string.
            getWhere()


            ' The part order matters: provider, data source, source DSN, CREATECUBE, InsertInto,
            ' then the SELECT, FROM and WHERE text.
            MDXcube = sProvider & BaseDataS & sSourceDns & strCubeStruc & strInsertInto & strSelect & strFROM & strWhere

            RaiseEvent WriteToForm(TXT("Create Cube TIK"))

            ' The formatted cube script is written only when a real build will follow.
            If Not CreateCubeScriptsOnly Then


                Try
                    Dim srtmMDXCreate As New StreamWriter(s & "CreateLastCubeMDXTik.sql", False, System.Text.Encoding.UTF8, 512)
                    ' These replacements change MDXcube itself. The line breaks therefore also
                    ' appear in the log entry and in the _cube.mdx file given to the builder.
                    MDXcube = MDXcube.Replace(",", "," & vbCrLf)
                    MDXcube = MDXcube.Replace(" AND ", " AND " & vbCrLf)
                    MDXcube = MDXcube.Replace(" ON ", " ON " & vbCrLf)
                    MDXcube = MDXcube.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                    MDXcube = MDXcube.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                    MDXcube = MDXcube.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                    MDXcube = MDXcube.Replace(" JOIN ", " JOIN " & vbCrLf)
                    MDXcube = MDXcube.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                    MDXcube = MDXcube.Replace(" InsertInto", vbCrLf & " InsertInto")

                    ' Only the file copy has the SQL password masked.
                    srtmMDXCreate.WriteLine(MDXcube.Replace("PWD=" & SQLPwd & ";", "PWD=****;"))
                    srtmMDXCreate.Close()
                Catch ex As Exception
                    MsgBox(ex, False)
                End Try

            End If

            Try
                ' The SELECT, FROM and WHERE script is written in both modes, including
                ' scripts-only.
                Dim MDXSelect As New StreamWriter(s & "CreateLastCubeSelectTik.sql", False, System.Text.Encoding.UTF8, 512)

                ' strSelect is changed in place, so the later CSV export and SELECT INTO use this
                ' line-broken text.
                strSelect = strSelect.Replace(",", "," & vbCrLf)
                strSelect = strSelect.Replace(" AND ", " AND " & vbCrLf)
                strSelect = strSelect.Replace(" ON ", " ON " & vbCrLf)
                strSelect = strSelect.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                strSelect = strSelect.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                strSelect = strSelect.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                strSelect = strSelect.Replace(" JOIN ", " JOIN " & vbCrLf)
                strSelect = strSelect.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                strSelect = strSelect.Replace(" InsertInto", vbCrLf & " InsertInto")

                ' With GroupMore, each quoted dimension name is replaced by its caption. The calls
                ' are late-bound on Object, and failures only go to debug output.
                If GroupMore = True Then
                    Try
                        For Each AttDim As Object In GeneralDims
                            strSelect = strSelect.Replace("'" & AttDim.getName & "'", "'" & AttDim.getCaption & "'")
                        Next
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                End If
                ' Removes every blank placeholder token together with the space in front of it.
                strSelect = strSelect.Replace(" " & General.GetBlankPlaceHolder(), "")
                MDXSelect.WriteLine(strSelect)

                strFROM = strFROM.Replace(",", "," & vbCrLf)
                strFROM = strFROM.Replace(" AND ", " AND " & vbCrLf)
                strFROM = strFROM.Replace(" ON ", " ON " & vbCrLf)
                strFROM = strFROM.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                strFROM = strFROM.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                strFROM = strFROM.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                strFROM = strFROM.Replace(" JOIN ", " JOIN " & vbCrLf)
                strFROM = strFROM.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                strFROM = strFROM.Replace(" InsertInto", vbCrLf & " InsertInto")
                MDXSelect.WriteLine(strFROM)

                strWhere = strWhere.Replace(",", "," & vbCrLf)
                strWhere = strWhere.Replace(" AND ", " AND " & vbCrLf)
                strWhere = strWhere.Replace(" ON ", " ON " & vbCrLf)
                strWhere = strWhere.Replace(" SELECT ", vbCrLf & " SELECT " & vbCrLf)
                strWhere = strWhere.Replace(" FROM ", vbCrLf & " FROM " & vbCrLf)
                strWhere = strWhere.Replace(" WHERE ", vbCrLf & " WHERE " & vbCrLf)
                strWhere = strWhere.Replace(" JOIN ", " JOIN " & vbCrLf)
                strWhere = strWhere.Replace(" CREATECUBE", vbCrLf & " CREATECUBE")
                strWhere = strWhere.Replace(" InsertInto", vbCrLf & " InsertInto")
                MDXSelect.WriteLine(strWhere)

                MDXSelect.Close()

            Catch ex As Exception
                MsgBox(ex, False)
            End Try

            If Not CreateCubeScriptsOnly Then
                Try
                    ' Log failures are swallowed so they cannot stop the build.
                    LogWrite(MDXcube.Replace("PWD=" & SQLPwd & ";", "PWD=****;") & vbCrLf & strSelect & vbCrLf & strFROM & vbCrLf & strWhere)
                Catch ex As Exception
                End Try
            End If

            ' Exports the result rows to pathcub\FileNm\FileNm.csv and then stores them in a SQL
            ' table named after the file. For example, "Sales-2" gives table Sales_2.
            If CreateTabFile Then
                Dim tbl As String = FileNm.Replace("-", "_").Replace("]", "]]")

                RaiseEvent CubeReport(TXT("Writing Tabular Data to file..."))
                SQLtoFile(strSelect & strFROM & strWhere, Path.Combine(pathcub, FileNm, FileNm & ".csv"), True)

                ' Single quotes are doubled because the name sits inside the OBJECT_ID string
                ' literal.
                Dim dropsel As String = "IF OBJECT_ID('dbo.[" & tbl.Replace("'", "''") & "]', 'U') IS NOT NULL " & vbCrLf &
                 " DROP TABLE dbo.[" & tbl & "]; "
                ' The case-insensitive Replace turns every FROM in strFROM into an INTO clause,
                ' which makes the query a SELECT INTO.
                strFROM = strFROM.Replace("FROM", "  into [" & tbl & "] FROM ")

                Dim selinto As String = dropsel & vbCrLf & strSelect & vbCrLf & strFROM & strWhere


                Dim SQLConn As SqlConnection = Nothing

                Try
                    SQLConn = New SqlConnection
                    SQLConn.ConnectionString = ConnectionString(TimeOut.Extended)
                    SQLConn.Open()

                    Dim sqlComm As New SqlCommand(selinto, SQLConn)
                    ' A timeout of zero lets the SELECT INTO run without limit.
                    sqlComm.CommandTimeout = 0
                    sqlComm.ExecuteNonQuery()

                    EndTime = Now
                Catch ex As Exception
                    LogWrite(ex)
                    Throw ex
                Finally
                    If Not SQLConn Is Nothing Then
                        If Not SQLConn.State = ConnectionState.Closed Then
                            SQLConn.Close()
                        End If
                    End If
                    SQLConn.ConnectionString = ""
                    SQLConn = Nothing
                    GC.Collect()
                End Try


            End If

            ' Scripts-only mode skips the external builder, so no .cub file is produced.
            If CreateCubeScriptsOnly Then
                RaiseEvent CubeReport(TXT("Skipping cube creation, create scripts only selected..."))
            Else
                Try
                    ' "\Log\" is the folder created above.
                    Dim mdxPath = WorkPath & "\Log\_cube.mdx"
                    ' GetInstallPath is joined without a separator, so it must already end with
                    ' one.
                    Dim localCubePath = GetInstallPath & "LocalCubeFromText.exe"

                    Dim LocalCubeProcess As System.Diagnostics.Process

                    IO.File.WriteAllText(mdxPath, MDXcube)

                    ' The file is quoted so that it reaches the builder as one argument, backslashes and spaces included.
                    LocalCubeProcess = System.Diagnostics.Process.Start(localCubePath, """" & mdxPath & """")

                    ' Process.Start returns Nothing when no new process was started.
                    If IsNothing(LocalCubeProcess) Then
                        Throw New ArgumentException("Failed create .cub")
                    End If

                    ' wait infinitive until LocalCubeProcess is finished
                    LocalCubeProcess.WaitForExit()
                    EndTime = Now
                Catch ex As Exception
                    LogWrite(ex)
                    Throw ex
                Finally
                    GC.Collect()
                End Try
            End If

            ' Measures from the start of the build to now, whichever branch ran.
            EndTime = Now
            Dim elapsedTicks As Long = DateDiff(DateInterval.Second, StartTime, EndTime)
            Dim elapsedSpan As New TimeSpan(0, 0, elapsedTicks)


            strReport = TXT("Builded Cube Tik Succesfully ") & vbCrLf & vbCrLf & TXT("Elapsed time :") & TimeSerial(elapsedSpan.Hours, elapsedSpan.Minutes, elapsedSpan.Seconds) & vbCrLf & vbCrLf

        Catch ex As Exception
            MsgBox(ex, False)

            ' The message is kept, and the original exception becomes the inner exception.
            Throw New Exception(ex.Message, ex)
        Finally
            ' Runs on every exit, including the early coded returns.
            ClSetCube = Nothing
        End Try

    End Function

#End Region

End Class
