' Backs the window's commands: each Execute method hands off to a worker routine, and each
' CanExecute predicate enables it from window state such as the selected sheet, target table, file
' names and whether any measure is marked chosen. The copy and delete predicates scan
' SourceMeasures or TargetMeasures for an IsChoosen flag, so these commands follow the checkbox
' state. The nested classes hold state captured for predicates and background steps. Matchers
' compare an Excel workbook's Name with the file-name part of a stored path. Context objects carry
' the workbook, sheet names and owning window between the steps of sheet formatting and target
' loading, and each step returns early when its background worker is busy and cancellation is
' pending.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits Window

    Private Sub AddSourceMeasure(sm As Measure)
        SourceMeasures.Add(sm)
    End Sub

#Region "Команды"


#Region "Добавление"

    Private Sub ExecuteCopyToModel(parameter As Object)
        DoCopy2Model()
    End Sub

    Private Function CanExecuteCopyToModel(parameter As Object) As Boolean
        Return HasChosenSourceForModel()
    End Function

    ''' <summary>
    ''' Copying into the model needs a concrete target table and at least one chosen source measure.
    ''' An empty table name or the AllMeasuresVirtualTable entry disables the command.
    ''' </summary>
    Private Function HasChosenSourceForModel() As Boolean
        Return Not String.IsNullOrEmpty(SelectedTargetTable) _
                AndAlso SelectedTargetTable <> AllMeasuresVirtualTable _
            AndAlso Not IsNothing(SourceMeasures.FirstOrDefault(Function(m) m.IsChoosen))

    End Function

    Private Sub ExecuteCopyToList(parameter As Object)
        DoCopy2List()
    End Sub

    Private Function CanExecuteCopyToList(parameter As Object) As Boolean
        Return HasSelectedSheetAndChosenTarget()
    End Function

    ''' <summary>
    ''' Copying to a list needs a selected sheet and at least one chosen target measure. Source
    ''' measures are not consulted here.
    ''' </summary>
    Private Function HasSelectedSheetAndChosenTarget() As Boolean
        Return Not String.IsNullOrEmpty(SelectedSheet) _
        AndAlso Not IsNothing(TargetMeasures.FirstOrDefault(Function(m) m.IsChoosen))
    End Function


#End Region

#Region "Удаление"

    Private Sub ExecuteDeleteSource(parameter As Object)
        DoDeleteSource()
    End Sub

    Private Function CanExecuteDeleteSource(parameter As Object) As Boolean
        Return HasChosenSourceMeasures()
    End Function

    ''' <summary>
    ''' FirstOrDefault yields Nothing when no measure is chosen or the collection is empty. So the
    ''' result is True as soon as any one source measure has IsChoosen set.
    ''' </summary>
    Private Function HasChosenSourceMeasures() As Boolean
        Return Not IsNothing(SourceMeasures.Where(Function(m) m.IsChoosen).FirstOrDefault)
    End Function

    Private Sub ExecuteDeleteTarget(parameter As Object)
        DoDeleteTarget()
    End Sub

    Private Function CanExecuteDeleteTarget(parameter As Object) As Boolean
        Return HasChosenTargetMeasures()
    End Function

    Private Function HasChosenTargetMeasures() As Boolean
        Return Not IsNothing(Me.TargetMeasures.Where(Function(m) m.IsChoosen).FirstOrDefault)
    End Function

#End Region


    ''' <summary>
    ''' The command parameter is converted with CStr before it reaches FileSearchDialog, so the
    ''' binding must supply something convertible to a string.
    ''' </summary>
    Private Sub ShowFileSearch(parameter As Object)
        FileSearchDialog(CStr(parameter))
    End Sub

    Private Sub ShowAdditionalFilesSearch(parameter As Object)
        AdditionalFilesSearchDialog()
    End Sub

    ''' <summary>
    ''' SaveAdditionalModelsAsync is called without Await, so the command handler returns before any
    ''' asynchronous work it starts has finished.
    ''' </summary>
    Private Sub ExecuteSaveAdditionalModels(parameter As Object)
        SaveAdditionalModelsAsync()
    End Sub

    ''' <summary>
    ''' CBool converts whatever CanApplyAdditionalModelFiles returns into the Boolean that
    ''' CanExecute requires.
    ''' </summary>
    Private Function CanApplyAdditionalModels(parameter As Object) As Boolean
        Return CBool(CanApplyAdditionalModelFiles())
    End Function

    Private Sub ExecuteRemoveAdditionalModels(parameter As Object)
        RemoveAdditionalModelFiles()
    End Sub

