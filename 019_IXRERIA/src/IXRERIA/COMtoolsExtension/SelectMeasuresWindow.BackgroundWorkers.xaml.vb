' Handles property-change callbacks and BackgroundWorker events for a WPF window that reads and
' writes Excel workbooks. A change of target file closes any copy of that workbook already open in
' XLApp, clears the target lists and passes the path to TargetBackgroundWorker. That worker's
' DoWork calls LoadTargetData, which does window and Excel setup through Dispatcher.Invoke and
' fills the tables. The other workers save measures, export the sheet list or walk every sheet.
' Each DoWork logs its exceptions and reactivates the window through the dispatcher, and the
' completed handlers hide the progress bars and show a message unless the run was cancelled.
' Forced garbage collections after Excel work let released COM wrappers be finalized.
Imports System.IO
Imports System.ComponentModel

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data

Imports IXRERIA.Lang.Language
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports MessageBoxManager

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to whatever BackgroundWorker instance is
    ''' assigned to each of these fields.
    ''' </summary>
    Private WithEvents TargetBackgroundWorker As BackgroundWorker
    Private WithEvents ModelSaveBackgroundWorker As BackgroundWorker
    Private WithEvents AdditionalModelsSaveBackgroundWorker As BackgroundWorker
    Private WithEvents ListSaveBackgroundWorker As BackgroundWorker
    Private WithEvents FormatAllSheetsBackgroundWorker As BackgroundWorker


#Region "Properties"

    ''' <summary>
    ''' A sheet name not yet in SourceSheets is only registered, and its measures are cleared. A
    ''' name already present has its list reloaded from the source workbook unless
    ''' isInitializingSourceExcel is set.
    ''' </summary>
    Private Shared Sub OnSelectedSheetChanged(ByVal d As System.Windows.DependencyObject, ByVal e As System.Windows.DependencyPropertyChangedEventArgs)
        Dim win As SelectMeasuresWindow = Nothing
        Dim xb As Workbook = Nothing

        Try

            win = CType(d, SelectMeasuresWindow)

            ' A null or empty sheet name leaves no measures to show.
            If IsNothing(win) OrElse String.IsNullOrEmpty(e.NewValue) Then
                win.SourceMeasures.Clear()
                Exit Try
            End If

            If Not win.SourceSheets.Contains(e.NewValue) Then
                win.SourceSheets.Add(e.NewValue)
                win.SourceMeasures.Clear()
                Exit Try
            Else
                ' While the source Excel is initializing, the list reload is skipped and the
                ' measures stay as they are.
                If Not win.isInitializingSourceExcel Then

                    xb = win.GetSourceExcel(False)
                    win.LoadExcelList(xb)
                    Exit Try
                End If

            End If

        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            ' Errors here are swallowed so that win.Activate still runs.
            Try
                If Not IsNothing(xb) Then
                    ' The workbook is only set here by the reload branch. This brings the selected
                    ' sheet to the front in Excel.
                    xb.Worksheets(win.SelectedSheet).Activate()
                End If
                ' Collecting and then waiting for finalizers lets Excel COM wrappers that are no
                ' longer referenced be released.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch
            End Try
            win.Activate()
        End Try
    End Sub


    ''' <summary>
    ''' Choosing another target table unchecks every chosen target measure.
    ''' </summary>
    Private Shared Sub OnSelectedTargetTableChanged(ByVal d As System.Windows.DependencyObject, ByVal e As System.Windows.DependencyPropertyChangedEventArgs)

        Try
            Dim win As SelectMeasuresWindow = CType(d, SelectMeasuresWindow)

            If IsNothing(win) Then Exit Sub

            For Each chosen In win.TargetMeasures.Where(Function(m) m.IsChoosen)
                chosen.IsChoosen = False
            Next

            ' Refresh re-runs the viewTM view's filtering and sorting over TargetMeasures after
            ' the flags change.
            CType(win.FindResource("viewTM"), CollectionViewSource).View.Refresh()

        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

#End Region

