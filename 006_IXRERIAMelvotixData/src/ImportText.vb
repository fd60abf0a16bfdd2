Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.IO
Imports IXRERIA.Data
Imports IXRERIA.IDX
Imports IXRERIA.Logs
Imports IXRERIA.NetWork
Imports System.Globalization
Imports IXRERIA.SHA

''' <summary>
''' Instances keep the ChekLen flag and the WithEvents Excel converter between calls. A host that
''' handles these events therefore receives progress from every import, bulk insert and delete run
''' on the same instance.
''' </summary>
Public Class ImportText
    Public Summary As String
    ''' <summary>
    ''' Copied from the link's CheckLen setting at the start of each import. When True, the column
    ''' sizes are fetched and every parsed text value is cut to fit its column. When False, the size
    ''' arrays stay Nothing and nothing reads them.
    ''' </summary>
    Dim ChekLen As Boolean
    Dim m_ActMandatory As Boolean
    Dim m_LastValidtxtActXTable As txtActXTable


    ''' <summary>
    ''' Pairs one SQL statement with a label. ExecuteNonQuery appends the label to its connection's
    ''' application name and puts it in its Start, Finished and Error messages.
    ''' </summary>
    Private Class CommandInfo
        Public CommandText As String
        Public Info As String
        Public Sub New(ByVal Command As String, ByVal Information As String)
            CommandText = Command
            Info = Information
        End Sub
    End Class
    ''' <summary>
    ''' Runs every queued statement on its own thread and its own unpooled connection, then waits
    ''' for all of them. BulkInsert fills CommandDetails with the five BULK INSERT statements before
    ''' it calls ExecuteNonQueries.
    ''' </summary>
    Private Class ExecuteNonQueryAsyncronic

        ''' <summary>
        ''' Holds CommandInfo objects only, and each entry becomes one thread. The list must be
        ''' complete before ExecuteNonQueries starts, because the thread array is sized from its
        ''' count at that moment.
        ''' </summary>
        Public CommandDetails As ArrayList
        Public Event Info(ByVal Info As String)
        Public Sub New()
            CommandDetails = New ArrayList
        End Sub
        Public Sub ExecuteNonQueries()
            'Array of threads
            Dim dThreades(CommandDetails.Count - 1) As Threading.Thread
            Dim C As CommandInfo
            Dim I As Integer
            ' An empty list gives a zero-length thread array, so both loops do nothing and only
            ' the final Info message is raised.
            For Each C In CommandDetails
                dThreades(I) = New Threading.Thread(AddressOf ExecuteNonQuery)
                ' Start passes the CommandInfo as the thread argument, and it arrives as
                ' ExecuteNonQuery's CommandDetail parameter. Each thread gets its own object, so
                ' the threads share no per-statement state.
                dThreades(I).Start(C)
                I += 1
                ' The pause also sets a minimum for the start phase: the five statements queued by
                ' BulkInsert take about 2.5 seconds to start before the first Join.
                Threading.Thread.Sleep(500) '500 ms = 1/2 seconds to enable the other thread to start & receive the passed args
            Next
            'Wait for all threads to end
            For I = 0 To CommandDetails.Count - 1
                ' Join blocks until that thread has ended. ExecuteNonQuery catches its own
                ' exceptions, so a failed statement still ends its thread normally and this loop
                ' always completes.
                dThreades(I).Join()
            Next
            ' This Info is raised on the calling thread. The Start, Finished and Error messages
            ' come from the worker threads, so handlers of Info can run on several threads at the
            ' same time.
            RaiseEvent Info(IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing) & ": All threads")

        End Sub
        ''' <summary>
        ''' Executes one statement on a connection of its own. Any failure is logged and shown here
        ''' and never reaches ExecuteNonQueries or BulkInsert, which report completion either way.
        ''' </summary>
        Private Sub ExecuteNonQuery(ByVal CommandDetail As CommandInfo)
            GC.Collect()
            Dim cn As SqlClient.SqlConnection
            Dim cmd As SqlClient.SqlCommand
            Dim SqlConstr As String = Registration.SqlConstr(Registration.TimeOut.LongTime)
            ' Turning pooling off gives each thread a fresh physical connection, which the Finally
            ' block really closes. The Replace matches only the exact text Pooling='True', so any
            ' other spelling of that option leaves pooling as configured.
            SqlConstr = SqlConstr.Replace("Pooling='True'", "Pooling='False'")
            ' The label is appended to App=MelvoTix, so the parallel sessions carry different
            ' application names on the server. A connection string without that exact text is
            ' left unchanged.
            SqlConstr = SqlConstr.Replace("App=MelvoTix", "App=MelvoTix" & CommandDetail.Info)
            cn = New SqlClient.SqlConnection(SqlConstr)
            Try
                cmd = New SqlCommand
                With cmd
                    ' The long timeout replaces the default command timeout, so a large BULK
                    ' INSERT is limited by Registration.TimeOutLong rather than by the default.
                    .CommandTimeout = Registration.TimeOutLong
                    .CommandType = CommandType.Text
                    .Connection = cn
                    .CommandText = CommandDetail.CommandText
                    RaiseEvent Info(IXRERIA.LANG.Language.ModLang.TXT("Start", Nothing) & ": " & CommandDetail.Info)
                    ' The connection was just created and is still closed, so the Open branch is
                    ' the one that runs.
                    If cn.State = ConnectionState.Open Then
                    Else
                        cn.Open()
                        'We must confirm cn connection is open
                        Do While cn.State <> ConnectionState.Open
                        Loop
                    End If
                    .ExecuteNonQuery()
                    RaiseEvent Info(IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing) & ": " & CommandDetail.Info)
                End With
            Catch ex As Exception
                ' The exception is written to the log and shown in a message box from this worker
                ' thread. It is not rethrown, so the other statements keep running.
                Msg.MsgLogBox.LogWrite(ex)
                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Error", Nothing) & ": " & CommandDetail.Info & vbCrLf & ex.ToString)
            Finally
                ' Close and Dispose run after success and failure alike; with pooling off, this
                ' ends the server session.
                cn.Close()
                cn.Dispose()
                GC.Collect()
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Progress events follow a fixed order per import. ProgressStarted fires once,
    ''' ProgressRowsToRead once after the counting pass, and ProgressRow for every link of every
    ''' processed row. ProgressPercent fires only when the rounded percentage changes, and
    ''' ProgressFinished fires once from the final Finally block, even after a failure.
    ''' </summary>
    Public Event ProgressStarted(ByVal FileName As String)
    Public Event ProgressRowsToRead(ByVal RowCnt As Long)
    Public Event ProgressRow(ByVal RowNumber As Long)
    Public Event ProgressPercent(ByVal Percent As Byte)
    Public Event ProgressFinished(ByVal Summary As String)
    ''' <summary>
    ''' Values carried by FileFound. AddFileAndID picks Newer when the incoming date is earlier than
    ''' a stored one, Same when the dates are equal and Older when the incoming date is later.
    ''' </summary>
    Public Enum FileFoundDating As Byte
        Older = 0
        Same = 1
        Newer = 2
    End Enum

    ''' <summary>
    ''' Raised by AddFileAndID once for each tblDIFile row with the same path, before the new row is
    ''' added. A path imported for the first time raises nothing.
    ''' </summary>
    Public Event FileFound(ByVal FileFoundDating As FileFoundDating)
    ''' <summary>
    ''' DeleteDataTable is raised only by DeleteDataTbls, with one message per statement;
    ''' BulkInsertDataTable is raised only by BulkInsert.
    ''' </summary>
    Public Event DeleteDataTable(ByVal DeleteTxt As String)
    Public Event BulkInsertDataTable(ByVal BulkInsertTxt As String)
    ''' <summary>
    ''' Besides direct messages, this event relays the Info events of dcFileIndexes and
    ''' ExecuteNonQueryAsyncronic through RaiseInfoEvent, and the converter's Statusbar event
    ''' through xlTxtConv_Statusbar.
    ''' </summary>
    Public Event ProgresInfo(ByVal ProgresInfo As String)
    ''' <summary>
    ''' Declared WithEvents so xlTxtConv_Statusbar receives the converter's status. It is set only
    ''' during an Excel conversion and cleared right after, which also detaches that handler.
    ''' </summary>
    Private WithEvents xlTxtConv As xlSheetToTextFile

    ''' <summary>
    ''' Imports the source named by GlobalName and SourceName and returns 0 on success. It returns 1
    ''' on failure, when a link lacks date or firma fields, or when the file is missing in
    ''' ScriptMode. A missing file outside ScriptMode shows a message and returns 0. The result is
    ''' held in the function-name variable, so every Exit Function returns its current value.
    ''' </summary>
    Public Function ImportText(ByVal GlobalName As String, ByVal SourceName As String, Optional ByVal ScriptMode As Boolean = False) As Long
        Dim ExternalDTRowsCount As Long
        ' Read once per call, so a run either writes the five text files and bulk loads them or
        ' uses clBuildImportDataTables throughout.
        Dim BulkInsert As Boolean = Registration.UseBulkInsert

        ' Must run before the OLE DB branch below uses EvaluateFormula.reTableList to find the
        ' table name in the query.
        EvaluateFormula.IniRegex()
        Dim OleDbConnection As OleDbConnection = Nothing
        Dim OdbcConnection As OdbcConnection = Nothing
        Dim OleDbDataReader As OleDbDataReader = Nothing
        Dim OleDbDataTable As DataTable
        Dim OleDbCommand As OleDbCommand
        Dim Odbcommand As OdbcCommand
        Dim OdbcDataReader As OdbcDataReader = Nothing
        Dim OleDbParameters As Object() = Nothing

        Dim SumCode1Bounds As Integer() = Nothing
        Dim SumCode2Bounds As Integer() = Nothing
        Dim SumCode3Bounds As Integer() = Nothing
        Dim ObsBounds As Integer() = Nothing
        Dim ImportAttBounds As Integer() = Nothing

        Dim ActXBounds As Integer() = Nothing
        Dim AccXBounds As Integer() = Nothing
        Dim ImportAccXBounds As Integer() = Nothing
        Dim ImportActXBounds As Integer() = Nothing

        Dim IsOdbc As Boolean
        Dim cClDbUtilities As ClDbUtilities
        Dim ErrLog As New Msg.LogFile
        Dim SumDiLinkLoader As String
        Dim IncludeZero As Boolean
        Dim FilePath As String = ""
        Dim sr As StreamReader = Nothing
        Dim ExcelFileWasConverted As Boolean = False
        Dim sw As StreamWriter = Nothing
        Dim swTbldataImportActX As StreamWriter = Nothing
        Dim swtblDataImportAccX As StreamWriter = Nothing
        Dim swTblDataDates As StreamWriter = Nothing
        Dim swTblDataNumeric As StreamWriter = Nothing
        Dim dTime(4) As DateTime

        ErrLog.FileDateName = False
        ' Rows that cannot be read from an OLE DB or ODBC source are written to this log, each
        ' with its row number. Append keeps the entries of earlier runs in ErrorOledb.txt.
        ErrLog.LogFileName = "ErrorOledb.txt"
        ErrLog.Append = True
        ' Preset to 0, so the early exit for a missing file outside ScriptMode returns 0.
        ImportText = 0
        ' Fresh function tables for each run. The ExcelFileIndexes branch reads GFsTbl and TUFsTbl
        ' right after the links are loaded.
        TUFsTbl = New DI_TextFunctionsTable()
        GFsTbl = New DI_GlobalFldFunctions()
        Dim rCount As Long
        Dim IDImport As Long
        Dim WasDirty As Boolean
        ' The clock starts before the links load, so the read phase and the total include the
        ' counting pass, any Excel conversion and the reading of every row.
        dTime(0) = Now  ' Total Start
        ' Everything up to the summary runs inside this Try. Any exception that reaches it sets
        ' the result to 1 and is shown. Its Finally raises ProgressFinished and calls
        ' RemoveObseleteFileIds on every exit, including the Exit Function paths.
        Try
            Dim dcFileIndexes As dcFileIndexes = Nothing

            Dim cDIData As DI_DataLinks
            ' SqlConnection refuses a new ConnectionString while it is open. The shared connection
            ' is therefore closed first and then given the short-timeout string, which
            ' DI_DataLinks, AddFileAndID and RemoveObseleteFileIds then use.
            If GlobalDI.SqlCon.State = ConnectionState.Open Then GlobalDI.SqlCon.Close()
            GlobalDI.SqlCon.ConnectionString = Registration.SqlConstr(Registration.TimeOut.ShortTime)
            cDIData = New DI_DataLinks(GlobalDI.SqlCon, GlobalName, SourceName)

            Dim TextEncoding As Text.Encoding
            Dim importTextFilters As GlobalDI.TextEncoding
            Dim CodePage As Int16
            Dim GlobalDelimiter As String
            Dim FirstLine As Integer
            Dim delimiter As String
            Dim TableSheet(0) As String

            Dim PercentCompleted As Byte
            Dim SummaryText As Byte

            Dim GlobalTextFunctions As DI_TextFunctions
            Dim GlobalFunction As String

            Dim intTmp As Int16
            Dim Cnt, Cnt1 As Integer
            Dim ID_File As Int16


            ' Source-specific preparation runs before any reading. Index Excel files drop some
            ' global functions, and ACE text sources get their file rewritten; the other types
            ' need nothing here.
            Select Case cDIData.ID_SourceType
                Case ImportDataLinks.SourceType.ExcelTemplate  '0
                Case ImportDataLinks.SourceType.ExcelFileSort    '['TABLESHEET']
                Case ImportDataLinks.SourceType.ExcelFileIndexes  '['IDXTABLESHEET']
                    GlobalFunction = ""
                    ' For each global function with a name, the functions listed under that name
                    ' in TUFsTbl are searched for RevHeb. When it is found, the matching
                    ' GlobalFunctions slot is cleared and the search moves on to the next global
                    ' function.
                    For intTmp = 0 To GFsTbl.Count - 1
                        GlobalFunction = GFsTbl(intTmp).GlobalFunctionsName
                        If GlobalFunction <> "" Then
                            GlobalTextFunctions = TUFsTbl(GFsTbl(intTmp).GlobalFunctionsName)
                            For intTmp1 As Int16 = 0 To GlobalTextFunctions.Count - 1
                                If GlobalTextFunctions(intTmp1).FunctionName = "RevHeb" Then
                                    GlobalFunctions(intTmp) = ""
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                Case ImportDataLinks.SourceType.OLEDB_ '3
                    ' Only an ACE 12 OLE DB connection string that also contains "Text;" is
                    ' handled here. Contains compares ordinally and case-sensitively, so other
                    ' spellings of either part skip this step.
                    If cDIData.DI_FileProps.Path.Contains("Provider=Microsoft.ACE.OLEDB.12.0;") AndAlso cDIData.DI_FileProps.Path.Contains("Text;") Then
                        Try
                            ' DataSource is used as a folder: the schema entry is read from it,
                            ' and both file paths below are combined with it.
                            Dim builder As New OleDbConnectionStringBuilder(cDIData.DI_FileProps.Path)

                            Dim fileTXT As String = builder.DataSource
                            Dim TableName As String
                            Dim TableFileName As String
                            Dim TableNameMatch As Text.RegularExpressions.Match
                            TableNameMatch = EvaluateFormula.reTableList.Match(cDIData.DI_FileProps.Sql)
                            If TableNameMatch.Success Then
                                ' The table name found in the query has "#" turned into ".". For
                                ' example, a table written as Sales#csv becomes Sales.csv, which
                                ' is both the key looked up in the FileNames section and the name
                                ' of the file written.
                                TableName = TableNameMatch.Groups("table").Value.Replace("#", ".")
                                TableFileName = Helper.IniSchemaRead(fileTXT, "FileNames", TableName)
                                ' The file named in the schema entry is saved as ANSI under the
                                ' table's own name in the same folder. A query with no table match
                                ' leaves the files as they are.
                                Helper.SaveAsANSI(Path.Combine(fileTXT, TableFileName), Path.Combine(fileTXT, TableName), Nothing)
                            End If
                        Catch ex As Exception
                            ' A failure here is shown without stopping the import, which then
                            ' reads the source as it stands.
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    End If
                Case ImportDataLinks.SourceType.ODBC_ '4
                Case ImportDataLinks.SourceType.TAPI
            End Select

            ' A second pass over the source type copies the reading settings and registers the
            ' source. DB sources skip the file-existence test and the sheet name.
            Select Case cDIData.ID_SourceType
                Case ImportDataLinks.SourceType.ODBC_, ImportDataLinks.SourceType.OLEDB_ '3-4
                    If cDIData.ID_SourceType = ImportDataLinks.SourceType.ODBC_ Then
                        IsOdbc = True
                    Else
                        IsOdbc = False
                    End If
                    With cDIData.DI_FileProps
                        FilePath = .Path
                        IncludeZero = .IncludeZero
                        ' A CodePage above 1 always selects the ANSI path, where the encoding
                        ' later comes from GlobalDI.TxtEncoding(CodePage). For 0 and 1, the
                        ' configured Encoding choice is kept. For example, CodePage 1252 gives
                        ' AnsiAscii whatever Encoding says.
                        If .CodePage > 1 Then   '0 = Unicode, 1=UniCodeBigEndian
                            importTextFilters = GlobalDI.TextEncoding.AnsiAscii
                        Else
                            importTextFilters = .Encoding
                        End If
                        CodePage = .CodePage
                        GlobalDelimiter = .GlobalDelimiter
                        FirstLine = .FirstLine
                        delimiter = .ppSign
                        ' ChekLen is the instance field and is overwritten on every run.
                        ChekLen = .CheckLen
                    End With
                    Dim cNy As String = Replace(FilePath, ";", " ")

                    ' DB sources are registered under "GlobalName-SourceName" with the current
                    ' time; for example, GlobalName Sales and SourceName Q1 give "Sales-Q1". Each
                    ' run is therefore dated after earlier runs of the same link, and AddFileAndID
                    ' returns the new ID through ID_File.
                    AddFileAndID(GlobalDI.SqlCon, ID_File, GlobalName & "-" & SourceName, Now)
                Case Else
                    With cDIData.DI_FileProps
                        FilePath = .Path
                        IncludeZero = .IncludeZero
                        ' This test runs before registration, so a missing file leaves tblDIFile
                        ' untouched. The Exit Function below still passes through the outer
                        ' Finally, which raises ProgressFinished and removes obsolete file IDs.
                        If Not File.Exists(FilePath) Then
                            If ScriptMode = True Then
                                ImportText = 1
                            Else
                                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("File :", Nothing) & vbCrLf & FilePath & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("not found", Nothing), MsgBoxStyle.Exclamation)
                            End If
                            Exit Function
                        End If
                        If .CodePage > 1 Then   '0 = Unicode, 1=UniCodeBigEndian
                            importTextFilters = GlobalDI.TextEncoding.AnsiAscii
                        Else
                            importTextFilters = .Encoding
                        End If
                        CodePage = .CodePage
                        GlobalDelimiter = .GlobalDelimiter
                        FirstLine = .FirstLine
                        delimiter = .ppSign
                        ChekLen = .CheckLen
                        ' Only file sources set TableSheet, so a DB source leaves it empty and
                        ' never enters the Excel conversion.
                        TableSheet(0) = .TableSheet
                        Dim fi As New System.IO.FileInfo(FilePath)
                        ' The file's last write time is stored as its date. AddFileAndID compares
                        ' this date with earlier imports of the same path.
                        AddFileAndID(GlobalDI.SqlCon, ID_File, FilePath, fi.LastWriteTime)
                    End With
            End Select

            cClDbUtilities = New IXRERIA.Data.ClDbUtilities(Registration.SQLServerName, Registration.SQLDBName)
            ' With CheckLen on, the column information of nine tables is read once. Each array is
            ' used below as maximum lengths indexed by column position, and those positions match
            ' the ordinals of the enums at the end of this class, for example ImportAccXBounds(4)
            ' for AccCode.
            If ChekLen = True Then
                '------------ Get Col Size -------------
                With cClDbUtilities
                    ImportActXBounds = .ReturnColumnInfo("tblDataImportActX")
                    ImportAccXBounds = .ReturnColumnInfo("tblDataImportAccX")
                    ImportAttBounds = .ReturnColumnInfo("tblDataAttributes")
                    ActXBounds = .ReturnColumnInfo("tblIDXActivities")
                    ObsBounds = .ReturnColumnInfo("tblIDXObs")
                    AccXBounds = .ReturnColumnInfo("tblIDXAccounts")
                    SumCode3Bounds = .ReturnColumnInfo("tblIDXSumGroup3")
                    SumCode2Bounds = .ReturnColumnInfo("tblIDXSumGroup2")
                    SumCode1Bounds = .ReturnColumnInfo("tblIDXSumGroup1")
                End With
            End If
            ' Only the bounds arrays are kept. They stay Nothing when CheckLen is off, which is
            ' why every truncation below is guarded by ChekLen.
            cClDbUtilities = Nothing

            RaiseEvent ProgressStarted(IXRERIA.LANG.Language.ModLang.TXT("Working on", Nothing) & " " & FilePath)
            ' A sheet name plus an .xlsx or .xls ending, compared case-insensitively, starts the
            ' conversion. D:\In\Book.XLSX with sheet Data qualifies; a .csv path or an empty sheet
            ' name does not. And evaluates both sides, which costs only the string tests.
            If TableSheet(0) <> "" And (StrComp(Right(FilePath, 5), ".xlsx", CompareMethod.Text) = 0 _
               OrElse StrComp(Right(FilePath, 4), ".xls", CompareMethod.Text) = 0) Then
                'Excel file exported usualy by TIK- TIQ etc 
                Try
                    xlTxtConv = New xlSheetToTextFile

                    ' IndexesFound is set only for the ExcelFileIndexes source type.
                    If cDIData.ID_SourceType = ImportDataLinks.SourceType.ExcelFileIndexes Then
                        'Calculate indexes:
                        xlTxtConv.IndexesFound = True
                    Else

                        xlTxtConv.IndexesFound = False
                    End If
                    ' Writes the sheet out as text. The path rebuilt below is where this method
                    ' then expects to find that text.
                    xlTxtConv.xlSheetToFile(FilePath, TableSheet)

                    Dim bp As xlSheetToTextFile.xlBookProps
                    bp = xlTxtConv.xlBookProperties
                    ' Clearing the WithEvents field detaches xlTxtConv_Statusbar, so later status
                    ' from this converter object is no longer relayed.
                    xlTxtConv = Nothing

                    ' Marks the text file for deletion in the final Finally block. A conversion
                    ' that throws before this line leaves the flag False, and no file is deleted.
                    ExcelFileWasConverted = True

                    ' The text path is the workbook's folder, name and sheet followed by .txt; for
                    ' example, D:\In\Book.xlsx with sheet Data becomes D:\In\Book.Data.txt.
                    FilePath = Path.GetDirectoryName(FilePath) & "\" _
                        & Path.GetFileNameWithoutExtension(FilePath) _
                        & "." & TableSheet(0) _
                        & ".txt"
                    ' The converted text is read as Unicode whatever the link's encoding settings,
                    ' which is why the encoding is resolved only after this step.
                    importTextFilters = GlobalDI.TextEncoding.Unicode
                Catch ex As Exception
                    ' A failed conversion is shown, and the import goes on with the path and
                    ' encoding as they stood when the exception occurred.
                    Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            Else
                ExcelFileWasConverted = False
            End If
            '------- Resolve the encoding; this must be after excel conversion 
            Select Case importTextFilters
                ' AnsiAscii and any unlisted choice both use the code-page encoding from
                ' GlobalDI.TxtEncoding. Only Unicode, UTF7 and UTF8 select a fixed .NET encoding.
                Case GlobalDI.TextEncoding.AnsiAscii
                    TextEncoding = GlobalDI.TxtEncoding(CodePage)
                Case GlobalDI.TextEncoding.Unicode
                    TextEncoding = Text.Encoding.Unicode
                Case GlobalDI.TextEncoding.UTF7
                    TextEncoding = Text.Encoding.UTF7
                Case GlobalDI.TextEncoding.UTF8
                    TextEncoding = Text.Encoding.UTF8
                Case Else
                    TextEncoding = GlobalDI.TxtEncoding(CodePage)
            End Select


            ' The counting pass. Its total feeds ProgressRowsToRead, the percentage and, for text
            ' files, the end-of-data test in the row loop. DB sources are opened here and closed
            ' again before the import query runs.
            Select Case cDIData.ID_SourceType
                Case ImportDataLinks.SourceType.OLEDB_
                    Try
                        'OleDB
                        With cDIData.DI_FileProps
                            Dim strCon As String
                            strCon = .Path
                            OleDbConnection = New OleDbConnection(strCon)
                            ' An empty global delimiter is replaced by a tab in the link's
                            ' properties themselves, so the reopening step later finds the same
                            ' tab. The row loop joins column values with this delimiter and passes
                            ' it to every FillMe call.
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OleDbConnection.Open()
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Open OLEDB Source", Nothing))
                            Try


                                ' The log summary names the server, the database when there is
                                ' one, and then either the query or the table.
                                SumDiLinkLoader = "Linking External Server" & vbCrLf
                                SumDiLinkLoader &= "Server:" & vbTab & vbTab & OleDbConnection.DataSource & vbCrLf
                                If OleDbConnection.Database.Length > 0 Then
                                    SumDiLinkLoader &= "Database:" & vbTab & vbTab & OleDbConnection.Database & vbCrLf
                                End If
                                If cDIData.DI_FileProps.Sql.Length > 0 Then
                                    SumDiLinkLoader &= "SQL:" & vbTab & vbTab & cDIData.DI_FileProps.Sql & vbCrLf
                                Else
                                    SumDiLinkLoader &= "Table:" & vbTab & vbTab & cDIData.DI_FileProps.tbl & vbCrLf
                                End If

                                Msg.MsgLogBox.LogWrite(SumDiLinkLoader)
                                Dim Statement As String
                                Dim CountReader As OleDbDataReader
                                ' A query shorter than three characters counts as none, so an
                                ' empty or stray value such as ";" falls back to count(*) over the
                                ' table. That statement returns a single row holding the total.
                                If .Sql.Length < 3 Then
                                    Statement = "Select count(*) FROM " & .tbl
                                    OleDbCommand = New OleDbCommand(Statement, OleDbConnection)
                                    OleDbCommand.CommandTimeout = .ConnectionTimeout
                                    CountReader = OleDbCommand.ExecuteReader()
                                    Do While (CountReader.Read())
                                        ExternalDTRowsCount = CType(CountReader(0), Long)
                                    Loop
                                Else
                                    ' With a query, rows are counted by reading the whole result,
                                    ' so the query runs once here and once more for the import
                                    ' itself.
                                    Dim sql As String = ""
                                    Dim j As Integer
                                    Select Case OleDbConnection.Provider
                                        ' The branch for this provider counts the same way as the
                                        ' default branch; only the default branch logs the query
                                        ' and the total.
                                        Case "MSDAORA.1"    'OLE DB Provider For Oracle 
                                            sql = .Sql
                                            j = InStr(sql, "From", CompareMethod.Text)
                                            OleDbCommand = New OleDbCommand(sql, OleDbConnection)
                                            OleDbCommand.CommandTimeout = .ConnectionTimeout
                                            CountReader = OleDbCommand.ExecuteReader()
                                            Do While (CountReader.Read())
                                                ExternalDTRowsCount += 1
                                            Loop
                                        Case Else
                                            sql = .Sql
                                            j = InStr(sql, "From", CompareMethod.Text)
                                            Msg.MsgLogBox.LogWrite(sql)
                                            OleDbCommand = New OleDbCommand(sql, OleDbConnection)
                                            OleDbCommand.CommandTimeout = .ConnectionTimeout
                                            CountReader = OleDbCommand.ExecuteReader()
                                            Do While (CountReader.Read())
                                                ExternalDTRowsCount += 1
                                            Loop
                                            Msg.MsgLogBox.LogWrite("Line total =" & ExternalDTRowsCount)
                                    End Select
                                    sql = .Sql
                                    j = InStr(sql, "From", CompareMethod.Text)
                                End If
                                CountReader.Close()
                                CountReader = Nothing
                            Catch ex As Exception
                                ' A failure while counting is shown, and the import continues with
                                ' whatever count was reached, possibly 0. For DB sources, that
                                ' count only affects the progress and rate figures.
                                Msg.MsgLogBox.MsgBox(ex, False)
                            Finally
                                ' The counting connection is always closed here; the import later
                                ' opens a new one from the same string.
                                OleDbConnection.Close()
                                OleDbConnection = Nothing
                                OleDbDataReader = Nothing
                                OleDbCommand = Nothing
                            End Try
                        End With
                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        ' Raised after a failure too, so listeners always receive a total before
                        ' rows start.
                        RaiseEvent ProgressRowsToRead(ExternalDTRowsCount)
                    End Try
                Case ImportDataLinks.SourceType.ODBC_
                    Try
                        With cDIData.DI_FileProps
                            Dim strCon As String
                            strCon = .Path
                            OdbcConnection = New System.Data.Odbc.OdbcConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OdbcConnection.Open()
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Open ODBC Source", Nothing))
                            Try


                                SumDiLinkLoader = "Linking External Server" & vbCrLf
                                SumDiLinkLoader &= "Server:" & vbTab & vbTab & OdbcConnection.DataSource & vbCrLf
                                If OdbcConnection.Database.Length > 0 Then
                                    SumDiLinkLoader &= "Database:" & vbTab & vbTab & OdbcConnection.Database & vbCrLf
                                End If
                                If cDIData.DI_FileProps.Sql.Length > 0 Then
                                    SumDiLinkLoader &= "SQL:" & vbTab & vbTab & cDIData.DI_FileProps.Sql & vbCrLf
                                Else
                                    SumDiLinkLoader &= "Table:" & vbTab & vbTab & cDIData.DI_FileProps.tbl & vbCrLf
                                End If


                                Msg.MsgLogBox.LogWrite(SumDiLinkLoader)
                                Dim Statement As String
                                Dim CountReader As OdbcDataReader
                                If .Sql.Length < 3 Then
                                    Statement = "Select count(*) FROM " & .tbl
                                    Odbcommand = New OdbcCommand(Statement, OdbcConnection)
                                    Odbcommand.CommandTimeout = .ConnectionTimeout
                                    CountReader = Odbcommand.ExecuteReader()
                                    Do While (CountReader.Read())
                                        ExternalDTRowsCount = CType(CountReader(0), Long)
                                    Loop
                                Else
                                    Dim sql As String = ""
                                    Dim j As Integer
                                    sql = .Sql
                                    j = InStr(sql, "From", CompareMethod.Text)
                                    Odbcommand = New OdbcCommand(sql, OdbcConnection)
                                    Odbcommand.CommandTimeout = .ConnectionTimeout
                                    CountReader = Odbcommand.ExecuteReader()
                                    Do While (CountReader.Read())
                                        ExternalDTRowsCount += 1
                                    Loop
                                    sql = .Sql
                                    j = InStr(sql, "From", CompareMethod.Text)
                                End If
                                CountReader.Close()
                                CountReader = Nothing
                            Catch ex As Exception
                                Msg.MsgLogBox.MsgBox(ex, False)
                            Finally
                                OdbcConnection.Close()
                                OdbcConnection = Nothing
                                OdbcDataReader = Nothing
                                Odbcommand = Nothing
                            End Try
                        End With
                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        RaiseEvent ProgressRowsToRead(ExternalDTRowsCount)
                    End Try
                Case Else
                    Try
                        ' detectEncodingFromByteOrderMarks is True, so a byte order mark at the
                        ' start of the file overrides TextEncoding. 512 is the buffer size.
                        sr = New StreamReader(FilePath, TextEncoding, True, 512)

                        ' Counts every line, including header lines that FirstLine later skips.
                        ' Peek returns -1 only at the end of the stream.
                        Do While sr.Peek() >= 0
                            sr.ReadLine()
                            ExternalDTRowsCount += 1
                        Loop

                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        sr.Close()
                        ' For text files, this total is what the row loop compares rCount against
                        ' when ReadLine returns Nothing.
                        RaiseEvent ProgressRowsToRead(ExternalDTRowsCount)
                    End Try
            End Select

            Dim TempPath As String = Registration.TempPath
            ' Ensures one trailing backslash before file names are appended; for example, D:\Tmp
            ' becomes D:\Tmp\.
            If Right(TempPath, 1) <> "\" Then
                TempPath &= "\"
            End If
            ' Doubled backslashes are collapsed after the trailing one is added, so
            ' "D:\Work\\Tmp" becomes "D:\Work\Tmp\"; the leading "\\" of a server share stays.
            TempPath = Left(TempPath, 1) & TempPath.Substring(1).Replace("\\", "\")
            ' Created if missing, so the writers below can open their files.
            If System.IO.Directory.Exists(TempPath) = False Then
                System.IO.Directory.CreateDirectory(TempPath)
            End If
            Dim NewFileTmp As Boolean = False
            Dim CodePageTmp As System.Text.Encoding = System.Text.Encoding.Unicode
            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Clean Files at: ", Nothing) & TempPath & " (1)")
            Try
                ' Files left by earlier runs are removed first. If any cannot be deleted, the
                ' exception is rethrown and the import ends with result 1 before any source row is
                ' read.
                If File.Exists(TempPath & "tblDataAttributes" & ".txt") Then
                    File.Delete(TempPath & "tblDataAttributes" & ".txt")
                End If
                If File.Exists(TempPath & "tblDataImportActX" & ".txt") Then
                    File.Delete(TempPath & "tblDataImportActX" & ".txt")
                End If
                If File.Exists(TempPath & "tblDataImportAccX" & ".txt") Then
                    File.Delete(TempPath & "tblDataImportAccX" & ".txt")
                End If

                If File.Exists(TempPath & "tblDataDates" & ".txt") Then
                    File.Delete(TempPath & "tblDataDates" & ".txt")
                End If
                If File.Exists(TempPath & "tblDataNumeric" & ".txt") Then
                    File.Delete(TempPath & "tblDataNumeric" & ".txt")
                End If
            Catch ex As Exception
                Msg.MsgLogBox.LogWrite(ex)
                Throw ex
            End Try

            Dim cClBuildImportDataTables As clBuildImportDataTables = Nothing
            ' Stores 10000 as the flush size. The non-bulk branch reads it back from Registration
            ' and writes the cache to the database each time IDImport reaches a multiple of it.
            Dim RowCountInMoveDataSetToDBTable As Integer = 10000
            Registration.MoveDataSetToDBRowCount = RowCountInMoveDataSetToDBTable

            ' Bulk mode writes one text file per table; the other mode caches rows in
            ' clBuildImportDataTables.
            If BulkInsert = True Then
                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Using fast and advanced data import with bulk insert", Nothing))

                '----------------- These are the text outputs used by the bulk insert ========================================
                sw = New StreamWriter(TempPath & "tblDataAttributes" & ".txt", NewFileTmp, CodePageTmp, 512)
                ' Append is False, so each writer replaces its file. The Unicode encoding writes
                ' UTF-16, which is what DATAFILETYPE = 'widechar' in BulkInsert reads, so the two
                ' must change together.
                swTbldataImportActX = New StreamWriter(TempPath & "tblDataImportActX" & ".txt", NewFileTmp, CodePageTmp, 512)
                swtblDataImportAccX = New StreamWriter(TempPath & "tblDataImportAccX" & ".txt", NewFileTmp, CodePageTmp, 512)
                swTblDataDates = New StreamWriter(TempPath & "tblDataDates" & ".txt", NewFileTmp, CodePageTmp, 512)
                swTblDataNumeric = New StreamWriter(TempPath & "tblDataNumeric" & ".txt", NewFileTmp, CodePageTmp, 512)

                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Sucessfully Created tblData*.txt Files at: ", Nothing) & TempPath)
            Else
                cClBuildImportDataTables = New clBuildImportDataTables()
                ' Read back from Registration rather than from the local value, and shown in the
                ' progress message as the cache size.
                RowCountInMoveDataSetToDBTable = Registration.MoveDataSetToDBRowCount
                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Using slow and simple data import without bulk insert (cache size = ", Nothing) & RowCountInMoveDataSetToDBTable & IXRERIA.LANG.Language.ModLang.TXT(" rows)", Nothing))
            End If
            Try
                ' IDImport numbers accepted rows from 1. It is the shared key written to every
                ' file for one row of one link.
                IDImport = 0

                Dim cDIdf As DI_DataFields
                Dim cDIField As DI_UI_Field
                Dim cDIFields As DI_UI_Fields

                ' The ID chosen by AddFileAndID, widened to Int64; it is written into every output
                ' line and passed to every Add call.
                Dim FileID As Int64 = ID_File
                Dim FileLine As String = ""

                ' Per-category counters start at -1, meaning none. Each field of that kind adds
                ' one, so after a pass a counter holds the highest index, for example 1 for two
                ' account fields.
                Dim ID_NumType As Short = -1
                Dim ID_ActX As Short = -1
                Dim ID_AccX As Short = -1
                Dim ID_DateName As Short = -1

                ' These two-dimensional arrays keep, per link and per column, the last valid
                ' non-mandatory entry, so an invalid cell in a later row can take the value from
                ' the row above. Only the activity, account and firma arrays are read later.
                Dim txtAccXActXTables(,) As txtAccXActXTable
                Dim txtAttributesTables(,) As txtAttributesTable
                Dim txtAccXTables(,) As txtAccXTable
                Dim txtActXTables(,) As txtActXTable
                Dim txtDatesTables(,) As txtDatesTable
                Dim txtNumericTables(,) As txtNumericTable

                ''' Resize and Prepare Array
                ReDim txtAccXActXTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtAttributesTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtAccXTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtActXTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtDatesTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtNumericTables(cDIData.Count - 1, 0) ' Resize Outer Array

                ' The sizing pass counts each link's fields by category with the same counters the
                ' row loop uses. A link with two account, one activity, one date and three numeric
                ' fields ends with ID_AccX 1, ID_ActX 0, ID_DateName 0 and ID_NumType 2.
                For Cnt = 0 To cDIData.Count - 1
                    'by File Path or Sql Statment
                    cDIFields = cDIData.Item(Cnt)
                    ID_AccX = -1
                    ID_ActX = -1
                    ID_DateName = -1
                    ID_NumType = -1
                    For Cnt1 = 0 To cDIFields.Count - 1
                        cDIField = cDIFields.Item(Cnt1)
                        cDIdf = cDIField.DI_DataFields
                        ' Here a set ID_AccX alone counts a field as an account. The row loop also
                        ' requires one of AccCode or SumCode1 to SumCode3; a field without any of
                        ' them is tested there as an activity, a date or a numeric instead.
                        If cDIField.ID_AccX > -1 Then
                            ID_AccX = ID_AccX + 1
                        ElseIf cDIField.ID_ActX > -1 Then
                            ID_ActX = ID_ActX + 1
                        ElseIf cDIField.ID_DateName > -1 Then
                            ID_DateName = ID_DateName + 1
                        ElseIf cDIField.ID_NumType > -1 Then
                            ID_NumType = ID_NumType + 1
                        Else 'Ignored 
                        End If
                    Next

                    ' ReDim without Preserve allocates a fresh array of the whole new shape and
                    ' drops the earlier contents. After the loop, each array has rows up to the
                    ' last link and columns up to that last link's highest index in the category.
                    ' A category with no fields gives an upper bound of -1, which is an empty
                    ' second dimension.
                    ReDim txtAccXActXTables(Cnt, 0) ' Resize Inner Array
                    ReDim txtAttributesTables(Cnt, 0) ' Resize Inner Array
                    ReDim txtAccXTables(Cnt, ID_AccX)
                    ReDim txtActXTables(Cnt, ID_ActX)
                    ReDim txtDatesTables(Cnt, ID_DateName)
                    ReDim txtNumericTables(Cnt, ID_NumType)
                Next

                ' Get the file  ConnectionString
                Select Case cDIData.ID_SourceType
                    ' Opens the import reader. For DB sources, the same rule as in the counting
                    ' pass applies: Select * FROM the table, or the query when it has three or
                    ' more characters.
                    Case ImportDataLinks.SourceType.OLEDB_
                        'Start processing the file
                        With cDIData.DI_FileProps
                            ErrLog.Append = True
                            Dim strCon As String
                            strCon = .Path
                            OleDbConnection = New OleDbConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OleDbConnection.Open()

                            Dim Statement As String
                            If .Sql.Length < 3 Then
                                Statement = "Select * FROM " & .tbl
                                OleDbCommand = New OleDbCommand(Statement, OleDbConnection)
                            Else

                                OleDbCommand = New OleDbCommand(.Sql.ToString(), OleDbConnection)
                            End If

                            OleDbCommand.CommandTimeout = .ConnectionTimeout
                            ' The reader holds its connection open until the inner Finally block
                            ' closes both.
                            OleDbDataReader = OleDbCommand.ExecuteReader()
                        End With
                        ' This first Read positions the reader on row 1. FieldCount is then known,
                        ' and the first pass of the row loop reads that row without another Read.
                        OleDbDataReader.Read() 'Used to get number of fields
                        RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Begin OLEDB Import", Nothing))
                        ' Sized once from the first row's column count; GetValues fills this array
                        ' on every row.
                        ReDim OleDbParameters(OleDbDataReader.FieldCount - 1)
                    Case ImportDataLinks.SourceType.ODBC_ '4
                        'Start processing the file
                        With cDIData.DI_FileProps
                            ErrLog.Append = True
                            Dim strCon As String
                            strCon = .Path
                            OdbcConnection = New OdbcConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OdbcConnection.Open()

                            Dim Statement As String
                            If .Sql.Length < 3 Then

                                Statement = "Select * FROM " & .tbl

                                Odbcommand = New OdbcCommand(Statement, OdbcConnection)
                            Else

                                Odbcommand = New OdbcCommand(.Sql.ToString(), OdbcConnection)

                            End If
                            Odbcommand.CommandTimeout = .ConnectionTimeout
                            OdbcDataReader = Odbcommand.ExecuteReader()
                        End With
                        OdbcDataReader.Read() 'Used to get number of fields
                        RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Begin ODBC Import", Nothing))
                        ' ODBC reuses the same object array, sized from its own reader.
                        ReDim OleDbParameters(OdbcDataReader.FieldCount - 1)
                    Case Else
                        ' The file is reopened from the start with the same encoding, because the
                        ' counting pass read the first reader to the end and closed it.
                        sr = New StreamReader(FilePath, TextEncoding, True, 512)
                End Select
                ' GoTo ReadNextIn tests Keepreading, which is True, and jumps back to ReadNext.
                ' The first row is therefore processed without a read-ahead test, and each later
                ' row only after the read at the end of the loop succeeds.
                Dim Keepreading As Boolean = True
                GoTo ReadNextIn
