''' <summary>
''' Runs the ribbon's AddNewIndexes on an add-in started without a workbook, with
''' EXCEL_SAVEAS_FILENAME naming a file in the shared test folder. It then checks where the new
''' workbook was saved, its seven sheets, the _Obs_table range and a hidden OBS row. The variable is
''' cleared in Finally, so later tests in the same process don't inherit it.
''' </summary>
Public Class IndexWorkbookTests
    ''' <summary>The ribbon's AddNewIndexes on a new workbook: the index sheets and their names, within seconds.</summary>
    <Fact>
    Public Sub AddNewIndexesBuildsANewIndexWorkbook()
        Dim file = IO.Path.Combine(Dir, "IndexesNew.xlsx")
        ' Removes a workbook left by an earlier run of this test.
        IO.File.Delete(file)
        Environment.SetEnvironmentVariable("EXCEL_SAVEAS_FILENAME", file)
        Try
            Using s As New StartedAddin()
                Dim watch = Diagnostics.Stopwatch.StartNew()
                s.Addin.AddNewIndexes(New StartedAddin.Control("AddNewIndexes"))
                Assert.InRange(watch.Elapsed.TotalSeconds, 0, 60)
                Dim wb As Excel.Workbook = s.App.Workbooks(1)
                Assert.Equal(file, wb.FullName)
                ' Both lists are sorted by name, so the order in which the add-in adds sheets
                ' doesn't matter; Statics is expected besides the six index sheets.
                Assert.Equal({"Accounts", "Activities", "Cost Centers", "OBS", "Statics", "Summary Groupings", "Super Summary Groupings"},
                             wb.Worksheets.Cast(Of Excel.Worksheet).Select(Function(w) w.Name).OrderBy(Function(n) n))
                Assert.Equal("='OBS'!$C$6:$K$125", wb.Names.Item("_Obs_table").RefersTo)
                ' Row 200 lies below the rows 6 to 125 that _Obs_table covers.
                Assert.True(CBool(CType(wb.Worksheets("OBS"), Excel.Worksheet).Range("A200").EntireRow.Hidden))
            End Using
        Finally
            Environment.SetEnvironmentVariable("EXCEL_SAVEAS_FILENAME", Nothing)
        End Try
    End Sub
End Class
