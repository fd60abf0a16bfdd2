Imports IXRERIA.DI_Controls

' ModRecordOperations (008), as 006's wizards and 013's frmSelect call it: copy and rename the rows of
' one name in a DataView.
Public Class RecordOperationsTests
    ''' <summary>
    ''' Three rows, two under F1 and one under F2, accepted so that any change the calls make shows
    ''' in row counts and GetChanges.
    ''' </summary>
    Private Shared Function Fields() As DataView
        Dim t As New DataTable("tblDI_FldFunction")
        t.Columns.Add("FunctionUserName")
        t.Columns.Add("DataFieldName")
        t.Rows.Add("F1", "AccCode")
        t.Rows.Add("F1", "Value")
        t.Rows.Add("F2", "Year")
        t.AcceptChanges()
        Return New DataView(t)
    End Function

    <Fact>
    Public Sub CopyRows_copies_every_row_of_the_name_under_the_new_name()
        Dim dv As DataView = Fields()
        ' 0 means success; copying F1's two rows under F3 gives 3 + 2 = 5 rows, and the two F1
        ' rows stay as they were.
        Assert.Equal(0L, CopyRows(dv, "FunctionUserName = 'F1'", "F3", "FunctionUserName"))
        Dim t As DataTable = dv.Table
        Assert.Equal(5, t.Rows.Count)
        ' Select sorts by DataFieldName so the copied values come in a fixed order for the array
        ' comparison.
        Assert.Equal({"AccCode", "Value"}, t.Select("FunctionUserName = 'F3'", "DataFieldName").Select(Function(r) CStr(r("DataFieldName"))).ToArray)
        Assert.Equal(2, t.Select("FunctionUserName = 'F1'").Length)
    End Sub

    <Fact>
    Public Sub RenameRows_renames_every_row_of_the_name()
        Dim dv As DataView = Fields()
        ' Renaming works in place: both F1 rows become F9, none is left under F1, and the row
        ' count stays 3.
        Assert.Equal(0L, RenameRows(dv, "FunctionUserName = 'F1'", "F9", "FunctionUserName"))
        Assert.Equal(2, dv.Table.Select("FunctionUserName = 'F9'").Length)
        Assert.Empty(dv.Table.Select("FunctionUserName = 'F1'"))
    End Sub

    <Fact>
    Public Sub Rows_whose_column_is_empty_are_copied_and_renamed()
        Dim dv As DataView = Fields()
        ' A row with DBNull in the name column, reached through another column or IS NULL, must be
        ' copied and renamed like any other.
        dv.Table.Rows.Add(DBNull.Value, "Month")
        Assert.Equal(0L, CopyRows(dv, "DataFieldName = 'Month'", "F3", "FunctionUserName"))
        Assert.Equal({"Month"}, dv.Table.Select("FunctionUserName = 'F3'").Select(Function(r) CStr(r("DataFieldName"))).ToArray)
        Assert.Equal(0L, RenameRows(dv, "FunctionUserName IS NULL", "F4", "FunctionUserName"))
        Assert.Single(dv.Table.Select("FunctionUserName = 'F4'"))
    End Sub

    <Fact>
    Public Sub A_name_that_matches_no_row_returns_555_and_changes_nothing()
        Dim dv As DataView = Fields()
        ' 555 is returned when the filter matches no row; GetChanges giving Nothing shows neither
        ' call touched the accepted table.
        Assert.Equal(555L, CopyRows(dv, "FunctionUserName = 'none'", "F3", "FunctionUserName"))
        Assert.Equal(555L, RenameRows(dv, "FunctionUserName = 'none'", "F3", "FunctionUserName"))
        Assert.Null(dv.Table.GetChanges)
    End Sub
End Class