ReadNext:
                ' rCount numbers rows from 1 and includes skipped header rows, so it can be
                ' compared with the counted total.
                rCount += 1

                Select Case cDIData.ID_SourceType
                    Case ImportDataLinks.SourceType.OLEDB_
                        ' Rows are skipped while FirstLine is greater than rCount, so FirstLine is
                        ' the 1-based number of the first row processed. With FirstLine 3, rCount
                        ' 1 and 2 each advance the reader, and the row at rCount 3 is processed.
                        ' FirstLine 0 or 1 skips nothing.
                        If FirstLine > 0 AndAlso FirstLine > rCount Then

                            OleDbDataReader.Read()
                            GoTo ReadNext
                        End If
                        Try
                            'OLE DB. SQL Text add new row
                            FileLine = ""


                            ' Each value is followed by the delimiter, so the line ends with a
                            ' trailing delimiter and a null still holds its position. With a tab
                            ' delimiter, the values "A", DBNull and 5 give "A", tab, tab, "5",
                            ' tab.
                            Dim builder As New System.Text.StringBuilder("", 128)
                            Try
                                OleDbDataReader.GetValues(OleDbParameters)

                                For i = 0 To OleDbParameters.Length - 1
                                    If IsDBNull(OleDbParameters(i)) Then
                                        builder.Append("")
                                        builder.Append(GlobalDelimiter)
                                    Else
                                        builder.Append(OleDbParameters(i))
                                        builder.Append(GlobalDelimiter)
                                    End If
                                Next
                                FileLine = builder.ToString()
                            Catch ex As Exception
                                ' A row that cannot be read is recorded with its number in
                                ' ErrorOledb.txt. FileLine stays empty, and the row still goes
                                ' through the links, which parse their fields from an empty line.
                                ErrLog.WriteLine("--------------------------")
                                ErrLog.WriteLine("line: " & rCount)
                                ErrLog.WriteLine(ex.ToString())
                                ErrLog.WriteLine("--------------------------")
                            End Try

                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try

                    Case ImportDataLinks.SourceType.ODBC_ '4
                        If FirstLine > 0 AndAlso FirstLine > rCount Then

                            OdbcDataReader.Read()
                            GoTo ReadNext
                        End If
                        Try
                            'ODBC. SQL Text add new row
                            FileLine = ""


                            Try
                                ' ODBC rows are joined by string concatenation rather than a
                                ' StringBuilder, with the same layout: every value followed by the
                                ' delimiter, and nulls as empty text.
                                OdbcDataReader.GetValues(OleDbParameters)

                                For i = 0 To OleDbParameters.Length - 1
                                    If IsDBNull(OleDbParameters(i)) Then
                                        FileLine &= "" & GlobalDelimiter
                                    Else
                                        FileLine &= OleDbParameters(i) & GlobalDelimiter
                                    End If
                                Next
                            Catch ex As Exception
                                ' Only the exception message is logged for ODBC, while the OLE DB
                                ' branch logs the full exception text.
                                ErrLog.WriteLine("--------------------------")
                                ErrLog.WriteLine("line: " & rCount)
                                ErrLog.WriteLine(ex.Message)
                                ErrLog.WriteLine("--------------------------")
                            End Try

                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case Else

                        ' Header lines are discarded with ReadLine. Past the end of the file,
                        ' ReadLine returns Nothing and the skipping simply continues.
                        If FirstLine > 0 AndAlso FirstLine > rCount Then
                            sr.ReadLine()

                            GoTo ReadNext
                        End If
                        ' Nothing means the stream is exhausted. If rCount has passed the counted
                        ' total, the loop ends; otherwise rCount rises again until it does. A
                        ' two-line file with FirstLine 5 discards at rCount 1 to 4 and gets
                        ' Nothing at 5; since 5 is more than 2, the import ends with no rows.
                        FileLine = sr.ReadLine()
                        If FileLine Is Nothing Then
                            If rCount > ExternalDTRowsCount Then
                                GoTo ReadNextDone
                            Else
                                GoTo ReadNext
                            End If
                        End If
                End Select

                'The first [1] Multiple File 
                For Cnt = 0 To cDIData.Count - 1

                    ' Entries for the current row and link. They start as Nothing on every pass,
                    ' so a category the link lacks leaves its variable Nothing.
                    Dim txtAccXActXTable As txtAccXActXTable = Nothing
                    Dim txtAttributesTable As txtAttributesTable = Nothing
                    Dim txtAccXTable As txtAccXTable = Nothing
                    Dim txtActXTable As txtActXTable = Nothing
                    Dim txtDatesTable As txtDatesTable = Nothing
                    Dim txtNumericTable As txtNumericTable = Nothing
                    ' Collections filled for this row and link, keyed by the per-category index.
                    ' That index matches the second dimension of the carry-forward arrays.
                    Dim importtxtAccXActXTables As New txtAccXActXTables
                    Dim importtxtAttributesTables As New txtAttributesTables
                    Dim importtxtAccXTables As New txtAccXTables   'Size is not critical growing is costly 
                    Dim importtxtActXTables As New txtActXTables  'Size is not critical growing is costly
                    Dim importtxtDatesTables As New txtDatesTables
                    Dim importtxtNumericTables As New txtNumericTables
                    Dim ID_Type As tblIDs

                    ''''''''''''''  open Master       ''''''''''''''    ''''''''''''
                    If cDIData.IncludeIndexes > 0 Then
                        ' The index dataset is created on the first row that needs it, and
                        ' LoadDataSetIDX fills it before any update; all later rows reuse it.
                        If IsNothing(dcFileIndexes) Then
                            dcFileIndexes = New dcFileIndexes()
                            AddHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                            dcFileIndexes.LoadDataSetIDX() 'Get All sites
                        End If
                    End If
                    ' Counters restart for every link, so each collection's keys start at 0.
                    ID_AccX = -1
                    ID_ActX = -1
                    ID_DateName = -1
                    ID_NumType = -1
                    cDIFields = cDIData.Item(Cnt)
                    'The second [2] Multiple Filed From each file 
                    For Cnt1 = 0 To cDIFields.Count - 1

                        'Reading each Datafield:
                        cDIField = cDIFields.Item(Cnt1)
                        cDIdf = cDIField.DI_DataFields
                        Dim ObsInList As Boolean = False
                        ' A field counts as an account only when ID_AccX is set and it maps at
                        ' least one of AccCode, SumCode3, SumCode2 or SumCode1. A field that fails
                        ' this test moves on to the activity, date and numeric tests.
                        If (cDIField.ID_AccX > -1) _
                            And (Not IsNothing(cDIField.DI_DataFields("AccCode")) _
                                     OrElse Not IsNothing(cDIField.DI_DataFields("SumCode3")) _
                                      OrElse Not IsNothing(cDIField.DI_DataFields("SumCode2")) _
                                       OrElse Not IsNothing(cDIField.DI_DataFields("SumCode1"))) Then
                            ''''''''''''''  account ''''''''''''''
                            ID_Type = tblIDs.tblAccX
                            ID_AccX = ID_AccX + 1

                            txtAccXTable = New txtAccXTable()
                            ' FillMe takes this field's values from the whole delimited line.
                            txtAccXTable.FillMe(FileLine, cDIField, GlobalDelimiter)

                            If ChekLen = True Then
                                ' Each text value longer than its column is cut with Left; for
                                ' example, a 25-character account code against a width of 20 keeps
                                ' its first 20 characters. Positions 4 to 6 of tblDataImportAccX
                                ' are AccCode, AccName and AccAtt in tblImportAccx.
                                If (txtAccXTable.AccCode.Length > ImportAccXBounds(4)) Then
                                    txtAccXTable.AccCode = Left(txtAccXTable.AccCode, ImportAccXBounds(4))
                                End If
                                If (txtAccXTable.AccName.Length > ImportAccXBounds(5)) Then
                                    txtAccXTable.AccName = Left(txtAccXTable.AccName, ImportAccXBounds(5))
                                End If
                                If (txtAccXTable.AccAtt.Length > ImportAccXBounds(6)) Then
                                    txtAccXTable.AccAtt = Left(txtAccXTable.AccAtt, ImportAccXBounds(6))
                                End If
                                ' The sum-group arrays are indexed as in the tblSumCode enums: 1
                                ' for the code and 2 for the name, and for group 1 also 3 for the
                                ' balance name.
                                If (txtAccXTable.SumCode1.Length > SumCode1Bounds(1)) Then
                                    txtAccXTable.SumCode1 = Left(txtAccXTable.SumCode1, SumCode1Bounds(1))
                                End If
                                If (txtAccXTable.SumName1.Length > SumCode1Bounds(2)) Then
                                    txtAccXTable.SumName1 = Left(txtAccXTable.SumName1, SumCode1Bounds(2))
                                End If

                                If (txtAccXTable.SumCode2.Length > SumCode2Bounds(1)) Then
                                    txtAccXTable.SumCode2 = Left(txtAccXTable.SumCode2, SumCode2Bounds(1))
                                End If
                                If (txtAccXTable.SumName2.Length > SumCode2Bounds(2)) Then
                                    txtAccXTable.SumName2 = Left(txtAccXTable.SumName2, SumCode2Bounds(2))
                                End If

                                If (txtAccXTable.SumCode3.Length > SumCode3Bounds(1)) Then
                                    txtAccXTable.SumCode3 = Left(txtAccXTable.SumCode3, SumCode3Bounds(1))
                                End If
                                If (txtAccXTable.SumName3.Length > SumCode3Bounds(2)) Then
                                    txtAccXTable.SumName3 = Left(txtAccXTable.SumName3, SumCode3Bounds(2))
                                End If

                                If (txtAccXTable.BalanceName1.Length > SumCode1Bounds(3)) Then
                                    txtAccXTable.BalanceName1 = Left(txtAccXTable.BalanceName1, SumCode1Bounds(3))
                                End If
                            End If

                            ' Added under its index within the link, so the first account field of
                            ' every row is key 0.
                            importtxtAccXTables.Add(ID_AccX, txtAccXTable)
                        ElseIf cDIField.ID_ActX > -1 Then
                            ''''''''''''''  activity ''''''''''''''
                            ID_Type = tblIDs.tblActX
                            ID_ActX = ID_ActX + 1
                            txtActXTable = New txtActXTable()
                            ' Activities also receive the ppSign delimiter from the link settings,
                            ' which no other FillMe call gets.
                            txtActXTable.FillMe(FileLine, cDIField, GlobalDelimiter,
                                                delimiter)

                            If ChekLen = True Then
                                If (txtActXTable.ActCode.Length > ImportActXBounds(4)) Then
                                    txtActXTable.ActCode = Left(txtActXTable.ActCode, ImportActXBounds(4))
                                End If
                                If (txtActXTable.ActName.Length > ImportActXBounds(5)) Then
                                    txtActXTable.ActName = Left(txtActXTable.ActName, ImportActXBounds(5))
                                End If
                                If (txtActXTable.ActAtt.Length > ImportActXBounds(6)) Then
                                    txtActXTable.ActAtt = Left(txtActXTable.ActAtt, ImportActXBounds(6))
                                End If
                                ' CCname is cut to position 2 of tblIDXObs, and ObsL1 to ObsL8 to
                                ' positions 4 to 11, matching CCname and L1 to L8 in tblObs.
                                If (txtActXTable.CCname.Length > ObsBounds(2)) Then
                                    txtActXTable.CCname = Left(txtActXTable.CCname, ObsBounds(2))
                                End If


                                If (txtActXTable.ObsL1.Length > ObsBounds(4)) Then
                                    txtActXTable.ObsL1 = Left(txtActXTable.ObsL1, ObsBounds(4))
                                End If

                                If (txtActXTable.ObsL2.Length > ObsBounds(5)) Then
                                    txtActXTable.ObsL2 = Left(txtActXTable.ObsL2, ObsBounds(5))
                                End If

                                If (txtActXTable.ObsL3.Length > ObsBounds(6)) Then
                                    txtActXTable.ObsL3 = Left(txtActXTable.ObsL3, ObsBounds(6))
                                End If

                                If (txtActXTable.ObsL4.Length > ObsBounds(7)) Then
                                    txtActXTable.ObsL4 = Left(txtActXTable.ObsL4, ObsBounds(7))
                                End If
                                If (txtActXTable.ObsL5.Length > ObsBounds(8)) Then
                                    txtActXTable.ObsL5 = Left(txtActXTable.ObsL5, ObsBounds(8))
                                End If

                                If (txtActXTable.ObsL6.Length > ObsBounds(9)) Then
                                    txtActXTable.ObsL6 = Left(txtActXTable.ObsL6, ObsBounds(9))
                                End If

                                If (txtActXTable.ObsL7.Length > ObsBounds(10)) Then
                                    txtActXTable.ObsL7 = Left(txtActXTable.ObsL7, ObsBounds(10))
                                End If

                                If (txtActXTable.ObsL8.Length > ObsBounds(11)) Then
                                    txtActXTable.ObsL8 = Left(txtActXTable.ObsL8, ObsBounds(11))
                                End If


                            End If

                            importtxtActXTables.Add(ID_ActX, txtActXTable)
                        ElseIf (cDIField.ID_DateName > -1) Then
                            ''''''''''''''  Dated Entery  ''''''''''''''
                            ID_Type = tblIDs.tblDates
                            ID_DateName = ID_DateName + 1
                            txtDatesTable = New txtDatesTable
                            txtDatesTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            ' Dates and numerics are not truncated; their collections are keyed
                            ' the same way as the others.
                            importtxtDatesTables.Add(ID_DateName, txtDatesTable)
                        ElseIf (cDIField.ID_NumType > -1) Then
                            ''''''''''''''  Numeric Entery  ''''''''''''''
                            ID_Type = tblIDs.tblNumeric
                            ID_NumType = ID_NumType + 1
                            txtNumericTable = New txtNumericTable
                            txtNumericTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            importtxtNumericTables.Add(ID_NumType, txtNumericTable)
                        Else
                            ' A field of no other category produces both the firma and the
                            ' attribute entries. Each such field replaces the previous pair, so
                            ' the last one in the link is the one used.
                            txtAccXActXTable = New txtAccXActXTable()
                            txtAccXActXTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            If ChekLen = True Then
                                ' The firma width comes from position 3 of tblDataImportAccX, the
                                ' Firma column in tblImportAccx.
                                If (txtAccXActXTable.Firma.Length > ImportAccXBounds(3)) Then
                                    txtAccXActXTable.Firma = Left(txtAccXActXTable.Firma, ImportAccXBounds(3))
                                End If
                            End If
                            txtAttributesTable = New txtAttributesTable()
                            txtAttributesTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            If ChekLen = True Then
                                ' Extra and GenAtt can be Nothing and are cut only when present,
                                ' to positions 3 and 4 of tblDataAttributes as in tblAtributes.
                                If Not txtAttributesTable.Extra Is Nothing Then
                                    If (txtAttributesTable.Extra.Length > ImportAttBounds(3)) Then
                                        txtAttributesTable.Extra = Left(txtAttributesTable.Extra, ImportAttBounds(3))
                                    End If
                                End If
                                If Not txtAttributesTable.GenAtt Is Nothing Then
                                    If (txtAttributesTable.GenAtt.Length > ImportAttBounds(4)) Then
                                        txtAttributesTable.GenAtt = Left(txtAttributesTable.GenAtt, ImportAttBounds(4))
                                    End If
                                End If
                            End If
                            ID_Type = tblIDs.tblNone

                        End If
                    Next
                    '
                    ''''''''''''''  Write End of Line any import method ''''''''''''''
                    '
                    If cDIData.IncludeIndexes > 0 Then
                        ' Index mode: only the last activity and the last account of this link
                        ' update the index dataset, together with the firma. No data lines are
                        ' written, and none of the filtering rules below apply.
                        If Not IsNothing(txtActXTable) Then
                            dcFileIndexes.UpdateActX(txtActXTable, txtAccXActXTable)
                        End If
                        If Not IsNothing(txtAccXTable) Then
                            dcFileIndexes.UpdateAccX(txtAccXTable, txtAccXActXTable, cDIData.GlobalIncludesSSGIdx)
                        End If

                        ' Marks index mode for the summary, which then reports the counted total
                        ' instead of IDImport and leaves out the database fill line.
                        WasDirty = True

                    Else
                        Dim HasNumeric As Boolean
                        ' HasNumeric stays True while every value seen is zero or empty, and turns
                        ' False at the first nonzero value. True here therefore means all zero.
                        HasNumeric = True ' Do not allow writing all numeric values = zero
                        Dim ValidNumericDataFound As Boolean = True
                        For cntNumerics As Int16 = 0 To importtxtNumericTables.Count - 1
                            ' One invalid numeric value rejects the whole row for this link,
                            ' before any zero check.
                            If Not importtxtNumericTables(cntNumerics).IsValid Then
                                ValidNumericDataFound = False
                                GoTo EndofLine
                            End If
                            ' With IncludeZero off, empty values are ignored and the others are
                            ' converted with CDbl under the current culture. The values "0", ""
                            ' and "0.00" leave HasNumeric True, while "0" and "12.5" turn it
                            ' False.
                            If IncludeZero = False Then
                                If importtxtNumericTables(cntNumerics).Value <> "" Then
                                    If CDbl(importtxtNumericTables(cntNumerics).Value) = 0 Then
                                    Else
                                        HasNumeric = False ' - At least one Value Found
                                    End If
                                End If
                            End If
                        Next
                        ' All-zero rows are dropped unless IncludeZero is set. A link without any
                        ' numeric field also leaves HasNumeric True, so with IncludeZero off it
                        ' never writes a row.
                        If HasNumeric = True And IncludeZero = False Then
                            GoTo EndofLine 'Disable All Zero inserts 
                        Else
                            'Do not allow insertion to tblDataAttributes unless the File has headings, aka ActX Values, Activities
                            ValidNumericDataFound = False
                            ' At least one valid activity is needed. A valid non-mandatory
                            ' activity is stored as its column's carry-forward value, and an
                            ' invalid non-mandatory one takes the stored value if there is one. If
                            ' row 1 has "A" and "X", and row 2 has "B" and an invalid second
                            ' column, row 2 goes on with "B" and "X". The first valid mandatory
                            ' activity ends the loop, so the columns after it are neither stored
                            ' nor filled.
                            For cntActX As Int16 = 0 To importtxtActXTables.Count - 1
                                If importtxtActXTables(cntActX).IsValid Then
                                    ValidNumericDataFound = True
                                    If importtxtActXTables(cntActX).IsMandatory = False Then
                                        txtActXTables(Cnt, cntActX) = importtxtActXTables(cntActX)
                                    Else
                                        Exit For
                                    End If
                                Else
                                    If importtxtActXTables(cntActX).IsMandatory = False Then
                                        If Not IsNothing(txtActXTables(Cnt, cntActX)) Then
                                            importtxtActXTables(cntActX) = txtActXTables(Cnt, cntActX)
                                        End If
                                    End If
                                End If
                            Next

                            ' Only valid values of this row set the flag, so carried-forward
                            ' values alone cannot keep a row.
                            If ValidNumericDataFound = False Then
                                GoTo EndofLine
                            End If

                            'Do not allow insertion to tblDataAttributes unless the File has headings, aka AccX Values, Accounts
                            ValidNumericDataFound = False

                            ' A link without any account entry is treated as a configuration
                            ' error. The exception ends the whole import with result 1 rather than
                            ' skipping the row.
                            If importtxtAccXTables.Count = 0 Then
                                Throw New Exception(IXRERIA.LANG.Language.ModLang.TXT("Please Check your Account Import Settings", Nothing))
                            Else
                                ' Accounts follow the same store, fill and mandatory-stop rule as
                                ' activities, with their own carry-forward array.
                                For cntAccX As Int16 = 0 To importtxtAccXTables.Count - 1
                                    If importtxtAccXTables(cntAccX).IsValid Then
                                        ValidNumericDataFound = True
                                        If importtxtAccXTables(cntAccX).IsMandatory = False Then
                                            txtAccXTables(Cnt, cntAccX) = importtxtAccXTables(cntAccX)
                                        Else
                                            Exit For
                                        End If
                                    Else
                                        If importtxtAccXTables(cntAccX).IsMandatory = False AndAlso Not IsNothing(txtAccXTables(Cnt, cntAccX)) Then
                                            importtxtAccXTables(cntAccX) = txtAccXTables(Cnt, cntAccX)
                                        End If
                                    End If

                                Next
                            End If
                            If ValidNumericDataFound = False Then
                                GoTo EndofLine
                            End If

                            ValidNumericDataFound = False

                            ' A link without any date field stops the whole import with result 1
                            ' after closing the open files. Both Finally blocks still run on this
                            ' Exit Function, so ProgressFinished is raised and
                            ' RemoveObseleteFileIds is called.
                            If importtxtDatesTables.Count = 0 Then
                                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Please Define Date", Nothing))
                                sr.Close()
                                If BulkInsert Then
                                    sw.Close() ' - Atributes
                                    swTbldataImportActX.Close()
                                    swtblDataImportAccX.Close()
                                    swTblDataDates.Close()
                                    swTblDataNumeric.Close()
                                End If
                                If Not IsNothing(dcFileIndexes) Then
                                    RemoveHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                                    dcFileIndexes.Dispose()
                                    dcFileIndexes = Nothing
                                End If
                                ImportText = 1
                                Exit Function
                            Else
                                ' One valid date is enough to keep the row; invalid dates are
                                ' simply not written.
                                For cntActX As Int16 = 0 To importtxtDatesTables.Count - 1
                                    If importtxtDatesTables(cntActX).IsValid Then
                                        ValidNumericDataFound = True
                                        Exit For
                                    End If
                                Next
                                If ValidNumericDataFound = False Then
                                    GoTo EndofLine
                                End If
                            End If

                            ' Firma has a single carry-forward slot per link, at column 0. A
                            ' valid non-mandatory firma is kept, and an invalid non-mandatory
                            ' one is replaced by the kept value, if any. The row is skipped if the
                            ' result is still not valid, so a mandatory firma has to be valid
                            ' on every row.
                            If Not txtAccXActXTable Is Nothing Then

                                If txtAccXActXTable.IsValid Then
                                    If txtAccXActXTable.IsMandatory = False Then
                                        txtAccXActXTables(Cnt, 0) = txtAccXActXTable
                                    End If
                                Else
                                    If txtAccXActXTable.IsMandatory = False AndAlso Not IsNothing(txtAccXActXTables(Cnt, 0)) Then
                                        txtAccXActXTable = txtAccXActXTables(Cnt, 0)
                                    End If

                                End If
                                If txtAccXActXTable.IsValid = False Then
                                    GoTo EndofLine 'Disables All mandatory less Firm inserts 
                                End If
                            Else
                                ' A link without any firma field stops the import in the same way
                                ' as a missing date definition.
                                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Please Define Firma", Nothing))
                                sr.Close()
                                If BulkInsert Then
                                    sw.Close() ' - Atributes
                                    swTbldataImportActX.Close()
                                    swtblDataImportAccX.Close()
                                    swTblDataDates.Close()
                                    swTblDataNumeric.Close()
                                End If
                                If Not IsNothing(dcFileIndexes) Then
                                    RemoveHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                                    dcFileIndexes.Dispose()
                                    dcFileIndexes = Nothing
                                End If
                                ImportText = 1
                                Exit Function
                            End If

                            ' IDImport rises only for rows that pass every check, once per link. A
                            ' source line kept by two links therefore gets two numbers, and each
                            ' number ties together the lines written to the five files.
                            IDImport = IDImport + 1
                            If BulkInsert Then

                                ' Each valid activity gives one tab-separated line of eight
                                ' columns in tblImportActx order, ending with an empty ObsName.
                                ' Carried-forward activities are valid, so they are written too.
                                For cntActX As Int16 = 0 To importtxtActXTables.Count - 1
                                    If importtxtActXTables(cntActX).IsValid Then
                                        swTbldataImportActX.Write(IDImport)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(FileID)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActX)
                                        swTbldataImportActX.Write(vbTab)
                                        ' txtAccXActXTable cannot be Nothing at this point,
                                        ' because a link without a firma entry has already ended
                                        ' the import.
                                        If Not txtAccXActXTable Is Nothing Then
                                            swTbldataImportActX.Write(txtAccXActXTable.Firma)
                                        Else
                                            swTbldataImportActX.Write(" ")
                                        End If
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActCode)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActName)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActAtt)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write("")
                                        swTbldataImportActX.Write(vbCrLf)
                                    End If
                                Next
                                ' Each valid account gives seven columns in tblImportAccx order:
                                ' ID_Data, ID_File, ID_AccX, Firma, AccCode, AccName and AccAtt.
                                For cntAccX As Int16 = 0 To importtxtAccXTables.Count - 1
                                    If importtxtAccXTables(cntAccX).IsValid Then
                                        swtblDataImportAccX.Write(IDImport)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(FileID)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccX)
                                        swtblDataImportAccX.Write(vbTab)
                                        If Not txtAccXActXTable Is Nothing Then
                                            swtblDataImportAccX.Write(txtAccXActXTable.Firma)
                                        Else
                                            swtblDataImportAccX.Write(txtAccXActXTable.Firma)
                                        End If
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccCode)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccName)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccAtt)
                                        swtblDataImportAccX.Write(vbCrLf)
                                    End If
                                Next

                                ' Dates give four columns, ending with SqlBulkTxtDate as the date
                                ' text. They are written before the attribute line so that the
                                ' opening-balance flag can still change that line.
                                For cntDates As Int16 = 0 To importtxtDatesTables.Count - 1
                                    If importtxtDatesTables(cntDates).IsValid Then
                                        swTblDataDates.Write(IDImport)
                                        swTblDataDates.Write(vbTab)
                                        swTblDataDates.Write(FileID)
                                        swTblDataDates.Write(vbTab)
                                        swTblDataDates.Write(importtxtDatesTables(cntDates).ID_DateName)
                                        swTblDataDates.Write(vbTab)
                                        swTblDataDates.Write(importtxtDatesTables(cntDates).SqlBulkTxtDate)
                                        swTblDataDates.Write(vbCrLf)
                                        If importtxtDatesTables(cntDates).OpeningBalanceDate = True Then
                                            ' A valid date marked as the opening balance sets this
                                            ' row's OpeningBalance to 0. txtAttributesTable exists
                                            ' here because it is created together with the firma
                                            ' entry, which is required above.
                                            txtAttributesTable.OpeningBalance = 0
                                        End If
                                    End If
                                Next
                                ' Numerics give seven columns: IDImport, FileID, ID_Group,
                                ' ID_NumType, ID_Acredit, ID_Cur and Value, in that order.
                                For cntNumerics As Int16 = 0 To importtxtNumericTables.Count - 1
                                    If importtxtNumericTables(cntNumerics).IsValid Then
                                        swTblDataNumeric.Write(IDImport)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(FileID)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_Group)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_NumType)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_Acredit)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_Cur)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).Value)
                                        swTblDataNumeric.Write(vbCrLf)
                                    End If
                                Next

                                ' One attribute line per accepted row, with five columns in
                                ' tblAtributes order.
                                If Not txtAttributesTable Is Nothing Then
                                    sw.Write(IDImport)
                                    sw.Write(vbTab)
                                    sw.Write(FileID)
                                    sw.Write(vbTab)
                                    sw.Write(txtAttributesTable.OpeningBalance)
                                    sw.Write(vbTab)
                                    sw.Write(txtAttributesTable.Extra)
                                    sw.Write(vbTab)
                                    sw.Write(txtAttributesTable.GenAtt)
                                    sw.Write(vbCrLf)
                                End If

                            Else
                                ' Without bulk insert, the whole row is handed to
                                ' clBuildImportDataTables under the same IDImport and FileID: its
                                ' attributes, all four collections and the firma.
                                With cClBuildImportDataTables
                                    Try
                                        .Add(IDImport, FileID, txtAttributesTable, importtxtNumericTables, importtxtDatesTables, importtxtAccXTables, importtxtActXTables, txtAccXActXTable)
                                        ' The cache is written to the database every
                                        ' RowCountInMoveDataSetToDBTable accepted rows. With
                                        ' 10000, that happens at rows 10000, 20000 and so on, and
                                        ' the remainder is written after the loop ends.
                                        If IDImport Mod RowCountInMoveDataSetToDBTable = 0 Then
                                            .MoveDataSetToDB()
                                        End If

                                    Catch ex As Exception
                                        ' A failed Add or flush is shown twice, the second time
                                        ' with the row's first account and activity, and the
                                        ' import goes on with the next link.
                                        Msg.MsgLogBox.MsgBox(ex, False)
                                        Msg.MsgLogBox.MsgBox("Error while processing; " &
                                                      "ID_Data=" & IDImport &
                                                      "-ID_File=" & FileID &
                                                      "Account(0)=" & importtxtAccXTables(0).AccCode &
                                                      "-" & importtxtAccXTables(0).AccName &
                                                      "Activity(0)=" & importtxtActXTables(0).ActCode &
                                                      "-" & importtxtActXTables(0).ActName, MsgBoxStyle.Exclamation)
                                    End Try
                                End With
                            End If
                        End If

                    End If
