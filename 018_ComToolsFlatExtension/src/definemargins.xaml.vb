' Window that binds a view model to the given Excel application and blocks user input in Excel
' while it is open. On load it clears the shared ViewModel.Instance before asking GetInstance for
' a view model, and on closing it turns Excel interaction back on.
Imports System.ComponentModel
Imports System.Windows
Imports Microsoft.Office.Interop

Public Class DefineMargins
    Inherits Window


    Public Property XLApp As Excel.Application = Nothing
    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            ViewModel.XLApp = Me.XLApp
            ViewModel.Instance = Nothing
            Dim vm As ViewModel = ViewModel.GetInstance(XLApp, Me, False)
            vm.Owner = Me
            Me.DataContext = vm

            Me.XLApp.Interactive = False


        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            Activate()
        End Try

    End Sub

    Private Sub Window_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        Try
            Me.XLApp.Interactive = True

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub


    Private Sub Button_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Close()
    End Sub
End Class
