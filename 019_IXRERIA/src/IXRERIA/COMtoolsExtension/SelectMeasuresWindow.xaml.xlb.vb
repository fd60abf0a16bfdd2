' Writes the measure edits made in the window into an Excel workbook's data model.
' ExcelSessionState.PrepareExcel hides and quiets Excel, backs up the target file, opens the
' target workbook, switches off model refresh and copies the owner's table and measure lists into
' the session. TableMeasureSaver.SaveMeasures, using a session filled this way, works through one
' table. It records the table's measure groups in the owner's collections, deletes and re-adds
' measures in the model, then saves the workbook. RestoreExcel puts back the Excel settings that
' PrepareExcel saved. Cancellation is checked by asking whether the owner's
' ModelSaveBackgroundWorker is busy with a cancel pending.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Input

Imports IXRERIA.Logs

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    Partial Friend NotInheritable Class ExcelSessionState

        Friend Sub PrepareExcel()

            Try

                ' When a save is already running and a cancel is pending, setup is skipped
                ' entirely, leaving TargetWorkbook and the measure lists unset.
                If Owner.ModelSaveBackgroundWorker.IsBusy Then
                    If Owner.ModelSaveBackgroundWorker.CancellationPending Then
                        Exit Try
                    End If
                End If

                Owner.XLApp.ScreenUpdating = False
                Owner.XLApp.EnableEvents = False

                Try
                    ' Late-bound through CObj, and any failure to set the option is ignored.
                    CObj(Owner.XLApp).DefaultPivotTableLayoutOptions.MissingItemsLimit = XlPivotTableMissingItems.xlMissingItemsNone
                Catch
                End Try

                ' The current DisplayAlerts and Visible values are kept in AlertsWereOn and
                ' IsCancelled so that RestoreExcel can put them back.
                AlertsWereOn = Owner.XLApp.DisplayAlerts
                IsCancelled = Owner.XLApp.Visible

                Owner.XLApp.DisplayAlerts = False
                Owner.XLApp.Visible = False

                Owner.pbModel.Visibility = Visibility.Visible

                ' The owner's refresh setting is saved here and written back first thing in
                ' RestoreExcel.
                IsRefreshing = CBool(Owner.RefreshStatus)
                Try
                    ' Moves keyboard focus to the next element. If nothing has focus, the call
                    ' fails and the failure is ignored.
                    CType(Keyboard.FocusedElement, UIElement).MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
                Catch
                End Try

                If Owner.XLApp Is Nothing Then
                    Owner.XLApp = New Excel.Application
                End If

                ' A backup is made only when the target file already exists on disk.
                If File.Exists(Owner.TargetFileName) Then
                    Owner.BackupFile(Owner.TargetFileName, "Measures")
                End If

                TargetWorkbook = Owner.GetTargetExcel(False, "")

                'check if ModelFormatBoolean is created
                Owner.IsChangingRefreshBehavior = True
                ' RefreshStatus is cleared while IsChangingRefreshBehavior is raised.
                ' ChangeModelRefreshBehavior is then applied to the workbook just opened.
                Owner.RefreshStatus = False
                Owner.IsChangingRefreshBehavior = False
                Owner.ChangeModelRefreshBehavior(TargetWorkbook, Nothing)

                Owner.XLApp.DisplayAlerts = False

                ' SaveMeasures reads MeasureList and TargetWorkbook from this session rather than
                ' from the owner.
                SheetNameList = Owner.TargetTables
                MeasureList = Owner.TargetMeasures

            Catch ex As Exception
                ' Any failure is only printed. The steps after it are skipped, so the session may
                ' be only partly filled.
                Debug.Print(ex.Message)
            End Try
        End Sub

        Friend Sub RestoreExcel()
            Try
                Owner.RefreshStatus = IsRefreshing
                Owner.XLApp.ScreenUpdating = True
                Owner.XLApp.EnableEvents = True
                Owner.Activate()
                ' Alerts and visibility are restored only when a workbook was opened. Otherwise
                ' they stay as PrepareExcel set them.
                If Not IsNothing(TargetWorkbook) Then
                    TargetWorkbook.Windows(1).WindowState = XlWindowState.xlMinimized
                    Owner.XLApp.DisplayAlerts = AlertsWereOn
                    Owner.XLApp.Visible = IsCancelled
                    ' Forces collection and finalization so that COM wrappers no longer referenced
                    ' release their Excel objects.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                End If
            Catch ex As Exception
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Applies one table's measure changes to the workbook model held by State.
    ''' </summary>
    Friend NotInheritable Class TableMeasureSaver

        Public TableName As String
        Public State As ExcelSessionState

        ''' <summary>
        ''' Copies only TableName. State must be assigned separately before SaveMeasures is called.
        ''' </summary>
        Public Sub New(other As TableMeasureSaver)
            If other IsNot Nothing Then TableName = other.TableName
        End Sub

        Friend Sub SaveMeasures()
            Try
                Dim filter As New MeasureTableFilter(Nothing)
                ' This cancel check comes before any of the owner's collections are touched.
                If State.Owner.ModelSaveBackgroundWorker.IsBusy AndAlso State.Owner.ModelSaveBackgroundWorker.CancellationPending Then Return
                filter.TableName = TableName

                ' These Where queries are deferred. Each Count or enumeration re-runs them against
                ' State.MeasureList.
                Dim movedMeasures As IEnumerable(Of Measure) = State.MeasureList.Where(AddressOf filter.IsMovedInTable)
                State.Owner.MovedTMeasures.Add(filter.TableName, movedMeasures.ToList())

                Dim tableMeasures As IEnumerable(Of Measure) = State.MeasureList.Where(AddressOf filter.IsInTable)
                ' SkipWhile drops the table's measures up to the first Moved one and keeps the
                ' rest. For example, statuses Unchanged, Unchanged, Moved, Added, Unchanged give
                ' Moved, Added, Unchanged. If nothing is Moved, the result is empty.
                Dim movedAndRest As IEnumerable(Of Measure) = tableMeasures.SkipWhile(Function(mes) Not mes.Status = MeasureActions.Moved)
                State.Owner.MovedAndRestTMeasures.Add(filter.TableName, movedAndRest.ToList())

                Dim addedAndMoved As IEnumerable(Of Measure) = State.MeasureList.Where(AddressOf filter.IsAddedOrMovedInTable)
                State.Owner.AddedAndMovedTMeasures.Add(filter.TableName, addedAndMoved.ToList())

                Dim toDelete As IEnumerable(Of Measure) = State.MeasureList.Where(AddressOf filter.IsDeletedInTable)
                State.Owner.DeletedTMeasures.Add(filter.TableName, toDelete.ToList())

                ' If any measure moved, the delete set is replaced by everything from the first
                ' moved measure to the table's end. Those measures are then re-added in list
                ' order.
                If movedMeasures IsNot Nothing AndAlso movedMeasures.Count > 0 Then toDelete = movedAndRest

                For Each oldMeasure As Measure In toDelete
                    ' Cancellation returns between measures, leaving earlier deletions in place
                    ' and skipping the save below; when measures were moved, this loop and the
                    ' add loop ignore it, so the deleted measures always get their replacements.
                    If State.Owner.ModelSaveBackgroundWorker.IsBusy AndAlso State.Owner.ModelSaveBackgroundWorker.CancellationPending AndAlso movedMeasures.Count = 0 Then Return
                    CB_Module.DoEvents()
                    Try
                        Dim measureName As String = oldMeasure.Name
                        ' A failed lookup or delete is only printed, and the loop goes on to the
                        ' next measure.
                        Dim existing As Object = CObj(State.TargetWorkbook.Model).ModelMeasures(measureName)
                        If Not IsNothing(existing) Then existing.Delete()
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                Next

                Dim toAdd As IEnumerable(Of Measure) = addedAndMoved
                If movedMeasures IsNot Nothing AndAlso movedMeasures.Count > 0 Then
                    ' With moves, the add set is the same run from the first moved measure onward,
                    ' minus measures marked Deleted.
                    toAdd = movedAndRest.Where(Function(m) Not m.Status = MeasureActions.Deleted)
                End If

                For Each newMeasure As Measure In toAdd
                    If State.Owner.ModelSaveBackgroundWorker.IsBusy AndAlso State.Owner.ModelSaveBackgroundWorker.CancellationPending AndAlso movedMeasures.Count = 0 Then Return
                    CB_Module.DoEvents()
                    Try
                        Dim measureName As String = newMeasure.Name
                        ' A measure whose name still exists in the model is skipped and left as it
                        ' is, not replaced.
                        Dim existing As Object = CObj(State.TargetWorkbook.Model).ModelMeasures(measureName)
                        If Not IsNothing(existing) Then
                            Continue For
                        End If
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try

                    Try
                        Dim measureFormat As Object = newMeasure.Format
                        ' With no ready Format object, one is built from FormatInfo.TypeName by
                        ' taking the model's matching format object and copying the stored
                        ' settings. A type name not listed here leaves measureFormat as Nothing.
                        If IsNothing(newMeasure.Format) Then
                            Select Case newMeasure.FormatInfo.TypeName
                                Case "ModelFormatBoolean"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatBoolean
                                Case "ModelFormatGeneral"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatGeneral
                                Case "ModelFormatCurrency"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatCurrency
                                    measureFormat.DecimalPlaces = newMeasure.FormatInfo.DecimalPlaces
                                    measureFormat.UseThousandSeparator = newMeasure.FormatInfo.ThousandSeparator
                                    measureFormat.Symbol = newMeasure.FormatInfo.Symbol
                                Case "ModelFormatDate"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatDate
                                    measureFormat.FormatString = newMeasure.FormatInfo.FormatString
                                Case "ModelFormatDecimalNumber"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatDecimalNumber
                                    measureFormat.DecimalPlaces = newMeasure.FormatInfo.DecimalPlaces
                                    measureFormat.UseThousandSeparator = newMeasure.FormatInfo.ThousandSeparator
                                Case "ModelFormatPercentageNumber"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatPercentageNumber
                                    measureFormat.DecimalPlaces = newMeasure.FormatInfo.DecimalPlaces
                                Case "ModelFormatScientificNumber"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatScientificNumber
                                    measureFormat.DecimalPlaces = newMeasure.FormatInfo.DecimalPlaces
                                    measureFormat.UseThousandSeparator = newMeasure.FormatInfo.ThousandSeparator
                                Case "ModelFormatWholeNumber"
                                    measureFormat = CObj(State.TargetWorkbook.Model).ModelFormatWholeNumber
                                    measureFormat.UseThousandSeparator = newMeasure.FormatInfo.ThousandSeparator
                            End Select
                        End If

                        Try
                            ' The description is passed only when it is non-empty.
                            If String.IsNullOrEmpty(newMeasure.Description) Then
                                CObj(State.TargetWorkbook.Model).ModelMeasures.Add(newMeasure.Name, State.TargetWorkbook.Model.ModelTables(filter.TableName), newMeasure.Formula, measureFormat)
                            Else
                                CObj(State.TargetWorkbook.Model).ModelMeasures.Add(newMeasure.Name, State.TargetWorkbook.Model.ModelTables(filter.TableName), newMeasure.Formula, measureFormat, newMeasure.Description)
                            End If
                        Catch ex As Exception
                            ' If the add fails, it is retried with the general format and no
                            ' description. If that also fails, the outer catch logs the measure
                            ' name and the exception, and the loop goes on.
                            CObj(State.TargetWorkbook.Model).ModelMeasures.Add(newMeasure.Name, State.TargetWorkbook.Model.ModelTables(filter.TableName), newMeasure.Formula, CObj(State.TargetWorkbook.Model).ModelFormatGeneral)
                        End Try

                        ' A format's COM wrapper fetched here is released after each add rather
                        ' than left for the garbage collector.
                        If measureFormat IsNot Nothing AndAlso IsNothing(newMeasure.Format) Then Marshal.ReleaseComObject(measureFormat)
                        ' Clearing the variable keeps the released wrapper from being reused.
                        measureFormat = Nothing
                        CB_Module.DoEvents()
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite("Error adding measure name: " & newMeasure.Name)
                        Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Next

                ' Refresh, the temporary measure and the save happen only when something was
                ' deleted or added. With moves, toDelete here is the moved-and-rest run.
                If (toDelete IsNot Nothing AndAlso toDelete.Count > 0) OrElse (addedAndMoved IsNot Nothing AndAlso addedAndMoved.Count > 0) Then
                    If State.Owner.ModelSaveBackgroundWorker.IsBusy AndAlso State.Owner.ModelSaveBackgroundWorker.CancellationPending Then Return
                    ' RefreshStatus is switched on before the temporary measure is added and the
                    ' workbook saved.
                    State.Owner.RefreshStatus = True
                    Dim constantName As String = "system_constant_true"
                    Try
                        If State.Owner.ModelSaveBackgroundWorker.IsBusy AndAlso State.Owner.ModelSaveBackgroundWorker.CancellationPending Then Return
                        CB_Module.DoEvents()
                        Try
                            ' Any leftover measure with the temporary name is deleted first so the
                            ' Add below does not clash with it.
                            Dim existing As Object = CObj(State.TargetWorkbook.Model).ModelMeasures(constantName)
                            If Not IsNothing(existing) Then existing.Delete()
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try

                        ' A measure with formula "1" is added to this table and deleted straight
                        ' away. If the add fails, the catch still tries the delete.
                        CObj(State.TargetWorkbook.Model).ModelMeasures.Add(constantName, State.TargetWorkbook.Model.ModelTables(filter.TableName), "1", CObj(State.TargetWorkbook.Model).ModelFormatGeneral)

                        Try
                            CObj(State.TargetWorkbook.Model).ModelMeasures(constantName).Delete()
                        Catch
                        End Try
                    Catch ex As Exception
                        Try
                            CObj(State.TargetWorkbook.Model).ModelMeasures(constantName).Delete()
                        Catch
                        End Try
                        Debug.Print(ex.Message)
                    End Try
                    CB_Module.DoEvents()
                    ' The workbook is saved once per table, after all of its deletions and
                    ' additions, and the owner window is then brought back to the front.
                    State.TargetWorkbook.Save()
                    State.Owner.Activate()
                    CB_Module.DoEvents()
                End If

                If State.Owner.ModelSaveBackgroundWorker.IsBusy AndAlso State.Owner.ModelSaveBackgroundWorker.CancellationPending Then Return
            Catch ex As Exception
                ' A failure anywhere in the method is only printed. Changes already made to the
                ' model stay in place.
                Debug.Print(ex.Message)
            End Try
        End Sub

    End Class

End Class
End Namespace