#Region "Background Worker Procedures"

    Public Shared Sub OnTargetFileChanged(ByVal d As System.Windows.DependencyObject, ByVal e As System.Windows.DependencyPropertyChangedEventArgs)
        Dim win As SelectMeasuresWindow = Nothing
        Try
            win = CType(d, SelectMeasuresWindow)

            If IsNothing(win) Then Exit Sub

            If Not IsNothing(win.XLApp) Then
                ' A workbook open in XLApp under the new path is closed without saving, so the
                ' worker reads the file rather than the open copy. Failures here are ignored.
                Try
                    Dim wb As Workbook = win.XLApp.Workbooks.Cast(Of Workbook)().FirstOrDefault(Function(fs) fs.FullName = e.NewValue)
                    If Not IsNothing(wb) Then
                        wb.Close(False)
                    End If
                Catch
                End Try
            End If

            ' WorkerReportsProgress must be True before LoadTargetData calls ReportProgress.
            ' Otherwise BackgroundWorker throws InvalidOperationException.
            If IO.File.Exists(e.NewValue) Then
                win.rbMain.SelectedIndex = 2
                win.TargetBackgroundWorker.WorkerReportsProgress = True
                win.pbModel.Visibility = Visibility.Visible
                win.pbModel.Value = 1
            End If

            ' The target state is reset even when the path does not exist, so a bad path just
            ' leaves the lists empty.
            win.SelectedTargetTable = ""
            win.TargetMeasures.Clear()
            win.TargetTables.Clear()

            ' If the worker is still busy, RunWorkerAsync throws InvalidOperationException, and
            ' the Catch below logs it.
            If IO.File.Exists(e.NewValue) Then win.TargetBackgroundWorker.RunWorkerAsync(e.NewValue)

        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            win.Activate()
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions are logged here and not rethrown. The run is then marked as cancelled, so
    ''' RunWorkerCompleted shows no completion message.
    ''' </summary>
    Private Sub TargetBackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles TargetBackgroundWorker.DoWork
        Try
            LoadTargetData(e.Argument.ToString)
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
            e.Cancel = True
        Finally
            ' DoWork runs on a pool thread, so window calls must go through the Dispatcher.
            Dispatcher.Invoke(Sub() Activate())
        End Try
    End Sub

    ''' <summary>
    ''' Save errors are logged, but e.Cancel stays False, so RunWorkerCompleted still sees a normal
    ''' run.
    ''' </summary>
    Private Sub ModelSaveBackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles ModelSaveBackgroundWorker.DoWork
        Try
            SaveTargetMeasures()
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Dispatcher.Invoke(Sub() Activate())
        End Try
    End Sub

    Private Sub AdditionalModelsSaveBackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles AdditionalModelsSaveBackgroundWorker.DoWork
        Try
            SaveTargetMeasuresToAdditionalFiles()
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Dispatcher.Invoke(Sub() Activate())
        End Try
    End Sub

    Private Sub ListSaveBackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles ListSaveBackgroundWorker.DoWork
        Try
            ' The whole export runs on the UI thread inside Invoke while the worker thread waits.
            ' The bar is made visible and DoEvents pumps pending messages so it is drawn before
            ' ExportExcelList starts.
            Dispatcher.Invoke(Sub()
                                  Try
                                      pbList.Visibility = Visibility.Visible
                                      DoEvents()
                                  Catch

                                  End Try
                                  ExportExcelList()
                              End Sub)
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Dispatcher.Invoke(Sub() Activate())
        End Try
    End Sub

    Private Sub FormatAllSheetsBackgroundWorker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles FormatAllSheetsBackgroundWorker.DoWork
        Try
            ' Only the bar change is marshalled here; FormatAllSheetsProc does its own
            ' dispatching.
            Dispatcher.Invoke(Sub() pbList.Visibility = Visibility.Visible)
            FormatAllSheetsProc()
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Dispatcher.Invoke(Sub() Activate())
        End Try
    End Sub

