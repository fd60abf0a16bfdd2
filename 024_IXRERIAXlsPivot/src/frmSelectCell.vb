Public Class frmSelectCell

    Private WithEvents xlApp As Microsoft.Office.Interop.Excel.Application

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef XlHost As Object)
        xlApp = DirectCast(XlHost, Microsoft.Office.Interop.Excel.Application)
        InitializeComponent()
    End Sub

    Private Sub frmSelectCell_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If xlApp.ActiveCell.Row < 3 Then
            xlApp.Range("a3", Type.Missing).Select()
        End If
        ' Read after the row check, so the box offers A3 when the selection moved there.
        TxtCell.Text = xlApp.ActiveCell.Address(Type.Missing, Type.Missing, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1, Type.Missing, Type.Missing)
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        On Error GoTo L0
        xlApp.Range(TxtCell.Text, Type.Missing).Select()
        Me.DialogResult = DialogResult.OK
        Exit Sub
L0:
        Logs.Msg.MsgLogBox.MsgBox(Err.Description)
        Logs.Msg.MsgLogBox.MsgBox(Err.GetException.ToString)
        ' BtnOk's DialogResult is OK in the designer, so resetting it to None keeps the dialog
        ' open after a failed selection.
        Me.DialogResult = DialogResult.None
    End Sub
End Class
