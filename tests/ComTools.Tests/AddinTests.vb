Imports ClosedXML.Excel
Imports IXRERIA.COMtools17

''' <summary>The add-in as Excel starts it: OnConnection with the stand-in Excel, then its ribbon callbacks.</summary>
<Collection("SQL Server stand-in")>
Public Class AddinTests
    Inherits StandInTest

    ''' <summary>
    ''' Each test instance gets its own temp folder named by a fresh GUID, so its workbook files
    ''' never meet those of another test or run.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "comtools-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
    End Sub

    Private Function Connect(app As Excel.Application) As Addin
        Dim a As New Addin
        a.OnConnection(app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, New Object() {})
        Return a
    End Function

    ''' <summary>A workbook whose cell A1 holds cellText.</summary>
    Private Function WriteBook(name As String, Optional cellText As String = "") As String
        Dim path = IO.Path.Combine(Dir, name)
        Using wb As New XLWorkbook()
            wb.AddWorksheet("Sheet1").Cell(1, 1).Value = cellText
            wb.SaveAs(path)
        End Using
        Return path
    End Function

    <Fact>
    Public Sub FreezeHeaders_FreezesBelowThePrintTitlesOfEachSheet()
        Dim app As New Excel.Application
        Dim wb = app.Workbooks.Add()
        Dim titled As Excel.Worksheet = wb.Worksheets(1)
        titled.Name = "Titled"
        ' Rows 1 and 2 are print titles, so the expected freeze is SplitRow 2; the Plain sheet
        ' added next has none and must stay unfrozen.
        titled.PageSetup.PrintTitleRows = "$1:$2"
        Dim plain As Excel.Worksheet = wb.Worksheets.Add(After:=titled)
        plain.Name = "Plain"
        ' The sheet active before the action must still be active after it, as checked below.
        titled.Activate()
        Connect(app).FreezeHeadersAction(Nothing)
        Assert.Equal("Titled", CType(app.ActiveSheet, Excel.Worksheet).Name)
        Dim path = IO.Path.Combine(Dir, "freeze.xlsx")
        wb.SaveCopyAs(path)
        Using x As New XLWorkbook(path)
            Assert.Equal(2, x.Worksheet("Titled").SheetView.SplitRow)
            Assert.Equal(0, x.Worksheet("Plain").SheetView.SplitRow)
        End Using
    End Sub

    <Fact>
    Public Sub FreezeHeaders_KeepsTheUsersFreezeOnASheetWithoutPrintTitles()
        Dim app As New Excel.Application
        Dim wb = app.Workbooks.Add()
        Dim plain As Excel.Worksheet = wb.Worksheets(1)
        plain.Name = "Plain"
        ' Freezing with A4 selected splits above row 4, giving SplitRow 3; the action must leave
        ' this freeze alone on a sheet without print titles.
        plain.Range("A4").Select()
        app.ActiveWindow.FreezePanes = True
        Connect(app).FreezeHeadersAction(Nothing)
        Dim path = IO.Path.Combine(Dir, "kept.xlsx")
        wb.SaveCopyAs(path)
        Using x As New XLWorkbook(path)
            Assert.Equal(3, x.Worksheet("Plain").SheetView.SplitRow)
        End Using
    End Sub

    <Fact>
    Public Sub OpenFileActiveCell_OpensTheWorkbookNamedInTheCell()
        Dim target = WriteBook("target.xlsx")
        Dim app As New Excel.Application
        ' A1 of list.xlsx holds the full path of target.xlsx, so the control must be enabled and
        ' the click must make that file the active workbook.
        app.Workbooks.Open(WriteBook("list.xlsx", target))
        Dim a = Connect(app)
        Assert.True(a.EnableOpenFileActiveCell(Nothing))
        a.OpenFileActiveCell(Nothing)
        Assert.Equal(target, app.ActiveWorkbook.FullName)
    End Sub

    <Fact>
    Public Sub OpenFileActiveCell_IsDisabledInTheHostForAMissingFile()
        Dim book = WriteBook("missing.xlsx", IO.Path.Combine(Dir, "nowhere.xlsx"))
        ' Runs ExcelHost.exe from the test output folder under mono as its own process, with the
        ' add-in loaded and a book whose A1 names a file that doesn't exist; the host must report
        ' the click refused as disabled and exit with 1.
        Dim host = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ExcelHost.exe")
        Dim psi As New ProcessStartInfo("mono", """" & host & """ --open """ & book & """ --addin IXRERIA.Melvotix17.Addin --click OpenFileActiveCell") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            ' Standard error is read asynchronously while standard output is read to the end, so
            ' neither pipe can fill up and block the host.
            Dim err = p.StandardError.ReadToEndAsync()
            Dim out = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Contains("Add-in IXRERIA.Melvotix17.Addin loaded", out)
            Assert.Contains("Click OpenFileActiveCell: the control is disabled.", err.Result)
            Assert.Equal(1, p.ExitCode)
        End Using
    End Sub

    <Theory>
    <InlineData("en")>
    <InlineData("he")>
    Public Sub Ribbon_NamesOnlyCallbacksOfTheAddin(lang As String)
        ' LangSettings is shared state; it is put back in Finally when it held a value, so later
        ' tests keep their language.
        Dim saved = Registration.LangSettings
        Try
            Registration.LangSettings = lang
            ' Office calls ribbon callbacks by name, so every callback attribute in the XML must
            ' name a public method of Addin; requiring FreezeHeadersAction keeps an empty list
            ' from passing.
            Dim ui = XDocument.Parse(New Addin().GetCustomUI("Microsoft.Excel.Workbook"))
            Dim names = ui.Descendants().SelectMany(Function(e) e.Attributes()).
                Where(Function(at) {"onLoad", "onAction", "getEnabled", "getImage"}.Contains(at.Name.LocalName)).Select(Function(at) at.Value).Distinct().ToList()
            Assert.Contains("FreezeHeadersAction", names)
            For Each n In names
                Assert.True(GetType(Addin).GetMethod(n) IsNot Nothing, n)
            Next
        Finally
            If saved IsNot Nothing Then Registration.LangSettings = saved
        End Try
    End Sub

    <Fact>
    Public Sub Dates_CreatesTheDateDefinitionsTable()
        Dim app As New Excel.Application
        app.Workbooks.Add()
        Dim a = Connect(app)
        a.Dates(Nothing)
        Assert.Empty(StandIn.Rows("SELECT * FROM tblDateDefenitions"))
        ' A table just made names no workbook: none is opened.
        Assert.Equal(1, app.Workbooks.Count)
    End Sub

End Class