' The label sits inside the link loop, so every GoTo EndofLine skips only the rest of the current
' link; the other links still process the same line.
EndofLine:
                    ' The +1 keeps the division defined when the count is 0. With 199 counted
                    ' rows, row 50 gives Ceiling(50 / 200 * 100) = 25, and row 199 gives
                    ' Ceiling(99.5) = 100.
                    PercentCompleted = Math.Ceiling(((rCount / (ExternalDTRowsCount + 1)) * 100))
                    ' SummaryText keeps the last percentage sent, so ProgressPercent fires at most
                    ' once per value.
                    If SummaryText <> PercentCompleted Then
                        SummaryText = PercentCompleted
                        RaiseEvent ProgressPercent(PercentCompleted)
                    End If
                    ' Raised once per link, so a line handled by three links reports the same row
                    ' number three times.
                    RaiseEvent ProgressRow(rCount)
                Next

                ' Read-ahead after all links have seen the line. DB readers advance to their next
                ' row here, and text files are tested with Peek, so the loop stops when no data
                ' remains.
                Select Case cDIData.ID_SourceType
                    Case ImportDataLinks.SourceType.OLEDB_
                        Try
                            If OleDbDataReader.Read = False Then
                                Keepreading = False
                            Else
                                Keepreading = True
                            End If
                        Catch ex As Exception
                            ' A failed Read is shown and leaves Keepreading as it was.
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case ImportDataLinks.SourceType.ODBC_ '4
                        Try
                            If OdbcDataReader.Read = False Then
                                Keepreading = False
                            Else
                                Keepreading = True
                            End If
                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case Else
                        If Not sr.Peek() < 0 Then
                            Keepreading = True
                        Else
                            Keepreading = False
                        End If
                End Select
