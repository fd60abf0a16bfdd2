#Region "Imports"

Imports System.IO
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows
Imports IXRERIA.Lang
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports Microsoft.Office.Interop
Imports MessageBoxManager
Imports Microsoft.VisualBasic.CallType

#End Region

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow

    Inherits Window

#Region "Init"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Sub New()

        ' A failure while loading libraries or building commands is only logged, so
        ' InitializeComponent still runs and any command not yet assigned stays unset.
        Try
            ' Runs before InitializeComponent, so the libraries are loaded before the markup is
            ' built.
            MyResolveRibbonAssembly()

            ' Flips the IsChoosen flag of the measure passed as parameter; the command is disabled
            ' when the parameter is Nothing.
            ChooseMeasure = New RelayCommand(Of Measure)(Sub(m) m.IsChoosen = Not m.IsChoosen, Function(m) m IsNot Nothing)
            ' In each pair the first method runs on execute and the second decides whether the
            ' bound control is enabled.
            AddMeasure2Model = New RelayCommand(AddressOf DoCopy2Model, AddressOf HasChosenSourceForModel)
            AddMeasure2List = New RelayCommand(AddressOf DoCopy2List, AddressOf HasSelectedSheetAndChosenTarget)
            RemoveSourceMeasure = New RelayCommand(AddressOf DoDeleteSource, AddressOf HasChosenSourceMeasures)
            RemoveTargetMeasure = New RelayCommand(AddressOf DoDeleteTarget, AddressOf HasChosenTargetMeasures)

            ' The command parameter is handed to the dialog unchanged.
            OpenFile = New RelayCommand(Sub(s) FileSearchDialog(s))
            BrowseAdditionalModelFilesCommand = New RelayCommand(Sub() AdditionalFilesSearchDialog())
            ' The async save is started and not awaited, so the command returns at once.
            ApplyAdditionalModelFilesCommand = New RelayCommand(Sub() SaveAdditionalModelsAsync(), Function() CanApplyAdditionalModelFiles())
            DeleteSelectedAdditionalModelFilesCommand = New RelayCommand(Sub() RemoveAdditionalModelFiles())
            DeleteFileCommand = New RelayCommand(Sub(path) DeleteFile(path), Function(path) CanDeleteFile(path))
            DeleteSheetCommand = New RelayCommand(Sub() DeleteSheet(), Function() HasSelectedSheet())

            ' RefreshAll has no can-execute rule, while the one-side refreshes below need a file
            ' name.
            RefreshAll = New RelayCommand(Sub() RefreshSourceAndTarget())
            RefreshSourceMeasures = New RelayCommand(Sub() RefreshSource(), Function() HasSourceFileName())
            RefreshTargetMeasures = New RelayCommand(Sub() RefreshTarget(), Function() HasTargetFileName())
            Save = New RelayCommand(AddressOf SaveAll)
            ' SaveSource and FormatAllSheets share CanExportExcelList as their enable rule.
            SaveSource = New RelayCommand(Sub() SaveListAsync(), Function() CanExportExcelList())
            SaveTarget = New RelayCommand(Sub() SaveModelAsync(), Function() CanSaveMeasuresSpreadshit())

            MoveUp = New RelayCommand(AddressOf MoveSelectedMeasuresUp)
            MoveDown = New RelayCommand(AddressOf MoveSelectedMeasuresDown)

            OpenList = New RelayCommand(AddressOf OpenMeasureListExcel)
            ' The model can only be opened once HasTargetFileNameForSave is true.
            OpenModel = New RelayCommand(AddressOf OpenModelExcel, Function() HasTargetFileNameForSave())

            ChangeAutoRefresh = New RelayCommand(Sub() ToggleRefreshStatus(), Function() HasTargetFileNameForFormat())
            FormatAllSheets = New RelayCommand(Sub() FormatAllSheetsAsync(), Function() CanExportExcelList())

            ApplySelectAllSourceCommand = New RelayCommand(AddressOf ApplySelectAllSource)
            ApplySelectAllTargetCommand = New RelayCommand(AddressOf ApplySelectAllTarget)

        Catch ex As Exception
            LogWrite(ex)
        End Try


        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Sets every target measure to chosen and never clears one, so repeating it changes nothing;
    ''' exceptions only reach the debug output.
    ''' </summary>
    Private Sub ApplySelectAllTarget(obj As Object)

        Try
            For Each m As Measure In TargetMeasures
                m.IsChoosen = True
            Next
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the target version, applied to the source measures.
    ''' </summary>
    Private Sub ApplySelectAllSource(obj As Object)

        Try
            For Each m As Measure In SourceMeasures
                m.IsChoosen = True
            Next
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Scans the compile-time references of this assembly and, for each of the three libraries not
    ''' found there, loads the DLL by full path from the install folder.
    ''' </summary>
    Sub MyResolveRibbonAssembly()

        Try
            Dim thisAssembly As Assembly = Assembly.GetExecutingAssembly
            Dim res() As AssemblyName = thisAssembly.GetReferencedAssemblies
            ' The match is a substring test on the full name, so any reference whose full name
            ' contains the text counts as found.
            Dim ribonAss As AssemblyName = (From ass As AssemblyName In res Where ass.FullName.Contains("RibbonControlsLibrary")).FirstOrDefault
            Dim shellAss As AssemblyName = (From ass As AssemblyName In res Where ass.FullName.Contains("Microsoft.Windows.Shell")).FirstOrDefault

            If IsNothing(ribonAss) Then
                ' Assembly.LoadFile requires an absolute path, hence the combination with the
                ' registered install path.
                Dim path As String = IO.Path.Combine(Melvotix.Registration.GetInstallPath, "RibbonControlsLibrary.dll")
                Assembly.LoadFile(path)
            End If

            If IsNothing(shellAss) Then
                Dim path As String = IO.Path.Combine(Melvotix.Registration.GetInstallPath, "Microsoft.Windows.Shell.dll")
                Assembly.LoadFile(path)
            End If

            Dim msgBoxAss As AssemblyName = (From ass As AssemblyName In res Where ass.FullName.Contains("MessageBoxManager")).FirstOrDefault
            If IsNothing(msgBoxAss) Then
                Dim path As String = IO.Path.Combine(Melvotix.Registration.GetInstallPath, "MessageBoxManager.dll")
                Assembly.LoadFile(path)
            End If

        Catch ex As Exception
            LogWrite(ex)
        End Try

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Typed Object but holds a Boolean; it is the re-entry guard that OnSourceFileChanged sets
    ''' while it may assign SourceFileName itself.
    ''' </summary>
    Private isInitializingSourceExcel As Object = False

    Private daxColorsUrl As Object = "http://www.daxformatter.com"

    Private _client As New HttpClient

    Private rowMainInitialHeight As GridLength = New GridLength(2, GridUnitType.Pixel)

    Private rowMainLastHeight As GridLength = New GridLength(2, GridUnitType.Pixel)

    Private rowAdditionalLastHeight As GridLength = New GridLength(0, GridUnitType.Pixel)

    Private isSplitChanged As Object = False

    ''' <summary>
    ''' Property-changed callback for the source file name; all work runs under the guard flag, and
    ''' errors are logged, not rethrown.
    ''' </summary>
    Public Shared Sub OnSourceFileChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)

        Dim myForm As SelectMeasuresWindow = Nothing
        Dim wb As Excel.Workbook = Nothing

        Try

            myForm = CType(d, SelectMeasuresWindow)

            ' Leaving early while the flag is set stops the nested call that the new-file branch
            ' triggers when it stores the saved full name.
            If IsNothing(myForm) OrElse myForm.isInitializingSourceExcel Then Exit Sub

            myForm.isInitializingSourceExcel = True

            If Not IsNothing(myForm.XLApp) Then
                Try
                    ' Closes without saving any workbook whose full name equals the new path, so
                    ' an open copy does not compete with the load below.
                    Dim prevWb As Excel.Workbook = (From book As Excel.Workbook In myForm.XLApp.Workbooks Where book.FullName = e.NewValue).FirstOrDefault
                    If Not IsNothing(prevWb) Then
                        prevWb.Close(False)
                    End If
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            End If

            ' A null or empty path only closes the matching workbook; the sheet and measure lists
            ' keep their content.
            If Not String.IsNullOrEmpty(e.NewValue) Then

                If IO.File.Exists(e.NewValue) Then
                    ' Selects the second item of the main selector (index 1) only when the file
                    ' exists.
                    myForm.rbMain.SelectedIndex = 1
                End If

                myForm.SourceSheets.Clear()
                myForm.SourceMeasures.Clear()

                Dim isCorrect As Boolean = False

                ' The Excel instance is created on first need and kept on the form for later
                ' calls.
                If IsNothing(myForm.XLApp) Then
                    myForm.XLApp = New Microsoft.Office.Interop.Excel.Application
                End If

                If Not IO.File.Exists(e.NewValue.ToString) Then


                    'create new file
                    Try
                        wb = myForm.XLApp.Workbooks.Add
                        ' The named sheet is added next to the new workbook's default sheets.
                        Dim newWs As Excel.Worksheet = wb.Worksheets.Add
                        newWs.Name = "Default Measures"
                        wb.SaveAs(myForm.SourceFileName)

                        ' Stores the full name Excel reports after saving; if this raises the
                        ' callback again, it returns at once because the guard is still set.
                        myForm.SourceFileName = wb.FullName

                        myForm.LoadSourceSheets(wb)

                        myForm.SelectedSheet = newWs.Name

                    Catch ex As Exception
                        LogWrite(ex)
                    End Try

                Else
                    ' For an existing file, the sheet names load first, then the measure list of
                    ' the selected sheet.
                    wb = myForm.GetSourceExcel(False)

                    myForm.LoadSourceSheets(wb)

                    myForm.LoadExcelList(wb)

                End If

            End If

        Catch ex As Exception
            LogWrite(ex)
        Finally
            ' Clears the guard, minimizes the workbook's first window, forces collection so
            ' released COM wrappers are finalized, and activates the form again; errors here are
            ' ignored.
            Try
                If Not IsNothing(myForm) Then myForm.isInitializingSourceExcel = False
                If Not IsNothing(wb) Then
                    wb.Windows(1).WindowState = Excel.XlWindowState.xlMinimized
                End If
                GC.Collect()
                GC.WaitForPendingFinalizers()

                If Not IsNothing(myForm) Then
                    myForm.Activate()
                End If
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Returns True only when the selected sheet exists, has headers in A1 to H1, has a name in A2
    ''' and its rows were read; otherwise it returns False, sometimes after writing the header row.
    ''' </summary>
    Private Function LoadExcelList(wbSource As Excel.Workbook) As Boolean

        Dim result As Boolean = False

        Dim declaredSourceRange As Excel.Range = Nothing, usedSourceRange As Excel.Range = Nothing, sourceWS As Excel.Worksheet = Nothing
        Dim rowsCount As Integer

        Try
            ' With no sheet selected, nothing is cleared and False is returned.
            If String.IsNullOrEmpty(SelectedSheet) Then Return False

            SourceMeasures.Clear()
            ' Keeps the selected name in the sheet list even when the workbook lacks that sheet.
            If Not SourceSheets.Contains(SelectedSheet) Then SourceSheets.Add(SelectedSheet)

            Dim isSheetOk As Boolean = True

            For Each obj In wbSource.Worksheets
                If obj.Name = SelectedSheet Then sourceWS = DirectCast(obj, Excel.Worksheet)
            Next

            ' A missing sheet is created under the selected name and marked as not OK, so it
            ' receives the header row.
            If IsNothing(sourceWS) Then
                isSheetOk = False
                sourceWS = DirectCast(wbSource.Worksheets.Add(), Excel.Worksheet)
                sourceWS.Name = SelectedSheet
            End If

            If isSheetOk AndAlso Not IsNothing(sourceWS) Then
                Dim aChars As Char() = {"A"c, "B"c, "C"c, "D"c, "E"c, "F"c, "G"c, "H"c}

                For Each aC As Char In aChars
                    If String.IsNullOrEmpty(sourceWS.Range(aC & 1).Value2) Then
                        isSheetOk = False
                        Exit For
                    End If
                Next

            End If

            If Not isSheetOk Then

                sourceWS.Range("A1:I1").Cells.Clear()
                sourceWS.Range("A:I").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop

                sourceWS.Range(wbSource.Worksheets(SelectedSheet).Cells(1, 1), wbSource.Worksheets(SelectedSheet).Cells(1, New String() {"Name", "Description", "Formula", "Format Name", "Format Decimal Places", "Format Thousand Separator", "Format Symbol", "Format String", "Sort Index"}.Count)).Value2 = New String() {"Name", "Description", "Formula", "Format Name", "Format Decimal Places", "Format Thousand Separator", "Format Symbol", "Format String", "Sort Index"}

                Return result

            End If

            ' Headers with an empty A2 mean no measures; the list is already cleared and False is
            ' returned.
            Dim nameWS As String = wbSource.Worksheets(SelectedSheet).Range("A2").Value2

            If String.IsNullOrEmpty(nameWS) Then
                isSheetOk = False
                Return result
            End If


            declaredSourceRange = sourceWS.Range("A1:I1")
            ' End(xlDown) from A1 stops at the last filled cell before the first gap in column A;
            ' for names in A2 to A5 with A6 empty, the range is A1:I5, or 4 measures, and rows
            ' after the gap are not read.
            usedSourceRange = sourceWS.Range("A1:I" & declaredSourceRange.End(Excel.XlDirection.xlDown).Row)

            rowsCount = usedSourceRange.Rows.Count

            'usedsource range is OK
            Dim sourceArr(,) As Object = usedSourceRange.Value2
            Dim list4sort As New List(Of Measure)

            ' A row whose number or flag cannot be parsed, such as "yes" in column F, is dropped
            ' by the empty Catch without a log entry.
            For i As Integer = 2 To rowsCount
                Try
                    Dim sm As New Measure
                    If Not IsNothing(sourceArr(i, 1)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 1).ToString) Then sm.Name = sourceArr(i, 1).ToString()
                    If Not IsNothing(sourceArr(i, 2)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 2).ToString) Then sm.Description = sourceArr(i, 2).ToString()
                    If Not IsNothing(sourceArr(i, 3)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 3).ToString) Then sm.Formula = sourceArr(i, 3).ToString()
                    Dim fi As New FormatInformation
                    If Not IsNothing(sourceArr(i, 4)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 4).ToString) Then fi.TypeName = sourceArr(i, 4).ToString()
                    If Not IsNothing(sourceArr(i, 5)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 5).ToString) Then fi.DecimalPlaces = Long.Parse(sourceArr(i, 5).ToString())
                    If Not IsNothing(sourceArr(i, 6)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 6).ToString) Then fi.ThousandSeparator = Boolean.Parse(sourceArr(i, 6).ToString())
                    If Not IsNothing(sourceArr(i, 7)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 7).ToString) Then fi.Symbol = sourceArr(i, 7).ToString()
                    If Not IsNothing(sourceArr(i, 8)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 8).ToString) Then fi.FormatString = sourceArr(i, 8).ToString()
                    If Not IsNothing(sourceArr(i, 9)) AndAlso Not String.IsNullOrEmpty(sourceArr(i, 9).ToString) Then sm.SortIndex = sourceArr(i, 9).ToString()

                    sm.FormatInfo = fi
                    list4sort.Add(sm)
                Catch
                End Try

            Next

            ' OrderBy is stable, so measures with equal sort index keep their sheet order.
            list4sort.OrderBy(Function(m) m.SortIndex).ToList.ForEach(Sub(sm) SourceMeasures.Add(sm))

            result = True

        Catch ex As Exception
            LogWrite(ex)
        Finally
            Try
                ' Releases the range and worksheet wrappers and collects twice so their finalizers
                ' run; the workbook stays with the caller.
                If Not IsNothing(declaredSourceRange) Then Marshal.ReleaseComObject(declaredSourceRange)
                If Not IsNothing(usedSourceRange) Then Marshal.ReleaseComObject(usedSourceRange)
                If Not IsNothing(sourceWS) Then Marshal.ReleaseComObject(sourceWS)

                GC.Collect()
                GC.WaitForPendingFinalizers()

                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch
            End Try

        End Try

        Return result

    End Function

#End Region

End Class
End Namespace
