Imports IXRERIA.MelvoTix.Data

''' <summary>Show Tables (002's frmGrid): one table chosen and shown after another.</summary>
<Collection("SQL Server stand-in")>
Public Class ShowTablesTests
    Inherits StandInTest

    <Fact>
    Public Sub TheSecondTableShowsItsOwnColumnsAndRows()
        ' One account row is seeded so that the first table shown has its own columns, ID_AccX and
        ' AccXName, and the grid must later replace them.
        Insert("tblIDXAccX", "ID_AccX, AccXName", {0, "Accounts"})
        ' Two activity rows give a count that differs from the first table's single row, so a grid
        ' that still showed the first table would fail the count check.
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Sales"}, {2, "Admin"})
        Using f As New frmGrid
            f.Show()
            Dim grid = Find(Of Xceed.Grid.GridControl)(f, "GridControl1")
            Dim tables = Find(Of ComboBox)(f, "cmbDatabases")
            For Each name As String In {"tblIDXAccX", "tblIDXActX"}
                ' The entry is picked by the bound row's "name" column; FindIndex gives -1 when no
                ' row matches, which leaves the combo with nothing selected.
                tables.SelectedIndex = tables.Items.Cast(Of DataRowView).ToList.FindIndex(Function(r) CStr(r("name")) = name)
                ' The handler is called through reflection, as the button would call it, once for
                ' each table in turn; the second call must replace what the first loaded.
                Click(f, "ViewDb_Click")
            Next
            ' The field names are sorted before they are compared, so the order in which the grid
            ' adds its columns does not matter.
            Assert.Equal({"ActXName", "ID_ActX"}, grid.Columns.Select(Function(c) c.FieldName).OrderBy(Function(n) n))
            Assert.Equal(Rows("SELECT ActXName FROM tblIDXActX").Select(Function(r) CStr(r(0))), grid.DataRows.Select(Function(r) CStr(r.Cells("ActXName").Value)))
            ' The label counts the two rows inserted into tblIDXActX.
            Assert.Equal("2 rows", Find(Of Control)(f, "txtRowCnt").Text)
        End Using
    End Sub
End Class