#Region "Delete files"

    Private Sub ExecuteDeleteFile(parameter As Object)
        DeleteFile(CStr(parameter))
    End Sub

    ''' <summary>
    ''' Adapts the object command parameter to the string argument that CanDeleteFile expects.
    ''' </summary>
    Private Function CanDeleteFile2(parameter As Object) As Boolean
        Return CanDeleteFile(CStr(parameter))
    End Function

    Private Sub ExecuteDeleteSheet(parameter As Object)
        DeleteSheet()
    End Sub

    Private Function CanDeleteSheet(parameter As Object) As Boolean
        Return HasSelectedSheet()
    End Function

    Private Function HasSelectedSheet() As Boolean
        Return Not String.IsNullOrEmpty(SelectedSheet)
    End Function


#End Region

#Region "Refresh"
    Private Sub ExecuteRefreshSourceAndTarget(parameter As Object)
        RefreshSourceAndTarget()
    End Sub

    Private Sub ExecuteRefreshSource(parameter As Object)
        RefreshSource()
    End Sub

    Private Function CanRefreshSource(parameter As Object) As Boolean
        Return HasSourceFileName()
    End Function

    ''' <summary>
    ''' Refreshing the source is offered only once a source file name is set. The target refresh
    ''' below uses the same test on TargetFileName.
    ''' </summary>
    Private Function HasSourceFileName() As Boolean
        Return Not String.IsNullOrEmpty(SourceFileName)
    End Function

    Private Sub ExecuteRefreshTarget(parameter As Object)
        RefreshTarget()
    End Sub

    Private Function CanRefreshTarget(parameter As Object) As Boolean
        Return HasTargetFileName()
    End Function

    Private Function HasTargetFileName() As Boolean
        Return Not String.IsNullOrEmpty(TargetFileName)
    End Function

#End Region

#Region "Save"
    ''' <summary>
    ''' SaveListAsync is started without Await, like the other asynchronous command handlers in this
    ''' file.
    ''' </summary>
    Private Sub ExecuteSaveList(parameter As Object)
        SaveListAsync()
    End Sub

    Private Function CanExecuteExportExcelList(parameter As Object) As Boolean
        Return CBool(CanExportExcelList())
    End Function

    Private Sub ExecuteSaveModel(parameter As Object)
        SaveModelAsync()
    End Sub

    Private Function CanSaveSpreadsheet(parameter As Object) As Boolean
        Return CanSaveMeasuresSpreadshit()
    End Function

    ''' <summary>
    ''' Saving the model, refreshing the target and formatting all sheets all use the same rule:
    ''' TargetFileName must be non-empty. Each has its own helper with an identical body.
    ''' </summary>
    Private Function CanSaveModel(parameter As Object) As Boolean
        Return HasTargetFileNameForSave()
    End Function

    Private Function HasTargetFileNameForSave() As Boolean
        Return Not String.IsNullOrEmpty(TargetFileName)
    End Function

#End Region

    Private Sub ExecuteToggleRefresh(parameter As Object)
        ToggleRefreshStatus()
    End Sub

    Private Sub ToggleRefreshStatus()
        RefreshStatus = Not RefreshStatus
    End Sub

    Private Function CanFormatAllSheets(parameter As Object) As Boolean
        Return HasTargetFileNameForFormat()
    End Function

    Private Function HasTargetFileNameForFormat() As Boolean
        Return Not String.IsNullOrEmpty(TargetFileName)
    End Function

    Private Sub ExecuteFormatAllSheets(parameter As Object)
        FormatAllSheetsAsync()
    End Sub

    ''' <summary>
    ''' Uses the same test as the export-list command, so both commands are enabled and disabled
    ''' together.
    ''' </summary>
    Private Function CanExecuteFormatSheets(parameter As Object) As Boolean
        Return CBool(CanExportExcelList())
    End Function

#End Region

    ''' <summary>
    ''' Plain string equality. A measure qualifies only when its Table exactly matches the selected
    ''' target table name.
    ''' </summary>
    Private Function MatchesSelectedTargetTable(m As Measure) As Boolean
        Return m.Table = SelectedTargetTable
    End Function

    ''' <summary>
    ''' Shared methods that serve as predicates and selectors over Measure values.
    ''' IsNotDeletedSource and IsNotDeletedTarget test the same condition.
    ''' </summary>
    Friend NotInheritable Class DelegateCache

        Friend Shared Function GetSortIndex(m As Measure) As Integer
            Return m.SortIndex
        End Function

        Friend Shared Sub ToggleChosen(m As Measure)
            m.IsChoosen = Not m.IsChoosen
        End Sub

        ''' <summary>
        ''' Filters out Nothing entries. The other predicates here dereference their argument and
        ''' would throw on Nothing.
        ''' </summary>
        Friend Shared Function IsNotNull(m As Measure) As Boolean
            Return Not IsNothing(m)
        End Function

        Friend Shared Function IsNotMoved(mes As Measure) As Boolean
            Return Not mes.Status = MeasureActions.Moved
        End Function

        Friend Shared Function IsNotDeletedSource(m As Measure) As Boolean
            Return Not m.Status = MeasureActions.Deleted
        End Function

        Friend Shared Function IsNotDeletedTarget(m As Measure) As Boolean
            Return Not m.Status = MeasureActions.Deleted
        End Function
    End Class

    ''' <summary>
    ''' OldValue of the change arguments holds the previous path. For example, an old value of
    ''' C:\data\a.xlsx matches an open workbook named a.xlsx.
    ''' </summary>
    Friend NotInheritable Class SourceWorkbookMatcher
        Public ChangedArgs As DependencyPropertyChangedEventArgs

        Friend Function MatchesSourceWorkbook(w As Excel.Workbook) As Boolean
            Return w.Name = Path.GetFileName(CStr(ChangedArgs.OldValue))
        End Function
    End Class

    Friend NotInheritable Class SheetFormatContext
        Public DisplayAlertsWereOn As Boolean
        Public SourceWorkbook As Excel.Workbook
        Public SheetNames As List(Of String)
        Public Owner As SelectMeasuresWindow

        ''' <summary>
        ''' Copies the alert flag, workbook and list reference, but not Owner. Owner must be
        ''' assigned before LoadSheetNames or ShowAndSaveWorkbook runs, and the copy shares the same
        ''' SheetNames list instance.
        ''' </summary>
        Public Sub New(other As SheetFormatContext)
            If other IsNot Nothing Then
                DisplayAlertsWereOn = other.DisplayAlertsWereOn
                SourceWorkbook = other.SourceWorkbook
                SheetNames = other.SheetNames
            End If
        End Sub

        ''' <summary>
        ''' Records the DisplayAlerts setting before turning alerts off, so it can be restored
        ''' later. It then makes Excel visible, opens the source workbook and appends every
        ''' worksheet name. SheetNames must already be non-null, and it is appended to, not cleared.
        ''' </summary>
        Friend Sub LoadSheetNames()
            If Owner.FormatAllSheetsBackgroundWorker.IsBusy AndAlso Owner.FormatAllSheetsBackgroundWorker.CancellationPending Then Return
            DisplayAlertsWereOn = Owner.XLApp.DisplayAlerts
            Owner.XLApp.Visible = True
            Owner.XLApp.DisplayAlerts = False
            SourceWorkbook = Owner.GetSourceExcel(False)
            For Each sheet As Excel.Worksheet In SourceWorkbook.Worksheets
                SheetNames.Add(sheet.Name)
            Next
        End Sub

        ''' <summary>
        ''' Windows(1) is the first window in Excel's 1-based collection. That window is made
        ''' visible before the save, because the workbook may have been opened hidden.
        ''' </summary>
        Friend Sub ShowAndSaveWorkbook()
            If Owner.FormatAllSheetsBackgroundWorker.IsBusy AndAlso Owner.FormatAllSheetsBackgroundWorker.CancellationPending Then Return
            SourceWorkbook.Windows(1).Visible = True
            SourceWorkbook.Save()
        End Sub
    End Class

    Friend NotInheritable Class SheetActivator
        Public SheetName As String
        Public Context As SheetFormatContext

        ''' <summary>
        ''' Copies only SheetName. Context must be set separately before ActivateSheet, since every
        ''' line there goes through it.
        ''' </summary>
        Public Sub New(other As SheetActivator)
            If other IsNot Nothing Then SheetName = other.SheetName
        End Sub

        ''' <summary>
        ''' Activates the named sheet, makes pbList visible, and then runs FormatDAX over the whole
        ''' source workbook rather than just that sheet. Sheet names are looked up by string, so the
        ''' name must still exist in the workbook.
        ''' </summary>
        Friend Sub ActivateSheet()
            If Context.Owner.FormatAllSheetsBackgroundWorker.IsBusy AndAlso Context.Owner.FormatAllSheetsBackgroundWorker.CancellationPending Then Return
            Context.SourceWorkbook.Worksheets(SheetName).Activate()
            Context.Owner.pbList.Visibility = Visibility.Visible
            Context.Owner.FormatDAX(Context.SourceWorkbook)
        End Sub
    End Class

    Friend NotInheritable Class TargetLoadContext
        Public TargetWorkbook As Excel.Workbook
        Public Owner As SelectMeasuresWindow

        ''' <summary>
        ''' Opens the target workbook and reads its refresh status into RefreshStatus.
        ''' IsChangingRefreshBehavior is True only while that value, read from the workbook, is
        ''' being assigned.
        ''' </summary>
        Friend Sub LoadTargetWorkbook()
            If Owner.TargetBackgroundWorker.IsBusy AndAlso Owner.TargetBackgroundWorker.CancellationPending Then Return
            TargetWorkbook = Owner.GetTargetExcel(False, "")
            Owner.IsChangingRefreshBehavior = True
            Owner.RefreshStatus = Owner.GetTargetRefreshStatus(Nothing)
            Owner.IsChangingRefreshBehavior = False
        End Sub
    End Class

    Friend NotInheritable Class SourceChangeContext
        Public ChangeArgs As DependencyPropertyChangedEventArgs

        ''' <summary>
        ''' Has the same test as SourceWorkbookMatcher: the workbook Name against the file name of
        ''' the previous path held in OldValue.
        ''' </summary>
        Friend Function MatchesTargetWorkbook(w As Excel.Workbook) As Boolean
            Return w.Name = Path.GetFileName(CStr(ChangeArgs.OldValue))
        End Function
    End Class

    Friend NotInheritable Class MoveDownContext
        Public SelectedMeasure As Measure

        Public Sub New(other As MoveDownContext)
            If other IsNot Nothing Then SelectedMeasure = other.SelectedMeasure
        End Sub

        ''' <summary>
        ''' Excludes the measure being moved, by Equals. Each x must be non-null, or the call
        ''' throws.
        ''' </summary>
        Friend Function IsNotSameMeasure(x As Measure) As Boolean
            Return Not x.Equals(SelectedMeasure)
        End Function
    End Class

    Friend NotInheritable Class MoveUpContext
        Public OtherMeasure As Measure

        Public Sub New(other As MoveUpContext)
            If other IsNot Nothing Then OtherMeasure = other.OtherMeasure
        End Sub

        ''' <summary>
        ''' Excludes OtherMeasure from a sequence, by the same Equals test used for moving down.
        ''' </summary>
        Friend Function IsNotSameTargetMeasure(x As Measure) As Boolean
            Return Not x.Equals(OtherMeasure)
        End Function
    End Class

    Friend NotInheritable Class FileNameMatcher
        Public FileName As String

        ''' <summary>
        ''' Compares only the file-name part of FileName, so two workbooks with the same name in
        ''' different folders both match.
        ''' </summary>
        Friend Function MatchesFileName(w As Excel.Workbook) As Boolean
            Return w.Name = Path.GetFileName(FileName)
        End Function
    End Class

    Partial Friend NotInheritable Class ExcelSessionState
        Public AlertsWereOn As Boolean
        Public IsCancelled As Boolean
        Public IsRefreshing As Boolean
        Public TargetWorkbook As Excel.Workbook
        Public SheetNameList As ObservableCollection(Of String)
        Public MeasureList As ObservableCollection(Of Measure)
        Public Owner As SelectMeasuresWindow

        ''' <summary>
        ''' Copies every field except Owner. The two collections are shared by reference, so adding
        ''' to them in the copy also changes the original.
        ''' </summary>
        Public Sub New(other As ExcelSessionState)
            If other IsNot Nothing Then
                AlertsWereOn = other.AlertsWereOn
                IsCancelled = other.IsCancelled
                IsRefreshing = other.IsRefreshing
                TargetWorkbook = other.TargetWorkbook
                SheetNameList = other.SheetNameList
                MeasureList = other.MeasureList
            End If
        End Sub
    End Class

End Class
End Namespace
