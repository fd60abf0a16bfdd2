' Applies numbered SQL update scripts from the install folder's Scripts\UpdateDB directory to the
' configured SQL Server database, and records each script that completes in tblScriptHistory1.
' CheckScript gathers the .sql files, orders them by the number encoded in their names and passes
' them to RunAutoScript. RunAutoScript runs each file numbered above the last recorded script that
' has no history row yet, splitting it into batches at GO lines. The starting point comes from
' FileProp, which GetLastScript (through LastScript) fills from the history table, along with the
' recorded names in ArrScriptIndb; checkNotUpdatedScripts re-reads both to report files still
' missing from the history. chkCompatability checks or renames the history table, SetDatabaseProps
' turns ARITHABORT on, and the constructor and Dispose switch the shared Msg log destination.
Imports System.Data.SqlClient
Imports IXRERIA.Logs
Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language
Namespace SqlServer
Public Class AutoScript
    Implements IDisposable

#Region "Props"
    ''' <summary>
    ''' Raised with "Run:" and the file name before each script runs, and once with the finished
    ''' text at the end of a run that did not fail.
    ''' </summary>
    Public Event AutoScriptStatus(strName As String)
    ''' <summary>
    ''' Script names from tblScriptHistory1 in ascending DateFile order, filled by GetLastScript and
    ''' read by checkNotUpdatedScripts, which appends ".sql" to entries lacking it.
    ''' </summary>
    Dim ArrScriptIndb As ArrayList
    ''' <summary>
    ''' Newest history entry by DateFile, set by GetLastScript. RunAutoScript skips the file of that
    ''' name and runs only files numbered above it, so LastScript should be called before
    ''' CheckScript; left unset, the name becomes ".sql", whose number is 0, and every numbered file
    ''' qualifies.
    ''' </summary>
    Public FileProp As FilesList
