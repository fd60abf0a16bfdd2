Imports IXRERIA.LANG.Language
''' <summary>
''' Database menu "New" (written from 003's call): starts the program on a database, either one
''' chosen on a server or a new one. OK once either dialog has run.
''' </summary>
Public Class frmStartMelvotix
    Inherits IXRERIA.UI.Forms.frmGradient
    Friend WithEvents BtnSelect As New Button With {.Text = ModLang.TXT("Select Database", Nothing), .Width = 200}
    Friend WithEvents BtnCreate As New Button With {.Text = ModLang.TXT("Create Database", Nothing), .Width = 200}
    Friend BtnCancel As New Button With {.Text = ModLang.TXT("Cancel", Nothing), .Width = 200, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = ModLang.TXT("Start", Nothing)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(230, 110)
        Dim list As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(8)}
        list.Controls.AddRange({BtnSelect, BtnCreate, BtnCancel})
        Controls.Add(list)
        CancelButton = BtnCancel
    End Sub

    Private Sub BtnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSelect.Click
        SqlServer.SqlLogon.ShowSQLLogon()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCreate.Click
        SqlServer.CreateDB.CreateDB_ADO()
        DialogResult = DialogResult.OK
    End Sub
End Class