ReadNextIn:
                If Keepreading = True Then GoTo ReadNext

ReadNextDone:
                ' Rows cached since the last flush are written here, after the last line; a
                ' failure is shown and rethrown.
                If Not BulkInsert Then
                    With cClBuildImportDataTables
                        Try
                            .MoveDataSetToDB()
                            cClBuildImportDataTables = Nothing
                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                            Throw
                        End Try
                    End With
                End If

            Catch ex As Exception
                ' Inner failures are logged and rethrown once the Finally below has run. They end
                ' in the outer handler with result 1.
                Msg.MsgLogBox.LogWrite(ex)
                Throw ex
            Finally
                ' Runs on every exit from the row loop, including the configuration exits, and
                ' always before the load phase. Readers, connections and the input file are closed
                ' here.
                cClDbUtilities = Nothing
                If Not OleDbDataReader Is Nothing Then OleDbDataReader.Close()
                OleDbDataReader = Nothing
                OleDbDataTable = Nothing
                OleDbCommand = Nothing
                If Not OleDbConnection Is Nothing Then
                    If Not OleDbConnection.State = ConnectionState.Closed Then
                        OleDbConnection.Close()
                        OleDbConnection.Dispose()
                    End If
                End If
                OleDbDataReader = Nothing
                If Not OdbcDataReader Is Nothing Then OdbcDataReader.Close()
                If Not OdbcConnection Is Nothing Then
                    If Not OdbcConnection.State = ConnectionState.Closed Then
                        OdbcConnection.Close()
                        OdbcConnection.Dispose()
                    End If
                End If
                If Not OleDbConnection Is Nothing Then
                    If Not OleDbConnection.State = ConnectionState.Closed Then
                        OleDbConnection.Close()
                        OleDbConnection.Dispose()
                    End If
                End If
                OleDbCommand = Nothing
                OleDbConnection = Nothing
                OdbcDataReader = Nothing
                OleDbDataTable = Nothing
                Odbcommand = Nothing
                OdbcDataReader = Nothing
                OdbcConnection = Nothing
                If Not sr Is Nothing Then
                    sr.Close()
                End If
                If BulkInsert = True Then
                    RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Start closing tblData*.txt Files at: ", Nothing) & TempPath)
                    ' Closing the writers flushes their buffers and releases the files. The copy
                    ' and BULK INSERT steps below read these files, so they must be complete and
                    ' closed first.
                    sw.Close()

                    swTbldataImportActX.Close()
                    swtblDataImportAccX.Close()
                    swTblDataDates.Close()
                    swTblDataNumeric.Close()
                    RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Closed tblData*.txt Files at: ", Nothing) & TempPath)
                End If
                ErrLog.Append = True
                ErrLog = Nothing
                Try
                    If Not IsNothing(dcFileIndexes) Then
                        ' In index mode, the collected changes are saved here. A failure is shown
                        ' but not rethrown, and the dataset is disposed either way.
                        dcFileIndexes.UpdateDsIndexes()
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    '
                    'Forced Dispose 
                    '
                    If Not IsNothing(dcFileIndexes) Then
                        RemoveHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                        dcFileIndexes.Dispose()
                        dcFileIndexes = Nothing
                    End If
                End Try
            End Try
            Try
                'Bulk Insert of Files and Tables
                Dim GlobalBlock As Boolean = True
                ' The read phase ends here and the load phase starts; both marks are taken at the
                ' same moment.
                dTime(1) = Now
                dTime(2) = Now
                ' Index mode writes nothing to the data tables, so the whole load step is skipped
                ' and the load duration stays near 0.
                If cDIData.IncludeIndexes < 1 Then
                    Try
                        If BulkInsert = True Then
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Bulk insert files path locally: ", Nothing) & TempPath)
                            ' Clears Registration.TempPathToServer when it names the same folder
                            ' as TempPath, before the setting is read just below.
                            CancelServerDirIfSameLikeTempDir()

                            Dim TempPathToServerTmp As String = Registration.TempPathToServer


                            ' After the backslash is added, a length above 1 means a folder is
                            ' set, because an empty setting becomes "\" and fails the test. A
                            ' different folder receives fresh copies of the five files, and
                            ' TempPath then points there.
                            If Right(TempPathToServerTmp, 1) <> "\" Then
                                TempPathToServerTmp &= "\"
                            End If
                            If Len(TempPathToServerTmp) > 1 AndAlso String.Compare(TempPath, TempPathToServerTmp, True) <> 0 Then
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Clean Files at: ", Nothing) & TempPathToServerTmp & " (2)")
                                Try
                                    ' Old files at the target are deleted first; any failure here
                                    ' ends the import with result 1.
                                    If File.Exists(TempPathToServerTmp & "tblDataAttributes" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataAttributes" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataImportActX" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataImportActX" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataImportAccX" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataImportAccX" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataDates" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataDates" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataNumeric" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataNumeric" & ".txt")
                                    End If
                                Catch ex As Exception
                                    Msg.MsgLogBox.LogWrite(ex)
                                    Throw ex
                                End Try

                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataAttributes" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataAttributes" & ".txt")
                                ' Copied with overwrite allowed; the bulk insert then reads these
                                ' copies.
                                File.Copy(TempPath & "tblDataAttributes" & ".txt", TempPathToServerTmp & "tblDataAttributes" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataImportActX" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataImportActX" & ".txt")
                                File.Copy(TempPath & "tblDataImportActX" & ".txt", TempPathToServerTmp & "tblDataImportActX" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataImportAccX" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataImportAccX" & ".txt")
                                File.Copy(TempPath & "tblDataImportAccX" & ".txt", TempPathToServerTmp & "tblDataImportAccX" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataDates" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataDates" & ".txt")
                                File.Copy(TempPath & "tblDataDates" & ".txt", TempPathToServerTmp & "tblDataDates" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataNumeric" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataNumeric" & ".txt")
                                File.Copy(TempPath & "tblDataNumeric" & ".txt", TempPathToServerTmp & "tblDataNumeric" & ".txt", True)
                                TempPath = TempPathToServerTmp
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Bulk insert path at the Server: ", Nothing) & TempPath)
                            End If
                            ' TempPathFromServer, when set and different, is the path passed to
                            ' BULK INSERT. The server resolves that statement's FROM path itself,
                            ' so this path has to be valid from the server's side.
                            Dim TempPathFromServerTmp As String = Registration.TempPathFromServer

                            If Right(TempPathFromServerTmp, 1) <> "\" Then
                                TempPathFromServerTmp &= "\"
                            End If
                            If Len(TempPathFromServerTmp) > 1 AndAlso String.Compare(TempPathFromServerTmp, TempPath, True) <> 0 Then
                                TempPath = TempPathFromServerTmp
                                ' When a server-side path is given, the UNC lookup below is
                                ' skipped.
                                GlobalBlock = False
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Bulk insert path as seen from Server: ", Nothing) & TempPath)
                            End If
                        End If
                    Catch ex As Exception
                        ' Delete and copy failures propagate to the outer handler; the Finally
                        ' still reports that copying finished.
                        Throw ex
                    Finally
                        If BulkInsert Then
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy Finished", Nothing))
                        End If
                    End Try
                    If BulkInsert = True Then

                        If GlobalBlock = True Then
                            Try
                                Dim objUNC As New UNC
                                Dim UNCpath As String = ""
                                Dim UserName As String = ""
                                Dim Password As String = ""
                                ' Otherwise GetUniversalName is asked for a UNC form of TempPath.
                                ' The UNC path replaces TempPath only if tblDataAttributes.txt can
                                ' be opened through it.
                                If objUNC.GetUniversalName(TempPath, UNCpath, UserName, Password) Then
                                    Try
                                        Dim probeReader As New StreamReader(UNCpath & "tblDataAttributes" & ".txt")
                                        probeReader.Close()
                                        TempPath = UNCpath
                                    Catch ex As IO.IOException
                                        ' An IOException from the probe only beeps and keeps the
                                        ' local path.
                                        Beep()
                                    Catch ex As Exception
                                        Msg.MsgLogBox.MsgBox(ex, False)
                                    End Try
                                End If
                            Catch ex As Exception
                                Msg.MsgLogBox.MsgBox(ex, False)
                            End Try
                        End If
                        ' Runs the five BULK INSERT statements against the folder chosen above.
                        Me.BulkInsert(TempPath)
                    End If
                End If
                ' Marks the end of the load phase. If an exception skips this line, the mark keeps
                ' its default value.
                dTime(3) = Now
            Catch ex As Exception
                Throw ex
            End Try
            ' Reached only when both phases finished without an exception.
            ImportText = 0
        Catch ex As Exception
            ' Any exception not handled inside ends here, with result 1 and a message, before the
            ' Finally below.
            ImportText = 1
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            dTime(4) = Now
            Dim Rps(3) As Double
            Dim Durations(3) As Double
            ' Durations(1) is never set and stays 0. A phase whose end mark was not reached keeps
            ' DateTime.MinValue, which makes its duration negative, so its rate below stays 0.
            Durations(0) = dTime(1).Subtract(dTime(0)).TotalSeconds
            Durations(2) = dTime(3).Subtract(dTime(2)).TotalSeconds
            Durations(3) = dTime(4).Subtract(dTime(0)).TotalSeconds
            If Not WasDirty Then
                ' Rates use integer division and are computed only for phases of at least one
                ' second. The \ operator converts the Double seconds to Long first, so 25000 rows
                ' in 12.4 seconds give 25000 \ 12 = 2083.
                If Durations(0) >= 1 Then Rps(0) = IDImport \ Durations(0)
                If Durations(2) >= 1 Then Rps(2) = IDImport \ Durations(2)
                If Durations(3) >= 1 Then Rps(3) = IDImport \ Durations(3)
            Else
                ' In index mode IDImport stays 0, so the rates use the counted total, and no load
                ' rate is computed.
                If Durations(0) >= 1 Then Rps(0) = ExternalDTRowsCount \ Durations(0)
                If Durations(3) >= 1 Then Rps(3) = ExternalDTRowsCount \ Durations(3)
            End If
            Dim sb As New Text.StringBuilder
            '           dTime(0) = Total Start
            '           dTime(1) = Read Duration ; Start BulkInsert
            '           dTime(2) = Actual insert from text file. 
            '           dTime(3) = Insert Duration
            '           dTime(4) = Total Finished
            sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Convert Text: ", Nothing) & Durations(0) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(0) & ")")

            sb.Append(vbCrLf)
            If Not WasDirty Then
                sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Fill DB     : ", Nothing) & Durations(2) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(2) & ")")
                sb.Append(vbCrLf)
                sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Finished    : ", Nothing) & IDImport & " rows in " & Durations(3) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(3) & ")")
                sb.Append(vbCrLf)
            Else
                sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Finished    : ", Nothing) & ExternalDTRowsCount & " rows in " & Durations(3) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(3) & ")")
                sb.Append(vbCrLf)
            End If
            ' Always raised, also after failures and the early exits.
            RaiseEvent ProgressFinished(sb.ToString)

            '
            'Removes ObseletefileIds
            '
            RemoveObseleteFileIds(GlobalDI.SqlCon)

            ' Deletes only the text file made from the workbook; the workbook itself stays.
            If ExcelFileWasConverted Then
                File.Delete(FilePath)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Runs the same steps as ImportText, with these differences. OLE DB text sources get no file
    ''' preparation. The non-bulk path has no periodic flush and calls MoveDataSetToDBAsync once
    ''' after the last row. The clean-up messages carry no "(1)" or "(2)" tag. The text file made
    ''' from an Excel sheet is not deleted. Return values, early exits and events follow the same
    ''' rules.
    ''' </summary>
    Public Function ImportTextNew(ByVal GlobalName As String, ByVal SourceName As String, Optional ByVal ScriptMode As Boolean = False) As Long
        Dim ExternalDTRowsCount As Long
        ' Fixed for the whole call; it decides whether the five writers or the
        ' clBuildImportDataTables cache are created.
        Dim BulkInsert As Boolean = Registration.UseBulkInsert

        EvaluateFormula.IniRegex()
        Dim OleDbConnection As OleDbConnection = Nothing
        Dim OdbcConnection As OdbcConnection = Nothing
        Dim OleDbDataReader As OleDbDataReader = Nothing
        Dim OleDbDataTable As DataTable
        Dim OleDbCommand As OleDbCommand
        Dim Odbcommand As OdbcCommand
        Dim OdbcDataReader As OdbcDataReader = Nothing
        Dim OleDbParameters As Object() = Nothing

        Dim SumCode1Bounds As Integer() = Nothing
        Dim SumCode2Bounds As Integer() = Nothing
        Dim SumCode3Bounds As Integer() = Nothing
        Dim ObsBounds As Integer() = Nothing
        Dim ImportAttBounds As Integer() = Nothing

        Dim ActXBounds As Integer() = Nothing
        Dim AccXBounds As Integer() = Nothing
        Dim ImportAccXBounds As Integer() = Nothing
        Dim ImportActXBounds As Integer() = Nothing

        Dim IsOdbc As Boolean
        Dim cClDbUtilities As ClDbUtilities
        Dim ErrLog As New Msg.LogFile
        Dim SumDiLinkLoader As String
        Dim IncludeZero As Boolean
        Dim FilePath As String = ""
        Dim sr As StreamReader = Nothing
        Dim ExcelFileWasConverted As Boolean = False
        Dim sw As StreamWriter = Nothing
        Dim swTbldataImportActX As StreamWriter = Nothing
        Dim swtblDataImportAccX As StreamWriter = Nothing
        Dim swTblDataDates As StreamWriter = Nothing
        Dim swTblDataNumeric As StreamWriter = Nothing
        Dim dTime(4) As DateTime

        ErrLog.FileDateName = False
        ' Rows that fail to read from a DB source are appended to ErrorOledb.txt with their row
        ' numbers.
        ErrLog.LogFileName = "ErrorOledb.txt"
        ErrLog.Append = True
        ' Preset to 0, so a missing file outside ScriptMode returns 0 after its message.
        ImportTextNew = 0
        TUFsTbl = New DI_TextFunctionsTable()
        GFsTbl = New DI_GlobalFldFunctions()
        Dim rCount As Long
        Dim IDImport As Long
        Dim WasDirty As Boolean
        dTime(0) = Now  ' Total Start
        ' Every failure that reaches this Try sets the result to 1. Its Finally raises
        ' ProgressFinished and calls RemoveObseleteFileIds on every exit, the Exit Function paths
        ' included.
        Try
            Dim dcFileIndexes As dcFileIndexes = Nothing

            Dim cDIData As DI_DataLinks
            ' The shared connection must be closed before its ConnectionString can change; the
            ' short-timeout string is then used by DI_DataLinks and AddFileAndID.
            If GlobalDI.SqlCon.State = ConnectionState.Open Then GlobalDI.SqlCon.Close()
            GlobalDI.SqlCon.ConnectionString = Registration.SqlConstr(Registration.TimeOut.ShortTime)
            cDIData = New DI_DataLinks(GlobalDI.SqlCon, GlobalName, SourceName)

            Dim TextEncoding As Text.Encoding
            Dim importTextFilters As GlobalDI.TextEncoding
            Dim CodePage As Int16
            Dim GlobalDelimiter As String
            Dim FirstLine As Integer
            Dim delimiter As String
            Dim TableSheet(0) As String

            Dim PercentCompleted As Byte
            Dim SummaryText As Byte

            Dim GlobalTextFunctions As DI_TextFunctions
            Dim GlobalFunction As String

            Dim intTmp As Int16
            Dim Cnt, Cnt1 As Integer
            Dim ID_File As Int16


            Select Case cDIData.ID_SourceType
                Case ImportDataLinks.SourceType.ExcelTemplate  '0
                Case ImportDataLinks.SourceType.ExcelFileSort    '['TABLESHEET']
                Case ImportDataLinks.SourceType.ExcelFileIndexes  '['IDXTABLESHEET']
                    GlobalFunction = ""
                    ' Global functions that list RevHeb among their text functions have their
                    ' GlobalFunctions slot cleared, for index Excel sources only.
                    For intTmp = 0 To GFsTbl.Count - 1
                        GlobalFunction = GFsTbl(intTmp).GlobalFunctionsName
                        If GlobalFunction <> "" Then
                            GlobalTextFunctions = TUFsTbl(GFsTbl(intTmp).GlobalFunctionsName)
                            For intTmp1 As Int16 = 0 To GlobalTextFunctions.Count - 1
                                If GlobalTextFunctions(intTmp1).FunctionName = "RevHeb" Then
                                    GlobalFunctions(intTmp) = ""
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ' OLE DB sources get no preparation here, so an ACE text source is read with its
                ' files as they stand.
                Case ImportDataLinks.SourceType.OLEDB_ '3
                Case ImportDataLinks.SourceType.ODBC_ '4
                Case ImportDataLinks.SourceType.TAPI
            End Select

            Select Case cDIData.ID_SourceType
                Case ImportDataLinks.SourceType.ODBC_, ImportDataLinks.SourceType.OLEDB_ '3-4
                    If cDIData.ID_SourceType = ImportDataLinks.SourceType.ODBC_ Then
                        IsOdbc = True
                    Else
                        IsOdbc = False
                    End If
                    With cDIData.DI_FileProps
                        FilePath = .Path
                        IncludeZero = .IncludeZero
                        ' A CodePage above 1 sends the encoding through GlobalDI.TxtEncoding; 0
                        ' and 1 keep the configured Encoding choice.
                        If .CodePage > 1 Then   '0 = Unicode, 1=UniCodeBigEndian
                            importTextFilters = GlobalDI.TextEncoding.AnsiAscii
                        Else
                            importTextFilters = .Encoding
                        End If
                        CodePage = .CodePage
                        GlobalDelimiter = .GlobalDelimiter
                        FirstLine = .FirstLine
                        delimiter = .ppSign
                        ChekLen = .CheckLen
                    End With
                    Dim cNy As String = Replace(FilePath, ";", " ")

                    ' DB sources are registered with the current time under
                    ' "GlobalName-SourceName", so each run is dated after the previous ones.
                    AddFileAndID(GlobalDI.SqlCon, ID_File, GlobalName & "-" & SourceName, Now)
                Case Else
                    With cDIData.DI_FileProps
                        FilePath = .Path
                        IncludeZero = .IncludeZero
                        ' Checked before registration, so a missing file adds no tblDIFile row.
                        If Not File.Exists(FilePath) Then
                            If ScriptMode = True Then
                                ImportTextNew = 1
                            Else
                                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("File :", Nothing) & vbCrLf & FilePath & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("not found", Nothing), MsgBoxStyle.Exclamation)
                            End If
                            Exit Function
                        End If
                        If .CodePage > 1 Then   '0 = Unicode, 1=UniCodeBigEndian
                            importTextFilters = GlobalDI.TextEncoding.AnsiAscii
                        Else
                            importTextFilters = .Encoding
                        End If
                        CodePage = .CodePage
                        GlobalDelimiter = .GlobalDelimiter
                        FirstLine = .FirstLine
                        delimiter = .ppSign
                        ChekLen = .CheckLen
                        TableSheet(0) = .TableSheet
                        Dim fi As New System.IO.FileInfo(FilePath)
                        ' The file's last write time is compared with earlier imports of the same
                        ' path.
                        AddFileAndID(GlobalDI.SqlCon, ID_File, FilePath, fi.LastWriteTime)
                    End With
            End Select

            cClDbUtilities = New IXRERIA.Data.ClDbUtilities(Registration.SQLServerName, Registration.SQLDBName)
            ' Column information is fetched only with CheckLen on; the truncations below use it by
            ' column position.
            If ChekLen = True Then
                '------------ Get Col Size -------------
                With cClDbUtilities
                    ImportActXBounds = .ReturnColumnInfo("tblDataImportActX")
                    ImportAccXBounds = .ReturnColumnInfo("tblDataImportAccX")
                    ImportAttBounds = .ReturnColumnInfo("tblDataAttributes")
                    ActXBounds = .ReturnColumnInfo("tblIDXActivities")
                    ObsBounds = .ReturnColumnInfo("tblIDXObs")
                    AccXBounds = .ReturnColumnInfo("tblIDXAccounts")
                    SumCode3Bounds = .ReturnColumnInfo("tblIDXSumGroup3")
                    SumCode2Bounds = .ReturnColumnInfo("tblIDXSumGroup2")
                    SumCode1Bounds = .ReturnColumnInfo("tblIDXSumGroup1")
                End With
            End If
            cClDbUtilities = Nothing

            RaiseEvent ProgressStarted(IXRERIA.LANG.Language.ModLang.TXT("Working on", Nothing) & " " & FilePath)
            ' Both extension tests are case-insensitive; a path ending .XLS with a sheet name
            ' qualifies as well as .xlsx.
            If TableSheet(0) <> "" And (StrComp(Right(FilePath, 5), ".xlsx", CompareMethod.Text) = 0 _
               OrElse StrComp(Right(FilePath, 4), ".xls", CompareMethod.Text) = 0) Then
                'Excel file exported usualy by TIK- TIQ etc 
                Try
                    xlTxtConv = New xlSheetToTextFile

                    If cDIData.ID_SourceType = ImportDataLinks.SourceType.ExcelFileIndexes Then
                        'Calculate indexes:
                        xlTxtConv.IndexesFound = True
                    Else

                        xlTxtConv.IndexesFound = False
                    End If
                    xlTxtConv.xlSheetToFile(FilePath, TableSheet)

                    Dim bp As xlSheetToTextFile.xlBookProps
                    bp = xlTxtConv.xlBookProperties
                    xlTxtConv = Nothing

                    ExcelFileWasConverted = True

                    FilePath = Path.GetDirectoryName(FilePath) & "\" _
                        & Path.GetFileNameWithoutExtension(FilePath) _
                        & "." & TableSheet(0) _
                        & ".txt"
                    ' The converted text is read as Unicode, overriding the link's own choice.
                    importTextFilters = GlobalDI.TextEncoding.Unicode
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            Else
                ExcelFileWasConverted = False
            End If
            '------- Resolve the encoding; this must be after excel conversion 
            Select Case importTextFilters
                ' Runs after the conversion, because the conversion can replace the encoding
                ' choice.
                Case GlobalDI.TextEncoding.AnsiAscii
                    TextEncoding = GlobalDI.TxtEncoding(CodePage)
                Case GlobalDI.TextEncoding.Unicode
                    TextEncoding = Text.Encoding.Unicode
                Case GlobalDI.TextEncoding.UTF7
                    TextEncoding = Text.Encoding.UTF7
                Case GlobalDI.TextEncoding.UTF8
                    TextEncoding = Text.Encoding.UTF8
                Case Else
                    TextEncoding = GlobalDI.TxtEncoding(CodePage)
            End Select


            ' Counts the rows first: DB sources through count(*) or by reading the query's full
            ' result, text files line by line.
            Select Case cDIData.ID_SourceType
                Case ImportDataLinks.SourceType.OLEDB_
                    Try
                        'OleDB
                        With cDIData.DI_FileProps
                            Dim strCon As String
                            strCon = .Path
                            OleDbConnection = New OleDbConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OleDbConnection.Open()
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Open OLEDB Source", Nothing))
                            Try


                                SumDiLinkLoader = "Linking External Server" & vbCrLf
                                SumDiLinkLoader &= "Server:" & vbTab & vbTab & OleDbConnection.DataSource & vbCrLf
                                If OleDbConnection.Database.Length > 0 Then
                                    SumDiLinkLoader &= "Database:" & vbTab & vbTab & OleDbConnection.Database & vbCrLf
                                End If
                                If cDIData.DI_FileProps.Sql.Length > 0 Then
                                    SumDiLinkLoader &= "SQL:" & vbTab & vbTab & cDIData.DI_FileProps.Sql & vbCrLf
                                Else
                                    SumDiLinkLoader &= "Table:" & vbTab & vbTab & cDIData.DI_FileProps.tbl & vbCrLf
                                End If

                                Msg.MsgLogBox.LogWrite(SumDiLinkLoader)
                                Dim Statement As String
                                Dim CountReader As OleDbDataReader
                                ' A query of fewer than three characters counts as none, and the
                                ' table named by tbl is counted instead.
                                If .Sql.Length < 3 Then
                                    Statement = "Select count(*) FROM " & .tbl
                                    OleDbCommand = New OleDbCommand(Statement, OleDbConnection)
                                    OleDbCommand.CommandTimeout = .ConnectionTimeout
                                    CountReader = OleDbCommand.ExecuteReader()
                                    Do While (CountReader.Read())
                                        ExternalDTRowsCount = CType(CountReader(0), Long)
                                    Loop
                                Else
                                    Dim sql As String = ""
                                    Dim j As Integer
                                    Select Case OleDbConnection.Provider
                                        Case "MSDAORA.1"    'OLE DB Provider For Oracle 
                                            sql = .Sql
                                            j = InStr(sql, "From", CompareMethod.Text)
                                            OleDbCommand = New OleDbCommand(sql, OleDbConnection)
                                            OleDbCommand.CommandTimeout = .ConnectionTimeout
                                            CountReader = OleDbCommand.ExecuteReader()
                                            Do While (CountReader.Read())
                                                ExternalDTRowsCount += 1
                                            Loop
                                        Case Else
                                            sql = .Sql
                                            j = InStr(sql, "From", CompareMethod.Text)
                                            Msg.MsgLogBox.LogWrite(sql)
                                            OleDbCommand = New OleDbCommand(sql, OleDbConnection)
                                            OleDbCommand.CommandTimeout = .ConnectionTimeout
                                            CountReader = OleDbCommand.ExecuteReader()
                                            Do While (CountReader.Read())
                                                ExternalDTRowsCount += 1
                                            Loop
                                            Msg.MsgLogBox.LogWrite("Line total =" & ExternalDTRowsCount)
                                    End Select
                                    sql = .Sql
                                    j = InStr(sql, "From", CompareMethod.Text)
                                End If
                                CountReader.Close()
                                CountReader = Nothing
                            Catch ex As Exception
                                Msg.MsgLogBox.MsgBox(ex, False)
                            Finally
                                OleDbConnection.Close()
                                OleDbConnection = Nothing
                                OleDbDataReader = Nothing
                                OleDbCommand = Nothing
                            End Try
                        End With
                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        ' Raised even after a counting failure, with whatever total was reached.
                        RaiseEvent ProgressRowsToRead(ExternalDTRowsCount)
                    End Try
                Case ImportDataLinks.SourceType.ODBC_
                    Try
                        With cDIData.DI_FileProps
                            Dim strCon As String
                            strCon = .Path
                            OdbcConnection = New System.Data.Odbc.OdbcConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OdbcConnection.Open()
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Open ODBC Source", Nothing))
                            Try


                                SumDiLinkLoader = "Linking External Server" & vbCrLf
                                SumDiLinkLoader &= "Server:" & vbTab & vbTab & OdbcConnection.DataSource & vbCrLf
                                If OdbcConnection.Database.Length > 0 Then
                                    SumDiLinkLoader &= "Database:" & vbTab & vbTab & OdbcConnection.Database & vbCrLf
                                End If
                                If cDIData.DI_FileProps.Sql.Length > 0 Then
                                    SumDiLinkLoader &= "SQL:" & vbTab & vbTab & cDIData.DI_FileProps.Sql & vbCrLf
                                Else
                                    SumDiLinkLoader &= "Table:" & vbTab & vbTab & cDIData.DI_FileProps.tbl & vbCrLf
                                End If


                                Msg.MsgLogBox.LogWrite(SumDiLinkLoader)
                                Dim Statement As String
                                Dim CountReader As OdbcDataReader
                                If .Sql.Length < 3 Then
                                    Statement = "Select count(*) FROM " & .tbl
                                    Odbcommand = New OdbcCommand(Statement, OdbcConnection)
                                    Odbcommand.CommandTimeout = .ConnectionTimeout
                                    CountReader = Odbcommand.ExecuteReader()
                                    Do While (CountReader.Read())
                                        ExternalDTRowsCount = CType(CountReader(0), Long)
                                    Loop
                                Else
                                    Dim sql As String = ""
                                    Dim j As Integer
                                    sql = .Sql
                                    j = InStr(sql, "From", CompareMethod.Text)
                                    Odbcommand = New OdbcCommand(sql, OdbcConnection)
                                    Odbcommand.CommandTimeout = .ConnectionTimeout
                                    CountReader = Odbcommand.ExecuteReader()
                                    Do While (CountReader.Read())
                                        ExternalDTRowsCount += 1
                                    Loop
                                    sql = .Sql
                                    j = InStr(sql, "From", CompareMethod.Text)
                                End If
                                CountReader.Close()
                                CountReader = Nothing
                            Catch ex As Exception
                                Msg.MsgLogBox.MsgBox(ex, False)
                            Finally
                                OdbcConnection.Close()
                                OdbcConnection = Nothing
                                OdbcDataReader = Nothing
                                Odbcommand = Nothing
                            End Try
                        End With
                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        RaiseEvent ProgressRowsToRead(ExternalDTRowsCount)
                    End Try
                Case Else
                    Try
                        ' A byte order mark in the file overrides TextEncoding for this counting
                        ' reader as well.
                        sr = New StreamReader(FilePath, TextEncoding, True, 512)

                        ' Header lines are counted too; FirstLine skips them only in the row loop.
                        Do While sr.Peek() >= 0
                            sr.ReadLine()
                            ExternalDTRowsCount += 1
                        Loop

                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        sr.Close()
                        RaiseEvent ProgressRowsToRead(ExternalDTRowsCount)
                    End Try
            End Select

            ' The trailing backslash is added before doubled backslashes are collapsed.
            Dim TempPath As String = Registration.TempPath
            If Right(TempPath, 1) <> "\" Then
                TempPath &= "\"
            End If
            ' Doubled backslashes are collapsed after the trailing one is added; the leading "\\" of a
            ' server share stays.
            TempPath = Left(TempPath, 1) & TempPath.Substring(1).Replace("\\", "\")
            If System.IO.Directory.Exists(TempPath) = False Then
                System.IO.Directory.CreateDirectory(TempPath)
            End If
            Dim NewFileTmp As Boolean = False
            Dim CodePageTmp As System.Text.Encoding = System.Text.Encoding.Unicode
            ' The clean-up message here carries no stage tag; the server-side clean-up later uses
            ' the same text.
            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Clean Files at: ", Nothing) & TempPath)
            Try
                ' A file that cannot be deleted ends the import with result 1 before any row is
                ' read.
                If File.Exists(TempPath & "tblDataAttributes" & ".txt") Then
                    File.Delete(TempPath & "tblDataAttributes" & ".txt")
                End If
                If File.Exists(TempPath & "tblDataImportActX" & ".txt") Then
                    File.Delete(TempPath & "tblDataImportActX" & ".txt")
                End If
                If File.Exists(TempPath & "tblDataImportAccX" & ".txt") Then
                    File.Delete(TempPath & "tblDataImportAccX" & ".txt")
                End If

                If File.Exists(TempPath & "tblDataDates" & ".txt") Then
                    File.Delete(TempPath & "tblDataDates" & ".txt")
                End If
                If File.Exists(TempPath & "tblDataNumeric" & ".txt") Then
                    File.Delete(TempPath & "tblDataNumeric" & ".txt")
                End If
            Catch ex As Exception
                Msg.MsgLogBox.LogWrite(ex)
                Throw ex
            End Try

            Dim cClBuildImportDataTables As clBuildImportDataTables = Nothing

            ' Bulk mode opens the five writers now; they stay open until the inner Finally block.
            If BulkInsert = True Then
                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Using fast and advanced data import with bulk insert", Nothing))

                '----------------- These are the text outputs used by the bulk insert ========================================
                sw = New StreamWriter(TempPath & "tblDataAttributes" & ".txt", NewFileTmp, CodePageTmp, 512)
                ' UTF-16 output to match DATAFILETYPE = 'widechar' in BulkInsert; append False
                ' replaces old content.
                swTbldataImportActX = New StreamWriter(TempPath & "tblDataImportActX" & ".txt", NewFileTmp, CodePageTmp, 512)
                swtblDataImportAccX = New StreamWriter(TempPath & "tblDataImportAccX" & ".txt", NewFileTmp, CodePageTmp, 512)
                swTblDataDates = New StreamWriter(TempPath & "tblDataDates" & ".txt", NewFileTmp, CodePageTmp, 512)
                swTblDataNumeric = New StreamWriter(TempPath & "tblDataNumeric" & ".txt", NewFileTmp, CodePageTmp, 512)

                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Sucessfully Created tblData*.txt Files at: ", Nothing) & TempPath)
            Else
                ' No flush size is set up here: every accepted row stays in
                ' clBuildImportDataTables until MoveDataSetToDBAsync runs after the last line.
                cClBuildImportDataTables = New clBuildImportDataTables()
            End If
            Try
                ' IDImport counts accepted rows per link from 1 and is the key shared by the five
                ' output files.
                IDImport = 0

                Dim cDIdf As DI_DataFields
                Dim cDIField As DI_UI_Field
                Dim cDIFields As DI_UI_Fields

                Dim FileID As Int64 = ID_File
                Dim FileLine As String = ""

                Dim ID_NumType As Short = -1
                Dim ID_ActX As Short = -1
                Dim ID_AccX As Short = -1
                Dim ID_DateName As Short = -1

                ' Carry-forward stores, indexed by link and by position within a category, hold
                ' the last valid non-mandatory entries.
                Dim txtAccXActXTables(,) As txtAccXActXTable
                Dim txtAttributesTables(,) As txtAttributesTable
                Dim txtAccXTables(,) As txtAccXTable
                Dim txtActXTables(,) As txtActXTable
                Dim txtDatesTables(,) As txtDatesTable
                Dim txtNumericTables(,) As txtNumericTable

                ''' Resize and Prepare Array
                ReDim txtAccXActXTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtAttributesTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtAccXTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtActXTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtDatesTables(cDIData.Count - 1, 0) ' Resize Outer Array
                ReDim txtNumericTables(cDIData.Count - 1, 0) ' Resize Outer Array

                ' Counts each link's fields per category to size the carry-forward arrays.
                For Cnt = 0 To cDIData.Count - 1
                    'by File Path or Sql Statment
                    cDIFields = cDIData.Item(Cnt)
                    ID_AccX = -1
                    ID_ActX = -1
                    ID_DateName = -1
                    ID_NumType = -1
                    For Cnt1 = 0 To cDIFields.Count - 1
                        cDIField = cDIFields.Item(Cnt1)
                        cDIdf = cDIField.DI_DataFields
                        ' A set ID_AccX alone counts as an account here, while the row loop also
                        ' requires a code field.
                        If cDIField.ID_AccX > -1 Then
                            ID_AccX = ID_AccX + 1
                        ElseIf cDIField.ID_ActX > -1 Then
                            ID_ActX = ID_ActX + 1
                        ElseIf cDIField.ID_DateName > -1 Then
                            ID_DateName = ID_DateName + 1
                        ElseIf cDIField.ID_NumType > -1 Then
                            ID_NumType = ID_NumType + 1
                        End If
                    Next

                    ' Each ReDim reallocates the whole array without keeping contents, so the
                    ' shape after the loop follows the last link.
                    ReDim txtAccXActXTables(Cnt, 0) ' Resize Inner Array
                    ReDim txtAttributesTables(Cnt, 0) ' Resize Inner Array
                    ReDim txtAccXTables(Cnt, ID_AccX)
                    ReDim txtActXTables(Cnt, ID_ActX)
                    ReDim txtDatesTables(Cnt, ID_DateName)
                    ReDim txtNumericTables(Cnt, ID_NumType)
                Next

                ' Get the file  ConnectionString
                Select Case cDIData.ID_SourceType
                    ' For DB sources the import query is opened on a new connection; the counting
                    ' connection was closed earlier.
                    Case ImportDataLinks.SourceType.OLEDB_
                        'Start processing the file
                        With cDIData.DI_FileProps
                            ErrLog.Append = True
                            Dim strCon As String
                            strCon = .Path
                            OleDbConnection = New OleDbConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OleDbConnection.Open()

                            Dim Statement As String
                            If .Sql.Length < 3 Then
                                Statement = "Select * FROM " & .tbl
                                OleDbCommand = New OleDbCommand(Statement, OleDbConnection)
                            Else

                                OleDbCommand = New OleDbCommand(.Sql.ToString(), OleDbConnection)
                            End If

                            OleDbCommand.CommandTimeout = .ConnectionTimeout
                            OleDbDataReader = OleDbCommand.ExecuteReader()
                        End With
                        ' The first Read moves onto row 1, so FieldCount is known and the first
                        ' loop pass reads that row.
                        OleDbDataReader.Read() 'Used to get number of fields
                        RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Begin OLEDB Import", Nothing))
                        ReDim OleDbParameters(OleDbDataReader.FieldCount - 1)
                    Case ImportDataLinks.SourceType.ODBC_ '4
                        'Start processing the file
                        With cDIData.DI_FileProps
                            ErrLog.Append = True
                            Dim strCon As String
                            strCon = .Path
                            OdbcConnection = New OdbcConnection(strCon)
                            If .GlobalDelimiter.Length = 0 Then
                                .GlobalDelimiter = vbTab
                            End If
                            GlobalDelimiter = .GlobalDelimiter
                            OdbcConnection.Open()

                            Dim Statement As String
                            If .Sql.Length < 3 Then

                                Statement = "Select * FROM " & .tbl

                                Odbcommand = New OdbcCommand(Statement, OdbcConnection)
                            Else

                                Odbcommand = New OdbcCommand(.Sql.ToString(), OdbcConnection)

                            End If
                            Odbcommand.CommandTimeout = .ConnectionTimeout
                            OdbcDataReader = Odbcommand.ExecuteReader()
                        End With
                        OdbcDataReader.Read() 'Used to get number of fields
                        RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Begin ODBC Import", Nothing))
                        ReDim OleDbParameters(OdbcDataReader.FieldCount - 1)
                    Case Else
                        sr = New StreamReader(FilePath, TextEncoding, True, 512)
                End Select
                ' Keepreading starts True so the jump to ReadNextIn falls straight through to
                ' ReadNext for the first row.
                Dim Keepreading As Boolean = True
                GoTo ReadNextIn