#End Region

    ''' <summary>
    ''' Holds a script's full path and two timestamps; CheckScript stores the file's UTC creation
    ''' time in both, while GetLastScript may use the history table's DateFile and Date columns
    ''' instead.
    ''' </summary>
    Public Structure FilesList
        Dim FileName As String
        Dim CreateDate As DateTime
        Dim ModifiedFileDate As DateTime

        Public Sub New(fileName As String, createDate As DateTime, modifiedFileDate As DateTime)
            Me.FileName = fileName
            Me.CreateDate = createDate
            Me.ModifiedFileDate = modifiedFileDate
        End Sub

        ReadOnly Property name As String
            Get
                Return FileName
            End Get
        End Property
        ReadOnly Property FileDate As DateTime
            Get
                Return CreateDate
            End Get
        End Property

        ReadOnly Property ModifiedDate As DateTime
            Get
                Return ModifiedFileDate
            End Get
        End Property
    End Structure

#Region "Private functions"

    ''' <summary>
    ''' Switches the shared Msg logging to the Both destination for the life of this object; Dispose
    ''' sets it back to File.
    ''' </summary>
    Sub New()
        Msg.LogTo = Msg.LogFile.LogDestiny.Both
    End Sub
    ''' <summary>
    ''' Runs scripts in the order of fl, which CheckScript sorts by script number. Returns True when
    ''' checkNotUpdatedScripts reports unrecorded scripts or any error occurred, and False when
    ''' nothing is reported.
    ''' </summary>
    Private Function RunAutoScript(ByVal fl() As FilesList, ByVal SilentUpdate As Boolean) As Boolean
        Msg.LogTo = Msg.LogFile.LogDestiny.Both
        Dim LogFiles As String

        Dim iX As Integer
        Dim iScriptsInserted As Integer
        Dim intScriptsUpdated As Integer


        Dim SQLcon As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
        Dim SQLcmd As New SqlCommand
        Dim SR As System.IO.StreamReader = Nothing
        Dim fInfo As System.IO.FileInfo
        Try

            If SQLcon.State <> ConnectionState.Open Then SQLcon.Open()
            Msg.LogWrite("Check scripts in Database:" & SQLcon.Database & " - Server: " & SQLcon.DataSource)

            SQLcmd.Connection = SQLcon
            SQLcmd.CommandTimeout = 6000
            Dim strToInsert As String
            Dim strScriptName As String
            Dim dblScriptNum As Double
            Dim iScriptDbResults As Long
            Dim sLine As String
            strScriptName = FileProp.FileName


            ' The check ignores case, so a recorded name with or without the extension ends up
            ' matching the FileInfo.Name values compared below.
            If InStr(strScriptName, ".sql", CompareMethod.Text) > 0 Then
            Else
                strScriptName = FileProp.FileName & ".sql"
            End If

            SQLcmd.CommandText = ""
            Dim lastScriptNum As Double
            lastScriptNum = returnScriptnumber(strScriptName)
            For iX = 0 To fl.Length - 1
                fInfo = New System.IO.FileInfo(fl(iX).FileName)

                Dim dteScriptDate As Date = fl(iX).CreateDate
                Dim dteCurDate As Date = FileProp.CreateDate

                If strScriptName <> fInfo.Name Then
                    dblScriptNum = returnScriptnumber(fInfo.Name)
                    If dblScriptNum > lastScriptNum Then
                        SQLcmd.CommandText = ""
                        strToInsert = ""
                        strToInsert = strToInsert & " SELECT COUNT(* )  "
                        strToInsert = strToInsert & " FROM tblScriptHistory1"
                        strToInsert = strToInsert & " WHERE ScriptName = @ScriptName"
                        SQLcmd.CommandText = strToInsert
                        SQLcmd.Parameters.AddWithValue("@ScriptName", fInfo.Name)
                        iScriptDbResults = SQLcmd.ExecuteScalar()
                        SQLcmd.Parameters.Clear()


                        ' The looked-up name includes the .sql extension, matching what the
                        ' history insert stores; a nonzero count means the script already ran, so
                        ' it is skipped.
                        If iScriptDbResults = 0 Then

                            ' Only one reader is open at a time: the previous script's reader is
                            ' closed here and the last one in Finally.
                            If Not SR Is Nothing Then SR.Close()
                            SR = System.IO.File.OpenText(fl(iX).FileName)

                            RaiseEvent AutoScriptStatus(ModLang.TXT("Run:", Nothing) & " " & System.IO.Path.GetFileNameWithoutExtension(fl(iX).FileName))
                            SQLcmd.CommandText = ""
                            LogFiles = "Server:" & vbTab & vbTab & Registration.SQLServerName & vbCrLf
                            LogFiles = LogFiles & "Database:" & vbTab & vbTab & Registration.SQLDBName & vbCrLf
                            LogFiles = LogFiles & "Script:" & vbTab & vbTab & fl(iX).FileName & vbCrLf
                            Msg.LogWrite(LogFiles)
                            intScriptsUpdated = intScriptsUpdated + 1

                            ' A batch is executed only when a line reading GO (any case,
                            ' surrounding blanks ignored) is met. Text after the last GO runs
                            ' as a final batch once the whole file is read.
                            While SR.Peek <> -1
                                ' Lines are trimmed, so indentation is lost; each kept line is
                                ' rejoined with a space and a line break.
                                sLine = SR.ReadLine.Trim
                                If String.Compare("GO", sLine, True) = 0 Then
                                    iScriptsInserted += 1
                                    Try
                                        SQLcmd.ExecuteNonQuery()
                                    Catch ex As Exception
                                        ' The wrapped exception carries the failing batch text and
                                        ' file path to the outer handler. Batches of this file
                                        ' that ran earlier stay applied and no history row is
                                        ' written, so the file qualifies again on a later run.
                                        Throw New Exception(ModLang.TXT("Error executing: ", Nothing) & SQLcmd.CommandText & " in " & fl(iX).FileName, ex)
                                    End Try

                                    SQLcmd.CommandText = ""

                                Else
                                    SQLcmd.CommandText = SQLcmd.CommandText & sLine & " " & vbCrLf
                                End If
                            End While
                            ' A whitespace-only remainder, such as blank lines after the last GO,
                            ' is not sent.
                            If Trim(SQLcmd.CommandText) <> "" Then
                                iScriptsInserted += 1
                                Try
                                    SQLcmd.ExecuteNonQuery()
                                Catch ex As Exception
                                    Throw New Exception(ModLang.TXT("Error executing: ", Nothing) & SQLcmd.CommandText & " in " & fl(iX).FileName, ex)
                                End Try
                            End If
                            Dim fInfo1 As New System.IO.FileInfo(fl(iX).FileName)


                            SQLcmd.CommandText = ""


                            ' A script batch may contain its own USE, which changes the
                            ' connection's database; switching back makes the history row land in
                            ' the configured database. Closing brackets in the name are doubled so
                            ' it stays a valid bracketed identifier.
                            sLine = " USE [" & Registration.SQLDBName.Replace("]", "]]") & "]"
                            sLine = sLine & " INSERT INTO tblScriptHistory1 VALUES (@ScriptName,getdate(),CONVERT(DATETIME,'"
                            ' The file's creation time is written as unpadded year/month/day
                            ' hour:minute:second text and converted with style 102. With the
                            ' script name and getdate() it fills three columns by position, so the
                            ' table's column order has to match.
                            sLine = sLine & Year(fl(iX).CreateDate) & "/" & Month(fl(iX).CreateDate) & "/" & Microsoft.VisualBasic.Day(fl(iX).CreateDate) & " " & Hour(fl(iX).CreateDate) & ":" & Minute(fl(iX).CreateDate) & ":" & Second(fl(iX).CreateDate) & "', 102))"

                            LogFiles = ModLang.TXT("Status:" & vbTab & vbTab & "Success", Nothing)
                            Msg.LogWrite(LogFiles)
                            'IF OK inserts infor on HISTORY TABLE 
                            SQLcmd.CommandText = sLine
                            SQLcmd.Parameters.AddWithValue("@ScriptName", fInfo1.Name)
                            fInfo1 = Nothing
                            'Execute command to update history table 
                            SQLcmd.ExecuteNonQuery()
                            SQLcmd.Parameters.Clear()
                        End If
                    End If
                End If
            Next

            ' Re-reads the history through GetLastScript, which also replaces FileProp and
            ' ArrScriptIndb.
            Dim NotUpdated As String = checkNotUpdatedScripts(fl)
            If Len(Trim(NotUpdated)) > 0 Then
                RunAutoScript = True
                Msg.LogWrite(NotUpdated)
            Else
                RunAutoScript = False
                LogFiles = " Server:" & vbTab & vbTab & Registration.SQLServerName & vbCrLf
                LogFiles = LogFiles & "Database:" & vbTab & vbTab & Registration.SQLDBName & vbCrLf
                Msg.LogWrite(LogFiles)
                If Not SilentUpdate Then Msg.MsgBox(ModLang.TXT("Script Update Finished", Nothing))
            End If


            RaiseEvent AutoScriptStatus(ModLang.TXT("Script Update Finished", Nothing))


        Catch ex As Exception
            Msg.LogSilent = False
            ' Any error ends the whole run, later scripts are skipped, and the function returns
            ' True because scripts may remain unrecorded.
            RunAutoScript = True
            Msg.MsgBox(ex, False)
        Finally
            fInfo = Nothing
            SQLcmd = Nothing
            If Not SR Is Nothing Then SR.Close()
            If SQLcon.State = ConnectionState.Open Then SQLcon.Close()
            SQLcon.Dispose()
            SQLcon = Nothing
            GC.Collect()
        End Try
    End Function

    Public Function returnScriptnumber(ByVal strName As String) As Double
        Try
            Dim strNumberTosearch As String()
            Dim B As Integer

            strNumberTosearch = strName.Split(".")
            If strNumberTosearch.Length < 2 Then Return 0

            For B = 0 To strNumberTosearch(3).Length - 1
                If Not IsNumeric(strNumberTosearch(3)(B)) Then
                    ' Mid keeps the first B characters, so a fourth part starting with a letter
                    ' becomes empty and is later padded to "000".
                    strNumberTosearch(3) = Mid(strNumberTosearch(3), 1, B)
                    Exit For
                End If
            Next

            For B = 0 To 3
                Dim Whitesnum As Short = strNumberTosearch(B).Length
                If Whitesnum >= 3 Then
                Else
                    Dim Whites As Short = 3 - Whitesnum
                    Dim sb As New System.Text.StringBuilder(Whites)
                    sb.Append("0"c, Whites)
                    strNumberTosearch(B) = sb.ToString() & strNumberTosearch(B)
                End If
            Next

            ' The string is converted to Double on return, which drops leading zeros:
            ' "001002015007" becomes 1002015007.
            Return strNumberTosearch(0) & strNumberTosearch(1) & strNumberTosearch(2) & strNumberTosearch(3)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns RunAutoScript's result, or True after showing the error when the folder cannot be
    ''' read.
    ''' </summary>
    Public Function CheckScript(ByVal SilentUpdate As Boolean) As Boolean
        Try
            Dim strScriptNamePath As String
            Dim fles() As String
            Dim Fsyst As System.IO.FileSystemInfo
            Dim iX As Integer


            strScriptNamePath = Registration.GetInstallPath & "\Scripts\UpdateDB"
            ' Collapses the doubled backslash produced when the install path already ends with
            ' one; the leading "\\" of an install path on a server share stays.
            strScriptNamePath = Left(strScriptNamePath, 1) & strScriptNamePath.Substring(1).Replace("\\", "\")
            ' With no matching files UBound is -1, so the arrays below are empty and RunAutoScript
            ' only performs the history check.
            fles = System.IO.Directory.GetFiles(strScriptNamePath, "*.sql")

            Dim fl(UBound(fles)) As FilesList

            For iX = 0 To UBound(fles)
                Fsyst = New System.IO.FileInfo(fles(iX))
                fl(iX) = New FilesList(Fsyst.FullName, Fsyst.CreationTimeUtc, Fsyst.CreationTimeUtc)
            Next

            Dim dblScriptNum(UBound(fl)) As Double

            For iX = 0 To fl.Length - 1
                Fsyst = New System.IO.FileInfo(fl(iX).FileName)
                dblScriptNum(iX) = returnScriptnumber(Fsyst.Name)
            Next
            ' Sorting with the numbers as keys reorders fl alongside them, so scripts run in
            ' ascending number order; names that give 0 come first, and the order among equal
            ' numbers is not guaranteed.
            Array.Sort(dblScriptNum, fl)

            Return RunAutoScript(fl, SilentUpdate)
        Catch ex As Exception
            Msg.MsgBox(ex, False)
            Return True
        Finally

        End Try


    End Function


    ''' <summary>
    ''' Returns False when the history table cannot be read, when its first row has fewer than three
    ''' columns, or when the table is empty and tblCrCCreateCube does not exist; otherwise it
    ''' returns True.
    ''' </summary>
    Public Function chkCompatability() As Boolean
        Try
            chkCompatability = True

            Dim mycn As SqlConnection = Nothing
            Dim mycmd As SqlCommand = Nothing
            Dim myReader As SqlDataReader = Nothing
            Dim strsql As String
            Dim iii As Long

            Try
                mycn = New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                If mycn.State <> ConnectionState.Open Then mycn.Open()
                Try
                    ' Renames a legacy tblScriptHistory to the name the rest of the class uses; a
                    ' failure here is only logged and the checks continue.
                    strsql = "IF  EXISTS (SELECT * FROM dbo.sysobjects WHERE id = OBJECT_ID(N'[dbo].[tblScriptHistory]') AND OBJECTPROPERTY(id, N'IsUserTable') = 1) EXECUTE sp_RENAME 'tblScriptHistory', 'tblScriptHistory1'"

                    mycmd = New SqlCommand(strsql, mycn)
                    Dim Effected As Integer = mycmd.ExecuteNonQuery

                Catch EX As Exception
                    Msg.LogWrite(EX)
                End Try


                strsql = " select top 1 * from tblScriptHistory1 "
                mycmd = New SqlCommand(strsql, mycn)
                myReader = mycmd.ExecuteReader
                While myReader.Read
                    iii += 1
                    If myReader.FieldCount < 3 Then
                        chkCompatability = False
                        Exit Function
                    End If
                End While
                myReader.Close()
                ' An empty history table counts as compatible only if sp_tables, which returns one
                ' row per matching table, finds tblCrCCreateCube.
                If iii = 0 Then
                    strsql = "EXEC sp_tables 'tblCrCCreateCube'"
                    mycmd.CommandText = strsql
                    myReader = mycmd.ExecuteReader
                    While myReader.Read
                        iii += 1
                    End While
                    If iii = 0 Then chkCompatability = False
                Else
                    chkCompatability = True
                End If
            Catch SQLEx As SqlException
                chkCompatability = False

                Msg.MsgBox(SQLEx, False)

            Catch GEx As Exception
                chkCompatability = False
            Finally
                If Not myReader Is Nothing Then myReader.Close() : myReader = Nothing
                If Not mycmd Is Nothing Then mycmd = Nothing
                If mycn.State = ConnectionState.Open Then mycn.Close()
                mycn.Dispose() : mycn = Nothing
            End Try
        Catch EX As Exception

        End Try
    End Function

    Public Function LastScript() As Boolean
        LastScript = GetLastScript()
    End Function

    ''' <summary>
    ''' Reads the newest history row by DateFile, among names starting with a digit, into FileProp,
    ''' then reads all names into ArrScriptIndb. Returns False without a message when the table has
    ''' fewer than three columns. Returns False after showing the error when the query fails or the
    ''' table has no rows, since reading ScriptName without a current row throws.
    ''' </summary>
    Private Function GetLastScript() As Boolean
        Try
            Dim mycn As SqlConnection = Nothing
            Dim mycmd As SqlCommand = Nothing
            Dim myReader As SqlDataReader = Nothing
            Dim strsql As String

            Try
                mycn = New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Extended))
                If mycn.State <> ConnectionState.Open Then mycn.Open()
                strsql = " SELECT TOP 1 * FROM tblScriptHistory1 "
                strsql = strsql & " WHERE     isnumeric(left(ScriptName,1)) = 1 "
                strsql = strsql & " ORDER BY DateFile DESC"

                mycmd = New SqlCommand(strsql, mycn)
                mycmd.CommandTimeout = Registration.TimeOutShort
                Try
                    myReader = mycmd.ExecuteReader
                    If myReader.FieldCount < 3 Then Exit Function

                    myReader.Read()
                    Dim tempstr As String

                    tempstr = Registration.GetInstallPath & "\Scripts\UpdateDB\" & myReader("ScriptName")


                    tempstr = Left(tempstr, 1) & tempstr.Substring(1).Replace("\\", "\")
                    ' Stored names may lack the extension; appending ".sql" and collapsing a
                    ' doubled one gives the local file path either way.
                    tempstr = tempstr & ".sql"
                    tempstr = tempstr.Replace(".sql.sql", ".sql")
                    Dim F As New System.IO.FileInfo(tempstr)

                    ' The local file's creation time is preferred, so FileProp's dates match what
                    ' CheckScript builds for the same file.
                    If F.Exists Then
                        FileProp = New FilesList(myReader("ScriptName"), F.CreationTimeUtc, F.CreationTimeUtc)

                    Else
                        FileProp = New FilesList(myReader("ScriptName"), myReader("DateFile"), myReader("Date"))
                    End If
                    F = Nothing


                    myReader.Close()
                    strsql = " SELECT  * FROM tblScriptHistory1 "
                    strsql = strsql & " ORDER BY DateFile ASC"
                    mycmd = New SqlCommand(strsql, mycn)
                    Try
                        myReader = mycmd.ExecuteReader
                        ' The list is replaced on each call and filled in DateFile order.
                        ArrScriptIndb = New ArrayList

                        Do While myReader.Read()
                            ArrScriptIndb.Insert(ArrScriptIndb.Count, myReader("ScriptName"))
                        Loop
                    Catch Ex As Exception

                    End Try

                    GetLastScript = True
                Catch SQLEx As Exception
                    GetLastScript = False
                    Msg.MsgBox(SQLEx, False)
                End Try
            Catch GEx As Exception
                Msg.MsgBox(GEx, False)
                GetLastScript = False
            Finally
                If Not myReader Is Nothing Then myReader.Close()
                myReader = Nothing
                If Not mycmd Is Nothing Then mycmd = Nothing
                mycn.Close()
                mycn.Dispose()
                mycn = Nothing
                GC.Collect()
            End Try
        Catch EX As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns one report block for each file numbered above the first history entry whose name is
    ''' not recorded. Returns an empty string when all are recorded or when the history cannot be
    ''' read.
    ''' </summary>
    Public Function checkNotUpdatedScripts(ByVal fl() As FilesList) As String
        Dim strReturn As String = ""
        Dim dblLastScriptIndb As Double
        Dim historyIndex As Integer
        If Not GetLastScript() Then
            strReturn = ""
        Else


            Try
                ' The threshold is the number of the earliest entry by DateFile; an empty list
                ' throws here, the error is shown and the report stays empty.
                dblLastScriptIndb = returnScriptnumber(ArrScriptIndb.Item(0))
                For iii As Integer = 0 To ArrScriptIndb.Count - 1
                    ' Entries are made to end in ".sql" so they can equal FileInfo.Name.
                    If InStr(ArrScriptIndb.Item(iii), ".sql", CompareMethod.Text) > 0 Then
                    Else
                        ArrScriptIndb.Item(iii) = ArrScriptIndb.Item(iii) & ".sql"
                    End If
                Next


                For iX As Integer = 0 To fl.Length - 1
                    Dim fInfo As System.IO.FileInfo
                    fInfo = New System.IO.FileInfo(fl(iX).FileName)
                    If dblLastScriptIndb < returnScriptnumber(fInfo.Name) Then
                        ' ArrayList.LastIndexOf relies on String equality, which is
                        ' case-sensitive, so a name differing only in case is reported as missing.
                        historyIndex = ArrScriptIndb.LastIndexOf(fInfo.Name)
                        If historyIndex < 0 Then
                            strReturn = strReturn & "----------------------------------------------" & vbCrLf
                            strReturn = strReturn & "Server :" & vbTab & vbTab & Registration.SQLServerName & vbCrLf
                            strReturn = strReturn & "Database : " & vbTab & vbTab & Registration.SQLDBName & vbCrLf
                            strReturn = strReturn & "Script : " & vbTab & vbTab & fInfo.Name & vbCrLf & " Was Not Updated. This can make problems in Database. Call to Support team for Help" & vbCrLf
                            strReturn = strReturn & vbCrLf & "----------------------------------------------" & vbCrLf
                        End If
                    End If
                Next
            Catch ex As Exception
                Msg.MsgBox(ex, False)
            End Try
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Turns ARITHABORT on for the configured database when DATABASEPROPERTYEX reports it as off
    ''' (0).
    ''' </summary>
    Public Sub SetDatabaseProps()
        Dim SQLcon As SqlConnection = Nothing
        Dim Sqlcmd As SqlCommand
        Try
            Msg.LogTo = Msg.LogFile.LogDestiny.Both
            SQLcon = New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))

            Sqlcmd = New SqlCommand("SELECT DATABASEPROPERTYEX(@DbName, 'IsArithmeticAbortEnabled') AS [ARITHABORT]", SQLcon)
            Sqlcmd.Parameters.AddWithValue("@DbName", Registration.SQLDBName)
            SQLcon.Open()
            ' The property comes back as sql_variant and is converted to Int16; a NULL result, as
            ' for an unknown database name, fails the conversion and goes to the handler.
            Dim iVal As Int16 = Sqlcmd.ExecuteScalar
            If iVal = 0 Then
                Msg.LogWrite(ModLang.TXT("ALTER DATABASE [" & Registration.SQLDBName & "] SET ARITHABORT ON", Nothing))
                ' Closing brackets are doubled, as in the USE statement of RunAutoScript.
                Sqlcmd = New SqlCommand("ALTER DATABASE [" & Registration.SQLDBName.Replace("]", "]]") & "] SET ARITHABORT ON", SQLcon)
                Sqlcmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Msg.LogWrite(ex)
            ' The error is logged to Both and then again to File only; LogTo stays at File
            ' afterwards.
            Msg.LogTo = Msg.LogFile.LogDestiny.File
            Msg.LogWrite(ex)
        Finally
            SQLcon.Close()
            SQLcon.Dispose()
            GC.Collect()
        End Try

    End Sub
#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Clears FileProp and sets Msg logging back to File, undoing the constructor's setting.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If disposing Then
            FileProp = Nothing
        End If
        GC.Collect()
        Msg.LogTo = Msg.LogFile.LogDestiny.File
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
End Namespace