#Region "Foramatowanie wszystkich zak³adek w arkuszu - nieaktywne"
    ''' <summary>
    ''' Excel alerts are turned off and the sheet names are read on the UI thread. Then, for each
    ''' name in turn, SelectedSheet is set and the list is exported. The saved alert setting is
    ''' restored in Finally.
    ''' </summary>
    Private Sub FormatAllSheetsProc()
        Dim alert = False
        Dim wb As Workbook = Nothing
        ' Names are copied into a plain list so the loop below does not hold the Excel Sheets
        ' collection across dispatcher calls.
        Dim ws As List(Of String) = New List(Of String)
        Try

            Dispatcher.Invoke(Sub()
                                  alert = XLApp.DisplayAlerts
                                  XLApp.DisplayAlerts = False
                                  With CType(GetSourceExcel(), Excel.Workbook)
                                      For Each s In .Sheets
                                          ws.Add(s.Name)
                                      Next
                                  End With

                              End Sub)

            ' For three sheets named A, B and C, there are three separate Invoke calls, each
            ' setting SelectedSheet and exporting. DoEvents runs between them.
            For Each w In ws
                DoEvents()
                Dispatcher.Invoke(Sub()
                                      SelectedSheet = w
                                      ExportExcelList()
                                  End Sub)
            Next

            Dispatcher.Invoke(Sub()
                              End Sub)

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            ' Unlike the DoWork handlers, this also shows the error to the user.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            Try
                XLApp.DisplayAlerts = alert
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            Dispatcher.Invoke(Sub() Activate())
        End Try
    End Sub
#End Region

    Private Sub TargetBackgroundWorker_Completed(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles TargetBackgroundWorker.RunWorkerCompleted
        Try
            ' The update message is withheld while a model save is still running.
            If Not e.Cancelled AndAlso Not ModelSaveBackgroundWorker.IsBusy Then
                MessageBox.Show(ModLang.TXT("Model Updated", Nothing), ModLang.TXT("Operation completed.", Nothing), MessageBoxButton.OK, MessageBoxImage.Information, MessageBoxResult.OK, MsgOptions)
            End If
            ' The bar is hidden whether the run succeeded or was cancelled.
            pbModel.Visibility = Visibility.Collapsed
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    Private Sub ListSaveBackgroundWorker_Completed(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles ListSaveBackgroundWorker.RunWorkerCompleted
        Try
            ' ListSaveBackgroundWorker_DoWork never sets Cancel, so this message appears after
            ' every run, including ones whose export failed and was logged.
            If Not e.Cancelled Then
                MessageBox.Show(ModLang.TXT("Done!", Nothing), ModLang.TXT("Process Information", Nothing), MessageBoxButton.OK, MessageBoxImage.Information, MessageBoxResult.OK, MsgOptions)
            End If
            pbList.Visibility = Visibility.Collapsed
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    Private Sub FormatAllSheetsBackgroundWorker_Completed(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles FormatAllSheetsBackgroundWorker.RunWorkerCompleted
        Try
            ' The message is withheld while a target load is running.
            If Not e.Cancelled AndAlso Not TargetBackgroundWorker.IsBusy Then
                MessageBox.Show(ModLang.TXT("Done!", Nothing), ModLang.TXT("Process Information", Nothing), MessageBoxButton.OK, MessageBoxImage.Information, MessageBoxResult.OK, MsgOptions)
            End If
            pbList.Visibility = Visibility.Collapsed
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    ''' <summary>
    ''' Only the window is reactivated; no message is shown after a model save.
    ''' </summary>
    Private Sub ModelSaveBackgroundWorker_Completed(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles ModelSaveBackgroundWorker.RunWorkerCompleted
        Try
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    Private Sub AdditionalModelsSaveBackgroundWorker_Completed(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles AdditionalModelsSaveBackgroundWorker.RunWorkerCompleted
        Try
            If Not e.Cancelled Then
                MessageBox.Show(ModLang.TXT("Files saved", Nothing), ModLang.TXT("Operation completed.", Nothing), MessageBoxButton.OK, MessageBoxImage.Information, MessageBoxResult.OK, MsgOptions)
            End If
            pbModel.Visibility = Visibility.Collapsed
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        Finally
            Activate()
        End Try
    End Sub

    Private Sub TargetBackgroundWorker_Progress(sender As Object, e As ComponentModel.ProgressChangedEventArgs) Handles TargetBackgroundWorker.ProgressChanged
        Try
            ' Values below 1 are ignored, as are all values while the bar is indeterminate. For
            ' example, ReportProgress(1) sets the bar to 1, but 0 leaves it unchanged.
            If e.ProgressPercentage >= 1 AndAlso Not pbModel.IsIndeterminate Then
                pbModel.Value = e.ProgressPercentage
            End If
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Private Sub LoadTargetData(fn As String)
        Dim XLx As Excel.Workbook = Nothing
        Try
            Dispatcher.Invoke(Sub() Activate())
            ' ReportProgress is called on the worker thread and raises ProgressChanged on the UI
            ' thread.
            TargetBackgroundWorker.ReportProgress(1)
            ' Each reset is marshalled separately, because these bound properties and collections
            ' belong to the UI thread.
            Dispatcher.Invoke(Sub() SelectedTargetTable = "")
            Dispatcher.Invoke(Sub() TargetTables.Clear())
            Dispatcher.Invoke(Sub() TargetMeasures.Clear())
            Dim newApp = False
            If IO.File.Exists(fn) Then
                ' The workbook is opened on the UI thread. newApp is declared here and passed to
                ' GetTargetExcel.
                Dispatcher.Invoke(Sub() XLx = GetTargetExcel(newApp, fn))

                ' FillTables runs on the worker thread and fills TargetTables and TargetMeasures
                ' from the opened workbook.
                FillTables(XLx, TargetTables, TargetMeasures)
            End If
        Catch ex As Exception
            ' Rethrowing lets TargetBackgroundWorker_DoWork log the error and mark the run
            ' cancelled.
            Throw
        Finally
            Try
                If Not IsNothing(XLx) Then
                    ' After loading, the workbook's first window is minimized so it does not cover
                    ' the dialog. Errors in this cleanup are ignored.
                    XLx.Windows(1).WindowState = XlWindowState.xlMinimized
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                End If
                Dispatcher.Invoke(Sub() Activate())
            Catch
            End Try


        End Try
    End Sub
#End Region

End Class
End Namespace
