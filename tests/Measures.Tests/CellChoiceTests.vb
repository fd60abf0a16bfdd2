Imports IXRERIA.Melvotix
Imports Excel = Microsoft.Office.Interop.Excel
Imports Xunit

Public Class CellChoiceTests
    ''' <summary>SendToPivot without overwriting lets the user choose the pivot's cell (024's frmSelectCell): the box
    ''' offers the selected cell's address, and the pivot goes where the user's OK puts it.</summary>
    <Fact> Public Sub ThePivotGoesToTheCellChosenInTheDialog()
        Dim old As String = Registration.LocaleXlApp
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Registration.LocaleXlApp = "en-US"
        Try
            Dim offered As String = Nothing
            Dim book As String = IO.Path.Combine(TempDir(), "Choice.xlsx")
            IO.File.Delete(book)
            SeenExcel.Last = Nothing
            Dim seen = WhileModal(Sub() Call New IXRERIA.XlsPivot.XlsToPivot().SendToPivot("provider=Msolap", "/data/Sales.cub", "Sales", "Sales", book, "Pivot", "B5", False, {}, {}),
                                  Sub(f)
                                      Dim box = CType(Member(f, "TxtCell"), TextBox)
                                      offered = box.Text
                                      box.Text = "D7"
                                      Click(f, DialogResult.OK)
                                  End Sub)
            Assert.Single(seen)
            Assert.Equal("$B$5", offered)
            Dim pivot As Excel.PivotTable = SeenExcel.Last.ActiveWorkbook.Worksheets("Pivot").PivotTables("PivotTable1D7")
            Assert.Equal("$D$7", pivot.TableRange1.Cells(1, 1).Address)
        Finally
            Registration.LocaleXlApp = If(old, "")
        End Try
    End Sub

    ''' <summary>A selected cell in row 1 or 2 moves to A3 when the dialog opens: the box offers A3, so OK
    ''' without editing keeps the pivot there.</summary>
    <Fact> Public Sub ACellInTheFirstTwoRowsMovesToA3()
        Dim old As String = Registration.LocaleXlApp
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Registration.LocaleXlApp = "en-US"
        Try
            Dim offered As String = Nothing
            Dim book As String = IO.Path.Combine(TempDir(), "Top.xlsx")
            SeenExcel.Last = Nothing
            WhileModal(Sub() Call New IXRERIA.XlsPivot.XlsToPivot().SendToPivot("provider=Msolap", "/data/Sales.cub", "Sales", "Sales", book, "Pivot", "B1", False, {}, {}),
                       Sub(f)
                           offered = CType(Member(f, "TxtCell"), TextBox).Text
                           Click(f, DialogResult.OK)
                       End Sub)
            Assert.Equal("$A$3", offered)
            Assert.Equal("$A$3", SeenExcel.Last.ActiveCell.Address)
        Finally
            Registration.LocaleXlApp = If(old, "")
        End Try
    End Sub
End Class
