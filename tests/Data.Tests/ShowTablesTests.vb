Imports IXRERIA.MelvoTix.Data

''' <summary>Show Tables (002's frmGrid): one table chosen and shown after another.</summary>
<Collection("SQL Server stand-in")>
Public Class ShowTablesTests
    Inherits StandInTest

    <Fact>
    Public Sub TheSecondTableShowsItsOwnColumnsAndRows()
        WithTables(Sub()
                       Using f As New frmGrid
                           f.Show()
                           Dim grid = Find(Of Xceed.Grid.GridControl)(f, "GridControl1")
                           For i As Integer = 0 To 1
                               Find(Of ComboBox)(f, "cmbDatabases").SelectedIndex = i
                               Click(f, "ViewDb_Click")
                           Next
                           Assert.Equal({"ID_NumType", "ID_UI_Fields"}, grid.Columns.Select(Function(c) c.FieldName).OrderBy(Function(n) n))
                           Assert.Equal({"Budget", "Actual"}, grid.DataRows.Select(Function(r) CStr(r.Cells("ID_UI_Fields").Value)))
                           Assert.Equal("2 rows", Find(Of Control)(f, "txtRowCnt").Text)
                       End Using
                   End Sub, {"sysobjects", "name|xtype", "tblIDXAccX|U", "tblDI_UIFields|U"}, {"tblIDXAccX", "ID_AccX:tinyint:key|AccXName", "0|Accounts"},
                   {"tblDI_UIFields", "ID_UI_Fields:key|ID_NumType:tinyint", "Budget|1", "Actual|2"})
    End Sub
End Class
