' Writes one table's measure changes back into the data model of an additional workbook, and
' defines small holder classes used for matching and filling lists. SaveTableMeasures takes four
' per-table measure lists from the window and deletes measures. It then re-adds measures with a
' rebuilt format. Last, it adds and removes a throwaway measure before reactivating the window.
' Cancellation of AdditionalModelsSaveBackgroundWorker is checked between steps, but only while
' that worker is busy. The other classes hold one or a few fields that their constructors copy
' from another instance, and they compare names through Measure.Name.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports IXRERIA.COMtoolsExtension.CB_Module
Imports IXRERIA.Logs.Msg
Imports System.Data
Imports System.Runtime.InteropServices.Marshal
Imports Excel = Microsoft.Office.Interop.Excel

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

#Region "Additional Models Values Save"

    Partial Friend NotInheritable Class AdditionalFileSheetState

        ''' <summary>
        ''' Serves as the key into the window's per-model measure lists and as the ModelTables name
        ''' that new measures are attached to, so it must equal the table's name in the target
        ''' model.
        ''' </summary>
        Public FilePath As String
        Public Context As AdditionalFileState

        Friend Sub SaveTableMeasures()

            Try

                ' Cancellation counts only while the worker is busy; a call made outside the
                ' worker always runs to the end.
                If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.IsBusy Then
                    If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.CancellationPending Then Exit Sub
                End If

                Dim modelId As String = FilePath

                ' All four lists are looked up with the same key, so they describe the same table.
                Dim MovedMeasures As List(Of Measure) = Context.Session.Window.MovedTMeasures(modelId)
                Dim AddedAndMovedMeasures As List(Of Measure) = Context.Session.Window.MovedAndRestTMeasures(modelId)
                Dim AddedAndMovedTMeasuresFinal As List(Of Measure) = Context.Session.Window.AddedAndMovedTMeasures(modelId)
                Dim DeletedMeasures As List(Of Measure) = Context.Session.Window.DeletedTMeasures(modelId)

                ' When anything was moved, the delete list becomes the whole moved-and-rest list.
                ' For example, with 1 moved measure and 5 in MovedAndRestTMeasures, all 5 are
                ' deleted and then re-added below in that list's order.
                If MovedMeasures IsNot Nothing AndAlso MovedMeasures.Count > 0 Then
                    DeletedMeasures = AddedAndMovedMeasures
                End If

                'Delete selected deselected elements from model
                For Each tm In DeletedMeasures

                    ' With moves present, a pending cancel is ignored here so the table is not
                    ' left half rebuilt.
                    If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.IsBusy Then
                        If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.CancellationPending AndAlso (MovedMeasures Is Nothing OrElse MovedMeasures.Count = 0) Then Exit Sub
                    End If

                    DoEvents()
                    Try
                        Dim modelMeasureId As String = tm.Name
                        ' A lookup that throws for an absent name is caught below, so a measure
                        ' missing from the model is skipped and the loop continues.
                        Dim TargetMeasure = Context.Session.Workbook.Model.ModelMeasures(modelMeasureId)
                        If Not IsNothing(TargetMeasure) Then
                            TargetMeasure.Delete()
                        End If
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                Next

                'Add elements from source model
                Dim AddedAndMovedTMeasures As List(Of Measure) = AddedAndMovedTMeasuresFinal
                If MovedMeasures IsNot Nothing AndAlso MovedMeasures.Count > 0 Then
                    ' Entries marked Deleted are removed from the model by the loop above but are
                    ' left out of the re-add, so they stay gone.
                    AddedAndMovedTMeasures = AddedAndMovedMeasures.Where(Function(m) m.Status <> MeasureActions.Deleted).ToList
                End If

                ' When measures were moved, this loop and the delete loop ignore cancellation so the
                ' deleted measures always get their replacements.
                For Each tm In AddedAndMovedTMeasures

                    If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.IsBusy Then
                        If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.CancellationPending AndAlso (MovedMeasures Is Nothing OrElse MovedMeasures.Count = 0) Then Exit Sub
                    End If

                    DoEvents()
                    Try

                        Try
                            Dim modelMeasureId As String = tm.Name
                            ' A measure whose name already exists is skipped, so running the save
                            ' twice does not add duplicates; if the lookup throws, the measure is
                            ' treated as absent and added.
                            Dim TargetMeasure = Context.Session.Workbook.Model.ModelMeasures(modelMeasureId)
                            If Not IsNothing(TargetMeasure) Then
                                Continue For
                            End If
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try

                        Dim formatObj As Object = tm.Format
                        ' Without a live format object, one is taken from the target model by
                        ' FormatInfo.TypeName and filled from the saved settings; a type name not
                        ' listed here leaves formatObj as Nothing.
                        If IsNothing(tm.Format) Then
                            Select Case tm.FormatInfo.TypeName

                                Case "ModelFormatBoolean"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatBoolean

                                Case "ModelFormatGeneral"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatGeneral

                                Case "ModelFormatCurrency"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatCurrency
                                    ' formatObj is typed Object, so these property sets are
                                    ' resolved by name at run time against the chosen format type.
                                    formatObj.DecimalPlaces = tm.FormatInfo.DecimalPlaces
                                    formatObj.UseThousandSeparator = tm.FormatInfo.ThousandSeparator
                                    formatObj.Symbol = tm.FormatInfo.Symbol

                                Case "ModelFormatDate"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatDate
                                    formatObj.FormatString = tm.FormatInfo.FormatString

                                Case "ModelFormatDecimalNumber"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatDecimalNumber
                                    formatObj.DecimalPlaces = tm.FormatInfo.DecimalPlaces
                                    formatObj.UseThousandSeparator = tm.FormatInfo.ThousandSeparator

                                Case "ModelFormatPercentageNumber"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatPercentageNumber
                                    formatObj.DecimalPlaces = tm.FormatInfo.DecimalPlaces

                                Case "ModelFormatScientificNumber"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatScientificNumber
                                    formatObj.DecimalPlaces = tm.FormatInfo.DecimalPlaces
                                    formatObj.UseThousandSeparator = tm.FormatInfo.ThousandSeparator

                                Case "ModelFormatWholeNumber"
                                    formatObj = Context.Session.Workbook.Model.ModelFormatWholeNumber
                                    formatObj.UseThousandSeparator = tm.FormatInfo.ThousandSeparator

                            End Select
                        End If

                        Try
                            ' The description argument is passed only when there is text to pass.
                            If String.IsNullOrEmpty(tm.Description) Then
                                Context.Session.Workbook.Model.ModelMeasures.Add(tm.Name, Context.Session.Workbook.Model.ModelTables(modelId), tm.Formula, formatObj)
                            Else
                                Context.Session.Workbook.Model.ModelMeasures.Add(tm.Name, Context.Session.Workbook.Model.ModelTables(modelId), tm.Formula, formatObj, tm.Description)
                            End If

                        Catch ex As Exception
                            ' On failure, the add is retried once with the general format and no
                            ' description; if the retry also throws, the outer catch logs the
                            ' measure name and moves on to the next one.
                            Context.Session.Workbook.Model.ModelMeasures.Add(tm.Name, Context.Session.Workbook.Model.ModelTables(modelId), tm.Formula, Context.Session.Workbook.Model.ModelFormatGeneral)
                        End Try

                        ' A format reference fetched here is released after each measure so none
                        ' are held across the loop.
                        If formatObj IsNot Nothing AndAlso IsNothing(tm.Format) Then ReleaseComObject(formatObj)
                        formatObj = Nothing
                        DoEvents()
                    Catch ex As Exception
                        MsgLogBox.LogWrite("Error adding measure name: " & tm.Name)
                        MsgLogBox.LogWrite(ex)
                    End Try
                Next

                ' The refresh step runs only when something was deleted or the final add list is
                ' non-empty; after a move, DeletedMeasures holds the moved-and-rest list and
                ' counts here.
                If (DeletedMeasures IsNot Nothing AndAlso DeletedMeasures.Count > 0) OrElse (AddedAndMovedTMeasuresFinal IsNot Nothing AndAlso AddedAndMovedTMeasuresFinal.Count > 0) Then

                    If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.IsBusy Then
                        If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.CancellationPending Then Exit Sub
                    End If

                    ' Refresh behaviour is changed before the throwaway measure below is added and
                    ' removed on the same table.
                    Context.Session.Window.ChangeModelRefreshBehavior(Context.Session.Workbook, True)

                    ' Name of a throwaway measure with formula "1". A copy left over from an
                    ' earlier run is removed first so the add does not clash, then the new one is
                    ' deleted straight after being added.
                    Dim refreshNameId As String = "system_constant_true"
                    Try

                        If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.IsBusy Then
                            If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.CancellationPending Then Exit Sub
                        End If

                        DoEvents()

                        Try
                            Dim TargetMeasure2 = Context.Session.Workbook.Model.ModelMeasures(refreshNameId)
                            If Not IsNothing(TargetMeasure2) Then
                                TargetMeasure2.Delete()
                            End If
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try

                        ' If this add or anything after it throws, the catch below still tries to
                        ' delete the throwaway measure so it is not left in the model.
                        Context.Session.Workbook.Model.ModelMeasures.Add(refreshNameId, Context.Session.Workbook.Model.ModelTables(modelId), "1", Context.Session.Workbook.Model.ModelFormatGeneral)

                        Try
                            Dim TargetMeasure3 = Context.Session.Workbook.Model.ModelMeasures(refreshNameId)
                            TargetMeasure3.Delete()
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                        Try
                            Dim TargetMeasure4 = Context.Session.Workbook.Model.ModelMeasures(refreshNameId)
                            TargetMeasure4.Delete()
                        Catch

                        End Try

                        Debug.Print(ex.Message)
                    End Try

                    DoEvents()

                    ' Brings this window to the front once the workbook edits are done.
                    Context.Session.Window.Activate()

                    DoEvents()

                End If

                If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.IsBusy Then
                    If Context.Session.Window.AdditionalModelsSaveBackgroundWorker.CancellationPending Then Exit Sub
                End If

            Catch ex As Exception
                ' Every exception is printed and logged here, never rethrown, so callers cannot
                ' tell whether the save fully succeeded.
                Debug.Print(ex.Message)
                MsgLogBox.LogWrite(ex)
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' Matches an open workbook whose Name equals the file-name part of FileName; for example,
    ''' FileName "C:\data\Sales.xlsx" matches a workbook named "Sales.xlsx".
    ''' </summary>
    Friend NotInheritable Class WorkbookLookupContext

        Public FileName As String

        Public Sub New()
        End Sub

        Friend Function MatchesWorkbook(w As Excel.Workbook) As Boolean
            Return w.Name = IO.Path.GetFileName(FileName)
        End Function

    End Class

    ''' <summary>
    ''' Predicate that compares a candidate measure's name with Measure; Measure must be set before
    ''' MatchesName is called.
    ''' </summary>
    Friend NotInheritable Class MeasureNameMatcher

        Public Measure As Measure

        Public Sub New(other As MeasureNameMatcher)
            If other IsNot Nothing Then Measure = other.Measure
        End Sub

        Friend Function MatchesName(tm As Measure) As Boolean
            Return tm.Name = Measure.Name
        End Function

    End Class

    Friend NotInheritable Class CopyModelContext

        ''' <summary>
        ''' Shared by reference with the instance it was copied from, not cloned.
        ''' </summary>
        Public Measures As List(Of Measure)

        Public Sub New(other As CopyModelContext)
            If other IsNot Nothing Then Measures = other.Measures
        End Sub

    End Class

    ''' <summary>
    ''' The constructor copies only Index, so Holder must be assigned before MatchesNameAtIndex.
    ''' Index must be within Holder.Measures, or the list indexer throws.
    ''' </summary>
    Friend NotInheritable Class IndexedCopyContext

        Public Index As Integer
        Public Holder As CopyModelContext

        Public Sub New(other As IndexedCopyContext)
            If other IsNot Nothing Then Index = other.Index
        End Sub

        Friend Function MatchesNameAtIndex(tm As Measure) As Boolean
            Return tm.Name = Holder.Measures(Index).Name
        End Function

    End Class

    ''' <summary>
    ''' Compares a candidate's name with TargetMeasure, which must be set before MatchesTargetName
    ''' is called.
    ''' </summary>
    Friend NotInheritable Class TargetCopyContext

        Public TargetMeasure As Measure

        Public Sub New(other As TargetCopyContext)
            If other IsNot Nothing Then TargetMeasure = other.TargetMeasure
        End Sub

        Friend Function MatchesTargetName(tm As Measure) As Boolean
            Return tm.Name = TargetMeasure.Name
        End Function

    End Class

    ''' <summary>
    ''' Compares a candidate's name with ComparedMeasure, which must be set before
    ''' MatchesComparedName is called.
    ''' </summary>
    Friend NotInheritable Class ComparedMeasureMatcher

        Public ComparedMeasure As Measure

        Public Sub New(other As ComparedMeasureMatcher)
            If other IsNot Nothing Then ComparedMeasure = other.ComparedMeasure
        End Sub

        Friend Function MatchesComparedName(tm As Measure) As Boolean
            Return tm.Name = ComparedMeasure.Name
        End Function

    End Class

    ''' <summary>
    ''' Bundles the model, source workbook and the two bound collections used when filling tables;
    ''' the constructor copies everything except Window, which must be set separately before any
    ''' ModelTableContext uses it.
    ''' </summary>
    Friend NotInheritable Class FillTablesContext

        Public ActiveModel As Excel.Model
        Public SourceWorkbook As Excel.Workbook
        ''' <summary>
        ''' The collections are copied by reference, so clearing them through one context clears
        ''' them for every context sharing them.
        ''' </summary>
        Public TableNames As ObservableCollection(Of String)
        Public MeasureItems As ObservableCollection(Of Measure)
        Public Window As SelectMeasuresWindow

        Public Sub New(other As FillTablesContext)
            If other IsNot Nothing Then
                ActiveModel = other.ActiveModel
                SourceWorkbook = other.SourceWorkbook
                TableNames = other.TableNames
                MeasureItems = other.MeasureItems
            End If
        End Sub

        ''' <summary>
        ''' SourceWorkbook must be set first; ActiveModel then refers to that workbook's data model.
        ''' </summary>
        Friend Sub LoadModel()
            ActiveModel = SourceWorkbook.Model
        End Sub

        Friend Sub ClearTableNames()
            TableNames.Clear()
        End Sub

        Friend Sub ClearMeasureItems()
            MeasureItems.Clear()
        End Sub

    End Class

    Friend NotInheritable Class ModelTableContext

        Public Table As Excel.ModelTable
        Public State As FillTablesContext

        ''' <summary>
        ''' The constructor copies only Table, so State must be assigned before AddTableName is
        ''' called.
        ''' </summary>
        Public Sub New(other As ModelTableContext)
            If other IsNot Nothing Then Table = other.Table
        End Sub

        Friend Sub AddTableName()
            ' Stops adding once the target worker has a pending cancel, but only while it is busy.
            If State.Window.TargetBackgroundWorker.IsBusy Then
                If State.Window.TargetBackgroundWorker.CancellationPending Then Exit Sub
            End If
            State.TableNames.Add(Table.Name)
        End Sub

    End Class

    Partial Friend NotInheritable Class ExcelMeasureImporter

        Public SourceObject As Object
        Public Context As FillTablesContext

        ''' <summary>
        ''' The constructor copies only SourceObject; Context must be assigned separately.
        ''' </summary>
        Public Sub New(other As ExcelMeasureImporter)
            If other IsNot Nothing Then SourceObject = other.SourceObject
        End Sub

    End Class

#End Region

End Class
End Namespace
