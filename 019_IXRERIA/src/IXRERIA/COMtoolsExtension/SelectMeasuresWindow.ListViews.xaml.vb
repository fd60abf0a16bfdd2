' Backs the measure-selection window, where DAX measures are copied between a source list and the
' data model of an Excel workbook opened through COM interop. Measures move by drag and drop, by
' context menu and by the Delete key, and the copy routines skip any duplicate with the same
' description. The target list is narrowed to the selected target table by a view filter, and each
' target entry carries a status of Added, Deleted or Unchanged. FillTables loads tables and
' measures from the workbook model while a background worker reports progress, and closing the
' window releases the COM references it holds.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs.Msg
Imports Microsoft.Office.Interop.Excel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
  Inherits System.Windows.Window

#Region "ListView Drag&Drop"
#End Region

#Region "RefreshBehavior"
  ''' <summary>
  ''' Shared property-changed callback, so the window instance comes from d; it re-applies the model
  ''' refresh behaviour and then brings the window back to the front, since Excel may have taken
  ''' focus.
  ''' </summary>
  Private Shared Sub OnRefreshStatusChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
    Try
      Dim win = CType(d, SelectMeasuresWindow)
      win.ChangeModelRefreshBehavior(Nothing, Nothing)
      win.Activate()
    Catch ex As Exception
      Debug.Print(ex.Message)
    End Try

  End Sub

  Public Property IsChangingRefreshBehavior As Object

#End Region

#Region "Properties"
  ''' <summary>
  ''' Returns the workbook named by fileName, falling back to TargetFileName when fileName is empty.
  ''' A workbook already open in XLApp is reused; otherwise the file is opened only if it exists on
  ''' disk. Any failure is logged and Nothing is returned.
  ''' </summary>
  Public Function GetTargetExcel(Optional isReadOnly As Boolean = True, Optional fileName As String = "") As Workbook
    Dim targetWb As Workbook = Nothing
    Try
      If String.IsNullOrEmpty(fileName) Then
        fileName = TargetFileName
      End If
      ' One shared Excel instance is created lazily and kept for later calls.
      If XLApp Is Nothing Then
        XLApp = New Microsoft.Office.Interop.Excel.Application
      End If

      ' Workbooks are matched on their full path, so the same file name in another folder does not
      ' match.
      Dim wbCandidate As Workbook = (From b As Workbook In XLApp.Workbooks Where b.FullName = fileName).FirstOrDefault
      If wbCandidate Is Nothing Then
        If System.IO.File.Exists(fileName) Then
          Try
            targetWb = XLApp.Workbooks.Open(fileName, , isReadOnly) 'Open excel in readonly mode
          Catch 'Workbook is already open in excel
            ' The first open may fail when the file is locked by another Excel process; a
            ' read-only open is then tried, and if that fails too the error is swallowed.
            Try
              targetWb = XLApp.Workbooks.Open(fileName, , True)
            Catch
            End Try
          End Try
        End If

      Else
        ' A workbook that is already open read-only is switched to read-write only when the caller
        ' asks for write access.
        If isReadOnly = False AndAlso wbCandidate.ReadOnly Then
          CType(wbCandidate, _Workbook).ChangeFileAccess(XlFileAccess.xlReadWrite)
        End If

        targetWb = wbCandidate
      End If
      targetWb.Windows(1).WindowState = XlWindowState.xlNormal
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
    Finally
      ' Runs even on failure so that focus returns to this window after Excel has been touched.
      Activate()
    End Try
    Return targetWb
  End Function
#End Region

