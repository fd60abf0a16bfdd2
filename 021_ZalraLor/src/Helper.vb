Imports System.Windows
Imports System.Windows.Controls

''' <summary>
''' Handlers that the pages share.
''' </summary>
Public Module Helper
    ''' <summary>
    ''' A click on a menu item of a page's trees: runs the view model's ShowDefinitionCommand for the item the
    ''' menu item stands on (its DataContext).
    ''' </summary>
    Public Sub OnDefinitionMenuItem(sender As Object, e As RoutedEventArgs, dataContext As Object)
        Dim vm = TryCast(dataContext, ViewModel)
        Dim menuItem = TryCast(sender, MenuItem)
        If vm Is Nothing OrElse menuItem Is Nothing Then Return
        If vm.ShowDefinitionCommand.CanExecute(menuItem.DataContext, menuItem) Then
            vm.ShowDefinitionCommand.Execute(menuItem.DataContext, menuItem)
        End If
    End Sub
End Module
