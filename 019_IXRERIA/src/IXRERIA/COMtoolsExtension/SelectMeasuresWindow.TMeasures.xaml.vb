' Writes measure lists out to Excel workbooks and keeps numbered backups of the files it changes.
' Saving target measures runs per table or per additional file. Each step is marshalled to the
' window's Dispatcher with Invoke, and DoEvents runs between steps. A shared session object
' carries the workbook, sheet list and saved Excel settings from the prepare step to each
' per-table saver and then to the restore step. Restoring is queued with BeginInvoke from Finally,
' so it runs even after a failure. The source list export writes one block of values into a single
' worksheet and saves the workbook.
Imports System.IO
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs.Msg
Imports Microsoft.Office.Interop.Excel
Imports Application = Microsoft.Office.Interop.Excel.Application
Imports Measure = IXRERIA.COMtoolsExtension.Measure

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

#Region "Properties"

#End Region

#Region "Save"

    ''' <summary>
    ''' Fields are reset explicitly because one session object is shared by every TableMeasureSaver.
    ''' Whatever PrepareExcel stores in it, such as the workbook and sheet names, is what each
    ''' SaveMeasures call works on.
    ''' </summary>
    Private Sub SaveTargetMeasures()
        Dim session As New ExcelSessionState(Nothing)
        session.Owner = Me
        session.TargetWorkbook = Nothing
        session.AlertsWereOn = False
        session.IsCancelled = False
        session.SheetNameList = Nothing
        session.MeasureList = Nothing
        Try
            ' Fresh dictionaries on every run keep moved, added and deleted results from an
            ' earlier save out of this one.
            MovedTMeasures = New Dictionary(Of String, List(Of Measure))
            MovedAndRestTMeasures = New Dictionary(Of String, List(Of Measure))
            AddedAndMovedTMeasures = New Dictionary(Of String, List(Of Measure))
            DeletedTMeasures = New Dictionary(Of String, List(Of Measure))

            DoEvents()

            ' PrepareExcel must finish before the loop, since the loop reads session.SheetNameList
            ' right after it.
            Dispatcher.Invoke(New Action(AddressOf session.PrepareExcel))

            For Each tableName In session.SheetNameList
                Dim saver As New TableMeasureSaver(Nothing)
                saver.State = session
                saver.TableName = tableName

                DoEvents()
                Dispatcher.Invoke(New Action(AddressOf saver.SaveMeasures))
                DoEvents()
            Next 'tableName

            ' RefreshTarget runs once, only after every table has been saved.
            Dispatcher.Invoke(Sub()
                                  RefreshTarget()
                              End Sub)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                ' BeginInvoke queues the restore without waiting for it, and the inner Try keeps a
                ' failure to queue it from escaping Finally.
                Dispatcher.BeginInvoke(New Action(AddressOf session.RestoreExcel))
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as SaveTargetMeasures, with one nested level: each file is prepared, each of
    ''' its tables is saved, and then the file is closed before the next one is opened.
    ''' </summary>
    Private Sub SaveTargetMeasuresToAdditionalFiles()
        Dim saveState As New AdditionalFilesSaveState()
        saveState.Window = Me
        saveState.Workbook = Nothing
        saveState.OriginalDisplayAlerts = False
        saveState.OriginalVisible = False
        saveState.TargetTables2 = Nothing
        saveState.TargetMeasures2 = Nothing
        Try
            For Each additionalFile In AdditionalModelFiles
                Dim fileState As New AdditionalFileState()
                fileState.Session = saveState
                fileState.FilePath = additionalFile

                DoEvents()
                Dispatcher.Invoke(New Action(AddressOf fileState.PrepareWorkbook))

                ' The loop reads TargetTables2 from the shared saveState right after
                ' PrepareWorkbook. If the list is still Nothing there, the whole run ends in the
                ' Catch.
                For Each targetTable In fileState.Session.TargetTables2
                    Dim sheetState As New AdditionalFileSheetState()
                    sheetState.Context = fileState
                    sheetState.FilePath = targetTable

                    DoEvents()
                    Dispatcher.Invoke(New Action(AddressOf sheetState.SaveTableMeasures))
                    DoEvents()
                Next 'targetTable

                ' CloseWorkbook runs on the shared saveState, once per additional file.
                Dispatcher.Invoke(New Action(AddressOf fileState.Session.CloseWorkbook))
            Next 'additionalFile
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                Dispatcher.BeginInvoke(New Action(AddressOf saveState.RestoreExcelState))
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Matching ignores case and looks for the word anywhere in obj. For example, "ExportTarget"
    ''' passes only if TargetFileName is set and TargetMeasures has items. The source test runs
    ''' first, but if it fails the target test is still tried.
    ''' </summary>
    Private Function CanExportXML(obj As String) As Boolean
        If obj.ToLower.Contains("source") AndAlso
                Not String.IsNullOrWhiteSpace(SourceFileName) AndAlso
                SourceMeasures.Count > 0 Then

            Return True
        ElseIf obj.ToLower.Contains("target") AndAlso
                Not String.IsNullOrWhiteSpace(TargetFileName) AndAlso
                TargetMeasures.Count > 0 Then

            Return True
        Else

            Return False
        End If
    End Function

    ''' <summary>
    ''' Exports SourceMeasures as a nine-column table into the sheet named by cmbSheets, in the file
    ''' named by txtSourceFile. The workbook is created when the file does not exist.
    ''' </summary>
    Private Sub ExportExcelList()
        Dim vMeasuresRange As Range = Nothing
        Dim vHeaderRange As Range = Nothing
        Dim SeAppWorkbook As Workbook = Nothing
        Dim SeAppWorksheet As Worksheet = Nothing

        Dim cutFormulae As Boolean = False
        Dim cutDisplayAlerts As Boolean = False
        Try
            ' Each cancellation check leaves early through the outer Try. Finally still runs, so
            ' DisplayAlerts is restored and the COM objects are released.
            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            Activate()

            Try
                pbList.Visibility = System.Windows.Visibility.Visible

                DoEvents()
            Catch
            End Try


            Try
                If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                    Exit Sub
                End If

                rbMain.SelectedIndex = 1

                SourceFileName = txtSourceFile.Text
                SelectedSheet = cmbSheets.Text
            Catch
            End Try


            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            If XLApp Is Nothing Then
                XLApp = New Application
            End If

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            ' An existing source file is backed up before it is changed. If the file is missing,
            ' a new workbook is created further down.
            If File.Exists(SourceFileName) Then

                ' The backup is taken before the workbook is opened and changed, so it holds the
                ' last saved state.
                BackupFile(SourceFileName,
                           "Measures")

                Try
                    SeAppWorkbook = GetSourceExcel(False)

                    ' Get/Create Excel Worksheet:
                    For Each Workbook_Worksheet In SeAppWorkbook.Worksheets
                        If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                            Exit Sub
                        End If

                        ' The sheet is looked up by exact name. If nothing matches, a new sheet
                        ' with that name is added below.
                        If Workbook_Worksheet.Name = SelectedSheet Then
                            SeAppWorksheet = SeAppWorkbook.Worksheets(SelectedSheet)
                        End If
                    Next
                    If SeAppWorksheet Is Nothing Then

                        If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                            Exit Sub
                        End If

                        SeAppWorksheet = SeAppWorkbook.Worksheets.Add
                        SeAppWorksheet.Name = SelectedSheet
                    End If
                Catch
                    Throw
                End Try
            End If

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            ' SeAppWorkbook is still Nothing only when the source file did not exist.
            If IsNothing(SeAppWorkbook) Then
                SeAppWorkbook = XLApp.Workbooks.Add
                SeAppWorksheet = SeAppWorkbook.ActiveSheet

                If String.IsNullOrEmpty(
                            SelectedSheet
                        ) Then
                    SeAppWorksheet.Name = "Default Measures"
                Else

                    SeAppWorksheet.Name = SelectedSheet
                End If
            End If

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            XLApp.CutCopyMode = XlCutCopyMode.xlCopy

            ' An upper bound of 8 gives nine columns, A to I, so vHeader.Count is 9 in the range
            ' sizes below.
            Dim vHeader(8) As Object
            vHeader(0) = "Name"
            vHeader(1) = "Description"
            vHeader(2) = "Formula"

            vHeader(3) = "Format Name"
            vHeader(4) = "Format Decimal Places"
            vHeader(5) = "Format Thousand Separator"
            vHeader(6) = "Format Symbol"
            vHeader(7) = "Format String"

            vHeader(8) = "Sort Index"

            SeAppWorksheet.Range("A:I").Value2 = ""

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            If IsClearFormatsBeforeSave Then
                SeAppWorksheet.Cells.ClearFormats
            End If

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            vHeaderRange = SeAppWorksheet.Range(SeAppWorksheet.Cells(1, 1), SeAppWorksheet.Cells(1, vHeader.Count))
            vHeaderRange.Value2 = vHeader

            ' The array has one spare row and one spare column. When it is assigned to the smaller
            ' range below, only the top-left Count by 9 part is written.
            Dim vDataMeasures(SourceMeasures.Count, vHeader.Count) As Object
            Dim vMeasures As List(Of Measure) = SourceMeasures.ToList()

            ' Sort indexes go 10, 20, 30 and so on. The first measure gets 10 and the fourth gets
            ' 40, which leaves gaps for inserting entries later.
            Dim sortIndex As Integer = 10

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            For i = 0 To vMeasures.Count - 1
                vDataMeasures(i, 0) = vMeasures(i).Name
                vDataMeasures(i, 1) = vMeasures(i).Description
                vDataMeasures(i, 2) = vMeasures(i).Formula

                vDataMeasures(i, 3) = vMeasures(i).FormatInfo.TypeName
                vDataMeasures(i, 4) = vMeasures(i).FormatInfo.DecimalPlaces
                vDataMeasures(i, 5) = vMeasures(i).FormatInfo.ThousandSeparator
                vDataMeasures(i, 6) = vMeasures(i).FormatInfo.Symbol
                vDataMeasures(i, 7) = vMeasures(i).FormatInfo.FormatString

                vDataMeasures(i, 8) = sortIndex
                sortIndex += 10
            Next

            ' The user's setting is kept in cutDisplayAlerts, and Finally puts it back.
            cutDisplayAlerts = XLApp.DisplayAlerts
            XLApp.DisplayAlerts = False

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            vMeasuresRange = SeAppWorksheet.Range(
                        SeAppWorksheet.Cells(2, 1),
                        SeAppWorksheet.Cells(vMeasures.Count + 1, vHeader.Count))

            ' Text format makes Excel store each value as typed. A formula string is kept as text
            ' instead of being evaluated.
            vMeasuresRange.NumberFormat = "@"
            vMeasuresRange.Value2 = vDataMeasures

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                Exit Sub
            End If

            DoEvents()

            If IsFormatDAX Then

                FormatDAX(SeAppWorkbook)
            End If

            SeAppWorkbook.Windows(1).WindowState = XlWindowState.xlMinimized
            cutFormulae = XLApp.Visible

            XLApp.DisplayAlerts = False
            ' A new workbook has an empty Path, so it needs SaveAs to a file name. An opened
            ' workbook is saved in place, and because alerts are off no overwrite prompt appears.
            If String.IsNullOrEmpty(SeAppWorkbook.Path) AndAlso Not String.IsNullOrWhiteSpace(SourceFileName) Then
                SeAppWorkbook.SaveAs(SourceFileName)
            Else
                SeAppWorkbook.Save()
            End If

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            MsgLogBox.MsgBox(ex, False)
        Finally
            Try
                ' The exported sheet is made active again so the workbook shows it.
                If Not IsNothing(SeAppWorkbook) AndAlso SeAppWorkbook.Worksheets IsNot Nothing Then
                    SeAppWorkbook.Worksheets.Item(SelectedSheet).Activate()
                End If
            Catch
            End Try

            Try
                If Not IsNothing(XLApp) Then
                    XLApp.DisplayAlerts = cutDisplayAlerts
                End If
            Catch
            End Try

            ' Each COM reference is released on its own, in its own Try, so one failure does not
            ' stop the rest.
            Try
                If Not IsNothing(vHeaderRange) Then
                    Marshal.ReleaseComObject(vHeaderRange)
                End If
            Catch
            End Try
            Try
                If Not IsNothing(vMeasuresRange) Then
                    Marshal.ReleaseComObject(vMeasuresRange)
                End If
            Catch
            End Try

            Try
                If Not IsNothing(SeAppWorksheet) Then
                    Marshal.ReleaseComObject(SeAppWorksheet)
                End If
            Catch
            End Try

            Try
                If Not IsNothing(SeAppWorkbook) Then
                    Marshal.ReleaseComObject(SeAppWorkbook)
                End If
            Catch
            End Try

            ' Two rounds of collecting and finalizing let released runtime-callable wrappers let
            ' go of Excel.
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            Try
                Activate()
            Catch
            End Try

        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Copies fileName into subDir next to it as base name plus a number plus ".xlsx". About four
    ''' backups are kept. All errors are swallowed, so a failed backup never stops the save that
    ''' follows.
    ''' </summary>
    Public Sub BackupFile(
                            fileName As String,
                            Optional subDir As String = "Measures")
        Try
            Dim backupDir As String

            backupDir = Path.Combine(Path.GetDirectoryName(fileName), subDir)
            If Not Directory.Exists(backupDir) Then
                Directory.CreateDirectory(backupDir)
            End If

            Dim files As String()
            ' The pattern also matches other files whose names start with the base name.
            ' BackupVersion ranks those as version 0.
            files = Directory.GetFiles(backupDir, Path.GetFileNameWithoutExtension(fileName) & "*.xlsx")

            Dim filesList As List(Of String)
            ' The sort is numeric, not alphabetical, so Book10 comes after Book9.
            filesList = files.OrderBy(Function(f) BackupVersion(f, Path.GetFileNameWithoutExtension(fileName))).ToList

            ' For 6 files this deletes indexes 0 to 2, leaving 3, and the new copy makes 4.
            ' GetFiles returns full paths, so Path.Combine returns oldFile unchanged.
            If filesList.Count > 4 Then
                For i As Integer = 0 To filesList.Count - 4
                    Dim oldFile = filesList(i)
                    File.Delete(Path.Combine(backupDir, oldFile))
                Next
            End If

            Dim ver As Integer = 1
            Dim lastFile = filesList.LastOrDefault
            If Not IsNothing(lastFile) Then

                Try
                    ' The highest version is never among the deleted entries. For Book7.xlsx, ver
                    ' is 7 and the copy becomes Book8.xlsx. When there are no files, or the number
                    ' cannot be parsed, ver stays 1 and the first copy is Book2.xlsx.
                    ver = CInt(Path.GetFileName(lastFile).Replace(".xlsx", "").Replace(
                                            Path.GetFileNameWithoutExtension(fileName), ""))
                Catch
                End Try
            End If

            Dim newVer As Integer = 1
            Try
                newVer = Integer.Parse(CStr(ver)) + 1
            Catch
            End Try

            ' Overwrite is True, so an existing file with the same number is replaced.
            File.Copy(
                        fileName,
                        Path.Combine(backupDir,
                                    Path.GetFileNameWithoutExtension(fileName) & newVer & ".xlsx"),
                        True)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the number after the base name, for example 12 from "Book12.xlsx" with base "Book". A
    ''' remainder that is not a number gives 0.
    ''' </summary>
    Private Shared Function BackupVersion(filePath As String, baseName As String) As Integer
        Dim ver As Integer = 0
        Integer.TryParse(Path.GetFileNameWithoutExtension(filePath).Substring(baseName.Length), ver)
        Return ver
    End Function

    Public Property Client As HttpClient
        Get
            ' The base address and a three-second timeout are applied on every read. HttpClient
            ' rejects these changes once it has sent a request, and that exception is swallowed,
            ' so later reads return the client as it is.
            Try
                _client.BaseAddress = New Uri(CStr(daxColorsUrl))
                _client.Timeout = New TimeSpan(days:=0, hours:=0, minutes:=0, seconds:=3)
            Catch
            End Try

            Return _client
        End Get
        Set(value As HttpClient)
            _client = value
        End Set
    End Property

End Class
End Namespace