ReadNext:
                ' rCount includes skipped header rows, matching how the counting pass counted
                ' them.
                rCount += 1

                Select Case cDIData.ID_SourceType
                    Case ImportDataLinks.SourceType.OLEDB_
                        ' With FirstLine 2, the reader advances once at rCount 1, and the second
                        ' row is the first one processed.
                        If FirstLine > 0 AndAlso FirstLine > rCount Then

                            OleDbDataReader.Read()
                            GoTo ReadNext
                        End If
                        Try
                            'OLE DB. SQL Text add new row
                            FileLine = ""


                            ' A null column becomes empty text between two delimiters, so column
                            ' positions stay fixed for FillMe.
                            Dim builder As New System.Text.StringBuilder("", 128)
                            Try
                                OleDbDataReader.GetValues(OleDbParameters)

                                For i = 0 To OleDbParameters.Length - 1
                                    If IsDBNull(OleDbParameters(i)) Then
                                        builder.Append("")
                                        builder.Append(GlobalDelimiter)
                                    Else
                                        builder.Append(OleDbParameters(i))
                                        builder.Append(GlobalDelimiter)
                                    End If
                                Next
                                FileLine = builder.ToString()
                            Catch ex As Exception
                                ' The failing row is logged with its number and processed with an
                                ' empty line.
                                ErrLog.WriteLine("--------------------------")
                                ErrLog.WriteLine("line: " & rCount)
                                ErrLog.WriteLine(ex.ToString())
                                ErrLog.WriteLine("--------------------------")
                            End Try

                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try

                    Case ImportDataLinks.SourceType.ODBC_ '4
                        If FirstLine > 0 AndAlso FirstLine > rCount Then

                            OdbcDataReader.Read()
                            GoTo ReadNext
                        End If
                        Try
                            'ODBC. SQL Text add new row
                            FileLine = ""


                            Try
                                ' ODBC rows fill the same object array and are joined the same
                                ' way, through string concatenation.
                                OdbcDataReader.GetValues(OleDbParameters)

                                For i = 0 To OleDbParameters.Length - 1
                                    If IsDBNull(OleDbParameters(i)) Then
                                        FileLine &= "" & GlobalDelimiter
                                    Else
                                        FileLine &= OleDbParameters(i) & GlobalDelimiter
                                    End If
                                Next
                            Catch ex As Exception
                                ErrLog.WriteLine("--------------------------")
                                ErrLog.WriteLine("line: " & rCount)
                                ErrLog.WriteLine(ex.Message)
                                ErrLog.WriteLine("--------------------------")
                            End Try

                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case Else

                        ' Header lines are read and discarded; beyond the end, ReadLine returns
                        ' Nothing without an error.
                        If FirstLine > 0 AndAlso FirstLine > rCount Then
                            sr.ReadLine()

                            GoTo ReadNext
                        End If
                        ' At the end of the stream, the loop ends once rCount exceeds the counted
                        ' total and otherwise tries again with rCount one higher.
                        FileLine = sr.ReadLine()
                        If FileLine Is Nothing Then
                            If rCount > ExternalDTRowsCount Then
                                GoTo ReadNextDone
                            Else
                                GoTo ReadNext
                            End If
                        End If
                End Select

                'The first [1] Multiple File 
                For Cnt = 0 To cDIData.Count - 1

                    ' Per-link entries start as Nothing each time, so one link's values never leak
                    ' into another.
                    Dim txtAccXActXTable As txtAccXActXTable = Nothing
                    Dim txtAttributesTable As txtAttributesTable = Nothing
                    Dim txtAccXTable As txtAccXTable = Nothing
                    Dim txtActXTable As txtActXTable = Nothing
                    Dim txtDatesTable As txtDatesTable = Nothing
                    Dim txtNumericTable As txtNumericTable = Nothing
                    Dim importtxtAccXActXTables As New txtAccXActXTables
                    Dim importtxtAttributesTables As New txtAttributesTables
                    Dim importtxtAccXTables As New txtAccXTables   'Size is not critical growing is costly 
                    Dim importtxtActXTables As New txtActXTables  'Size is not critical growing is costly
                    Dim importtxtDatesTables As New txtDatesTables
                    Dim importtxtNumericTables As New txtNumericTables
                    Dim ID_Type As tblIDs

                    ''''''''''''''  open Master       ''''''''''''''    ''''''''''''
                    If cDIData.IncludeIndexes > 0 Then
                        ' Index mode loads the dataset once per run, before the first update.
                        If IsNothing(dcFileIndexes) Then
                            dcFileIndexes = New dcFileIndexes()
                            AddHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                            dcFileIndexes.LoadDataSetIDX() 'Get All sites
                        End If
                    End If
                    ID_AccX = -1
                    ID_ActX = -1
                    ID_DateName = -1
                    ID_NumType = -1
                    cDIFields = cDIData.Item(Cnt)
                    'The second [2] Multiple Filed From each file 
                    For Cnt1 = 0 To cDIFields.Count - 1

                        'Reading each Datafield:
                        cDIField = cDIFields.Item(Cnt1)
                        cDIdf = cDIField.DI_DataFields
                        Dim ObsInList As Boolean = False
                        ' Account fields must map at least one of AccCode, SumCode3, SumCode2 or
                        ' SumCode1; otherwise the later category tests apply.
                        If (cDIField.ID_AccX > -1) _
                            And (Not IsNothing(cDIField.DI_DataFields("AccCode")) _
                                     OrElse Not IsNothing(cDIField.DI_DataFields("SumCode3")) _
                                      OrElse Not IsNothing(cDIField.DI_DataFields("SumCode2")) _
                                       OrElse Not IsNothing(cDIField.DI_DataFields("SumCode1"))) Then
                            ''''''''''''''  account ''''''''''''''
                            ID_Type = tblIDs.tblAccX
                            ID_AccX = ID_AccX + 1

                            txtAccXTable = New txtAccXTable()
                            txtAccXTable.FillMe(FileLine, cDIField, GlobalDelimiter)

                            ' Text longer than its column width is cut to that width, for example
                            ' a 30-character name against 25 keeps 25.
                            If ChekLen = True Then
                                If (txtAccXTable.AccCode.Length > ImportAccXBounds(4)) Then
                                    txtAccXTable.AccCode = Left(txtAccXTable.AccCode, ImportAccXBounds(4))
                                End If
                                If (txtAccXTable.AccName.Length > ImportAccXBounds(5)) Then
                                    txtAccXTable.AccName = Left(txtAccXTable.AccName, ImportAccXBounds(5))
                                End If
                                If (txtAccXTable.AccAtt.Length > ImportAccXBounds(6)) Then
                                    txtAccXTable.AccAtt = Left(txtAccXTable.AccAtt, ImportAccXBounds(6))
                                End If
                                If (txtAccXTable.SumCode1.Length > SumCode1Bounds(1)) Then
                                    txtAccXTable.SumCode1 = Left(txtAccXTable.SumCode1, SumCode1Bounds(1))
                                End If
                                If (txtAccXTable.SumName1.Length > SumCode1Bounds(2)) Then
                                    txtAccXTable.SumName1 = Left(txtAccXTable.SumName1, SumCode1Bounds(2))
                                End If

                                If (txtAccXTable.SumCode2.Length > SumCode2Bounds(1)) Then
                                    txtAccXTable.SumCode2 = Left(txtAccXTable.SumCode2, SumCode2Bounds(1))
                                End If
                                If (txtAccXTable.SumName2.Length > SumCode2Bounds(2)) Then
                                    txtAccXTable.SumName2 = Left(txtAccXTable.SumName2, SumCode2Bounds(2))
                                End If

                                If (txtAccXTable.SumCode3.Length > SumCode3Bounds(1)) Then
                                    txtAccXTable.SumCode3 = Left(txtAccXTable.SumCode3, SumCode3Bounds(1))
                                End If
                                If (txtAccXTable.SumName3.Length > SumCode3Bounds(2)) Then
                                    txtAccXTable.SumName3 = Left(txtAccXTable.SumName3, SumCode3Bounds(2))
                                End If

                                If (txtAccXTable.BalanceName1.Length > SumCode1Bounds(3)) Then
                                    txtAccXTable.BalanceName1 = Left(txtAccXTable.BalanceName1, SumCode1Bounds(3))
                                End If
                            End If

                            importtxtAccXTables.Add(ID_AccX, txtAccXTable)
                        ElseIf cDIField.ID_ActX > -1 Then
                            ''''''''''''''  activity ''''''''''''''
                            ID_Type = tblIDs.tblActX
                            ID_ActX = ID_ActX + 1
                            txtActXTable = New txtActXTable()
                            ' Only activities receive the ppSign delimiter besides the global
                            ' delimiter.
                            txtActXTable.FillMe(FileLine, cDIField, GlobalDelimiter,
                                                delimiter)

                            If ChekLen = True Then
                                If (txtActXTable.ActCode.Length > ImportActXBounds(4)) Then
                                    txtActXTable.ActCode = Left(txtActXTable.ActCode, ImportActXBounds(4))
                                End If
                                If (txtActXTable.ActName.Length > ImportActXBounds(5)) Then
                                    txtActXTable.ActName = Left(txtActXTable.ActName, ImportActXBounds(5))
                                End If
                                If (txtActXTable.ActAtt.Length > ImportActXBounds(6)) Then
                                    txtActXTable.ActAtt = Left(txtActXTable.ActAtt, ImportActXBounds(6))
                                End If
                                ' Observation texts use tblIDXObs widths: position 2 for CCname
                                ' and 4 to 11 for ObsL1 to ObsL8.
                                If (txtActXTable.CCname.Length > ObsBounds(2)) Then
                                    txtActXTable.CCname = Left(txtActXTable.CCname, ObsBounds(2))
                                End If


                                If (txtActXTable.ObsL1.Length > ObsBounds(4)) Then
                                    txtActXTable.ObsL1 = Left(txtActXTable.ObsL1, ObsBounds(4))
                                End If

                                If (txtActXTable.ObsL2.Length > ObsBounds(5)) Then
                                    txtActXTable.ObsL2 = Left(txtActXTable.ObsL2, ObsBounds(5))
                                End If

                                If (txtActXTable.ObsL3.Length > ObsBounds(6)) Then
                                    txtActXTable.ObsL3 = Left(txtActXTable.ObsL3, ObsBounds(6))
                                End If

                                If (txtActXTable.ObsL4.Length > ObsBounds(7)) Then
                                    txtActXTable.ObsL4 = Left(txtActXTable.ObsL4, ObsBounds(7))
                                End If
                                If (txtActXTable.ObsL5.Length > ObsBounds(8)) Then
                                    txtActXTable.ObsL5 = Left(txtActXTable.ObsL5, ObsBounds(8))
                                End If

                                If (txtActXTable.ObsL6.Length > ObsBounds(9)) Then
                                    txtActXTable.ObsL6 = Left(txtActXTable.ObsL6, ObsBounds(9))
                                End If

                                If (txtActXTable.ObsL7.Length > ObsBounds(10)) Then
                                    txtActXTable.ObsL7 = Left(txtActXTable.ObsL7, ObsBounds(10))
                                End If

                                If (txtActXTable.ObsL8.Length > ObsBounds(11)) Then
                                    txtActXTable.ObsL8 = Left(txtActXTable.ObsL8, ObsBounds(11))
                                End If


                            End If

                            importtxtActXTables.Add(ID_ActX, txtActXTable)
                        ElseIf (cDIField.ID_DateName > -1) Then
                            ''''''''''''''  Dated Entery  ''''''''''''''
                            ID_Type = tblIDs.tblDates
                            ID_DateName = ID_DateName + 1
                            txtDatesTable = New txtDatesTable
                            txtDatesTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            importtxtDatesTables.Add(ID_DateName, txtDatesTable)
                        ElseIf (cDIField.ID_NumType > -1) Then
                            ''''''''''''''  Numeric Entery  ''''''''''''''
                            ID_Type = tblIDs.tblNumeric
                            ID_NumType = ID_NumType + 1
                            txtNumericTable = New txtNumericTable
                            txtNumericTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            importtxtNumericTables.Add(ID_NumType, txtNumericTable)
                        Else
                            ' The last field of no other category in the link supplies both the
                            ' firma and the attribute values.
                            txtAccXActXTable = New txtAccXActXTable()
                            txtAccXActXTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            If ChekLen = True Then
                                If (txtAccXActXTable.Firma.Length > ImportAccXBounds(3)) Then
                                    txtAccXActXTable.Firma = Left(txtAccXActXTable.Firma, ImportAccXBounds(3))
                                End If
                            End If
                            txtAttributesTable = New txtAttributesTable()
                            txtAttributesTable.FillMe(FileLine, cDIField, GlobalDelimiter)
                            If ChekLen = True Then
                                If Not txtAttributesTable.Extra Is Nothing Then
                                    If (txtAttributesTable.Extra.Length > ImportAttBounds(3)) Then
                                        txtAttributesTable.Extra = Left(txtAttributesTable.Extra, ImportAttBounds(3))
                                    End If
                                End If
                                If Not txtAttributesTable.GenAtt Is Nothing Then
                                    If (txtAttributesTable.GenAtt.Length > ImportAttBounds(4)) Then
                                        txtAttributesTable.GenAtt = Left(txtAttributesTable.GenAtt, ImportAttBounds(4))
                                    End If
                                End If
                            End If
                            ID_Type = tblIDs.tblNone

                        End If
                    Next
                    '
                    ''''''''''''''  Write End of Line any import method ''''''''''''''
                    '
                    If cDIData.IncludeIndexes > 0 Then
                        ' In index mode the last activity and the last account update the indexes
                        ' with the firma, and no data rows are written.
                        If Not IsNothing(txtActXTable) Then
                            dcFileIndexes.UpdateActX(txtActXTable, txtAccXActXTable)
                        End If
                        If Not IsNothing(txtAccXTable) Then
                            dcFileIndexes.UpdateAccX(txtAccXTable, txtAccXActXTable, cDIData.GlobalIncludesSSGIdx)
                        End If

                        WasDirty = True

                    Else
                        Dim HasNumeric As Boolean
                        ' True here means every numeric value seen so far is zero or empty.
                        HasNumeric = True ' Do not allow writing all numeric values = zero
                        Dim ValidNumericDataFound As Boolean = True
                        For cntNumerics As Int16 = 0 To importtxtNumericTables.Count - 1
                            If Not importtxtNumericTables(cntNumerics).IsValid Then
                                ValidNumericDataFound = False
                                GoTo EndofLine
                            End If
                            If IncludeZero = False Then
                                If importtxtNumericTables(cntNumerics).Value <> "" Then
                                    If CDbl(importtxtNumericTables(cntNumerics).Value) = 0 Then
                                    Else
                                        HasNumeric = False ' - At least one Value Found
                                    End If
                                End If
                            End If
                        Next
                        ' With IncludeZero off, rows whose numerics are all zero, or which have no
                        ' numerics, are dropped.
                        If HasNumeric = True And IncludeZero = False Then
                            GoTo EndofLine 'Disable All Zero inserts 
                        Else
                            'Do not allow insertion to tblDataAttributes unless the File has headings, aka ActX Values, Activities
                            ValidNumericDataFound = False
                            ' A valid non-mandatory activity is stored for its column; an invalid
                            ' one takes the stored value; a valid mandatory one stops the scan.
                            For cntActX As Int16 = 0 To importtxtActXTables.Count - 1
                                If importtxtActXTables(cntActX).IsValid Then
                                    ValidNumericDataFound = True
                                    If importtxtActXTables(cntActX).IsMandatory = False Then
                                        txtActXTables(Cnt, cntActX) = importtxtActXTables(cntActX)
                                    Else
                                        Exit For
                                    End If
                                Else
                                    If importtxtActXTables(cntActX).IsMandatory = False Then
                                        If Not IsNothing(txtActXTables(Cnt, cntActX)) Then
                                            importtxtActXTables(cntActX) = txtActXTables(Cnt, cntActX)
                                        End If
                                    End If
                                End If
                            Next

                            If ValidNumericDataFound = False Then
                                GoTo EndofLine
                            End If

                            'Do not allow insertion to tblDataAttributes unless the File has headings, aka AccX Values, Accounts
                            ValidNumericDataFound = False

                            ' No account entry in a link ends the import with result 1 through the
                            ' exception handlers.
                            If importtxtAccXTables.Count = 0 Then
                                Throw New Exception(IXRERIA.LANG.Language.ModLang.TXT("Please Check your Account Import Settings", Nothing))
                            Else
                                For cntAccX As Int16 = 0 To importtxtAccXTables.Count - 1
                                    If importtxtAccXTables(cntAccX).IsValid Then
                                        ValidNumericDataFound = True
                                        If importtxtAccXTables(cntAccX).IsMandatory = False Then
                                            txtAccXTables(Cnt, cntAccX) = importtxtAccXTables(cntAccX)
                                        Else
                                            Exit For
                                        End If
                                    Else
                                        If importtxtAccXTables(cntAccX).IsMandatory = False AndAlso Not IsNothing(txtAccXTables(Cnt, cntAccX)) Then
                                            importtxtAccXTables(cntAccX) = txtAccXTables(Cnt, cntAccX)
                                        End If
                                    End If

                                Next
                            End If
                            If ValidNumericDataFound = False Then
                                GoTo EndofLine
                            End If

                            ValidNumericDataFound = False

                            ' No date field ends the import with result 1; both Finally blocks
                            ' still run.
                            If importtxtDatesTables.Count = 0 Then
                                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Please Define Date", Nothing))
                                sr.Close()
                                If BulkInsert Then
                                    sw.Close() ' - Atributes
                                    swTbldataImportActX.Close()
                                    swtblDataImportAccX.Close()
                                    swTblDataDates.Close()
                                    swTblDataNumeric.Close()
                                End If
                                If Not IsNothing(dcFileIndexes) Then
                                    RemoveHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                                    dcFileIndexes.Dispose()
                                    dcFileIndexes = Nothing
                                End If
                                ImportTextNew = 1
                                Exit Function
                            Else
                                For cntActX As Int16 = 0 To importtxtDatesTables.Count - 1
                                    If importtxtDatesTables(cntActX).IsValid Then
                                        ValidNumericDataFound = True
                                        Exit For
                                    End If
                                Next
                                If ValidNumericDataFound = False Then
                                    GoTo EndofLine
                                End If
                            End If

                            ' For example, row 1 has a valid non-mandatory firma F1, which is
                            ' stored. Row 2 has an invalid firma, so it takes F1 and is written
                            ' with F1. A mandatory firma is never stored, so it has to be valid on
                            ' every row.
                            If Not txtAccXActXTable Is Nothing Then

                                If txtAccXActXTable.IsValid Then
                                    If txtAccXActXTable.IsMandatory = False Then
                                        txtAccXActXTables(Cnt, 0) = txtAccXActXTable
                                    End If
                                Else
                                    If txtAccXActXTable.IsMandatory = False AndAlso Not IsNothing(txtAccXActXTables(Cnt, 0)) Then
                                        txtAccXActXTable = txtAccXActXTables(Cnt, 0)
                                    End If

                                End If
                                If txtAccXActXTable.IsValid = False Then
                                    GoTo EndofLine 'Disables All mandatory less Firm inserts 
                                End If
                            Else
                                Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Please Define Firma", Nothing))
                                sr.Close()
                                If BulkInsert Then
                                    sw.Close() ' - Atributes
                                    swTbldataImportActX.Close()
                                    swtblDataImportAccX.Close()
                                    swTblDataDates.Close()
                                    swTblDataNumeric.Close()
                                End If
                                If Not IsNothing(dcFileIndexes) Then
                                    RemoveHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                                    dcFileIndexes.Dispose()
                                    dcFileIndexes = Nothing
                                End If
                                ImportTextNew = 1
                                Exit Function
                            End If

                            ' Only rows that passed every check reach this point and get the next
                            ' IDImport.
                            IDImport = IDImport + 1
                            If BulkInsert Then

                                ' Each valid activity becomes an eight-column line, the last
                                ' column empty.
                                For cntActX As Int16 = 0 To importtxtActXTables.Count - 1
                                    If importtxtActXTables(cntActX).IsValid Then
                                        swTbldataImportActX.Write(IDImport)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(FileID)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActX)
                                        swTbldataImportActX.Write(vbTab)
                                        If Not txtAccXActXTable Is Nothing Then
                                            swTbldataImportActX.Write(txtAccXActXTable.Firma)
                                        Else
                                            swTbldataImportActX.Write(" ")
                                        End If
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActCode)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActName)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write(importtxtActXTables(cntActX).ActAtt)
                                        swTbldataImportActX.Write(vbTab)
                                        swTbldataImportActX.Write("")
                                        swTbldataImportActX.Write(vbCrLf)
                                    End If
                                Next
                                For cntAccX As Int16 = 0 To importtxtAccXTables.Count - 1
                                    If importtxtAccXTables(cntAccX).IsValid Then
                                        swtblDataImportAccX.Write(IDImport)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(FileID)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccX)
                                        swtblDataImportAccX.Write(vbTab)
                                        If Not txtAccXActXTable Is Nothing Then
                                            swtblDataImportAccX.Write(txtAccXActXTable.Firma)
                                        Else
                                            swtblDataImportAccX.Write(txtAccXActXTable.Firma)
                                        End If
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccCode)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccName)
                                        swtblDataImportAccX.Write(vbTab)
                                        swtblDataImportAccX.Write(importtxtAccXTables(cntAccX).AccAtt)
                                        swtblDataImportAccX.Write(vbCrLf)
                                    End If
                                Next

                                For cntDates As Int16 = 0 To importtxtDatesTables.Count - 1
                                    If importtxtDatesTables(cntDates).IsValid Then
                                        swTblDataDates.Write(IDImport)
                                        swTblDataDates.Write(vbTab)
                                        swTblDataDates.Write(FileID)
                                        swTblDataDates.Write(vbTab)
                                        swTblDataDates.Write(importtxtDatesTables(cntDates).ID_DateName)
                                        swTblDataDates.Write(vbTab)
                                        swTblDataDates.Write(importtxtDatesTables(cntDates).SqlBulkTxtDate)
                                        swTblDataDates.Write(vbCrLf)
                                        ' A valid date flagged as the opening balance sets this
                                        ' row's OpeningBalance to 0 before the attribute line is
                                        ' written.
                                        If importtxtDatesTables(cntDates).OpeningBalanceDate = True Then
                                            txtAttributesTable.OpeningBalance = 0
                                        End If
                                    End If
                                Next
                                For cntNumerics As Int16 = 0 To importtxtNumericTables.Count - 1
                                    If importtxtNumericTables(cntNumerics).IsValid Then
                                        swTblDataNumeric.Write(IDImport)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(FileID)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_Group)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_NumType)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_Acredit)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).ID_Cur)
                                        swTblDataNumeric.Write(vbTab)
                                        swTblDataNumeric.Write(importtxtNumericTables(cntNumerics).Value)
                                        swTblDataNumeric.Write(vbCrLf)
                                    End If
                                Next

                                If Not txtAttributesTable Is Nothing Then
                                    sw.Write(IDImport)
                                    sw.Write(vbTab)
                                    sw.Write(FileID)
                                    sw.Write(vbTab)
                                    sw.Write(txtAttributesTable.OpeningBalance)
                                    sw.Write(vbTab)
                                    sw.Write(txtAttributesTable.Extra)
                                    sw.Write(vbTab)
                                    sw.Write(txtAttributesTable.GenAtt)
                                    sw.Write(vbCrLf)
                                End If

                            Else
                                With cClBuildImportDataTables
                                    Try
                                        ' Every accepted row is only added to the cache here;
                                        ' nothing is written to the database until after the last
                                        ' line.
                                        .Add(IDImport, FileID, txtAttributesTable, importtxtNumericTables, importtxtDatesTables, importtxtAccXTables, importtxtActXTables, txtAccXActXTable)
                                    Catch ex As Exception
                                        Msg.MsgLogBox.MsgBox(ex, False)
                                        Msg.MsgLogBox.MsgBox("Error while processing; " &
                                                      "ID_Data=" & IDImport &
                                                      "-ID_File=" & FileID &
                                                      "Account(0)=" & importtxtAccXTables(0).AccCode &
                                                      "-" & importtxtAccXTables(0).AccName &
                                                      "Activity(0)=" & importtxtActXTables(0).ActCode &
                                                      "-" & importtxtActXTables(0).ActName, MsgBoxStyle.Exclamation)
                                    End Try
                                End With
                            End If
                        End If

                    End If
