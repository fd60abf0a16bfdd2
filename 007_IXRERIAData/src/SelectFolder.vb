Imports IXRERIA.Melvotix
''' <summary>
''' Asks for the work folder after a database was chosen (written from frmSQLServersLogin's call).
''' WorkFolders(0) is the folder picked, or the current WorkPath when the user cancels.
''' </summary>
Public Class SelectFolder
    Public ReadOnly WorkFolders() As String

    Public Sub New()
        Using d As New FolderBrowserDialog With {.SelectedPath = Registration.WorkPath, .ShowNewFolderButton = True}
            If d.ShowDialog() = DialogResult.OK Then WorkFolders = {d.SelectedPath} Else WorkFolders = {Registration.WorkPath}
        End Using
    End Sub
End Class
