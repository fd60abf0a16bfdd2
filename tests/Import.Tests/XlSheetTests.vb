Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix

''' <summary>
''' The Excel-to-text step of frmXlData and ImportIDX. Under Mono their own paths (GetSheetNames, xlSheetToFile)
''' stop in ReadxlBookProperties at Marshal.FinalReleaseComObject on the Excel stand-in's sheet (no COM object),
''' before a sheet is listed or written; this runs the step that writes a sheet, on a workbook the stand-in opens.
''' </summary>
Public Class XlSheetToTextTests
    <Fact> Public Sub ASheetIsWrittenBesideTheBookAsTabbedUnicodeLines()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "XlSheet" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim book As String = IO.Path.Combine(dir, "Book.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.Worksheets.Add("Data")
            ws.Cell(1, 1).Value = "Code" : ws.Cell(1, 2).Value = "Name"
            ws.Cell(2, 1).Value = 100 : ws.Cell(2, 2).Value = "5"" pipe"
            ws.Cell(3, 3).Value = "x"
            wb.SaveAs(book)
        End Using
        Dim xlWB As Object = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(book)
        GetType(xlSheetToTextFile).GetMethod("SaveXLWStoText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New xlSheetToTextFile, {xlWB, xlWB.Sheets("Data")})
        ' A1 to the last cell; a tab after every cell; a double quote becomes two single quotes.
        Assert.Equal({"Code" & vbTab & "Name" & vbTab & vbTab, "100" & vbTab & "5'' pipe" & vbTab & vbTab, vbTab & vbTab & "x" & vbTab},
                     IO.File.ReadAllLines(IO.Path.Combine(dir, "Book.Data.txt"), Text.Encoding.Unicode))
        IO.Directory.Delete(dir, True)
    End Sub
End Class

''' <summary>ImportIDX against the SQL Server stand-in: the settings of an index workbook and its import into tblIDX*.</summary>
Public Class ImportIdxTests
    Inherits StandInTest
    Private Const GlobalName As String = "IDX Budget 3 4 Obs1"

    ''' <summary>RunImport(book) with the workbook's row in WorkPath\IXRERIA.IDX.Sets.xml; returns its result.</summary>
    Private Shared Function RunImport(ByVal accs As Boolean, ByVal acts As Boolean, ByRef dir As String) As Long
        dir = IO.Path.Combine(IO.Path.GetTempPath, "ImportIdx" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim book As String = IO.Path.Combine(dir, "Budget.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            wb.Worksheets.Add("Accounts").Cell(1, 1).Value = "100"
            wb.Worksheets.Add("Activities").Cell(1, 1).Value = "C7"
            wb.SaveAs(book)
        End Using
        Dim sets As New IXRERIA.MelvoTix.Data.dsLocalSettings
        sets.tblImExportIDX.Rows.Add(Db, 3, 4, "Obs1", book, False, accs, acts, False)
        sets.WriteXml(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml"))
        Dim workPath As String = Registration.WorkPath, locale As String = Registration.LocaleXlApp
        Registration.WorkPath = dir
        Registration.LocaleXlApp = "en-US"
        Try
            Return New ImportIDX().RunImport(book)
        Finally
            If workPath IsNot Nothing Then Registration.WorkPath = workPath
            If locale IsNot Nothing Then Registration.LocaleXlApp = locale
        End Try
    End Function

    <Fact> Public Sub RunImportSavesALinkForEachIncludedSheet()
        Dim dir As String = Nothing
        ' Under Mono RunImport goes no further: its conversion to text stops as XlSheetToTextTests says, and
        ' the error is only reported, so it returns 0 without importing a sheet.
        Assert.Equal(0L, RunImport(True, True, dir))
        Assert.Equal(GlobalName, Assert.Single(Rows("SELECT GlobalName FROM tblDI_Global"))(0))
        Assert.Equal(2, Rows("SELECT ID_SourceType FROM tblDI_SourceName WHERE SourceName = 'Accounts 3'")(0)(0))
        Assert.Equal(IO.Path.Combine(dir, "Budget.Activities.txt"), Rows("SELECT Path FROM tblDI_FileProps WHERE SourceName = 'Activities 4 Obs1'")(0)(0))
        Assert.Single(Rows("SELECT * FROM tblDI_UIFields WHERE ID_UI_Fields = '3 4 Obs1'"))
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact> Public Sub RunImportOfABookThatIncludesNoSheetSavesNothing()
        Dim dir As String = Nothing
        Assert.Equal(0L, RunImport(False, False, dir))
        Assert.Empty(Rows("SELECT * FROM tblDI_Global"))
        Assert.Empty(Rows("SELECT * FROM tblDI_SourceName"))
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' What RunImport does next for each sheet: ImportTextNew on the sheet's link, as CreateSettings defines it,
    ''' over the text file of the sheet (";" standing for the tab of the real settings).
    ''' </summary>
    <Fact> Public Sub TheLinkOfAnActivitiesSheetAddsItsActivitiesToTblIDXActivities()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "ImportIdx" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim txt As String = IO.Path.Combine(dir, "Budget.Activities.txt"), src As String = "Activities 4 Obs1"
        IO.File.WriteAllText(txt, "C7;Marketing;F1;CC;" & vbCrLf & "C8;Sales;F1;CC;" & vbCrLf, Text.Encoding.Unicode)
        Dim field = Function(ui As String, name As String, location As Integer) New Object() {GlobalName, src, src, ui, name, 0, location, "", True}
        Dim oldTemp As String = Registration.TempPath, result As Long = -1
        Registration.TempPath = dir
        Try
            Insert("tblDI_SourceName", "GlobalName, SourceName, ID_SourceType", {GlobalName, src, 2})
            Insert("tblDI_FileProps", "GlobalName, SourceName, Path, Encoding, CodePage, GlobalDelimiter, IncludeZer0, CheckLen", {GlobalName, src, txt, 1, 0, ";", True, False})
            Insert("tblDI_DataLinks", "GlobalName, SourceName, DataLinkName, IncludeIndex", {GlobalName, src, src, 1})
            Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ObsName", {"<None>", Nothing, Nothing, Nothing}, {"3 4 Obs1", 3, 4, "Obs1"})
            Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, FunctionUserName, Mandatory",
                   field("<None>", "Firma", 2), field("3 4 Obs1", "ActCode", 0), field("3 4 Obs1", "ActName", 1), field("3 4 Obs1", "CCName", 3))
            result = New ImportText().ImportTextNew(GlobalName, src, False)
        Finally
            Registration.TempPath = oldTemp
        End Try
        Assert.Equal(0L, result)
        Assert.Equal({"4 Obs1 F1 C7 Marketing", "4 Obs1 F1 C8 Sales"}, Rows("SELECT ID_ActX, ObsName, Firma, ActCode, ActName FROM tblIDXActivities ORDER BY ActCode").Select(Function(r) String.Join(" ", r.ItemArray)))
        IO.Directory.Delete(dir, True)
    End Sub
End Class