#Region "Sort/Filter ListViews"

  ''' <summary>
  ''' Copies measures into the target table: all checked source measures or, if none is checked, the
  ''' selected source item. A measure is skipped when the target table already holds one with the
  ''' same description.
  ''' </summary>
  Public Sub DoCopy2Model()
    Try
      rbMain.SelectedIndex = 2
      Dim choosenMeasures As List(Of Measure) = SourceMeasures.Where(Function(m) m.IsChoosen).ToList

      If choosenMeasures.FirstOrDefault Is Nothing Then
        Dim srcMeasure As Measure = CType(lstSource.SelectedItem, Measure)
        If TargetMeasures.Where(Function(m) m.Table = SelectedTargetTable AndAlso m.Description = srcMeasure.Description).FirstOrDefault Is Nothing Then
          ' A clone is added, so the source entry stays unchanged; the copy is assigned to the
          ' current target table and marked Added so it can later be removed again through the
          ' context menu.
          Dim newMeasure As Measure = srcMeasure.Clone
          newMeasure.Table = SelectedTargetTable
          newMeasure.Status = MeasureActions.Added
          TargetMeasures.Add(newMeasure)
        End If

      Else

        For idx As Integer = 0 To choosenMeasures.Count - 1

          If TargetMeasures.Where(Function(m) m.Table = SelectedTargetTable AndAlso m.Description = choosenMeasures(idx).Description).FirstOrDefault Is Nothing Then
            Dim newMeasure As Measure = choosenMeasures(idx).Clone
            newMeasure.Table = SelectedTargetTable
            newMeasure.Status = MeasureActions.Added
            TargetMeasures.Add(newMeasure)
          End If
        Next

      End If
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Copies target measures back to the source list: the checked measures of the current target
  ''' table or, if none is checked, the selected target item. A copy whose description already
  ''' exists among the table-less source entries is skipped.
  ''' </summary>
  Public Sub DoCopy2List()
    Try
      rbMain.SelectedIndex = 1

      Dim currentTargetItems = TargetMeasures.Where(Function(m) m.Table = SelectedTargetTable AndAlso m.IsChoosen = True).ToList

      If currentTargetItems.FirstOrDefault Is Nothing Then
        Dim newSrcMeasure As Measure = CType(lstTarget.SelectedItem, Measure)
        If SourceMeasures.Where(Function(m) m.Description = newSrcMeasure.Description AndAlso m.Table = "").FirstOrDefault Is Nothing Then
          Dim srcTargetMeasure As Measure = newSrcMeasure.Clone
          ' Source-list copies carry no table, which is also what the duplicate check above
          ' compares against.
          srcTargetMeasure.Table = ""
          SourceMeasures.Add(srcTargetMeasure)
        End If
      Else
        For Each newSrcMeasure As Measure In currentTargetItems
          If SourceMeasures.Where(Function(m) m.Description = newSrcMeasure.Description AndAlso m.Table = "").FirstOrDefault Is Nothing Then
            Dim srcTargetMeasure As Measure = newSrcMeasure.Clone
            srcTargetMeasure.Table = ""
            SourceMeasures.Add(srcTargetMeasure)
          End If
        Next
      End If
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Fills tables and measures from the workbook's data model and returns True on success. Progress
  ''' is the share of handled items: with 4 tables and 6 measures, total is 10, so after the third
  ''' table 30 is reported.
  ''' </summary>
  Public Function FillTables(wb As Workbook, tables As ObservableCollection(Of String), measures As ObservableCollection(Of Measure)) As Boolean
    Dim OK As Boolean = False
    Dim Model As Microsoft.Office.Interop.Excel.Model = Nothing

    Dim total As Integer = 0
    Dim counter As Integer = 0
    Try
      ' Every change to the bound collections and every window call goes through the Dispatcher,
      ' because ReportProgress shows this runs on a background worker thread.
      Me.Dispatcher.Invoke(Sub() Activate())
      If IsNothing(wb.Model) Then Return False
      Me.Dispatcher.Invoke(Sub() Model = wb.Model)

      ' ModelMeasures is reached through late binding on CObj(Model).
      total = Model.ModelTables.Count + CObj(Model).ModelMeasures.Count

      Me.Dispatcher.Invoke(Sub() tables.Clear())
      For Each mt As Microsoft.Office.Interop.Excel.ModelTable In Model.ModelTables
        Me.Dispatcher.Invoke(Sub() tables.Add(mt.SourceName))

        counter += 1
        TargetBackgroundWorker.ReportProgress(counter * 100 / total)
      Next
      Me.Dispatcher.Invoke(Sub() measures.Clear())

      ' A measure that fails to convert is skipped without advancing the counter, so progress may
      ' end below 100.
      For Each Md In CObj(Model).ModelMeasures
        Try
          Me.Dispatcher.Invoke(Sub() measures.Add(New Measure(CType(Md, Microsoft.Office.Interop.Excel.ModelMeasure))))
          counter += 1
          TargetBackgroundWorker.ReportProgress(counter * 100 / total)
        Catch
        End Try
      Next

      OK = True

    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
    Finally
      Try
        ' The model's COM reference is released even on failure, and errors in this cleanup are
        ' ignored.
        Marshal.ReleaseComObject(Model)
        Me.Dispatcher.Invoke(Sub() Activate())
      Catch
      End Try
    End Try

    Return OK
  End Function

  ''' <summary>
  ''' On close, the COM Format objects of every measure are released and settings are saved.
  ''' GC.Collect and WaitForPendingFinalizers run twice so that remaining runtime-callable wrappers
  ''' are finalized and the Excel process can let go of them. Excel is restored if it was left
  ''' minimized.
  ''' </summary>
  Private Sub Window_Closing(sender As Object, e As CancelEventArgs)
    Try
      System.Windows.Forms.MessageBoxManager.Unregister()
      For Each srcMeasure As Measure In SourceMeasures
        Try
          Marshal.FinalReleaseComObject(srcMeasure.Format)
        Catch
        End Try
      Next
      For Each targetMeasure As Measure In TargetMeasures
        Try
          Marshal.FinalReleaseComObject(targetMeasure.Format)
        Catch
        End Try
      Next
      My.Settings.Save()
      GC.Collect()
      GC.WaitForPendingFinalizers()
      GC.Collect()
      GC.WaitForPendingFinalizers()
      If XLApp.WindowState = XlWindowState.xlMinimized Then XLApp.WindowState = XlWindowState.xlNormal
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Accepts only measures whose table equals the selected target table, ignoring case. Exceptions
  ''' are swallowed, leaving Accepted as it was.
  ''' </summary>
  Private Sub TargetMeasures_Filter(sender As Object, e As FilterEventArgs)
    Try
      Dim filterMeasure As Measure = CType(e.Item, Measure)
      If filterMeasure.Table.ToLower = SelectedTargetTable.ToLower Then
        e.Accepted = True
      Else
        e.Accepted = False
      End If
    Catch

    End Try
  End Sub

#Region "ListView Drag&Drop"

  ''' <summary>
  ''' Starts a drag once the left button moves beyond the system drag threshold from startPoint.
  ''' Moves that begin on scrollbar parts (RepeatButton, Thumb) are ignored, so scrolling never
  ''' starts a drag.
  ''' </summary>
  Private Sub LstSource_PreviewMouseMove(sender As Object, e As MouseEventArgs)
    If e.OriginalSource.ToString.ToLower.Contains("repeatbutton") OrElse e.OriginalSource.ToString.ToLower.Contains("thumb") Then Return
    Dim OKToCopy = CanExportXML("source")

    If OKToCopy Then
      Dim mousePos As Vector = CType(startPoint, System.Windows.Point) - e.GetPosition(Nothing)
      Dim hasSelectedItem As Boolean = lstSource.SelectedItem IsNot Nothing

      If (hasSelectedItem Or SourceMeasures.Where(Function(m) m.IsChoosen).FirstOrDefault IsNot Nothing) AndAlso
        (e.LeftButton = MouseButtonState.Pressed AndAlso (Math.Abs(mousePos.X) > SystemParameters.MinimumHorizontalDragDistance Or Math.Abs(mousePos.Y) > SystemParameters.MinimumVerticalDragDistance)) Then
        ' The whole SourceMeasures collection is the payload; drop handlers compare its reference
        ' to tell which list the drag came from.
        Dim dataObj As New DataObject("MeasuresData", SourceMeasures)
        DragDrop.DoDragDrop(lstSource, dataObj, DragDropEffects.Move)
      End If

    End If
  End Sub

  Private Sub LstTarget_DragEnter(sender As Object, ByVal e As System.Windows.DragEventArgs) Handles lstTarget.DragEnter
    If Not e.Data.GetDataPresent("MeasuresData") Then
      e.Effects = DragDropEffects.None
    Else
      e.Effects = DragDropEffects.Copy
    End If
  End Sub

  Private Sub LstSource_Drop(sender As Object, ByVal e As System.Windows.DragEventArgs) Handles lstSource.Drop
    ' A drop of the list's own collection is ignored, so dragging within the source list copies
    ' nothing.
    If e.Data.GetData("MeasuresData") Is SourceMeasures Then Return
    DoCopy2List()
  End Sub

  Private Sub LstTarget_Drop(sender As Object, ByVal e As System.Windows.DragEventArgs) Handles lstTarget.Drop
    If e.Data.GetData("MeasuresData") Is TargetMeasures Then Return
    DoCopy2Model()
  End Sub