' Jumps here skip the rest of the current link only; the line still goes to the remaining links.
EndofLine:
                    ' With 1000 counted rows, row 10 gives Ceiling(10 / 1001 * 100) =
                    ' Ceiling(0.999) = 1.
                    PercentCompleted = Math.Ceiling(((rCount / (ExternalDTRowsCount + 1)) * 100))
                    If SummaryText <> PercentCompleted Then
                        SummaryText = PercentCompleted
                        RaiseEvent ProgressPercent(PercentCompleted)
                    End If
                    RaiseEvent ProgressRow(rCount)
                Next

                ' Advances DB readers or tests the text stream with Peek to decide whether another
                ' row follows.
                Select Case cDIData.ID_SourceType
                    Case ImportDataLinks.SourceType.OLEDB_
                        Try
                            If OleDbDataReader.Read = False Then
                                Keepreading = False
                            Else
                                Keepreading = True
                            End If
                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case ImportDataLinks.SourceType.ODBC_ '4
                        Try
                            If OdbcDataReader.Read = False Then
                                Keepreading = False
                            Else
                                Keepreading = True
                            End If
                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case Else
                        If Not sr.Peek() < 0 Then
                            Keepreading = True
                        Else
                            Keepreading = False
                        End If
                End Select
ReadNextIn:
                If Keepreading = True Then GoTo ReadNext

