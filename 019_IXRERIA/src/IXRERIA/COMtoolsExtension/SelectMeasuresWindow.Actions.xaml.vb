' Handles the user actions of the measure-selection window: reordering chosen measures in the
' source or target list, reloading the Excel workbooks behind those lists, opening a workbook in
' Excel, picking or deleting files and sheets, and starting the background workers that save or
' format. Most actions take a "source" or "target" string that decides which collection, list box
' and file name they touch. One Excel application, XLApp, is shared by the methods, and several of
' them save and restore its Visible and DisplayAlerts settings around their work. Errors are
' caught per action and passed to LogWrite, and several actions call Activate at the end so this
' window comes back to the front. Setting SourceFileName or TargetFileName to empty and then back
' to the same path makes their setters run again for an unchanged file.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Office.Interop
Imports IXRERIA.Logs.Msg.MsgLogBox

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits Window

#Region " Events "

#Region " Move Measure "
    ''' <summary>
    ''' Chosen items are walked from last to first, so a lower chosen item clears the way for the
    ''' one above it. Example: with [A*, B*, C], B moves to index 2 giving [A, C, B], then A moves
    ''' to index 1 giving [C, A, B]. Walking forward instead, A would face the chosen B and stay
    ''' put.
    ''' </summary>
    Private Sub MoveSelectedMeasuresDown(obj As Object)
        Dim lst As ObservableCollection(Of Measure)
        Try
            lst = Nothing
            ' The string picks the collection and switches the rbMain tab, index 1 for source and
            ' 2 for target. Any other value leaves lst as Nothing, and nothing is moved.
            If obj.ToString = "source" Then
                lst = SourceMeasures
                rbMain.SelectedIndex = 1
            ElseIf obj.ToString = "target" Then
                lst = TargetMeasures
                rbMain.SelectedIndex = 2
            End If

            If Not IsNothing(lst) Then
                Dim mcol = (From i In lst Where i.IsChoosen).ToList
                ' In the target list only measures of SelectedTargetTable move, because the
                ' collection holds measures of several tables.
                If obj.ToString = "target" Then mcol = (From ci In mcol Where ci.Table = SelectedTargetTable).ToList

                For hh As Integer = mcol.Count - 1 To 0 Step -1
                    Dim ind = lst.IndexOf(mcol(hh))
                    Dim targetIndex As Integer = -1
                    If obj.ToString = "source" Then
                        targetIndex = ind + 1
                    ElseIf obj.ToString = "target" Then
                        Dim selectedMeasure As Measure = mcol(hh)
                        ' The neighbour is the next measure of the same table, so measures of
                        ' other tables in between are jumped over. Example: with [T1a*, T2x, T1b]
                        ' and table T1 selected, the neighbour of T1a is T1b at index 2, and
                        ' Move(0, 2) gives [T2x, T1b, T1a].
                        Dim next_not_selected_after_selected = (From itm In lst Where itm.Table = SelectedTargetTable).SkipWhile(Function(itm) itm IsNot selectedMeasure).Skip(1).FirstOrDefault
                        ' When the neighbour is also chosen, or the measure is last in its table,
                        ' targetIndex stays -1 and the measure does not move.
                        If next_not_selected_after_selected IsNot Nothing AndAlso Not next_not_selected_after_selected.IsChoosen Then
                            targetIndex = lst.IndexOf(next_not_selected_after_selected)
                        End If
                    End If

                    ' In the source list the last item yields ind + 1 = Count, which the upper
                    ' bound check skips.
                    If targetIndex >= 0 AndAlso targetIndex < lst.Count AndAlso Not lst(targetIndex).IsChoosen Then
                        ' Before the move, targetIndex still holds the neighbour and ind the selected
                        ' measure.
                        If lst(targetIndex).Status = MeasureActions.Unchanged Then lst(targetIndex).Status = MeasureActions.Moved
                        ' ObservableCollection.Move removes the item at ind and reinserts it at
                        ' targetIndex as one change, so the bound list box updates once.
                        lst.Move(ind, targetIndex)
                        ' After Move, index targetIndex holds the selected measure; an Added status is
                        ' kept so new measures are not reported as moved.
                        If lst(targetIndex).Status <> MeasureActions.Added Then lst(targetIndex).Status = MeasureActions.Moved
                    End If
                Next

                Dim sc As ScrollViewer = Nothing
                If obj.ToString = "source" Then
                    sc = GetScrollViewer(lstSource)
                ElseIf obj.ToString = "target" Then
                    sc = GetScrollViewer(lstTarget)
                End If
                ' Scrolls the matching list box by one unit in the direction of the move.
                sc.ScrollToVerticalOffset(sc.VerticalOffset + 1)
            End If
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the chosen items first to last, so the topmost moves first. Example: [A, B*, C*]
    ''' becomes [B, A, C] after B moves, then [B, C, A] after C moves from index 2 to 1.
    ''' </summary>
    Private Sub MoveSelectedMeasuresUp(obj As Object)
        Dim lst As ObservableCollection(Of Measure)
        Dim msl As List(Of Measure)
        Try
            lst = Nothing
            If obj.ToString = "source" Then
                lst = SourceMeasures
                rbMain.SelectedIndex = 1
            ElseIf obj.ToString = "target" Then
                lst = TargetMeasures
                rbMain.SelectedIndex = 2
            End If

            If Not IsNothing(lst) Then
                msl = (From i In lst Where i.IsChoosen).ToList
                If obj.ToString = "target" Then msl = (From ci In msl Where ci.Table = SelectedTargetTable).ToList
                For hh As Integer = 0 To msl.Count - 1
                    Dim ind = lst.IndexOf(msl(hh))
                    Dim targetIndex As Integer = -1
                    If obj.ToString = "source" Then
                        ' For the first item this gives -1, which the targetIndex >= 0 check skips.
                        targetIndex = ind - 1
                    ElseIf obj.ToString = "target" Then
                        Dim selectedMeasure As Measure = msl(hh)
                        ' TakeWhile keeps the table's measures that come before the selected one,
                        ' and LastOrDefault picks the nearest of them, or Nothing when the measure
                        ' is first in its table.
                        Dim previous_before_selected = (From itm In lst Where itm.Table = SelectedTargetTable).TakeWhile(Function(itm) itm IsNot selectedMeasure).LastOrDefault
                        If previous_before_selected IsNot Nothing AndAlso Not previous_before_selected.IsChoosen Then
                            targetIndex = lst.IndexOf(previous_before_selected)
                        End If
                    End If

                    ' Only a lower bound is needed here, since the target is always at an index
                    ' below ind.
                    If targetIndex >= 0 AndAlso Not lst(targetIndex).IsChoosen Then
                        If lst(targetIndex).Status = MeasureActions.Unchanged Then lst(ind).Status = MeasureActions.Moved
                        lst.Move(ind, targetIndex)
                        If lst(targetIndex).Status <> MeasureActions.Added Then lst(targetIndex).Status = MeasureActions.Moved
                    End If
                Next

                Dim sc As ScrollViewer = Nothing
                If obj.ToString = "source" Then
                    sc = GetScrollViewer(lstSource)
                ElseIf obj.ToString = "target" Then
                    sc = GetScrollViewer(lstTarget)
                End If
                sc.ScrollToVerticalOffset(sc.VerticalOffset - 1)
            End If
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Hides Excel while saving, starts the model save when the target file exists, and exports the
    ''' list when a sheet is selected. SaveModelAsync only starts a worker, so Excel's visibility is
    ''' restored before the model save has finished.
    ''' </summary>
    Private Sub SaveAll(obj As Object)
        Try
            Dim oldVisiblity As Boolean = True
            If Not IsNothing(XLApp) Then
                oldVisiblity = XLApp.Visible
                XLApp.Visible = False
            End If
            If CanSaveMeasuresSpreadshit() Then
                SaveModelAsync()
            End If
            ' CanExportExcelList has no declared return type and returns Object, so CBool converts
            ' its result.
            If CBool(CanExportExcelList()) Then ExportExcelList()
            If Not IsNothing(XLApp) Then XLApp.Visible = oldVisiblity
        Catch ex As Exception
            LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

#Region " Refreshes "
    Private Sub RefreshSourceAndTarget()
        Try
            RefreshSource()
            RefreshTarget()
        Catch ex As Exception
            LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    ''' <summary>
    ''' Looks for the source workbook among those open in XLApp. When it is found, it is saved with
    ''' alerts off and its sheet names are reloaded. The earlier sheet is selected again if it still
    ''' exists, otherwise the workbook's active sheet. When it is not open, the file name is reset
    ''' and set again.
    ''' </summary>
    Private Sub RefreshSource()
        Dim swb As Excel.Workbook = Nothing, DisplayAlerts As Boolean = False
        Try
            ' The sheet and file name are kept before SourceSheets.Clear and the empty
            ' SelectedSheet wipe them.
            Dim VBProjectSheet As String = SelectedSheet
            Dim fileName As String = SourceFileName
            SourceSheets.Clear()
            SelectedSheet = ""
            If IsNothing(XLApp) Then XLApp = New Excel.Application
            ' Matching uses only the file name part of the path, which is what Workbook.Name
            ' holds, not the folder.
            swb = XLApp.Workbooks.Cast(Of Excel.Workbook).FirstOrDefault(Function(w) w.Name = IO.Path.GetFileName(fileName))
            If Not IsNothing(swb) Then
                DisplayAlerts = XLApp.DisplayAlerts
                XLApp.DisplayAlerts = False
                swb.Save()
                LoadSourceSheets(swb)
                XLApp.DisplayAlerts = DisplayAlerts
                If SourceSheets.Contains(VBProjectSheet) Then
                    SelectedSheet = VBProjectSheet
                Else
                    SelectedSheet = swb.ActiveSheet.Name
                End If
            Else
                ' isInitializingSourceExcel is set while the name is emptied, and the later
                ' assignment of the same path then runs the setter again.
                isInitializingSourceExcel = True
                SourceFileName = ""
                isInitializingSourceExcel = False
                SourceFileName = fileName
            End If
        Catch ex As Exception
            LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    ''' <summary>
    ''' Resets TargetFileName to empty and back so its setter runs again for the same file, then
    ''' sets SelectedTargetTable back to the table chosen before the refresh.
    ''' </summary>
    Private Sub RefreshTarget()
        Try
            Dim VBProjectTable As String = SelectedTargetTable
            Dim s As String = TargetFileName
            TargetFileName = ""
            TargetFileName = s
            SelectedTargetTable = VBProjectTable
        Catch ex As Exception
            LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub
#End Region

#Region " Open in Excel "
    ''' <summary>
    ''' Closes every open workbook without saving, shows Excel, opens the target workbook through
    ''' GetTargetExcel, and switches it to read-write if it opened read-only. It then shows the
    ''' workbook's first window, hides this window and activates the workbook.
    ''' </summary>
    Private Sub OpenModelExcel(obj As Object)
        Dim swb As Excel.Workbook = Nothing
        Try
            ' Failures while closing are only printed to debug output, so the workbook is still
            ' opened.
            Try
                For Each w As Excel.Workbook In XLApp.Workbooks
                    w.Close(False)
                Next
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

            XLApp.Visible = True
            WindowState = WindowState.Normal
            swb = GetTargetExcel(False, "")
            If swb.ReadOnly Then
                swb.ChangeFileAccess(Excel.XlFileAccess.xlReadWrite)
            End If
            swb.Windows(1).Visible = True
            swb.Windows(1).WindowState = Excel.XlWindowState.xlNormal
            Hide()
            swb.Activate()
        Catch ex As Exception
            LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as OpenModelExcel for the source workbook and then activates SelectedSheet.
    ''' The close loop has its own Try so that a failure there does not stop the opening.
    ''' </summary>
    Private Sub OpenMeasureListExcel(obj As Object)
        Dim swb As Excel.Workbook = Nothing
        Try
            For Each w As Excel.Workbook In XLApp.Workbooks
                ' Close(False) discards unsaved changes in every workbook open in XLApp.
                w.Close(False)
            Next
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        Try
            XLApp.Visible = True
            WindowState = WindowState.Normal
            swb = GetSourceExcel(False)
            swb.Windows(1).Visible = True
            swb.Windows(1).WindowState = Excel.XlWindowState.xlNormal
            Hide()
            swb.Activate()
            swb.Worksheets(SelectedSheet).Activate()
        Catch ex As Exception
            LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only when a source sheet is selected.
    ''' </summary>
    Private Function CanExportExcelList()
        If Not String.IsNullOrEmpty(SelectedSheet) Then Return True
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Needs a target file, at least one target measure and at least one additional model file.
    ''' </summary>
    Private Function CanApplyAdditionalModelFiles()
        If Not String.IsNullOrEmpty(TargetFileName) AndAlso TargetMeasures.Count > 0 AndAlso AdditionalModelFiles.Count > 0 Then Return True
        Return False
    End Function

