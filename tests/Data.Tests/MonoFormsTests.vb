Imports IXRERIA.Data.SqlServer
Imports IXRERIA.MelvoTix.Data

''' <summary>Jobs of 007's and 002's windows that Mono's WinForms once broke.</summary>
<Collection("SQL Server stand-in")>
Public Class MonoFormsTests
    Inherits StandInTest

    <Fact>
    Public Sub SelectDatabaseTakesTheSqlLoginWhenWindowsAuthenticationIsOff()
        ' usable stays False unless frmSQLServersLogin is met.
        Dim usable As Boolean
        AnswerDialogs(Sub() SqlLogon.ShowSQLLogonSettings(),
                      fill:=Sub(f) If f.GetType.Name = "frmSQLServersLogin" Then usable = Find(Of TextBox)(f, "txtUsername").Enabled AndAlso Find(Of TextBox)(f, "txtPasswd").Enabled)
        Assert.True(usable)
    End Sub

    <Fact>
    Public Sub EntityEditorSavesARenamedAndADeletedRowInTheOrderShown()
        ' Three rows whose name order (Admin, Cost, Sales) differs from their ID order.
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Sales"}, {2, "Cost"}, {3, "Admin"})
        Using f As New frmSettings("SELECT  tblIDXActX.* FROM tblIDXActX ", "tblIDXActX", "ActXName", "ID_ActX", Nothing)
            f.Show()
            Dim grid = f.Controls.OfType(Of DataGridView).First
            ' The grid lists rows by name and skips the new-row placeholder, so index 1 is Cost
            ' and index 2 is Sales.
            Assert.Equal({"Admin", "Cost", "Sales"}, grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("ActXName").Value)))
            ' Cost renamed as a user does it: the cell edited, then another row chosen.
            grid.CurrentCell = grid.Rows(1).Cells("ActXName")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Zebra"
            grid.CurrentCell = grid.Rows(0).Cells("ActXName")
            ' Row 2, Sales with ID 1, is removed before saving.
            grid.Rows.RemoveAt(2)
            ' Boxes are shown so that the commit question can be answered. The Finally silences
            ' them again.
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
            Try
                AnswerDialogs(Sub() Click(f, "BtnSave_Click"), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            Finally
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            End Try
        End Using
        ' Sales is gone, Cost keeps ID 2 under its new name Zebra, and Admin is unchanged.
        Assert.Equal({"2 Zebra", "3 Admin"}, Rows("SELECT ID_ActX, ActXName FROM tblIDXActX ORDER BY ID_ActX").Select(Function(r) r(0).ToString & " " & CStr(r(1))))
    End Sub
End Class