#End Region

  ''' <summary>
  ''' Records the press position for the drag threshold. A press on an item that is already selected
  ''' is marked handled, so the selection survives and a multi-item drag can start.
  ''' </summary>
  Private Sub LstSource_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles lstSource.PreviewMouseLeftButtonDown
    startPoint = e.GetPosition(Nothing)

    ' Only the direct visual parent is checked; ListViewItem derives from ListBoxItem, so list
    ' view rows pass this test.
    If TypeOf VisualTreeHelper.GetParent(CType(e.OriginalSource, UIElement)) Is ListBoxItem Then
      Dim comboBoxItem As ListBoxItem = VisualTreeHelper.GetParent(CType(e.OriginalSource, UIElement))
      If comboBoxItem.IsSelected Then
        e.Handled = True
      End If
    End If
  End Sub

  Private Sub LstTarget_PreviewKeyUp(sender As Object, e As KeyEventArgs) Handles lstTarget.PreviewKeyUp
    If e.Key = Key.Delete Then DoDeleteTarget()
  End Sub

  ''' <summary>
  ''' Mirror of the source handler: the TargetMeasures collection becomes the drag payload, so a
  ''' drop back onto the target list is ignored.
  ''' </summary>
  Private Sub LstTarget_PreviewMouseMove(sender As Object, e As MouseEventArgs)
    If e.OriginalSource.ToString.ToLower.Contains("repeatbutton") OrElse e.OriginalSource.ToString.ToLower.Contains("thumb") Then Return

    Dim OKToCopy = CanExportXML("target")

    If OKToCopy Then
      Dim mousePos As Vector = CType(startPoint, System.Windows.Point) - e.GetPosition(Nothing)
      Dim hasSelectedItem As Boolean = lstTarget.SelectedItem IsNot Nothing

      If (hasSelectedItem Or TargetMeasures.Where(Function(m) m.IsChoosen).FirstOrDefault IsNot Nothing) AndAlso
        (e.LeftButton = MouseButtonState.Pressed AndAlso (Math.Abs(mousePos.X) > SystemParameters.MinimumHorizontalDragDistance Or Math.Abs(mousePos.Y) > SystemParameters.MinimumVerticalDragDistance)) Then
        Dim dataObj As New DataObject("MeasuresData", TargetMeasures)
        DragDrop.DoDragDrop(lstTarget, dataObj, DragDropEffects.Move)
      End If

    End If
  End Sub

  Private Sub LstSource_DragEnter(sender As Object, ByVal e As System.Windows.DragEventArgs)
    If Not e.Data.GetDataPresent("MeasuresData") Then
      e.Effects = DragDropEffects.None
    Else
      e.Effects = DragDropEffects.Copy
    End If
  End Sub

  ''' <summary>
  ''' Same selection-preserving behaviour as the source list's mouse-down handler.
  ''' </summary>
  Private Sub LstTarget_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
    startPoint = e.GetPosition(Nothing)

    If TypeOf VisualTreeHelper.GetParent(CType(e.OriginalSource, UIElement)) Is ListBoxItem Then
      Dim comboBoxItem As ListBoxItem = VisualTreeHelper.GetParent(CType(e.OriginalSource, UIElement))
      If comboBoxItem.IsSelected Then
        e.Handled = True
      End If
    End If
  End Sub

#End Region

#Region "ContextMenus"
  Private Sub LstSource_PreviewKeyUp(sender As Object, e As KeyEventArgs)
    If e.Key = Key.Delete Then DoDeleteSource()
  End Sub

  ''' <summary>
  ''' Shows how many target measures are currently marked Deleted.
  ''' </summary>
  Private Sub BtnDebug_Click(sender As Object, e As RoutedEventArgs)
    Dim debugText As String = "Deleted: " & TargetMeasures.Where(Function(m) m.Status = MeasureActions.Deleted).Count.ToString

    MessageBox.Show(debugText)
  End Sub

  ''' <summary>
  ''' ContextMenu of the ListView TargetMeasures.
  ''' If a Measure is addes via drag&drop you can remove this measure from the list.
  ''' If a Measure is deleted (marked) you can undo the deletion.
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  Private Sub MenuItem_Click(sender As Object, e As RoutedEventArgs)
    ' The measure is taken from the DataContext of the row that opened the menu. Deleted becomes
    ' Unchanged and Unchanged becomes Deleted; an Added measure is taken out of the list entirely,
    ' because it does not yet exist in the model.
    Try
      Dim menuItem As System.Windows.Controls.MenuItem = CType(e.Source, System.Windows.Controls.MenuItem)
      Dim contextMenu As ContextMenu = CType(menuItem.Parent, ContextMenu)
      Dim listViewItem As ListViewItem = CType(contextMenu.PlacementTarget, ListViewItem)
      Dim currentMeasure As Measure = CType(listViewItem.DataContext, Measure)

      If currentMeasure.Status = MeasureActions.Deleted Then
        currentMeasure.Status = MeasureActions.Unchanged
      ElseIf currentMeasure.Status = MeasureActions.Unchanged Then
        currentMeasure.Status = MeasureActions.Deleted
      ElseIf currentMeasure.Status = MeasureActions.Added Then
        TargetMeasures.Remove(currentMeasure)
      End If

    Catch ex As Exception
      Debug.Print(ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' If showing the dialog with this window as owner fails, a second attempt is made without an
  ''' owner, and both errors are logged.
  ''' </summary>
  Private Sub Settings_Click(sender As Object, e As RoutedEventArgs)
    Dim st As Settings
    Try
      st = New Settings
      st.Owner = Me
      st.ShowDialog()
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
      Try
        st = New Settings
        st.ShowDialog()
      Catch ex2 As Exception
        MsgLogBox.LogWrite(ex2)
      End Try
    End Try
  End Sub

  ''' <summary>
  ''' Same fallback as Settings_Click: a retry without an owner if the owned dialog fails.
  ''' </summary>
  Private Sub About_Click(sender As Object, e As RoutedEventArgs)
    Dim ab As About
    Try
      ab = New About
      ab.Owner = Me
      ab.ShowDialog()
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
      Try
        ab = New About
        ab.ShowDialog()
      Catch ex2 As Exception
        MsgLogBox.LogWrite(ex2)
      End Try
    End Try

  End Sub

#End Region

#Region "Ribbon"
  ''' <summary>
  ''' Copies the selected item into Text and pushes the Text binding to its source right away
  ''' instead of waiting for the binding's own update trigger.
  ''' </summary>
  Private Sub CmbSheets_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
    Try
      Dim cmb As ComboBox = CType(sender, ComboBox)
      If Not IsNothing(cmb) Then
        cmb.Text = cmb.SelectedItem.ToString
        Dim exp As BindingExpression = cmb.GetBindingExpression(ComboBox.TextProperty)
        If Not IsNothing(exp) Then exp.UpdateSource()
      End If
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Shows the currently selected sheet name.
  ''' </summary>
  Private Sub RibbonButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
    MessageBox.Show(SelectedSheet)
  End Sub

#End Region

End Class
End Namespace
