''' <summary>
''' Shows the margin fields of the flat plan; OK writes them as margins in Excel's active sheet.
''' </summary>
Public Class SelectMargins
    Inherits Window

    Public Property XLApp As Excel.Application = Nothing

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ViewModel.XLApp = Me.XLApp
        Me.DataContext = ViewModel.GetInstance(XLApp, Me, False)
        Me.XLApp.Interactive = False
    End Sub

    Private Sub Window_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Me.XLApp.Interactive = True
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        CType(Me.DataContext, ViewModel).CreateMargin()
        Me.Close()
    End Sub
End Class
