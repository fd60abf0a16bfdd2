' Controls the refresh behaviour of Excel pivot caches that are bound to the workbook's data
' model, and handles this window's ribbon, list, combo box and expander events.
' ChangeModelRefreshBehavior, GetTargetRefreshStatus, RefreshPT and RefreshConnections act on a
' passed workbook, or on the one returned by GetTargetExcel(False, "") when none is given. When
' that fallback workbook is modified, it is saved with XLApp alerts and visibility switched off,
' and both are restored afterwards. The expander handlers share rowMainLastHeight,
' rowAdditionalLastHeight and isSplitChanged to remember row heights across collapse and expand.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Windows.Media
Imports IXRERIA.Logs.Msg
Imports Microsoft.Office.Interop

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Guards InitializeComponent so the XAML is loaded at most once per instance.
    ''' </summary>
    Private _contentLoaded As Boolean

#Region "autorefresh"
    ''' <summary>
    ''' Sets EnableRefresh on every data-model pivot cache to _status, or to RefreshStatus.Value
    ''' when _status is omitted, and turns off upgrade-on-refresh and retention of missing items.
    ''' </summary>
    Public Sub ChangeModelRefreshBehavior(Optional wbTarget As Excel.Workbook = Nothing, Optional _status As Boolean? = Nothing)
        Dim _DisplayAlerts As Boolean
        Dim _Visible As Boolean
        Dim addedWb As Boolean
        Dim status As Boolean?
        Dim _Captured As Boolean
        ' Reentrancy guard: a nested call made while one is running returns at once, and the
        ' Finally block clears the flag again.
        If IsChangingRefreshBehavior Then Exit Sub
        Try
            IsChangingRefreshBehavior = True
            If IsNothing(_status) Then status = RefreshStatus.Value Else status = _status
            If IsNothing(wbTarget) Then
                addedWb = True
                wbTarget = GetTargetExcel(False, "")
            Else
                addedWb = False
            End If
            ' Errors on any single cache are swallowed, so one failing cache does not stop the
            ' rest from being updated.
            For Each pvc As Excel.PivotCache In wbTarget.PivotCaches()
                Try
                    If Not (pvc.WorkbookConnection Is Nothing) And (pvc.WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL) Then
                        pvc.EnableRefresh = status.Value
                        pvc.UpgradeOnRefresh = False
                        pvc.MissingItemsLimit = Excel.XlPivotTableMissingItems.xlMissingItemsNone
                    End If
                Catch
                End Try
            Next
            ' Only a workbook fetched here is saved; a workbook passed in by the caller is left
            ' for the caller to save.
            If addedWb Then
                wbTarget.Windows.Item(1).Visible = True
                _DisplayAlerts = XLApp.DisplayAlerts
                _Visible = XLApp.Visible
                ' Marks that the original DisplayAlerts and Visible values were read, so the
                ' Finally block never overwrites them with unset defaults.
                _Captured = True
                XLApp.DisplayAlerts = False
                XLApp.Visible = False
                wbTarget.Save()
                wbTarget.Windows.Item(1).WindowState = Excel.XlWindowState.xlMinimized
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                IsChangingRefreshBehavior = False
                If Not IsNothing(wbTarget) AndAlso addedWb Then
                    wbTarget.Windows.Item(1).WindowState = Excel.XlWindowState.xlMinimized
                    If _Captured Then
                        XLApp.DisplayAlerts = _DisplayAlerts
                        XLApp.Visible = _Visible
                    End If
                    ' Forces a collection and waits for finalizers, so COM wrappers that are no
                    ' longer referenced can be released.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                End If
                ' Returns focus to this window after Excel windows were shown or minimized.
                Activate()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Infers the current state from the first pivot table's ManualUpdate (negated), else from the
    ''' first pivot cache's EnableRefresh, else from whether calculation is automatic. For example,
    ''' a workbook with no pivot tables whose first cache has EnableRefresh False returns False. If
    ''' any step throws, the result is Nothing.
    ''' </summary>
    Public Function GetTargetRefreshStatus(Optional wbTarget As Excel.Workbook = Nothing) As Boolean?
        Dim res As Boolean?
        Try
            If IsNothing(wbTarget) Then wbTarget = GetTargetExcel(False, "")
            For Each element In wbTarget.PivotTables
                res = Not (element.ManualUpdate)
                GoTo normexit
            Next
            For Each element In wbTarget.PivotCaches
                res = element.EnableRefresh
                GoTo normexit
            Next
            res = XLApp.Calculation = Excel.XlCalculation.xlCalculationAutomatic
        Catch ex As Exception
        End Try
normexit:
        GetTargetRefreshStatus = res
    End Function
#End Region

#Region "connections"
    ''' <summary>
    ''' Refreshes each data-model pivot cache, temporarily forcing EnableRefresh on so that caches
    ''' switched off by ChangeModelRefreshBehavior still update.
    ''' </summary>
    Sub RefreshPT(Optional wbTarget As Excel.Workbook = Nothing)
        Dim _DisplayAlerts As Boolean
        Dim _Visible As Boolean
        Dim arr As List(Of Integer) = New List(Of Integer)
        Dim _Enable As Boolean
        Dim addedWb As Boolean = False
        Dim _Captured As Boolean
        Try
            If IsNothing(wbTarget) Then
                wbTarget = GetTargetExcel(False, "")
                addedWb = True
            End If
            For Each element As Excel.PivotCache In wbTarget.PivotCaches()
                ' Set only once the previous EnableRefresh has been read, so the Finally block
                ' restores that value and never writes a stale one from an earlier cache.
                Dim _Touched As Boolean = False
                Try
                    If Not (element.WorkbookConnection Is Nothing) And (element.WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL) Then
                        _Enable = element.EnableRefresh
                        _Touched = True
                        element.EnableRefresh = True
                        Debug.Print("Enable refresh " & element.EnableRefresh)
                        MsgLogBox.LogWrite("Enable refresh " & element.EnableRefresh)
                        element.Refresh()
                    End If
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                Finally
                    If _Touched Then element.EnableRefresh = _Enable
                End Try
            Next
            If addedWb Then
                wbTarget.Windows.Item(1).Visible = True
                _DisplayAlerts = XLApp.DisplayAlerts
                _Visible = XLApp.Visible
                _Captured = True
                XLApp.DisplayAlerts = False
                XLApp.Visible = False
                wbTarget.Save()
                wbTarget.Windows.Item(1).WindowState = Excel.XlWindowState.xlMinimized
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            ' Restores application settings only if they were captured before being changed.
            If _Captured Then
                XLApp.DisplayAlerts = _DisplayAlerts
                XLApp.Visible = _Visible
            End If
        End Try
    End Sub

    Private Sub CmbSheets_KeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        Try
            If e.Key = System.Windows.Input.Key.Enter Then
                SelectedSheet = cmbSheets.Text
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the workbook's whole data model rather than individual pivot caches; failures are
    ''' logged.
    ''' </summary>
    Sub RefreshConnections(Optional wbTarget As Excel.Workbook = Nothing)
        Try
            If IsNothing(wbTarget) Then wbTarget = GetTargetExcel(False, "")
            wbTarget.Model.Refresh()
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#End Region

#Region "browsewb"
    ''' <summary>
    ''' Untyped property, set to True by Wb_Navigated when navigation completes.
    ''' </summary>
    Public Property IsDocComplete

    Private Sub Wb_Navigated(sender As Object, e As System.Windows.Navigation.NavigationEventArgs)
        IsDocComplete = True
    End Sub

    ''' <summary>
    ''' Selects all text in the combo box's editable part, so the next keystrokes replace the sheet
    ''' name instead of appending to it.
    ''' </summary>
    Private Sub CmbSheets_PreviewMouseDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Dim tb As TextBox
        tb = cmbSheets.Template.FindName("PART_EditableTextBox", cmbSheets)
        If Not IsNothing(tb) Then tb.SelectAll()
        cmbSheets.Focus()
    End Sub

    ''' <summary>
    ''' Cancels only the first busy worker in this order, so one click stops one list operation.
    ''' </summary>
    Private Sub BtnCancelList_Click(sender As Object, e As RoutedEventArgs)
        Try
            If FormatAllSheetsBackgroundWorker.IsBusy Then
                FormatAllSheetsBackgroundWorker.CancelAsync()
            ElseIf ListSaveBackgroundWorker.IsBusy Then
                ListSaveBackgroundWorker.CancelAsync()
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same priority rule: the model save worker first, then the target worker, then the
    ''' additional-models worker.
    ''' </summary>
    Private Sub BtnCancelModel_Click(sender As Object, e As RoutedEventArgs)
        Try
            If ModelSaveBackgroundWorker.IsBusy Then
                ModelSaveBackgroundWorker.CancelAsync()
            ElseIf TargetBackgroundWorker.IsBusy Then
                TargetBackgroundWorker.CancelAsync()
            ElseIf AdditionalModelsSaveBackgroundWorker.IsBusy Then
                AdditionalModelsSaveBackgroundWorker.CancelAsync()
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Private Sub BtnRefreshPT_Click(sender As Object, e As RoutedEventArgs)
        RefreshPT()
    End Sub

    Private Sub BtnRefreshConnections_Click(sender As Object, e As RoutedEventArgs)
        RefreshConnections()
    End Sub

    Private Sub Lst_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Depth-first search of the visual tree that returns the first element whose exact type is
    ''' ScrollViewer, so derived types are not matched. It returns Nothing when no such element is
    ''' found.
    ''' </summary>
    Public Shared Function GetScrollViewer(o As DependencyObject) As DependencyObject
        If o.GetType() Is GetType(ScrollViewer) Then Return o
        For i As Integer = 0 To VisualTreeHelper.GetChildrenCount(o) - 1
            Dim child = VisualTreeHelper.GetChild(o, i)
            Dim result = GetScrollViewer(child)
            If IsNothing(result) Then
                Continue For
            Else
                Return result
            End If
        Next
        Return Nothing
    End Function

    Private Sub RbMain_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles rbMain.SelectionChanged

    End Sub

    Private Sub RibbonButton_Click_1(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub BtnCloseTarget_Click(sender As Object, e As RoutedEventArgs)
        TargetFileName = ""
    End Sub

    ''' <summary>
    ''' Clearing the source also clears the chosen sheet, since a sheet name only has meaning within
    ''' its source file.
    ''' </summary>
    Private Sub BtnCloseSource_Click(sender As Object, e As RoutedEventArgs)
        SourceFileName = ""
        SelectedSheet = ""
    End Sub

    ''' <summary>
    ''' Reloads the source each time the window becomes visible, so reopening it shows current data.
    ''' </summary>
    Private Sub Window_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        Try
            If Visibility = Visibility.Visible Then
                RefreshSource()
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the text to its binding source on Enter without waiting for the binding's normal
    ''' update trigger. Errors, such as a sender that has no Text binding, are ignored.
    ''' </summary>
    Private Sub txt_PreviewKeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        Try
            If e.Key = System.Windows.Input.Key.Enter Then
                Dim tb As TextBox
                tb = sender
                tb.GetBindingExpression(TextBox.TextProperty).UpdateSource()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+A marks every item as chosen. An item that is not a Measure makes the cast throw, and
    ''' the error is only printed to the debug output.
    ''' </summary>
    Private Sub lst_KeyUp(sender As Object, e As System.Windows.Input.KeyEventArgs)
        Dim lst As ListView
        Try
            lst = sender
            If Not (IsNothing(lst)) Then
                If e.Key = System.Windows.Input.Key.A Then
                    If (Keyboard.Modifiers And ModifierKeys.Control) > 0 Then
                        For Each element As Measure In lst.Items
                            element.IsChoosen = True
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
#End Region

#Region "expander"
    ''' <summary>
    ''' Reapplies the main row height that Expander_PreviewMouseLeftButtonDown stored while the
    ''' expander was still expanded.
    ''' </summary>
    Private Sub Expander_Collapsed(sender As Object, e As RoutedEventArgs)
        rowMain.Height = rowMainLastHeight
    End Sub
    Private Sub Expander_Expanded(sender As Object, e As RoutedEventArgs)
        rowAdditional.Height = rowAdditionalLastHeight
    End Sub

    ''' <summary>
    ''' Runs before the toggle, so it stores the height of the row that the matching Collapsed or
    ''' Expanded handler later reapplies. A preceding splitter drag skips the store once, so heights
    ''' set through the splitter are not saved here.
    ''' </summary>
    Private Sub Expander_PreviewMouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs)
        If isSplitChanged Then
            isSplitChanged = False
        Else
            If Expander.IsExpanded Then rowMainLastHeight = rowMain.Height Else rowAdditionalLastHeight = rowAdditional.Height
        End If
    End Sub
    Private Sub GridSplitter_PreviewMouseDown(sender As Object, e As Input.MouseButtonEventArgs)
        isSplitChanged = True
    End Sub
    Private Sub Window_SizeChanged(sender As Object, e As SizeChangedEventArgs)
    End Sub
#End Region

    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        Dim resourceLocater As System.Uri = New System.Uri("/ComToolsMeasureExtension.18;component/selectmeasureswindow.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub

End Class
End Namespace