ReadNextDone:
                If Not BulkInsert Then
                    With cClBuildImportDataTables
                        Try
                            ' Called once with the whole cache; a failure is shown and rethrown,
                            ' and the import ends with result 1.
                            .MoveDataSetToDBAsync()
                            cClBuildImportDataTables = Nothing
                        Catch ex As Exception
                            Msg.MsgLogBox.MsgBox(ex, False)
                            Throw
                        End Try
                    End With
                End If

            Catch ex As Exception
                ' Logged here, rethrown once the Finally below has run, and turned into result 1
                ' by the outer handler.
                Msg.MsgLogBox.LogWrite(ex)
                Throw ex
            Finally
                ' Runs before the load phase on every exit, so readers, connections and the input
                ' file are closed first.
                cClDbUtilities = Nothing
                If Not OleDbDataReader Is Nothing Then OleDbDataReader.Close()
                OleDbDataReader = Nothing
                OleDbDataTable = Nothing
                OleDbCommand = Nothing
                If Not OleDbConnection Is Nothing Then
                    If Not OleDbConnection.State = ConnectionState.Closed Then
                        OleDbConnection.Close()
                        OleDbConnection.Dispose()
                    End If
                End If
                OleDbDataReader = Nothing
                If Not OdbcDataReader Is Nothing Then OdbcDataReader.Close()
                If Not OdbcConnection Is Nothing Then
                    If Not OdbcConnection.State = ConnectionState.Closed Then
                        OdbcConnection.Close()
                        OdbcConnection.Dispose()
                    End If
                End If
                If Not OleDbConnection Is Nothing Then
                    If Not OleDbConnection.State = ConnectionState.Closed Then
                        OleDbConnection.Close()
                        OleDbConnection.Dispose()
                    End If
                End If
                OleDbCommand = Nothing
                OleDbConnection = Nothing
                OdbcDataReader = Nothing
                OleDbDataTable = Nothing
                Odbcommand = Nothing
                OdbcDataReader = Nothing
                OdbcConnection = Nothing
                If Not sr Is Nothing Then
                    sr.Close()
                End If
                If BulkInsert = True Then
                    RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Start closing tblData*.txt Files at: ", Nothing) & TempPath)
                    ' The writers are closed here so their buffered content is on disk before any
                    ' copy or BULK INSERT.
                    sw.Close()

                    swTbldataImportActX.Close()
                    swtblDataImportAccX.Close()
                    swTblDataDates.Close()
                    swTblDataNumeric.Close()
                    RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Closed tblData*.txt Files at: ", Nothing) & TempPath)
                End If
                ErrLog.Append = True
                ErrLog = Nothing
                Try
                    If Not IsNothing(dcFileIndexes) Then
                        ' Index changes are saved only in index mode; a failure is shown and the
                        ' dataset is disposed regardless.
                        dcFileIndexes.UpdateDsIndexes()
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    '
                    'Forced Dispose 
                    '
                    If Not IsNothing(dcFileIndexes) Then
                        RemoveHandler dcFileIndexes.Info, AddressOf RaiseInfoEvent
                        dcFileIndexes.Dispose()
                        dcFileIndexes = Nothing
                    End If
                End Try
            End Try
            Try
                'Bulk Insert of Files and Tables
                Dim GlobalBlock As Boolean = True
                ' The load phase starts immediately after reading; both marks are equal.
                dTime(1) = Now
                dTime(2) = Now
                ' Index mode skips the whole load phase.
                If cDIData.IncludeIndexes < 1 Then
                    Try
                        If BulkInsert = True Then
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Bulk insert files path locally: ", Nothing) & TempPath)
                            CancelServerDirIfSameLikeTempDir()

                            Dim TempPathToServerTmp As String = Registration.TempPathToServer


                            If Right(TempPathToServerTmp, 1) <> "\" Then
                                TempPathToServerTmp &= "\"
                            End If
                            ' An empty server setting becomes "\" and fails the length test, so no
                            ' copy takes place.
                            If Len(TempPathToServerTmp) > 1 AndAlso String.Compare(TempPath, TempPathToServerTmp, True) <> 0 Then
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Clean Files at: ", Nothing) & TempPathToServerTmp)
                                Try
                                    If File.Exists(TempPathToServerTmp & "tblDataAttributes" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataAttributes" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataImportActX" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataImportActX" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataImportAccX" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataImportAccX" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataDates" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataDates" & ".txt")
                                    End If
                                    If File.Exists(TempPathToServerTmp & "tblDataNumeric" & ".txt") Then
                                        File.Delete(TempPathToServerTmp & "tblDataNumeric" & ".txt")
                                    End If
                                Catch ex As Exception
                                    Msg.MsgLogBox.LogWrite(ex)
                                    Throw ex
                                End Try

                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataAttributes" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataAttributes" & ".txt")
                                File.Copy(TempPath & "tblDataAttributes" & ".txt", TempPathToServerTmp & "tblDataAttributes" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataImportActX" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataImportActX" & ".txt")
                                File.Copy(TempPath & "tblDataImportActX" & ".txt", TempPathToServerTmp & "tblDataImportActX" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataImportAccX" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataImportAccX" & ".txt")
                                File.Copy(TempPath & "tblDataImportAccX" & ".txt", TempPathToServerTmp & "tblDataImportAccX" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataDates" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataDates" & ".txt")
                                File.Copy(TempPath & "tblDataDates" & ".txt", TempPathToServerTmp & "tblDataDates" & ".txt", True)
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy ", Nothing) & TempPath & "tblDataNumeric" & ".txt" & IXRERIA.LANG.Language.ModLang.TXT(" to ", Nothing) & TempPathToServerTmp & "tblDataNumeric" & ".txt")
                                File.Copy(TempPath & "tblDataNumeric" & ".txt", TempPathToServerTmp & "tblDataNumeric" & ".txt", True)
                                TempPath = TempPathToServerTmp
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Bulk insert path at the Server: ", Nothing) & TempPath)
                            End If
                            Dim TempPathFromServerTmp As String = Registration.TempPathFromServer

                            If Right(TempPathFromServerTmp, 1) <> "\" Then
                                TempPathFromServerTmp &= "\"
                            End If
                            ' A server-side path that differs replaces TempPath and turns off the
                            ' UNC lookup.
                            If Len(TempPathFromServerTmp) > 1 AndAlso String.Compare(TempPathFromServerTmp, TempPath, True) <> 0 Then
                                TempPath = TempPathFromServerTmp
                                GlobalBlock = False
                                RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("Bulk insert path as seen from Server: ", Nothing) & TempPath)
                            End If
                        End If
                    Catch ex As Exception
                        Throw ex
                    Finally
                        If BulkInsert Then
                            RaiseEvent ProgresInfo(IXRERIA.LANG.Language.ModLang.TXT("File Copy Finished", Nothing))
                        End If
                    End Try
                    If BulkInsert = True Then

                        If GlobalBlock = True Then
                            Try
                                Dim objUNC As New UNC
                                Dim UNCpath As String = ""
                                Dim UserName As String = ""
                                Dim Password As String = ""
                                ' The UNC form is used only if the attributes file opens through
                                ' it; otherwise TempPath stays local.
                                If objUNC.GetUniversalName(TempPath, UNCpath, UserName, Password) Then
                                    Try
                                        Dim probeReader As New StreamReader(UNCpath & "tblDataAttributes" & ".txt")
                                        probeReader.Close()
                                        TempPath = UNCpath
                                    Catch ex As IO.IOException
                                        Beep()
                                    Catch ex As Exception
                                        Msg.MsgLogBox.MsgBox(ex, False)
                                    End Try
                                End If
                            Catch ex As Exception
                                Msg.MsgLogBox.MsgBox(ex, False)
                            End Try
                        End If
                        ' Loads the five files from the folder chosen above.
                        Me.BulkInsert(TempPath)
                    End If
                End If
                dTime(3) = Now
            Catch ex As Exception
                Throw ex
            End Try
            ImportTextNew = 0
        Catch ex As Exception
            ImportTextNew = 1
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            dTime(4) = Now
            Dim Rps(3) As Double
            Dim Durations(3) As Double
            ' Durations(0) is the read phase, Durations(2) the load phase and Durations(3) the
            ' whole call.
            Durations(0) = dTime(1).Subtract(dTime(0)).TotalSeconds
            Durations(2) = dTime(3).Subtract(dTime(2)).TotalSeconds
            Durations(3) = dTime(4).Subtract(dTime(0)).TotalSeconds
            If Not WasDirty Then
                ' Rates divide row counts by whole seconds and are skipped for phases shorter than
                ' one second.
                If Durations(0) >= 1 Then Rps(0) = IDImport \ Durations(0)
                If Durations(2) >= 1 Then Rps(2) = IDImport \ Durations(2)
                If Durations(3) >= 1 Then Rps(3) = IDImport \ Durations(3)
            Else
                If Durations(0) >= 1 Then Rps(0) = ExternalDTRowsCount \ Durations(0)
                If Durations(3) >= 1 Then Rps(3) = ExternalDTRowsCount \ Durations(3)
            End If
            Dim sb As New Text.StringBuilder
            sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Convert Text: ", Nothing) & Durations(0) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(0) & ")")

            sb.Append(vbCrLf)
            If Not WasDirty Then
                sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Fill DB     : ", Nothing) & Durations(2) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(2) & ")")
                sb.Append(vbCrLf)
                sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Finished    : ", Nothing) & IDImport & " rows in " & Durations(3) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(3) & ")")
                sb.Append(vbCrLf)
            Else
                sb.Append(IXRERIA.LANG.Language.ModLang.TXT("Finished    : ", Nothing) & ExternalDTRowsCount & " rows in " & Durations(3) & " " & IXRERIA.LANG.Language.ModLang.TXT("seconds", Nothing) & " (" & IXRERIA.LANG.Language.ModLang.TXT("rps:", Nothing) & Rps(3) & ")")
                sb.Append(vbCrLf)
            End If
            ' The summary is raised on every exit, also after a failure.
            RaiseEvent ProgressFinished(sb.ToString)

            '
            'Removes ObseletefileIds
            '
            RemoveObseleteFileIds(GlobalDI.SqlCon)

        End Try

    End Function


    ''' <summary>
    ''' Loads the five tab-separated Unicode files from TempPath into their tables with one BULK
    ''' INSERT each, run in parallel by ExecuteNonQueryAsyncronic. BULK INSERT reads the file on the
    ''' server, so TempPath must be valid from there. Exceptions raised in this method are wrapped
    ''' in an "Error Bulk insert" exception; failures of single statements are handled inside their
    ''' threads and do not reach it.
    ''' </summary>
    Private Sub BulkInsert(ByVal TempPath As String)
        Dim MyAsyncObj As ExecuteNonQueryAsyncronic
        Dim command As SqlClient.SqlCommand
        RaiseEvent BulkInsertDataTable(IXRERIA.LANG.Language.ModLang.TXT("Start Bulk Insert from:", Nothing) & TempPath)
        ' Ensures the file names append to a folder path.
        If Right(TempPath, 1) <> "\" Then
            TempPath &= "\"
        End If
        MyAsyncObj = New ExecuteNonQueryAsyncronic
        ' Info messages from the worker threads reach ProgresInfo through RaiseInfoEvent, on those
        ' threads.
        AddHandler MyAsyncObj.Info, AddressOf RaiseInfoEvent
        command = New SqlClient.SqlCommand
        Try
            ' The shared connection is opened and assigned to the command, but the command is
            ' never executed here: the statements run on the threads' own connections, and this
            ' one supplies the connection string for the log line.
            If GlobalDI.SqlCon.State <> ConnectionState.Open Then GlobalDI.SqlCon.Open()
            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = GlobalDI.SqlCon
                Dim LogConStr As New SqlConnectionStringBuilder(GlobalDI.SqlCon.ConnectionString)
                ' The Password key is removed from a copy of the connection string before logging,
                ' so the log line carries only the other settings.
                LogConStr.Remove("Password")
                Msg.MsgLogBox.LogWrite("Bulk Connection:" & LogConStr.ConnectionString)

                ' A numeric setting is normalized through CInt, so "50000" stays "50000" and
                ' "2.5E4" becomes "25000"; anything non-numeric falls back to 100000.
                Dim ROWS_PER_BATCH As String = My.Settings.ROWS_PER_BATCH.ToString
                If IsNumeric(ROWS_PER_BATCH) Then
                    ROWS_PER_BATCH = CInt(ROWS_PER_BATCH).ToString
                Else
                    ROWS_PER_BATCH = CInt("100000").ToString
                End If
                RaiseEvent BulkInsertDataTable(IXRERIA.LANG.Language.ModLang.TXT("ROWS_PER_BATCH: ", Nothing) & ROWS_PER_BATCH)

                ' Single quotes are doubled because the path sits inside a quoted T-SQL literal;
                ' for example, C:\Team's Tmp\ becomes C:\Team''s Tmp\.
                Dim SqlTempPath As String = Replace(TempPath, "'", "''")

                ' widechar matches the UTF-16 writers used by the import, and TABLOCK requests a
                ' table lock for the load. Each statement is only queued here, not executed.
                .CommandText = "BULK INSERT tblDataAttributes " &
                                            " FROM '" & SqlTempPath & "tblDataAttributes.txt' WITH ( DATAFILETYPE = 'widechar'" &
                                            " ,ROWS_PER_BATCH = " & ROWS_PER_BATCH & " ,TABLOCK)"
                ' The label appears in the progress messages and is appended to the application
                ' name of that statement's connection.
                MyAsyncObj.CommandDetails.Add(New CommandInfo(.CommandText, IXRERIA.LANG.Language.ModLang.TXT("Import Attributes", Nothing)))

                Msg.MsgLogBox.LogWrite(.CommandText)
                GC.Collect()

                .CommandText = "BULK INSERT tblDataImportActX " &
                                            " FROM '" & SqlTempPath & "tblDataImportActX.txt' WITH ( DATAFILETYPE = 'widechar'" &
                                            " ,ROWS_PER_BATCH = " & ROWS_PER_BATCH & " ,TABLOCK)"
                MyAsyncObj.CommandDetails.Add(New CommandInfo(.CommandText, IXRERIA.LANG.Language.ModLang.TXT("Import Activities", Nothing)))


                Msg.MsgLogBox.LogWrite(.CommandText)
                GC.Collect()

                .CommandText = "BULK INSERT tblDataImportAccX " &
                                " FROM '" & SqlTempPath & "tblDataImportAccX.txt' WITH ( DATAFILETYPE = 'widechar'" &
                                " ,ROWS_PER_BATCH = " & ROWS_PER_BATCH & " ,TABLOCK)"
                MyAsyncObj.CommandDetails.Add(New CommandInfo(.CommandText, IXRERIA.LANG.Language.ModLang.TXT("Import Accounts", Nothing)))

                Msg.MsgLogBox.LogWrite(.CommandText)
                GC.Collect()

                .CommandText = "BULK INSERT tblDataDates " &
                                            " FROM '" & SqlTempPath & "tblDataDates.txt' WITH ( DATAFILETYPE = 'widechar'" &
                                            " ,ROWS_PER_BATCH = " & ROWS_PER_BATCH _
                                            & " ,TABLOCK)"
                MyAsyncObj.CommandDetails.Add(New CommandInfo(.CommandText, IXRERIA.LANG.Language.ModLang.TXT("Import Dates", Nothing)))

                Msg.MsgLogBox.LogWrite(.CommandText)
                GC.Collect()

                .CommandText = "BULK INSERT tblDataNumeric " &
                            " FROM '" & SqlTempPath & "tblDataNumeric.txt' WITH ( DATAFILETYPE = 'widechar'" &
                            " ,ROWS_PER_BATCH = " & ROWS_PER_BATCH _
                            & " ,TABLOCK)"
                MyAsyncObj.CommandDetails.Add(New CommandInfo(.CommandText, IXRERIA.LANG.Language.ModLang.TXT("Import Numerics", Nothing)))
                Msg.MsgLogBox.LogWrite(.CommandText)
                GC.Collect()
            End With
            ' Starts all five statements half a second apart and returns only when every thread
            ' has ended.
            MyAsyncObj.ExecuteNonQueries()
            ' Raised once the threads end, whether or not every statement succeeded.
            RaiseEvent BulkInsertDataTable(IXRERIA.LANG.Language.ModLang.TXT("Finished Data File Imports", Nothing))
        Catch ex As Exception
            Throw New Exception(IXRERIA.LANG.Language.ModLang.TXT("Error Bulk insert", Nothing), ex)
        Finally
            ' The shared connection is closed on every exit; RemoveObseleteFileIds later opens it
            ' again when it finds it closed.
            GlobalDI.SqlCon.Close()
            RaiseEvent BulkInsertDataTable(IXRERIA.LANG.Language.ModLang.TXT("Exit Bulk Import", Nothing))
        End Try
    End Sub
    ''' <summary>
    ''' When TempPath and TempPathToServer name the same folder, a marker file is written to confirm
    ''' it, and TempPathToServer is then cleared. The import therefore skips copying the files onto
    ''' themselves. Every exception is swallowed, leaving the settings as they were at that point.
    ''' </summary>
    Private Sub CancelServerDirIfSameLikeTempDir()
        Dim sw As StreamWriter = Nothing
        Try
            'Define flag path
            Dim TempPath As String = Registration.TempPath

            Dim TempPathToServerTmp As String = Registration.TempPathToServer

            ' The raw settings are compared case-insensitively, without the backslash handling
            ' ImportText applies, so D:\Tmp and D:\Tmp\ do not count as equal here.
            If String.Compare(TempPath, TempPathToServerTmp, True) = 0 Then
                If Not String.IsNullOrEmpty(TempPathToServerTmp) Then
                    ' Old markers are removed through both paths first; since the paths compare
                    ' equal, this is the same file.
                    If File.Exists(TempPath & "\delmetp.txt") Then File.Delete(TempPath & "\delmetp.txt")
                    If File.Exists(TempPathToServerTmp & "\delmetp.txt") Then File.Delete(TempPathToServerTmp & "\delmetp.txt")
                    Try
                        ' Writing the marker through the server path shows whether that path can
                        ' be written.
                        sw = New StreamWriter(TempPathToServerTmp & "\delmetp.txt")
                        sw.WriteLine("CancelServerDirIfSameLikeTempDir-tp")
                        sw.Close()
                        sw = Nothing
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        ' If the marker cannot be written, the setting is cleared and the import
                        ' loads from TempPath directly.
                        Registration.TempPathToServer = ""
                    Finally
                        ' Seeing the marker through TempPath shows that both settings reach the
                        ' same folder, so TempPathToServer is cleared and the marker removed.
                        ' Otherwise the marker is removed through the server path; File.Delete
                        ' does nothing when the file does not exist.
                        If File.Exists(TempPath & "\delmetp.txt") Then
                            Msg.MsgLogBox.LogWrite("TempPath=TempPathToServer=" & Registration.TempPathToServer)
                            Registration.TempPathToServer = ""
                            File.Delete(TempPath & "\delmetp.txt")
                        Else
                            File.Delete(TempPathToServerTmp & "\delmetp.txt")
                        End If
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empties the import, attribute, file registry, date, numeric and OLAP tables in a fixed
    ''' order, on a connection of its own. The first failure stops the remaining statements and is
    ''' shown, and the connection is closed afterwards.
    ''' </summary>
    Public Sub DeleteDataTbls()
        Dim command As New SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Nothing
        Try
            cn = New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut.ShortTime))

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' SET ARITHABORT applies to the session, so it holds for every later statement on cn.
            RaiseEvent DeleteDataTable("SET ARITHABORT ON")

            With command
                .CommandTimeout = Registration.TimeOutShort
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "SET ARITHABORT ON"
                .ExecuteNonQuery()
                GC.Collect()
            End With
            ' The same command object is reused for every statement, with the long timeout from
            ' here on.
            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblDataImportAccX (1 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  6)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblDataImportAccX"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblDataImportActX (2 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  6)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblDataImportActX"
                .ExecuteNonQuery()
                GC.Collect()
            End With
            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblDataAttributes (3 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  6)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                ' This step uses DELETE where the others use TRUNCATE TABLE. DELETE fires delete
                ' triggers and is allowed on tables referenced by foreign keys, and TRUNCATE is
                ' not, so swapping one for the other changes what the server accepts.
                .CommandText = "DELETE  tblDataAttributes"
                .ExecuteNonQuery()
                GC.Collect()
            End With
            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblDIFile (4 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  6)")
            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                ' With tblDIFile empty, the next AddFileAndID starts numbering from 0 again.
                .CommandText = "DELETE tblDIFile"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblDataDates (5 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  6)")
            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblDataDates"
                .ExecuteNonQuery()
                GC.Collect()
            End With
            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblDataNumeric (6 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  6)")
            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblDataNumeric"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            ' The OLAP tables are emptied after the six data tables, on the same session.
            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblOlapNumeric (7 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  10)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblOlapNumeric"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblOlapObsAccStronger (8 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  10)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblOlapObsAccStronger"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblOlapAccounts (9 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & "  10)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblOlapAccounts"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("DELETE", Nothing) & " tblOlapObsActStronger (10 " & IXRERIA.LANG.Language.ModLang.TXT("out of", Nothing) & " 10)")

            With command
                .CommandTimeout = Registration.TimeOutLong
                .CommandType = CommandType.Text
                .Connection = cn
                .CommandText = "TRUNCATE TABLE tblOlapObsActStronger"
                .ExecuteNonQuery()
                GC.Collect()
            End With

            RaiseEvent DeleteDataTable(IXRERIA.LANG.Language.ModLang.TXT("Finished Deleting", Nothing))
        Catch ex As Exception
            ' The message shows which statement failed; the tables after it keep their data.
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            If Not cn Is Nothing Then
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Writes a table of all neutral cultures to the console. It then prints the properties of a
    ''' CultureInfo built from the name "He" beside those of one built from LCID 13.
    ''' </summary>
    Private Sub CultureInformation()

        ' Iterate over all known cultures, and for each display
        ' the culture type in string format, culture name, three-
        ' letter ISO country name, and the English display name.
        Dim ci As System.Globalization.CultureInfo
        ' Each culture prints on one line, in fixed-width columns padded by the {0,-n} format
        ' items.
        For Each ci In System.Globalization.CultureInfo.GetCultures(CultureTypes.NeutralCultures)
            Console.Write("{0,-7}", ci.Name)
            Console.Write(" {0,-3}", ci.TwoLetterISOLanguageName)
            Console.Write(" {0,-3}", ci.ThreeLetterISOLanguageName)
            Console.Write(" {0,-3}", ci.ThreeLetterWindowsLanguageName)
            Console.Write(" {0,-40}", ci.DisplayName)
            Console.Write(" {0,-6}", ci.LCID)
            Console.WriteLine(" {0,-40}", ci.EnglishName)
        Next

        ' Passing False for useUserOverride makes both objects use the culture defaults, ignoring
        ' the user's regional settings.
        Dim IsoHe As New System.Globalization.CultureInfo("He", False)
        Dim LcidHe As New System.Globalization.CultureInfo(13, False)

        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "PROPERTY", "INTERNATIONAL", "TRADITIONAL")
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "CompareInfo", IsoHe.CompareInfo, LcidHe.CompareInfo)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "DisplayName", IsoHe.DisplayName, LcidHe.DisplayName)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "EnglishName", IsoHe.EnglishName, LcidHe.EnglishName)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "IsNeutralCulture", IsoHe.IsNeutralCulture, LcidHe.IsNeutralCulture)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "IsReadOnly", IsoHe.IsReadOnly, LcidHe.IsReadOnly)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "LCID", IsoHe.LCID, LcidHe.LCID)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "Name", IsoHe.Name, LcidHe.Name)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "NativeName", IsoHe.NativeName, LcidHe.NativeName)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "Parent", IsoHe.Parent, LcidHe.Parent)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "TextInfo", IsoHe.TextInfo, LcidHe.TextInfo)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "ThreeLetterISOLanguageName", IsoHe.ThreeLetterISOLanguageName, LcidHe.ThreeLetterISOLanguageName)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "ThreeLetterWindowsLanguageName", IsoHe.ThreeLetterWindowsLanguageName, LcidHe.ThreeLetterWindowsLanguageName)
        Console.WriteLine("{0,-33}{1,-25}{2,-25}", "TwoLetterISOLanguageName", IsoHe.TwoLetterISOLanguageName, LcidHe.TwoLetterISOLanguageName)
        Console.WriteLine()
    End Sub

    ''' <summary>
    ''' Registers a source in tblDIFile. It picks the lowest unused ID_File, raises FileFound for
    ''' each earlier import of the same path, and inserts a new row with the given path and date.
    ''' The chosen ID is returned through FileID.
    ''' </summary>
    Private Sub AddFileAndID(ByRef SqlCon As SqlConnection, ByRef FileID As Short, ByVal Path As String, ByVal FileDate As DateTime)
        Dim ds As New dstblDIFile
        ' The adapter opens and closes the connection itself when it is closed. ORDER BY ID_File
        ' is what makes the gap search below work.
        Dim DA As New SqlClient.SqlDataAdapter("SELECT * FROM tblDIFile ORDER BY ID_File", SqlCon)
        Dim dt As dstblDIFile.tblDIFileDataTable = New dstblDIFile.tblDIFileDataTable
        'Register File in tbldifile.
        Dim Cnt As Short
        Try
            DA.Fill(ds, dt.TableName)
            dt = ds.tblDIFile
            ' Reset only after Fill succeeds; if Fill throws, FileID keeps the caller's value.
            FileID = -1

            If dt.Rows.Count = 0 Then
                FileID = 0
            Else
                ' The first position whose ID differs from its index is free. IDs 0, 1 and 3 give
                ' 2; IDs 0, 1 and 2 have no gap and give 3, the row count; an empty table gives 0.
                For Cnt = 0 To dt.Rows.Count - 1
                    If Cnt <> dt(Cnt).ID_File Then
                        FileID = Cnt
                        Exit For
                    End If
                Next
                If FileID = -1 Then
                    FileID = dt.Rows.Count
                End If
            End If
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try

        Dim row As dstblDIFile.tblDIFileRow
        Dim pathRows() As dstblDIFile.tblDIFileRow

        Try


            ' Quotes in the path are doubled for the DataTable filter expression, and matches are
            ' sorted by date, oldest first.
            pathRows = dt.Select("Path = '" & Replace(Path, "'", "''") & "'", "FileDate ASC")
            For Each row In pathRows
                ' Each match raises one event: an incoming date earlier than the stored one gives
                ' Newer, an equal date Same, and a later one Older. A DB source, registered with
                ' the current time, normally gets Older for every earlier run.
                If FileDate < row.FileDate Then
                    RaiseEvent FileFound(FileFoundDating.Newer)
                    ' This File is Younger that the allready imported (Safe to Import)
                ElseIf FileDate = row.FileDate Then
                    RaiseEvent FileFound(FileFoundDating.Same)
                    ' This File is of the same date (Safe to Import)
                Else
                    RaiseEvent FileFound(FileFoundDating.Older)
                    ' This File is Older that the allready imported (Safe to Override)
                End If
            Next
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        ' A row is added even when the path already exists, so every run adds its own row.
        row = ds.tblDIFile.NewRow()
        With row
            .ID_File = FileID
            .Path = Path
            .FileDate = FileDate
        End With
        ds.tblDIFile.Rows.Add(row)
        ' The command builder derives the INSERT for the new row from the SELECT, and Update
        ' executes it.
        Dim objCmdBuilder As New SqlClient.SqlCommandBuilder(DA)
        DA.Update(ds, dt.TableName)
    End Sub
    ''' <summary>
    ''' Runs the DeleteObseleteFileIds stored procedure with the medium timeout. A closed connection
    ''' is opened and closed again around the call; an open one is used as it is. Failures are shown
    ''' but not thrown, so they cannot interrupt the imports' Finally blocks.
    ''' </summary>
    Private Sub RemoveObseleteFileIds(ByRef SqlCon As SqlConnection)
        Dim cmd As SqlClient.SqlCommand
        RaiseEvent ProgresInfo("Remove Obselete File Id's")
        cmd = New SqlClient.SqlCommand
        Try
            With cmd
                .Connection = SqlCon
                .CommandText = "DeleteObseleteFileIds"
                .CommandType = CommandType.StoredProcedure
                .CommandTimeout = Registration.TimeOutMedium
                If .Connection.State = ConnectionState.Closed Then
                    .Connection.Open()
                    Try
                        .ExecuteNonQuery()
                    Finally
                        .Connection.Close()
                    End Try
                Else
                    .ExecuteNonQuery()
                End If

            End With
        Catch ex As Exception
            cmd.Dispose()
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Relays the Excel converter's status text as ProgresInfo while a sheet is being converted.
    ''' </summary>
    Private Sub xlTxtConv_Statusbar(ByVal Status As String) Handles xlTxtConv.Statusbar
        RaiseEvent ProgresInfo(Status)
    End Sub
    ''' <summary>
    ''' Shared relay for Info events from dcFileIndexes and ExecuteNonQueryAsyncronic; it runs on
    ''' whatever thread raised the event.
    ''' </summary>
    Private Sub RaiseInfoEvent(ByVal Info As String)
        RaiseEvent ProgresInfo(Info)
    End Sub

    '''<Summary>
    '''tblAtributes
    '''</Summary>
    Public Enum tblAtributes As Byte
        ''' <summary>
        ''' Ordinals follow the column order of a tblDataAttributes line as written by the import,
        ''' and ImportAttBounds uses the same positions: 3 for Extra and 4 for GenAtt.
        ''' </summary>
        ID_Data
        ID_File
        OpenBalance
        Extra
        GenAtt
    End Enum

    '''<Summary>
    '''tblImportAccx
    '''</Summary>
    Public Enum tblImportAccx As Byte
        ''' <summary>
        ''' Column order of tblDataImportAccX lines. ImportAccXBounds uses 3 for Firma and 4 to 6
        ''' for AccCode, AccName and AccAtt.
        ''' </summary>
        ID_Data
        ID_File
        ID_AccX
        Firma
        AccCode
        AccName
        AccAtt
    End Enum

    '''<Summary>
    '''tblImportActx
    '''</Summary>
    Public Enum tblImportActx As Byte
        ''' <summary>
        ''' Column order of tblDataImportActX lines, whose last column, ObsName, is written empty.
        ''' ImportActXBounds uses 4 to 6 for ActCode, ActName and ActAtt.
        ''' </summary>
        ID_Data
        ID_File
        ID_ActX
        Firma
        ActCode
        ActName
        ActAtt
        ObsName
    End Enum

    '''<Summary>
    '''tblObs
    '''</Summary>
    Public Enum tblObs As Byte
        ''' <summary>
        ''' Positions in ObsBounds: 2 for CCname, and 4 to 11 for L1 to L8, which limit ObsL1 to
        ''' ObsL8.
        ''' </summary>
        ID_ActX
        ObsName
        CCname
        CCrank
        L1
        L2
        L3
        L4
        L5
        L6
        L7
        L8
    End Enum

    '''<Summary>
    '''tblSumCode1
    '''</Summary>
    Public Enum tblSumCode1 As Byte
        ''' <summary>
        ''' Positions in SumCode1Bounds: 1 for the code, 2 for the name and 3 for BalanceName, which
        ''' limits BalanceName1.
        ''' </summary>
        ID_AccX
        SumCode1
        SumName1
        BalanceName
        Multiply
        MultiplySum
    End Enum

    '''<Summary>
    '''tblSumCode2
    '''</Summary>
    Public Enum tblSumCode2 As Byte
        ''' <summary>
        ''' SumCode2Bounds is read at 1 for SumCode2 and 2 for SumName2.
        ''' </summary>
        ID_AccX
        SumCode2
        SumName2
        Multiply
    End Enum

    '''<Summary>
    '''tblSumCode3
    '''</Summary>
    Public Enum tblSumCode3 As Byte
        ''' <summary>
        ''' SumCode3Bounds is read at 1 for SumCode3 and 2 for SumName3.
        ''' </summary>
        ID_AccX
        SumCode3
        SumName3
        UnitName3
        SumCode2
        SumCode1
    End Enum
End Class
