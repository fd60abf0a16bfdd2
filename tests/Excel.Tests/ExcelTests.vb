Imports System.IO
Imports System.Reflection
Imports ClosedXML.Excel
Imports IXRERIA.MSExcel
Imports IXRERIA.Melvotix

''' <summary>
''' The Excel-side jobs (004, 037, 038, 046) on workbooks that the tests write, through the Excel stand-in
''' (.xlsx files read and written by ClosedXML) and the SQL Server stand-in.
''' </summary>
Public Class ExcelTests
    Inherits StandInTest

    Implements IDisposable
    ''' <summary>
    ''' Each test instance gets its own directory under the temp path, named with a GUID in "N" form
    ''' (32 hex digits with no hyphens), so runs never share workbooks; Dispose deletes it with
    ''' everything written into it.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "excel-tests-" & Guid.NewGuid.ToString("N"))).FullName
    ''' <summary>
    ''' Field initializers run before the constructor body, so this captures the locale that was set
    ''' before the constructor replaces it with en-US. Dispose then puts it back.
    ''' </summary>
    Private ReadOnly Locale As String = Registration.LocaleXlApp

    Public Sub New()
        ' The Excel locale of an installed machine's settings: the code works in Excel under it.
        Registration.LocaleXlApp = "en-US"
    End Sub

    ''' <summary>
    ''' Shadows hides the base class's Dispose instead of overriding it, and this method is the one
    ''' bound to IDisposable.Dispose. The locale is put back only when one was captured, so a
    ''' Nothing original leaves en-US in place. The base is disposed before the directory is
    ''' removed.
    ''' </summary>
    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        If Locale IsNot Nothing Then Registration.LocaleXlApp = Locale
        MyBase.Dispose()
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>Writes a workbook with the named sheets; a sheet's print titles are rows 1 to its number.</summary>
    Private Function Book(ByVal name As String, ParamArray sheets As String()) As String
        Dim file = Path.Combine(Dir, name)
        Using wb As New XLWorkbook()
            For i = 0 To sheets.Length - 1
                Dim ws = wb.AddWorksheet(sheets(i))
                ws.Cell(1, 1).Value = sheets(i)
                ' Print titles grow with the sheet's position. Book("set.xlsx", "Sales", "Costs")
                ' gives Sales rows 1 to 1 and Costs rows 1 to 2, with each sheet's name in its A1.
                ws.PageSetup.SetRowsToRepeatAtTop(1, i + 1)
            Next
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Looks up a field of any visibility first and falls back to a property of the same name. A
    ''' name that is neither leaves GetProperty with Nothing, so the final GetValue throws.
    ''' </summary>
    Private Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim f = target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Return If(f IsNot Nothing, f.GetValue(target), target.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(target))
    End Function

    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        ' Passing a Type selects a static call with no instance. Passing any other object searches
        ' that object's runtime type.
        Dim t = If(TypeOf target Is Type, CType(target, Type), target.GetType)
        Dim m = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    <Fact>
    Public Sub SelectPivFunc_SavesASetOfAWorkbooksSheets()
        Dim file = Book("set.xlsx", "Sales", "Costs")
        Using f As New frmSelectPiv_Func
            f.Show()
            Dim sheets As Array = Nothing
            ' GetListSheets fills the array through its second parameter, so sheets starts as
            ' Nothing and is read only after the call.
            f.GetListSheets(file, sheets)
            Assert.Contains("Sales", sheets.Cast(Of String))
            Assert.Contains("Costs", sheets.Cast(Of String))
            ' The set is added through the form's own RefXls, so the save handler invoked next
            ' acts on the row the form holds. It is invoked with Nothing for both sender and event
            ' arguments.
            CType(Member(f, "RefXls"), RefreshXls).AddRow("Monthly", file, sheets, True)
            Invoke(f, "TaskSave_Click", Nothing, Nothing)
            ' Both sides are sorted by name, so the order GetListSheets returns does not matter.
            ' Here the expected order is Costs, then Sales.
            Assert.Equal(sheets.Cast(Of String).OrderBy(Function(n) n), Rows("SELECT WSheet FROM tblRefreshXlWSheetDetails WHERE Name = 'Monthly' AND XlFile = @p0 ORDER BY WSheet", file).Select(Function(r) CStr(r(0))))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RefreshSheets_OpensRefreshesAndSavesTheWorkbookOfASet()
        Dim book1 = Book("refresh.xlsx", "Data")
        Dim before = File.GetLastWriteTimeUtc(book1)
        ' Sleeping over a second guarantees that a later save produces a strictly later write
        ' time, even where timestamps are coarse.
        Threading.Thread.Sleep(1100)
        Using refXls As New RefreshXls
            refXls.AddRow("Daily", book1, {"Data"}, True)
            Dim rows = refXls.DsRefreshXls1.tblRefreshXlWSheetDetails.Select("Name = 'Daily'")
            ' The DataRow array is wrapped in an Object array so that the ParamArray treats it as
            ' one argument. Passed directly, array covariance would spread the rows into separate
            ' arguments.
            Assert.True(CBool(Invoke(New OpenExcel, "RefreshSheets", New Object() {rows})))
        End Using
        Assert.True(File.GetLastWriteTimeUtc(book1) > before)
        ' The set's row refreshes all pivots: the model step lists the data model on its sheet, saved with the book.
        Using wb As New XLWorkbook(book1)
            Assert.Equal("ThisWorkbookDataModel", wb.Worksheet("ThisWorkbookDataModel").Cell(2, 1).GetString)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshData_ASetWithNoFiles_Throws()
        Dim failed As New List(Of String)
        Using refXls As New RefreshXls
            ' A set name with no rows makes RefreshData throw, and the message names the set in
            ' quotes. The failed list is checked afterwards to stay empty.
            Dim ex = Assert.ThrowsAny(Of Exception)(Function() refXls.RefreshData("NoSuchSet", failed))
            Assert.Contains("No files found to refresh in 'NoSuchSet'", ex.Message)
        End Using
        Assert.Empty(failed)
    End Sub

    <Fact>
    Public Sub RefreshData_AWorkbookWithAnApostropheInItsPath_Refreshes()
        ' The file name contains a single quote, the character that delimits strings in SQL and in
        ' the DataTable.Select filters used above.
        Dim book1 = Book("O'Neil.xlsx", "Data")
        Dim failed As New List(Of String)
        Using refXls As New RefreshXls
            refXls.AddRow("Daily", book1, {"Data"}, True)
            refXls.SaveSettings()
            ' SaveSettings runs before RefreshData, and RefreshData takes only the set name. It
            ' must return True with nothing added to failed.
            Assert.True(refXls.RefreshData("Daily", failed))
        End Using
        Assert.Empty(failed)
    End Sub

    <Fact>
    Public Sub GetSheetNamesPlan_ListsTheSheetsAndStoresThemInThePlan()
        Dim file = Book("plan.xlsx", "North", "South")
        Dim names As Array = Nothing
        ' The returned names are checked in workbook order, and the same names are checked in
        ' tblRefreshPlan.
        names = New OpenExcel().GetSheetNamesPlan(file)
        Assert.Equal({"North", "South"}, names.Cast(Of String))
        Assert.Equal({"North", "South"}, Rows("SELECT PageName FROM tblRefreshPlan ORDER BY PageName").Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub RefreshPlan_AddRowsAgain_ReplacesTheStoredPlan()
        ' Global anchors the name at the root namespace, so the imported namespaces cannot
        ' redirect RefreshPlan.
        Using plan As New Global.IXRERIA.RefreshPlan
            Assert.True(plan.AddRows({"North", "South"}))
            ' The second call shares North and drops South. Afterwards only North and West are
            ' stored, so the plan is replaced rather than merged.
            Assert.True(plan.AddRows({"North", "West"}))
        End Using
        Assert.Equal({"North", "West"}, Rows("SELECT PageName FROM tblRefreshPlan ORDER BY PageName").Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub GetSheetNamesPlan_AMissingWorkbook_GivesNothing()
        ' A path with no file yields Nothing rather than an exception.
        Assert.Null(New OpenExcel().GetSheetNamesPlan(Path.Combine(Dir, "missing.xlsx")))
    End Sub

    <Fact>
    Public Sub PatchXls2XlsX_ConvertsTheSetsWorkbooksToXls()
        ' The extension ends in a capital X because the expected output is found by dropping the
        ' last character. "...\patch.xlsX" becomes "...\patch.xls".
        Dim xlsx = Book("patch.xlsX", "Sheet1")
        ' WorkPath is global state. It is saved here and restored in Finally, but only when it was
        ' not Nothing.
        Dim workPath = Registration.WorkPath
        Try
            Registration.WorkPath = Dir
            ' The settings file names the workbook by its full path in Filepath. The path is
            ' inserted as written, with no XML escaping.
            File.WriteAllText(Path.Combine(Dir, "IXRERIA.IDX.Sets.xml"), "<Sets><Set><Filepath>" & xlsx & "</Filepath></Set></Sets>")
            Using f As New IXRERIA.PatchXls2XlsX.FormPatchXls2Xlsx
                ' With RadioButtonxls2xlsx cleared, the run goes in the direction the assertions
                ' below check, producing the .xls name.
                CType(Member(f, "RadioButtonxls2xlsx"), RadioButton).Checked = False
                AnswerDialogs(Sub() Invoke(f, "xmlxls2XlsX"))
            End Using
        Finally
            If workPath IsNot Nothing Then Registration.WorkPath = workPath
        End Try
        ' The converted file is read through a FileStream. Its first sheet's A1 must still hold
        ' the name Book wrote.
        Using s As New FileStream(xlsx.Substring(0, xlsx.Length - 1), FileMode.Open), wb As New XLWorkbook(s)
            Assert.Equal("Sheet1", wb.Worksheet(1).Cell(1, 1).GetString)
        End Using
    End Sub

    ' A later workbook that can't be opened leaves the settings naming the one already converted.
    <Fact>
    Public Sub PatchXls2XlsX_AFailingWorkbookKeepsTheNewNamesOfTheConverted()
        Dim xlsx = Book("first.xlsX", "Sheet1")
        Dim broken = Path.Combine(Dir, "broken.xlsX")
        ' Plain text under a workbook extension, listed second, so the first workbook is processed
        ' before the failure.
        File.WriteAllText(broken, "not a workbook")
        Dim workPath = Registration.WorkPath
        Try
            Registration.WorkPath = Dir
            File.WriteAllText(Path.Combine(Dir, "IXRERIA.IDX.Sets.xml"), "<Sets><Set><Filepath>" & xlsx & "</Filepath></Set><Set><Filepath>" & broken & "</Filepath></Set></Sets>")
            Using f As New IXRERIA.PatchXls2XlsX.FormPatchXls2Xlsx
                CType(Member(f, "RadioButtonxls2xlsx"), RadioButton).Checked = False
                AnswerDialogs(Sub() Invoke(f, "xmlxls2XlsX"))
            End Using
        Finally
            If workPath IsNot Nothing Then Registration.WorkPath = workPath
        End Try
        ' The first workbook no longer exists under its .xlsX name, and the settings file names
        ' its converted path instead.
        Assert.False(File.Exists(xlsx))
        Assert.Contains("<Filepath>" & xlsx.Substring(0, xlsx.Length - 1) & "</Filepath>", File.ReadAllText(Path.Combine(Dir, "IXRERIA.IDX.Sets.xml")))
    End Sub

    <Fact>
    Public Sub RefreshSheets_AMissingWorkbookInASet_Fails()
        Dim missing = Path.Combine(Dir, "gone.xlsx")
        Using refXls As New RefreshXls
            refXls.AddRow("Weekly", missing, {"Data"}, True)
            Dim rows = refXls.DsRefreshXls1.tblRefreshXlWSheetDetails.Select("Name = 'Weekly'")
            ' A set row pointing at a file that does not exist makes RefreshSheets return False
            ' rather than throw.
            Assert.False(CBool(Invoke(New OpenExcel, "RefreshSheets", New Object() {rows})))
        End Using
    End Sub
End Class
