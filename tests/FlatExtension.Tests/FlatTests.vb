Imports System.IO
Imports IXRERIA.Melvotix
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' 018's flat plan against the Excel stand-in: margins in the active sheet, and the flat transform
''' of a consolidated page's source sheets into FlatOutput.xlsx under WorkPath.
''' </summary>
Public Class FlatTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "flat-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Captured before the constructor points WorkPath at this test's directory. Dispose restores
    ''' it, writing "" when it was Nothing.
    ''' </summary>
    Private ReadOnly oldWorkPath As String = Registration.WorkPath
    Private ReadOnly xl As New Excel.Application
    Private ReadOnly vm As ViewModel

    Public Sub New()
        Directory.CreateDirectory(dir)
        Registration.WorkPath = dir
        ' A non-singleton ViewModel over this test's own Excel application, so tests share no
        ' model state.
        vm = ViewModel.GetInstanceNonSingleton(xl)
        vm.IsScriptMode = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registration.WorkPath = If(oldWorkPath, "")
        ' XLApp is shared by all ViewModels, so it is cleared to keep the next test from seeing
        ' this application.
        ViewModel.XLApp = Nothing
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>A source sheet with margins, one data row (row 9) and two columns: I for month 1 in M, J for the year in Y.</summary>
    Private Function WriteSource(valueI As Object, Optional marginA1 As String = Nothing) As String
        Dim wb As Excel.Workbook = xl.Workbooks.Add()
        Dim ws As Excel.Worksheet = wb.ActiveSheet
        ws.Name = "Budget"
        ' CreateMargin writes the margin fields on the diagonal of the active sheet, as the next
        ' test checks. An A1 given by the caller overwrites the first field afterwards.
        vm.CreateMargin()
        If marginA1 IsNot Nothing Then ws.Cells(1, 1).Value2 = marginA1
        ' Columns A to E of data row 9 hold the row headers, and they become the first five parts
        ' of each result key.
        Dim rowHeader = {"F1", "100", "Sales", "7", "Act"}
        For c = 1 To 5
            ws.Cells(9, c).Value2 = rowHeader(c - 1)
        Next
        ws.Cells(6, 9).Value2 = 2024 : ws.Cells(7, 9).Value2 = 1 : ws.Cells(8, 9).Value2 = TXTA("M")
        ws.Cells(6, 10).Value2 = 2024 : ws.Cells(7, 10).Value2 = 112 : ws.Cells(8, 10).Value2 = TXTA("Y")
        ws.Cells(9, 9).Value2 = valueI
        ws.Cells(9, 10).Value2 = 120
        Dim file = Path.Combine(dir, "source.xlsx")
        wb.SaveAs(file)
        wb.Close(False)
        Dim plan As Excel.Workbook = xl.Workbooks.Add()
        Dim page As Excel.Worksheet = plan.ActiveSheet
        page.Name = "Plan"
        page.Cells(1, 1).Value2 = "File" : page.Cells(1, 2).Value2 = "Page"
        page.Cells(2, 1).Value2 = file : page.Cells(2, 2).Value2 = "Budget"
        ' The consolidation workbook has one row naming the source file and its page Budget.
        ' ConsolodatedPage selects its Plan sheet.
        plan.SaveAs(Path.Combine(dir, EXCELCONSOLODATE))
        plan.Close(False)
        vm.ConsolodatedPage = "Plan"
        Return file
    End Function

    <Fact>
    Public Sub CreateMargin_WritesTheFieldsOnTheDiagonal()
        Dim ws As Excel.Worksheet = xl.Workbooks.Add().ActiveSheet
        vm.CreateMargin()
        For i = 1 To vm.TargetMarginFields.Count
            Assert.Equal(vm.TargetMarginFields(i - 1).Name, CStr(ws.Cells(i, i).Value2))
        Next
        Assert.Null(ws.Cells(1, 2).Value2)
    End Sub

    <Fact>
    Public Sub RunSoonTransformToFlat_WritesOneRowPerMonth()
        WriteSource(50)
        vm.RunSoonTransformToFlat(False)
        Assert.True(vm.IsRunSucceed, vm.OperationStatus)

        ' The output is opened in a separate Excel application. Thirteen rows are one header plus
        ' twelve months.
        Dim out As Excel.Worksheet = New Excel.Application().Workbooks.Open(Path.Combine(dir, sFlatOutput)).Worksheets("Plan")
        Assert.Equal(13, out.Range("A1").CurrentRegion.Rows.Count)
        Assert.Equal(TXTA("Quantity"), CStr(out.Cells(1, 8).Value2))
        ' Month 1 gets the 50 of column I (money) and a twelfth of the year's 120 (quantity).
        Assert.Equal({"F1", "100", "Sales", "7", "Act", "2024", "1"}, Enumerable.Range(1, 7).Select(Function(c) CStr(out.Cells(2, c).Value2)))
        Assert.Equal(10.0, CDbl(out.Cells(2, 8).Value2))
        Assert.Equal(50.0, CDbl(out.Cells(2, 9).Value2))
        ' Row 13 is month 12. Column I's money belongs to month 1 only, so month 12's money is 0.
        Assert.Equal("12", CStr(out.Cells(13, 7).Value2))
        Assert.Equal(0.0, CDbl(out.Cells(13, 9).Value2))
    End Sub

    <Fact>
    Public Sub RunSoonTransformToFlat_ReadsANumberHeldAsTextWithItsGroupSeparator()
        ' The number is text formatted with the current culture's group separator. Under en-US
        ' that is "1,000".
        WriteSource(1000.ToString("N0"))
        vm.RunSoonTransformToFlat(False)
        Assert.True(vm.IsRunSucceed, vm.OperationStatus)
        ' A key joins the five row headers, the year and the month with "_D_".
        Assert.Equal(1000.0, vm.dicFlatResult("F1_D_100_D_Sales_D_7_D_Act_D_2024_D_1"))
    End Sub

    <Fact>
    Public Sub RunSoonTransformToFlat_ColorsTextInADataCellAndWritesNothing()
        Dim src = WriteSource("fifty")
        vm.RunSoonTransformToFlat(False)
        Assert.False(vm.IsRunSucceed)
        ' A cell holding words is reported by its address as the single entry, and the run fails.
        Assert.Equal({"I9"}, vm.dicWrongDataAddresses.Values.Single())
        Dim ws As Excel.Worksheet = xl.Workbooks.Cast(Of Excel.Workbook).Single(Function(w) w.FullName = src).Worksheets("Budget")
        Assert.Equal(26, CInt(ws.Range("I9").Interior.ColorIndex))
        ' A failed run writes no output file.
        Assert.False(File.Exists(Path.Combine(dir, sFlatOutput)))
    End Sub

    ''' <summary>
    ''' I9 with its firm in both headers (I1), with no year (I6), with a month that no period has
    ''' (I7), or with no unit (I8): the cell is marked and stores nothing, so only J9's twelve months
    ''' remain.
    ''' </summary>
    <Theory>
    <InlineData(1, "F2")>
    <InlineData(6, Nothing)>
    <InlineData(7, 99)>
    <InlineData(8, Nothing)>
    Public Sub RunSoonTransformToFlat_ACellWithAWrongMargin_StoresNothing(row As Integer, header As Object)
        Dim src = WriteSource(50)
        Dim wb As Excel.Workbook = xl.Workbooks.Open(src)
        ' Writing Nothing clears the margin cell; a value replaces it.
        wb.Worksheets("Budget").Cells(row, 9).Value2 = header
        wb.Save()
        wb.Close(False)
        vm.RunSoonTransformToFlat(False)
        Assert.False(vm.IsRunSucceed)
        Assert.Equal({"I9"}, vm.dicWrongMarginForCellAddresses.Values.Single())
        ' Only J9's months 1 to 12 remain, all keyed to the same row headers and 2024, and their
        ' values sum to 0 as asserted.
        Assert.Equal(12, vm.dicFlatResult.Count)
        Assert.True(vm.dicFlatResult.Keys.All(Function(k) k.StartsWith("F1_D_100_D_Sales_D_7_D_Act_D_2024_D_")))
        Assert.Equal(0.0, vm.dicFlatResult.Values.Sum())
    End Sub

    <Fact>
    Public Sub RunSoonTransformToFlat_ASheetWithoutMargins_Fails()
        ' "Other" in A1 overwrites the first margin field, so the sheet no longer has its margins.
        WriteSource(50, "Other")
        vm.RunSoonTransformToFlat(False)
        Assert.False(vm.IsRunSucceed)
    End Sub

    <Fact>
    Public Sub TmkMonthQuatreYearNew_ABookThatCannotBeSaved_ReturnsAnError()
        xl.Workbooks.Add()
        ' The target folder "missing" is never created, so the book cannot be saved and 99999 is
        ' returned.
        Assert.Equal(99999L, TmkMonthQuatreYearNew(vm, "", Path.Combine(dir, "missing", "tmk.xlsx"), "Tmk"))
    End Sub
End Class
