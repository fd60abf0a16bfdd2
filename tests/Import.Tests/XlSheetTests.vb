Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix

''' <summary>The Excel-to-text step of frmXlData (Extras > Excel To Text) and ImportIDX: GetSheetNames, xlSheetToFile.</summary>
Public Class XlSheetToTextTests
    <Fact> Public Sub TheSheetsAreListedAndOneIsWrittenBesideTheBookAsTabbedUnicodeLines()
        ' LogSilent is turned on before the conversion runs, so that messages raised on the way
        ' are only logged and no box waits for a user.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        ' The folder name ends in a GUID in "N" form, 32 hex digits with no hyphens. Each run gets
        ' its own folder, so the text file read at the end cannot be one left by an earlier run.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "XlSheet" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim book As String = IO.Path.Combine(dir, "Book.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.Worksheets.Add("Data")
            ws.Cell(1, 1).Value = "Code" : ws.Cell(1, 2).Value = "Name"
            ws.Cell(2, 1).Value = 100 : ws.Cell(2, 2).Value = "5"" pipe"
            ' "x" in C3 widens the used range to three columns, so every row is written as three
            ' cells, each followed by a tab. Row 1 becomes Code, tab, Name, tab, tab for the empty
            ' C1. Row 3 becomes tab, tab, x, tab. Row 2 keeps 100 as "100" and turns 5" into 5''.
            ws.Cell(3, 3).Value = "x"
            ' "Other" stays empty. It is there so that GetSheetNames has to return both names in
            ' workbook order, while only "Data" is converted.
            wb.Worksheets.Add("Other")
            wb.SaveAs(book)
        End Using
        ' LocaleXlApp is a shared registration value, so it is saved here and put back in Finally.
        ' It is set to en-US so that the conversion runs under a fixed locale.
        Dim locale As String = Registration.LocaleXlApp
        Registration.LocaleXlApp = "en-US"
        Try
            ' What the form's Choose WorkBook and To TXT buttons call (Friend members).
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' The methods are Friend, so they are reached through NonPublic and Instance binding
            ' flags. Invoke returns the names as Object, and Assert.Equal compares that result
            ' with the expected array element by element.
            Assert.Equal({"Data", "Other"}, GetType(xlSheetToTextFile).GetMethod("GetSheetNames", flags).Invoke(New xlSheetToTextFile, {book}))
            ' The second argument lists the sheets to write. Only "Data" is passed, so the output
            ' is Book.Data.txt: the book's name without its extension, then the sheet name, then
            ' ".txt", in the book's folder.
            GetType(xlSheetToTextFile).GetMethod("xlSheetToFile", flags).Invoke(New xlSheetToTextFile, {book, New String() {"Data"}})
        Finally
            If locale IsNot Nothing Then Registration.LocaleXlApp = locale
        End Try
        ' A1 to the last cell; a tab after every cell; a double quote becomes two single quotes.
        Assert.Equal({"Code" & vbTab & "Name" & vbTab & vbTab, "100" & vbTab & "5'' pipe" & vbTab & vbTab, vbTab & vbTab & "x" & vbTab},
                     IO.File.ReadAllLines(IO.Path.Combine(dir, "Book.Data.txt"), Text.Encoding.Unicode))
        ' The folder is removed only once the assertions above have passed.
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The 300 columns pass beyond 255. The single expected line holds all 300 numbers, so a row
    ''' cut short at any column fails the comparison.
    ''' </summary>
    <Fact> Public Sub ASheetOfMoreThan255ColumnsIsWrittenWhole()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        ' CreateDirectory returns a DirectoryInfo, and its FullName gives the folder path in the
        ' same statement.
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "XlSheet" & Guid.NewGuid.ToString("N"))).FullName
        Dim book As String = IO.Path.Combine(dir, "Book.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.Worksheets.Add("Wide")
            For c As Integer = 1 To 300
                ws.Cell(1, c).Value = c
            Next
            wb.SaveAs(book)
        End Using
        Dim locale As String = Registration.LocaleXlApp
        Registration.LocaleXlApp = "en-US"
        Try
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' GetSheetNames is called before xlSheetToFile, in the same order as the form's two
            ' buttons. Its result is not checked here.
            GetType(xlSheetToTextFile).GetMethod("GetSheetNames", flags).Invoke(New xlSheetToTextFile, {book})
            GetType(xlSheetToTextFile).GetMethod("xlSheetToFile", flags).Invoke(New xlSheetToTextFile, {book, New String() {"Wide"}})
        Finally
            If locale IsNot Nothing Then Registration.LocaleXlApp = locale
        End Try
        ' Enumerable.Range(1, 300) joined with tabs gives "1", tab, "2", and so on up to "300".
        ' The added tab matches the tab that follows every cell, the last one included.
        Assert.Equal({String.Join(vbTab, Enumerable.Range(1, 300)) & vbTab}, IO.File.ReadAllLines(IO.Path.Combine(dir, "Book.Wide.txt"), Text.Encoding.Unicode))
        IO.Directory.Delete(dir, True)
    End Sub
End Class

''' <summary>ImportIDX against the SQL Server stand-in: an index workbook's sheets imported into tblIDX* through the settings it makes.</summary>
Public Class ImportIdxTests
    Inherits StandInTest

    ''' <summary>RunImport(book) with the workbook's row in WorkPath\IXRERIA.IDX.Sets.xml; returns its result.</summary>
    Private Shared Function RunImport(ByVal accs As Boolean, ByVal acts As Boolean, ByRef dir As String) As Long
        ' dir is ByRef so that the caller receives the folder and deletes it after its own checks
        ' of the database rows.
        dir = IO.Path.Combine(IO.Path.GetTempPath, "ImportIdx" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim book As String = IO.Path.Combine(dir, "Budget.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim accounts = wb.Worksheets.Add("Accounts"), activities = wb.Worksheets.Add("Activities")
            ' Each sheet holds one row: a code, a name and F1 in column C. The imported rows show
            ' F1 as Firma.
            accounts.Cell(1, 1).Value = "100" : accounts.Cell(1, 2).Value = "Revenue" : accounts.Cell(1, 3).Value = "F1"
            activities.Cell(1, 1).Value = "C7" : activities.Cell(1, 2).Value = "Marketing" : activities.Cell(1, 3).Value = "F1"
            wb.SaveAs(book)
        End Using
        Dim sets As New IXRERIA.MelvoTix.Data.dsLocalSettings
        ' The values 3, 4 and "Obs1" come back as ID_AccX, ID_ActX and ObsName in the imported
        ' rows. accs and acts are the two flags the tests vary. True, True imports both sheets,
        ' and False, False saves nothing.
        sets.tblImExportIDX.Rows.Add(Db, 3, 4, "Obs1", book, False, accs, acts, False)
        sets.WriteXml(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml"))
        ' WorkPath and LocaleXlApp are shared registration values. They are saved here and
        ' restored in Finally, which runs even though the Try block returns.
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

    ''' <summary>
    ''' Each included sheet is written as text beside the book and imported through the link that RunImport defines for
    ''' it; after the run its settings set is removed, the UI field of the index stays.
    ''' </summary>
    <Fact> Public Sub RunImportImportsEachIncludedSheetAndRemovesItsSettings()
        Dim dir As String = Nothing
        Assert.Equal(0L, RunImport(True, True, dir))
        ' ItemArray joined with spaces gives "3 F1 100 Revenue 4 Obs1". The ids 3 and 4 and the
        ' name Obs1 come from the settings row; F1, 100 and Revenue come from the Accounts sheet.
        Assert.Equal({"3 F1 100 Revenue 4 Obs1"}, Rows("SELECT ID_AccX, Firma, AccCode, AccName, ID_ActX, ObsName FROM tblIDXAccounts").Select(Function(r) String.Join(" ", r.ItemArray)))
        Assert.Equal({"4 Obs1 F1 C7 Marketing"}, Rows("SELECT ID_ActX, ObsName, Firma, ActCode, ActName FROM tblIDXActivities").Select(Function(r) String.Join(" ", r.ItemArray)))
        ' An empty tblDI_Global after the run is how the removal of the run's settings set shows.
        Assert.Empty(Rows("SELECT * FROM tblDI_Global"))
        ' The UI field row stays, keyed by the two ids and the name joined with spaces: '3 4
        ' Obs1'.
        Assert.Single(Rows("SELECT * FROM tblDI_UIFields WHERE ID_UI_Fields = '3 4 Obs1' AND ID_AccX = 3 AND ID_ActX = 4 AND ObsName = 'Obs1'"))
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact> Public Sub RunImportOfABookThatIncludesNoSheetSavesNothing()
        Dim dir As String = Nothing
        ' With both flags False the run still returns 0, and neither tblDI_Global nor
        ' tblDI_SourceName receives a row.
        Assert.Equal(0L, RunImport(False, False, dir))
        Assert.Empty(Rows("SELECT * FROM tblDI_Global"))
        Assert.Empty(Rows("SELECT * FROM tblDI_SourceName"))
        IO.Directory.Delete(dir, True)
    End Sub
End Class
