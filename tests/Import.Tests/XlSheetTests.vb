Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix

''' <summary>The Excel-to-text step of frmXlData (Extras > Excel To Text) and ImportIDX: GetSheetNames, xlSheetToFile.</summary>
Public Class XlSheetToTextTests
    <Fact> Public Sub TheSheetsAreListedAndOneIsWrittenBesideTheBookAsTabbedUnicodeLines()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "XlSheet" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim book As String = IO.Path.Combine(dir, "Book.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.Worksheets.Add("Data")
            ws.Cell(1, 1).Value = "Code" : ws.Cell(1, 2).Value = "Name"
            ws.Cell(2, 1).Value = 100 : ws.Cell(2, 2).Value = "5"" pipe"
            ws.Cell(3, 3).Value = "x"
            wb.Worksheets.Add("Other")
            wb.SaveAs(book)
        End Using
        Dim locale As String = Registration.LocaleXlApp
        Registration.LocaleXlApp = "en-US"
        Try
            ' What the form's Choose WorkBook and To TXT buttons call (Friend members).
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Assert.Equal({"Data", "Other"}, GetType(xlSheetToTextFile).GetMethod("GetSheetNames", flags).Invoke(New xlSheetToTextFile, {book}))
            GetType(xlSheetToTextFile).GetMethod("xlSheetToFile", flags).Invoke(New xlSheetToTextFile, {book, New String() {"Data"}})
        Finally
            If locale IsNot Nothing Then Registration.LocaleXlApp = locale
        End Try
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

    ''' <summary>RunImport(book) with the workbook's row in WorkPath\IXRERIA.IDX.Sets.xml; returns the statements sent.</summary>
    Private Shared Function RunImport(ByVal accs As Boolean, ByVal acts As Boolean, ByRef result As Long, ByRef dir As String) As String()
        dir = IO.Path.Combine(IO.Path.GetTempPath, "ImportIdx" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim book As String = IO.Path.Combine(dir, "Budget.xlsx"), r As Long = -1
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
            Dim sent As String() = Statements(Sub() r = New ImportIDX().RunImport(book))
            result = r
            Return sent
        Finally
            If workPath IsNot Nothing Then Registration.WorkPath = workPath
            If locale IsNot Nothing Then Registration.LocaleXlApp = locale
        End Try
    End Function

    <Fact> Public Sub RunImportSavesALinkForEachIncludedSheet()
        Dim result As Long = -1, dir As String = Nothing
        Dim sent As String() = RunImport(True, True, result, dir)
        ' It then writes each sheet as text and runs ImportTextNew on it; the stand-in keeps none of the rows that
        ' were saved, so no sheet is imported, and it returns 0.
        Assert.Equal(0L, result)
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_Global") AndAlso s.Contains("@GlobalName=N'" & GlobalName & "'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_SourceName") AndAlso s.Contains("@SourceName=N'Accounts 3', @ID_SourceType=2"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_FileProps") AndAlso s.Contains("@SourceName=N'Activities 4 Obs1', @Path=N'" & IO.Path.Combine(dir, "Budget.Activities.txt") & "'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_UIFields") AndAlso s.Contains("@ID_UI_Fields=N'3 4 Obs1'"))
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact> Public Sub RunImportOfABookThatIncludesNoSheetSavesNothing()
        Dim result As Long = -1, dir As String = Nothing
        Dim sent As String() = RunImport(False, False, result, dir)
        Assert.Equal(0L, result)
        Assert.DoesNotContain(sent, Function(s) s.Contains("INSERT INTO"))
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' What RunImport does next for each sheet: ImportTextNew on the sheet's link, as CreateSettings defines it,
    ''' over the text file of the sheet. (";" stands for the tab of the real settings, which a table file can't hold;
    ''' CheckLen is off, as the stand-in has no INFORMATION_SCHEMA to give the column lengths.)
    ''' </summary>
    <Fact> Public Sub TheLinkOfAnActivitiesSheetAddsItsActivitiesToTblIDXActivities()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "ImportIdx" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim txt As String = IO.Path.Combine(dir, "Budget.Activities.txt"), src As String = "Activities 4 Obs1"
        IO.File.WriteAllText(txt, "C7;Marketing;F1;CC;" & vbCrLf & "C8;Sales;F1;CC;" & vbCrLf, Text.Encoding.Unicode)
        Dim field = Function(ui As String, name As String, location As Integer) GlobalName & "|" & src & "|" & src & "|" & ui & "|" & name & "|0|" & location & "|\N|\N|\N||1"
        Dim oldTemp As String = Registration.TempPath, result As Long = -1, sent As String() = Nothing
        Registration.TempPath = dir
        Try
            WithTables(Sub() sent = Statements(Sub() result = New ImportText().ImportTextNew(GlobalName, src, False)),
                {"tblDI_SourceName", "GlobalName|SourceName|ID_SourceType:smallint", GlobalName & "|" & src & "|2"},
                {"tblDI_FileProps", "GlobalName|SourceName|Path|Encoding:smallint|CodePage:smallint|GlobalDelimiter|FirstLine:int|TableSheet|PPsign|Provider|Server|DB|DbUser|DbPwd|Tbl|Sql|IncludeZer0:bit|CheckLen:bit|TimeOut:int",
                    GlobalName & "|" & src & "|" & txt & "|1|0|;|\N|\N|\N|\N|\N|\N|\N|\N|\N|\N|1|0|\N"},
                {"tblDI_DataLinks", "GlobalName|SourceName|DataLinkName|IncludeIndex:smallint", GlobalName & "|" & src & "|" & src & "|1"},
                {"tblDI_UIFields", "ID_UI_Fields|ID_AccX:tinyint|ID_ActX:smallint|ID_Acredit:tinyint|ID_Date:tinyint|ID_Group:tinyint|ID_NumType:tinyint|ID_Cur:tinyint|ObsName|RateDate:datetime",
                    "<None>|\N|\N|\N|\N|\N|\N|\N|\N|\N", "3 4 Obs1|3|4|\N|\N|\N|\N|\N|Obs1|\N"},
                {"tblDI_DataFields", "GlobalName|SourceName|DataLinkName|ID_UI_Fields|DataFieldName|MergeRank:tinyint|Location:smallint|Delimiter|Lenght:tinyint|Text|FunctionUserName|Mandatory:bit",
                    field("<None>", "Firma", 2), field("3 4 Obs1", "ActCode", 0), field("3 4 Obs1", "ActName", 1), field("3 4 Obs1", "CCName", 3)},
                {"tblDI_Functions", "FunctionUserName|FunctionNesting:tinyint|FunctionName|Prop1|Prop2|Prop3|Prop4|Prop5|Prop6"},
                {"tblDI_FldFunction", "DataFieldName|DestType:tinyint|FunctionUserName"},
                {"tblDIFile", "ID_File:smallint|Path|FileDate:datetime"})
        Finally
            Registration.TempPath = oldTemp
        End Try
        Assert.Equal(0L, result)
        Dim inserts = sent.Where(Function(s) s.Contains("INSERT INTO tblIDXActivities")).ToArray
        Assert.Equal(2, inserts.Length)
        Assert.Contains("@ID_ActX=4, @ObsName=N'Obs1', @Firma=N'F1', @ActCode=N'C7', @ActName=N'Marketing'", inserts(0))
        Assert.Contains("@ActCode=N'C8', @ActName=N'Sales'", inserts(1))
        IO.Directory.Delete(dir, True)
    End Sub
End Class
