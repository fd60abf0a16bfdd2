' Page code-behind. One button moves keyboard focus to the command-line box and selects its text.
' The menu item passes its click, together with the page's DataContext, to
' Helper.OnDefinitionMenuItem.
Imports System.Windows
Imports IXRERIA.Logs.Msg

Public Class pgOperationCombinations

    Private Sub btnMainMenu_Click(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)


    End Sub

    Private Sub Page_Loaded(sender As Object, e As RoutedEventArgs)
        Try


        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The box is focused before SelectAll, so the selection shows and typing replaces the whole
    ''' command.
    ''' </summary>
    Private Sub Button_Click_1(sender As Object, e As RoutedEventArgs)
        txtCommandLine.Focus()
        txtCommandLine.SelectAll()
    End Sub

    Private Sub Button_Click_2(sender As Object, e As RoutedEventArgs)


    End Sub

    Private Sub MenuItem_Click(sender As Object, e As RoutedEventArgs)
        Helper.OnDefinitionMenuItem(sender, e, DataContext)
    End Sub

End Class
