Imports IXRERIA.MelvoTix.Data
Imports IXRERIA.Melvotix

''' <summary>002's table dialogs against the SQL Server stand-in.</summary>
<Collection("SQL Server stand-in")>
Public Class MelvoTixDataTests
    Inherits StandInTest

    <Fact>
    Public Sub GridListsTheUserTablesAndShowsTheChosenOne()
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Sales"}, {2, "Admin"})
        Using f As New frmGrid
            f.Show()
            Assert.Contains("tblNumRates", Find(Of ComboBox)(f, "cmbDatabases").Items.Cast(Of DataRowView).Select(Function(r) CStr(r("name"))))
            f.ShowTbl("tblIDXActX")
            Assert.Equal({"Sales", "Admin"}, Find(Of Xceed.Grid.GridControl)(f, "GridControl1").DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Cells("ActXName").Value)))
        End Using
    End Sub

    ''' <summary>
    ''' The "Show Tables" editor's write-back: the table chosen from the list and shown, a row changed, one deleted and
    ''' one added in the grid, then Update: the command builder's UPDATE, DELETE and INSERT change the table. The table is
    ''' viewed twice and shows each row once.
    ''' </summary>
    <Fact>
    Public Sub GridSavesTheChangedDeletedAndAddedRowsOfTheShownTable()
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Sales"}, {2, "Admin"})
        Using f As New frmGrid
            f.Show()
            Dim tables = Find(Of ComboBox)(f, "cmbDatabases")
            tables.SelectedIndex = tables.Items.Cast(Of DataRowView).ToList.FindIndex(Function(r) CStr(r("name")) = "tblIDXActX")
            Click(f, "ViewDb_Click")
            Click(f, "ViewDb_Click")
            Dim grid = Find(Of Xceed.Grid.GridControl)(f, "GridControl1")
            Assert.Equal(2, grid.DataRows.Count)
            grid.DataRows(0).Cells("ActXName").Value = "Retail"
            grid.DataRows(1).Delete()
            Dim added = grid.DataRows.AddNew()
            added.Cells("ID_ActX").Value = 3
            added.Cells("ActXName").Value = "Services"
            added.EndEdit()
            Click(f, "cmdUpdate_Click")
        End Using
        Assert.Equal({"1 Retail", "3 Services"}, Rows("SELECT ID_ActX, ActXName FROM tblIDXActX ORDER BY ID_ActX").Select(Function(r) r(0).ToString & " " & CStr(r(1))))
    End Sub

    ''' <summary>003's Entities menu: frmSettings on a lookup table, a new row, Save, "Commit Changes?" answered.</summary>
    Private Shared Sub SaveNewActivity(ByVal answer As DialogResult)
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmSettings("SELECT  tblIDXActX.* FROM tblIDXActX ", "tblIDXActX", "ActXName", "ID_ActX", Nothing)
                f.Show()
                ' Typed into the grid's new row as a user does it.
                Dim grid = f.Controls.OfType(Of DataGridView).First
                grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("ActXName")
                grid.BeginEdit(True)
                grid.EditingControl.Text = "Sales"
                AnswerDialogs(Sub() Click(f, "BtnSave_Click"), fill:=Sub(d) d.DialogResult = answer)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Sub

    <Fact>
    Public Sub LookupEditorSavesANewRow()
        SaveNewActivity(DialogResult.Yes)
        Dim row As DataRow = Assert.Single(Rows("SELECT ID_ActX, ActXName FROM tblIDXActX"))
        Assert.Equal({"1", "Sales"}, {row(0).ToString, CStr(row(1))})
    End Sub

    <Fact>
    Public Sub LookupEditorCommitsNothingWhenTheUserSaysNo()
        SaveNewActivity(DialogResult.No)
        Assert.Empty(Rows("SELECT * FROM tblIDXActX"))
    End Sub

    ''' <summary>The status summary reads the views StatusSummeryAct/Acc, which the suite's database lacks (no file defines
    ''' them): the form reports it, and closes once it is shown.</summary>
    <Fact>
    Public Sub StatusSummaryWithoutItsViewsCloses()
        Using f As New frmStatus
            f.Show()
            Application.DoEvents()
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
