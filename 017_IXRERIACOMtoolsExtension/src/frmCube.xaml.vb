Imports System.Windows

''' <summary>
''' Chooses the cube data file (the CSV that the cube export wrote). ShowDialog is True when the user
''' confirms a file; SourceFile holds its path.
''' </summary>
Public Class frmCube

    Public Shared ReadOnly SourceFileProperty As DependencyProperty =
        DependencyProperty.Register("SourceFile", GetType(String), GetType(frmCube))

    Public Property SourceFile As String
        Get
            Return CType(GetValue(SourceFileProperty), String)
        End Get
        Set(value As String)
            SetValue(SourceFileProperty, value)
        End Set
    End Property

    Private Sub cmdBrowse_Click(sender As Object, e As RoutedEventArgs)
        Dim fOpen As New Microsoft.Win32.OpenFileDialog With {.CheckFileExists = True, .Filter = "CSV|*.csv", .InitialDirectory = WorkPath}
        If fOpen.ShowDialog(Me) Then SourceFile = fOpen.FileName
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As RoutedEventArgs)
        If Not String.IsNullOrEmpty(SourceFile) Then DialogResult = True
    End Sub

End Class
