' frmSelectName is missing from the first commit; written from its callers (FrmWizzard here, 006's
' FrmUINamesWizzard and frmFunctionWizzard): a dialog that asks for a new name through teldenoInputBox and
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
        ' The input box hides its OK button: the dialog shows it and takes Enter as OK.
        InputBox1.BtnOK.Visible = True
        AcceptButton = InputBox1.BtnOK
    End Sub

    Private Sub InputBox1_evOK() Handles InputBox1.evOK
        strText = InputBox1.TxtValue
        DialogResult = DialogResult.OK
    End Sub
End Class
