' The Advanced dialog of ch_frmConnection: the provider pair and the password of the cube connection.
Public Class frmAdvanced
    Inherits Form
    ''' <summary>
    ''' Both text boxes are public fields, so the caller fills them before ShowDialog and reads them
    ''' afterwards. The form keeps no other copy of the provider or the password.
    ''' </summary>
    Public txtProvider As New TextBox With {.Location = New Point(90, 12), .Width = 200}
    Public TxtPassword As New TextBox With {.Location = New Point(90, 40), .Width = 200, .UseSystemPasswordChar = True}

    Public Sub New()
        Text = ModLang.TXT("Advanced")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(300, 105)
        ' Because DialogResult is set on these buttons, a click closes the dialog with that result
        ' without any Click handler.
        Dim ok As New Button With {.Text = ModLang.TXT("OK"), .DialogResult = DialogResult.OK, .Location = New Point(130, 72)}
        Dim cancel As New Button With {.Text = ModLang.TXT("Cancel"), .DialogResult = DialogResult.Cancel, .Location = New Point(215, 72)}
        Controls.AddRange({New Label With {.Text = ModLang.TXT("Provider"), .Location = New Point(8, 15), .AutoSize = True}, txtProvider,
                           New Label With {.Text = ModLang.TXT("Password"), .Location = New Point(8, 43), .AutoSize = True}, TxtPassword, ok, cancel})
        ' Enter and Esc press the same two buttons, so the keyboard gives the same OK or Cancel
        ' result as a click.
        AcceptButton = ok : CancelButton = cancel
    End Sub
End Class
