''' <summary>
''' The registration dialog that AppRegistration.MelvoTixSecurity opens when the key file names no customer or the
''' key has expired; its own file is not in the first commit. Registering takes the vendor's key file, which
''' can't be had here: the dialog says so and answers False (not registered), so the check stays in force.
''' </summary>
Public Class frmAppReg
    Inherits Form

    Public Function ShowFormNameMode(ByVal CustomerName As String) As Boolean
        Return ShowRegistration("This copy is not registered." & If(CustomerName = "", "", " (" & CustomerName & ")"))
    End Function

    Public Function ShowFormDateMode() As Boolean
        Return ShowRegistration("The registration has expired.")
    End Function

    Private Function ShowRegistration(ByVal message As String) As Boolean
        Text = "Registration"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(360, 110)
        Controls.Add(New Label With {.Text = message & vbCrLf & "Ask the vendor for a new key file.", .Dock = DockStyle.Top, .Height = 60})
        Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Location = New Point(270, 75)}
        Controls.Add(btnClose)
        CancelButton = btnClose
        ShowDialog()
        Return False
    End Function
End Class
