' Dialog that links an Excel application to a view model and keeps a consolidation workbook in
' step with the page chosen in its combo boxes. On load, the window passes its XLApp to the shared
' ViewModel.XLApp and binds a new view model from GetInstanceNonSingleton. Choosing a combo item
' or pressing Enter pushes the combo text to the binding source, and choosing an item also reopens
' the settings workbook on the sheet of that name. The start button runs the flat transform, and
' the refresh button rebuilds the view model but keeps the chosen page. Every handler prints
' errors to the debug output and brings the window back to the front.
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input

Imports Microsoft.Office.Interop


''' <summary>
''' Interaction logic for AssembleForecastBudget
''' </summary>
''' 
Partial Public Class AssembleForecastBudget
    Inherits Window

    ''' <summary>
    ''' Must be set before the window loads, because SetDataContext makes it visible and passes it
    ''' on; when it is Nothing, the view model is built without it.
    ''' </summary>
    Public Property XLApp As Excel.Application = Nothing

    ''' <summary>
    ''' Re-entry guard that is set while combo_SelectionChanged runs, so a selection change raised
    ''' in the meantime only reactivates the window.
    ''' </summary>
    Private isUpdatingComboSource As Object = False
    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
        SetDataContext()

    End Sub
    Private Sub SetDataContext()
        Try
            If Not IsNothing(XLApp) Then
                XLApp.Visible = True
                ViewModel.XLApp = XLApp
            End If

            Dim vm As ViewModel = ViewModel.GetInstanceNonSingleton(XLApp)
            vm.Owner = Me
            Me.DataContext = vm

        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            Activate()
        End Try
    End Sub

    Private Sub Window_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)

    End Sub

    Public Sub ReloadSettingsBook(Optional ByVal sheet As String = Nothing)

        Try
            If Not IsNothing(XLApp) Then XLApp.Interactive = True
            ' The workbook path is the registration work folder plus a fixed file name; any
            ' failure in this method is printed and then ignored.
            Dim StgsTemplate As String = Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, "ExcelConsolodate.xlsX")
            Dim xlWb As Excel.Workbook = GetExcelWorkbook(Me.DataContext, StgsTemplate, False)
            xlWb.Application.DisplayAlerts = False
            If Not String.IsNullOrEmpty(sheet) Then
                xlWb.Sheets(sheet).Activate
                xlWb.Windows(1).WindowState = Excel.XlWindowState.xlMaximized
                xlWb.Activate()
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
            Return


        End Try

    End Sub
    Private Sub Button_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Close()
    End Sub


    Private Sub combo_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        Try
            If isUpdatingComboSource Then
                Activate()
                Exit Sub
            End If
            isUpdatingComboSource = True
            Dim cmb As ComboBox = sender
            If IsNothing(cmb) Then Return
            If IsNothing(cmb.SelectedItem) Then Exit Sub
            ' During SelectionChanged the ComboBox Text has not yet caught up with the new item,
            ' so the text is copied by hand before the binding is pushed.
            cmb.Text = cmb.SelectedItem.ToString
            Dim exp As BindingExpression = cmb.GetBindingExpression(ComboBox.TextProperty)
            If IsNothing(exp) Then Return
            exp.UpdateSource()
        Catch ex As Exception
            Debug.Print(ex.Message)
            Exit Sub
        Finally
            ' Runs on every exit, including the early ones above, so the workbook is reopened on
            ' the sheet named by the combo text and the guard is cleared.
            ReloadSettingsBook(sender.Text)
            Activate()
            isUpdatingComboSource = False
        End Try


    End Sub

    Private Sub Cmb_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            If e.Key = Key.Enter Then
                Try
                    Dim cmb As ComboBox = sender
                    If IsNothing(cmb) Then Return
                    Dim exp As BindingExpression = cmb.GetBindingExpression(ComboBox.TextProperty)
                    If IsNothing(exp) Then Return
                    exp.UpdateSource()
                Catch
                End Try
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)

        Finally
            Activate()
        End Try

    End Sub
    ''' <summary>
    ''' Builds the flat output of the consolidated page's sources and shows it; the outcome is the
    ''' view model's OperationStatus.
    ''' </summary>
    Private Sub btnStartNow_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            CType(Me.DataContext, ViewModel).RunSoonTransformToFlat(True)
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            Activate()
        End Try
    End Sub
    Private Sub Button_Click_1(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Try
            vm = CType(Me.DataContext, ViewModel)
            ' The selected page is saved here because SetDataContext replaces the DataContext with
            ' a new view model, and the saved value is written back afterwards.
            Dim SelPage$ = vm.ConsolodatedPage
            Me.SetDataContext()
            vm = CType(Me.DataContext, ViewModel)
            vm.ConsolodatedPage = SelPage

        Catch ex As Exception
            Debug.Print(ex.Message)
            Me.SetDataContext()
        End Try

    End Sub
End Class
