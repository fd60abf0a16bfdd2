' Code-behind for a WPF dialog that picks a data source and period set before a query. The
' constructor applies the user's Windows locale to the thread cultures and to the default
' FrameworkElement language before the UI is built. On Loaded, a ViewModel is created later on the
' dispatcher, becomes the DataContext, and restores the last choices. Cancel closes the view
' model's adapter connection, clears bindings and returns False; Query delegates to the view
' model's shared command.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports IXRERIA.Logs.Msg
Partial Public Class frmPeriods
    Sub New()

        Try
            Dim lcid As Integer = GetUserDefaultLCID()
            Dim ulcid = CultureInfo.GetCultureInfo(lcid)
            System.Threading.Thread.CurrentThread.CurrentCulture = ulcid
            System.Threading.Thread.CurrentThread.CurrentUICulture = ulcid
            ' OverrideMetadata works once per type in a process, so a second dialog instance
            ' raises ArgumentException here, which the empty catch absorbs while keeping the
            ' thread cultures set above.
            FrameworkElement.LanguageProperty.OverrideMetadata(GetType(FrameworkElement), New FrameworkPropertyMetadata(System.Windows.Markup.XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.IetfLanguageTag)))


        Catch anex As ArgumentException
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
        InitializeComponent()

    End Sub
    <System.Runtime.InteropServices.DllImport("kernel32.dll")>
    Private Shared Function GetUserDefaultLCID() As Integer
    End Function

    Private Sub TextPeriod0_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As RoutedEventArgs) Handles cmdCancel.Click
        Try
            Dim vm = CType(Me.DataContext, ViewModel)

            If Not IsNothing(vm) Then
                ' The connection is closed before bindings are cleared. Any failure, including
                ' setting DialogResult on a window not shown as a dialog, is swallowed.
                If vm.mdbAdapter.Connection IsNot Nothing Then vm.mdbAdapter.Connection.Close()
                BindingOperations.ClearAllBindings(Me)
                vm = Nothing
            End If
            Me.DialogResult = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs the view model's query, which closes the dialog with DialogResult True when it is done.
    ''' </summary>
    Private Sub cmdQuery_Click(sender As Object, e As RoutedEventArgs) Handles cmdQuery.Click
        ViewModel.RunQueryCommand.Execute(Nothing, Me)
    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        ' The ViewModel is queued to run after Loaded finishes, so controls have no DataContext
        ' until then.
        ' Then the data source and the period set of the last query are chosen again.
        Dispatcher.BeginInvoke(Sub()
                                   Dim vm As New ViewModel(Me)
                                   Me.DataContext = vm
                                   vm.GetLastDataSource()
                                   vm.GetLastPeriodSet()
                               End Sub)


    End Sub

    Private Sub Window_Closing(sender As Object, e As CancelEventArgs)
        BindingOperations.ClearAllBindings(Me)
    End Sub

    Private Sub combo_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)
        Try
            Dim cmb = DirectCast(sender, ComboBox)
            If Not IsNothing(cmb) Then
                ' Copying SelectedItem into Text and calling UpdateSource pushes the choice to the
                ' source at once. A null SelectedItem throws and is swallowed.
                cmb.Text = cmb.SelectedItem.ToString
                Dim x = cmb.GetBindingExpression(Windows.Controls.ComboBox.TextProperty)
                If Not IsNothing(x) Then x.UpdateSource()
            End If

        Catch
        End Try

    End Sub



End Class