#Region " Select Model "

    ''' <summary>
    ''' The loop always reads SelectedItems(0) and relies on each removal also dropping that entry
    ''' from the selection until none are left.
    ''' </summary>
    Public Sub RemoveAdditionalModelFiles()
        Try
            Do While lstAdditionalModelFiles.SelectedItems.Count > 0
                AdditionalModelFiles.Remove(lstAdditionalModelFiles.SelectedItems(0).ToString)
            Loop
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds every chosen path without checking for duplicates, so a file picked twice is listed
    ''' twice. The filter *.xls* matches all extensions that start with xls.
    ''' </summary>
    Public Sub AdditionalFilesSearchDialog()
        Try
            Dim d As Microsoft.Win32.OpenFileDialog = New Microsoft.Win32.OpenFileDialog With {.Multiselect = True, .RestoreDirectory = True, .CheckFileExists = True}
            d.Filter = "Excel|*.xls*"
            If d.ShowDialog = True Then
                For Each fs As String In d.FileNames
                    AdditionalModelFiles.Add(fs)
                Next
            End If
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A target file must exist. A source file may be a new name, because CheckFileExists is off,
    ''' and the dialog starts at the current source file or at
    ''' Melvotix.Registration.ExcelMeasuresPath, in that file's folder.
    ''' </summary>
    Private Sub FileSearchDialog(obj As String)
        Try
            Dim d As Microsoft.Win32.OpenFileDialog = New Microsoft.Win32.OpenFileDialog With {.Multiselect = False}
            If obj = "target" Then
                d.RestoreDirectory = True
                d.CheckFileExists = True
            ElseIf obj = "source" Then
                d.RestoreDirectory = False
                d.CheckFileExists = False
                If Not String.IsNullOrEmpty(SourceFileName) Then
                    d.FileName = SourceFileName
                Else
                    d.FileName = Melvotix.Registration.ExcelMeasuresPath
                End If
                d.InitialDirectory = IO.Path.GetDirectoryName(d.FileName)
            End If

            d.Filter = "Excel|*.xls*"
            If d.ShowDialog = True Then
                If obj = "source" Then
                    ' Picking the same source path again first empties the name with
                    ' isInitializingSourceExcel set, so the next assignment still runs the setter.
                    ' Picking the same target path calls RefreshTarget instead.
                    If SourceFileName = d.FileName Then
                        isInitializingSourceExcel = True
                        SourceFileName = ""
                        isInitializingSourceExcel = False
                    End If
                    SourceFileName = d.FileName
                ElseIf obj = "target" Then
                    If TargetFileName = d.FileName Then
                        RefreshTarget()
                    Else
                        TargetFileName = d.FileName
                    End If
                End If
            End If
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub
#End Region

#Region " Delete Model "
    ''' <summary>
    ''' Any string other than "target" or "source" gives False.
    ''' </summary>
    Private Function CanDeleteFile(obj As String) As Boolean
        Try
            If obj = "target" Then Return Not String.IsNullOrEmpty(TargetFileName)
            If obj = "source" Then Return Not String.IsNullOrEmpty(SourceFileName)
        Catch ex As Exception
            LogWrite(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' After confirmation, the matching file name property is cleared before the file is removed
    ''' from disk. For the source, the sheet selection and sheet list are cleared too. The file is
    ''' deleted only if it exists.
    ''' </summary>
    Private Sub DeleteFile(obj As String)
        Try
            If MessageBox.Show(LANG.Language.ModLang.TXT("Are you sure delete the file"), LANG.Language.ModLang.TXT("Please confirm"), MessageBoxButton.YesNo, MessageBoxImage.Warning, MessageBoxResult.No, options:=MsgOptions) = MessageBoxResult.Yes Then
                Dim filePath = ""
                If obj = "target" Then
                    filePath = TargetFileName
                    TargetFileName = ""
                ElseIf obj = "source" Then
                    filePath = SourceFileName
                    SourceFileName = ""
                    SelectedSheet = ""
                    SourceSheets.Clear()
                End If
                If IO.File.Exists(filePath) Then IO.File.Delete(filePath)
            End If
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes SelectedSheet from the source workbook with alerts off
    ''' so Excel does not prompt, selects another sheet and saves. The Finally block restores
    ''' DisplayAlerts and Visible on every path, including the early exit.
    ''' </summary>
    Private Sub DeleteSheet()
        Dim DisplayAlerts As Boolean = False, Visible As Boolean = True
        Try
            If Not IsNothing(XLApp) Then
                DisplayAlerts = XLApp.DisplayAlerts
                Visible = XLApp.Visible
            End If
            If MessageBox.Show(LANG.Language.ModLang.TXT("Are you sure delete the sheet") & " - " & SelectedSheet, LANG.Language.ModLang.TXT("Please confirm"), MessageBoxButton.YesNo, MessageBoxImage.Warning, MessageBoxResult.No, options:=MsgOptions) = MessageBoxResult.Yes Then
                Dim wb = GetSourceExcel(False)
                DisplayAlerts = XLApp.DisplayAlerts
                XLApp.DisplayAlerts = False
                Dim sht = (From s In wb.Sheets.OfType(Of Excel.Worksheet)() Where s.Name = SelectedSheet).FirstOrDefault
                If sht IsNot Nothing Then
                    ' A workbook must keep at least one sheet, so with a single sheet the user is
                    ' told and the method returns without saving.
                    If wb.Sheets.Count > 1 Then
                        wb.Sheets(SelectedSheet).Delete
                    Else
                        MessageBox.Show(LANG.Language.ModLang.TXT("Can't delete last sheet."))
                        Exit Sub
                    End If
                End If
                If SourceSheets.Contains(SelectedSheet) Then SourceSheets.Remove(SelectedSheet)
                Try
                    ' If reading the active sheet fails, the first remaining name in SourceSheets
                    ' is used.
                    SelectedSheet = wb.ActiveSheet.Name
                Catch
                    SelectedSheet = SourceSheets(0)
                End Try
                DoEvents()
                XLApp.Visible = True
                wb.Save()
            End If
        Catch ex As Exception
            LogWrite(ex)
        Finally
            If Not IsNothing(XLApp) Then
                XLApp.DisplayAlerts = DisplayAlerts
                ' Visible is read from Excel before the prompt, so Excel is left as it was.
                XLApp.Visible = Visible
            End If
        End Try
    End Sub
#End Region

#End Region

#Region " Backgroundworkers "

    ''' <summary>
    ''' True only when the target path is set, the file exists on disk and TargetMeasures is not
    ''' Nothing. An empty collection still passes.
    ''' </summary>
    Private Function CanSaveMeasuresSpreadshit() As Boolean
        If String.IsNullOrEmpty(TargetFileName) OrElse Not IO.File.Exists(TargetFileName) Then Return False
        If TargetMeasures Is Nothing Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Shows pbModel and starts ModelSaveBackgroundWorker. RunWorkerAsync throws
    ''' InvalidOperationException while the worker is still busy, and that exception is logged here.
    ''' </summary>
    Public Sub SaveModelAsync()
        Try
            ModelSaveBackgroundWorker.WorkerReportsProgress = True
            pbModel.Visibility = Visibility.Visible
            ModelSaveBackgroundWorker.RunWorkerAsync()
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pbModel progress bar as the model save.
    ''' </summary>
    Public Sub SaveAdditionalModelsAsync()
        Try
            AdditionalModelsSaveBackgroundWorker.WorkerReportsProgress = True
            pbModel.Visibility = Visibility.Visible
            AdditionalModelsSaveBackgroundWorker.RunWorkerAsync()
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

#Region " ListSave "

    ''' <summary>
    ''' Passed as options to the MessageBox.Show calls in this file.
    ''' </summary>
    Public Property MsgOptions As MessageBoxOptions
    ''' <summary>
    ''' With no source measures, the workbook is saved directly with alerts off and Excel shown, and
    ''' the method returns. Otherwise ListSaveBackgroundWorker is started. In both cases Finally
    ''' puts back Excel's settings read before the save, and for the worker path this happens right
    ''' after the start, not when the work ends.
    ''' </summary>
    Public Sub SaveListAsync()
        Dim displayAlerts As Boolean = False, Visible As Boolean = True
        Try
            Dim wb As Excel.Workbook = GetSourceExcel(False)
            displayAlerts = XLApp.DisplayAlerts
            Visible = XLApp.Visible
            If SourceMeasures Is Nothing OrElse SourceMeasures.Count < 1 Then
                XLApp.DisplayAlerts = False
                XLApp.Visible = True
                wb.Save()
                Exit Sub
            End If
            ListSaveBackgroundWorker.WorkerReportsProgress = True
            pbList.Visibility = Visibility.Visible
            ListSaveBackgroundWorker.RunWorkerAsync()
        Catch ex As Exception
            LogWrite(ex)
        Finally
            XLApp.DisplayAlerts = displayAlerts
            XLApp.Visible = Visible
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shares pbList with the list save, so that bar is shown for either worker.
    ''' </summary>
    Public Sub FormatAllSheetsAsync()
        Try
            FormatAllSheetsBackgroundWorker.WorkerReportsProgress = True
            pbList.Visibility = Visibility.Visible
            FormatAllSheetsBackgroundWorker.RunWorkerAsync()
        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

#End Region

    Public Property MovedTMeasures As Dictionary(Of String, List(Of Measure))
    Public Property MovedAndRestTMeasures As Dictionary(Of String, List(Of Measure))
    Public Property AddedAndMovedTMeasures As Dictionary(Of String, List(Of Measure))
    Public Property DeletedTMeasures As Dictionary(Of String, List(Of Measure))

End Class
End Namespace
