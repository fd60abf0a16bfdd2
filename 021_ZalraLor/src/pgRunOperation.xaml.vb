' Page code-behind whose only work is passing menu-item clicks, with the page's DataContext, to
' Helper.OnDefinitionMenuItem.
Imports System.Windows
Imports System.Windows.Media.Animation

Public Class pgRunOperation


    Private Sub Page_Loaded(sender As Object, e As RoutedEventArgs)
    End Sub

    Private Sub MenuItem_Click(sender As Object, e As RoutedEventArgs)
        Helper.OnDefinitionMenuItem(sender, e, DataContext)

    End Sub

End Class
