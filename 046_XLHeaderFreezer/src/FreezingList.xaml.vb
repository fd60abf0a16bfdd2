''' <summary>The window over a new ViewModel; removing a workbook from BookSet marks its row deleted.</summary>
Public Class FreezingList
    Public Sub New()
        InitializeComponent()
        DataContext = New ViewModel With {.Owner = Me}
    End Sub

    Private Sub RemoveBook_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        If Books.SelectedItem IsNot Nothing Then CType(DataContext, ViewModel).BookSet.Remove(CType(Books.SelectedItem, Workbook))
    End Sub
End Class
