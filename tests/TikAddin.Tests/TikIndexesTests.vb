''' <summary>The index sheets' updates (TiKIndexes) on codes and levels as a user keys them in.</summary>
Public Class TikIndexesTests
    ''' <summary>The Cell menu's "update active index sheet" button on the Summary Groupings sheet, as Excel clicks it.</summary>
    Private Shared Sub UpdateSummaryGroupings(ByVal s As StartedAddin)
        Dim ws As Excel.Worksheet = s.App.ActiveWorkbook.Worksheets("Summary Groupings")
        ws.Activate()
        ws.Range("H6").Select()
        s.App.CommandBars.FindControls(Tag:="UpdateActiveIDXsheet")(0).Execute()
    End Sub

    ' A code keyed in as a number (Excel keeps 100 as a number) lets the update go on to the 999 entry and the list.
    <Fact>
    Public Sub ANumericSummaryGroupingCodeDoesNotStopTheUpdate()
        Dim file = WriteIndexes("Indexes.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook(file)
            wb.Worksheet("Summary Groupings").Cell("H6").Value = 100
            wb.Worksheet("Summary Groupings").Cell("I6").Value = "Sales"
            wb.Save()
        End Using
        Using s As New StartedAddin(file)
            UpdateSummaryGroupings(s)
            Dim sg As Excel.Worksheet = s.App.ActiveWorkbook.Worksheets("Summary Groupings")
            Assert.Contains("999", {6, 7, 8}.Select(Function(r) CStr(sg.Range("C" & r).Formula)))
        End Using
    End Sub

    ' The levels that the update adds to Super Summary Groupings (9-- and 99- for the code 999) are labelled with their code.
    <Fact>
    Public Sub NewSuperSummaryLevelsGetALabel()
        Using s As New StartedAddin(WriteIndexes("Indexes.xlsx"))
            UpdateSummaryGroupings(s)
            Dim ssg As Excel.Worksheet = s.App.ActiveWorkbook.Worksheets("Super Summary Groupings")
            Dim labels = Enumerable.Range(1, 20).Where(Function(r) CStr(ssg.Range("B" & r).Formula).EndsWith("-")).
                ToDictionary(Function(r) CStr(ssg.Range("B" & r).Formula), Function(r) CStr(ssg.Range("C" & r).Formula))
            Assert.Equal({"9--", "99-"}, labels.Keys.OrderBy(Function(k) k))
            Assert.All(labels, Sub(l) Assert.Equal(l.Key, l.Value))
        End Using
    End Sub
End Class
