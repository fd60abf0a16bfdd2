' frmSelectName, used by FrmWizzard here and 006's FrmUINamesWizzard and frmFunctionWizzard: a dialog that asks for a new name through teldenoInputBox and
' returns it in strText with DialogResult OK.
Public Class frmSelectName
    Inherits IXRERIA.UI.Forms.frmGradient

    Public strText As String
    Private WithEvents InputBox1 As New teldenoInputBox With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal prompt As String)
        Text = prompt
        ClientSize = New Size(580, 90)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(InputBox1)
        ' The box's own OK, hidden for the wizards that confirm with their Next, is shown here; it
        ' turns enabled once a valid name is typed, and Enter clicks it.
        InputBox1.BtnOK.Visible = True
        AcceptButton = InputBox1.BtnOK
    End Sub

    Private Sub InputBox1_evOK() Handles InputBox1.evOK
        strText = InputBox1.TxtValue
        DialogResult = DialogResult.OK
    End Sub
End Class
