' Dialog that hosts a function-selection control: its select event closes the dialog with OK, and
' its check event runs a syntax check on the control's formula text and shows the result in a
' message box.
Imports System.ComponentModel
Imports IXRERIA.UI.Global
Imports IXRERIA.UI
Imports IXRERIA.DI_Controls
Imports IXRERIA.IDX.Structures
Imports IXRERIA.TIK17.Addin
Imports IXRERIA.ConClassLib
Imports IXRERIA.ConDataLib
Imports IXRERIA.DataLib
Imports IXRERIA.LANG
Imports IXRERIA.Logs
Imports IXRERIA.ClassLib
Imports IXRERIA.SHAHelper
Public Class frmSelectFunction
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent because that call sets the designer caption that is being
        ' translated here.
        Me.Text = Language.ModLang.TXT(Me.Text, Nothing)
    End Sub
    Private Sub frmSelectFunction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TeldenoSelectFunction1.BtnSelect.Visible = True
    End Sub
    Private Sub TeldenoSelectFunction1_evSelect1() Handles TeldenoSelectFunction1.evSelect
        ' When the form is shown modally, setting DialogResult closes it and returns OK to the
        ' caller.
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub TeldenoSelectFunction1_chtxt1(ByVal strCheck As String) Handles TeldenoSelectFunction1.chtxt
        Dim rStr As String = ""
        Try
            rStr = TextFunctions.checksyntax(TeldenoSelectFunction1.CtlfuncList1.RichTextFORMULA.Text)
            Msg.MsgLogBox.MsgBox(rStr)
        Catch ex As Exception
            ' A failed check shows the full exception text instead of a syntax result.
            Msg.MsgLogBox.MsgBox(ex.ToString)
        Finally

        End Try
    End Sub
End Class
