Imports IXRERIA.IDX
Imports IXRERIA.Melvotix

''' <summary>009's index editor, its settings file and its export, against the SQL Server and Excel stand-ins.</summary>
<Collection("SQL Server stand-in")>
Public Class IndexesTests
    Inherits StandInTest

    ''' <summary>The editor's dataset (Globals.dsIDXs, Friend in 009).</summary>
    Private Shared Function EditorIndexes() As DefIndexes
        ' Globals is Friend in its assembly, so it is reached by name through reflection on
        ' frmIndexes's assembly.
        Dim globals As Type = GetType(frmIndexes).Assembly.GetType("IXRERIA.IDX.Globals")
        ' A static property read with no target. Seed and the open form work on this same shared
        ' dataset.
        Return DirectCast(globals.GetProperty("dsIDXs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), DefIndexes)
    End Function

    ''' <summary>
    ''' Keeps the values of the suite's settings (HKCU\Software\IXRERIA\MelvoTix 17) named; the action returned puts
    ''' each back as it was, and removes the ones that were not there.
    ''' </summary>
    Private Shared Function KeepSettings(ByVal ParamArray names As String()) As Action
        Const key As String = "Software\IXRERIA\MelvoTix 17"
        ' Old values are read when KeepSettings is called, not when the action runs. CreateSubKey
        ' opens the key, creating it if absent, and GetValue gives Nothing for a value that is not
        ' there.
        Dim old As Object() = names.Select(Function(n) Microsoft.Win32.Registry.CurrentUser.CreateSubKey(key).GetValue(n)).ToArray
        Return Sub()
                   Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(key)
                       For i As Integer = 0 To names.Length - 1
                           ' DeleteValue is passed False, so removing a value that is already gone
                           ' does not throw.
                           If old(i) Is Nothing Then k.DeleteValue(names(i), False) Else k.SetValue(names(i), old(i))
                       Next
                   End Using
               End Sub
    End Function

    ''' <summary>One company, activity group, OBS, summary groups and an account in the database, loaded into the editor's dataset.</summary>
    Private Shared Function Seed() As dsIndexes
        ' Parents are inserted before the rows that point to them. Sum group 3 "100" names level 2
        ' "10" and level 1 "1", and the account points at "100" and at OBS Main's cost centre
        ' Sales.
        Insert("tblIDXFirma", "Firma, FirmaName", {"01", "Head office"})
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Activities"})
        Insert("tblIDXObsName", "ID_ActX, ObsName, ObsFriendlyName", {1, "Main", "Main OBS"})
        Insert("tblIDXObs", "ID_ActX, ObsName, CCname, CCrank", {1, "Main", "Sales", 1})
        Insert("tblIDXAccX", "ID_AccX, AccXName", {0, "Accounts"})
        Insert("tblIDXSumGroup1", "ID_AccX, SumCode1, SumName1", {0, "1", "Income"})
        Insert("tblIDXSumGroup2", "ID_AccX, SumCode2, SumName2", {0, "10", "Revenue"})
        Insert("tblIDXSumGroup3", "ID_AccX, SumCode3, SumName3, SumCode2, SumCode1", {0, "100", "Turnover", "10", "1"})
        Insert("tblIDXAccounts", "ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX, ObsName, CCname", {0, "01", "4000", "Sales revenue", "100", 1, 0, 1, "Main", "Sales"})
        Insert("tblIDXActivities", "ID_ActX, ObsName, Firma, ActCode, ActName, CCname, Status", {1, "Main", "01", "A1", "Retail", "Sales", 0})
        ' Loaded after the inserts, so the editor's dataset holds exactly these rows.
        EditorIndexes().LoadDataSetIDX()
        Return EditorIndexes().DsIndexes1
    End Function

    <Fact>
    Public Sub EditorSavesAnAddedCostCentreAndARenamedAccount()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmIndexes
                Dim ds As dsIndexes = Seed()
                ds.tblIDXObs.AddtblIDXObsRow(1, "Main", "Marketing", 2, "L1 value", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                ds.tblIDXAccounts(0).AccName = "Sales revenue (net)"
                ' UpdateDataSetIDX asks before it saves, and the answer is Yes. After saving, the
                ' dataset has no pending changes.
                AnswerDialogs(Sub() f.UpdateDataSetIDX(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
                Assert.False(ds.HasChanges)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        ' A null L1 formats as "", which is why the Sales row ends in a space.
        Assert.Equal({"Sales 1 ", "Marketing 2 L1 value"}, Rows("SELECT CCname, CCrank, L1 FROM tblIDXObs ORDER BY CCrank").Select(Function(r) r(0) & " " & r(1).ToString & " " & r(2).ToString))
        Assert.Equal("Sales revenue (net)", Assert.Single(Rows("SELECT AccName FROM tblIDXAccounts"))(0))
    End Sub

    <Fact>
    Public Sub SettingsAreReadForOneDatabaseAfterTheOldFileIsUpgraded()
        ' Restored in Finally, so the user's MDBPath value is left as it was.
        Dim restore As Action = KeepSettings("MDBPath")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxtests" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            ' The old file: the settings written under the old namespace URI.
            IO.File.WriteAllText(IO.Path.Combine(dir, "MivibexSets.xml"),
                "<?xml version=""1.0"" standalone=""yes""?>" & vbLf & "<dsLocalSettings xmlns=""http://tempuri.org/dsLocalSettings.xsd"">" & vbLf &
                "  <tblImExportIDX><DataBase>Sales</DataBase><AccX>0</AccX><ActX>1</ActX><ObsName>Main</ObsName><FilePath>/x/Indexes.xlsx</FilePath><ExportSSGs>true</ExportSSGs><ExportAccs>false</ExportAccs><ExportActs>true</ExportActs><ExportObs>true</ExportObs></tblImExportIDX>" & vbLf &
                "  <tblImExportIDX><DataBase>Other</DataBase><AccX>2</AccX><ActX>3</ActX><ObsName>B</ObsName><FilePath>/y/Indexes.xlsx</FilePath><ExportSSGs>true</ExportSSGs><ExportAccs>true</ExportAccs><ExportActs>true</ExportActs><ExportObs>true</ExportObs></tblImExportIDX>" & vbLf &
                "</dsLocalSettings>")
            Dim export As New ExportIDX
            ' The first read only upgrades the old file to IXRERIA.IDX.Sets.xml.
            Assert.Null(export.XmlData)
            Assert.Contains("http://vendor.example/", IO.File.ReadAllText(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml")))
            ' The lookup is given "SALES" but the row's DataBase is "Sales". It still matches that
            ' row only, and Other's row is excluded.
            Dim sales = export.XmlData("SALES")
            Dim row = Assert.Single(sales.tblImExportIDX.Rows.Cast(Of IXRERIA.MelvoTix.Data.dsLocalSettings.tblImExportIDXRow))
            Assert.Equal("/x/Indexes.xlsx", row.FilePath)
            Assert.Equal(1S, row.ActX)
            Assert.False(row.ExportAccs)
        Finally
            restore()
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' 005's RunCube export: the indexes loaded from the server, then ExportToTik unattended into an index workbook with
    ''' its sheets (as the template has them): the sync runs with the four flags, each sheet gets the rows of the chosen
    ''' ActX, OBS and AccX, and the workbook's properties name them.
    ''' </summary>
    <Fact>
    Public Sub ExportToTikWritesTheChosenIndexesIntoTheWorkbook()
        ' LogTo is also saved and put back in Finally, alongside the two kept registry values.
        Dim restore As Action = KeepSettings("MDBPath", "LocaleXlApp")
        Dim logTo = IXRERIA.Logs.Msg.MsgLogBox.LogTo
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxexport" & Guid.NewGuid.ToString("N"))
        Dim file As String = IO.Path.Combine(dir, "Indexes.xlsx")
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            Registration.LocaleXlApp = "en-US"
            Using template As New ClosedXML.Excel.XLWorkbook
                ' The template has the seven sheets the export writes into, each with a header in
                ' A1.
                For Each sheet In {"Statics", "Cost Centers", "OBS", "Summary Groupings", "Super Summary Groupings", "Activities", "Accounts"}
                    template.AddWorksheet(sheet).Cell("A1").Value = "Code"
                Next
                template.Worksheet("Activities").Range("A1:I1").Value = "Code"
                template.Worksheet("Accounts").Range("A1:L1").Value = "Code"
                template.Worksheet("Cost Centers").Range("G5:R124").AddToNamed("_Anaf_block")
                template.SaveAs(file)
            End Using
            Insert("tblIDXFirma", "Firma, FirmaName", {"01", "Head office"})
            Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Activities"})
            Insert("tblIDXObsName", "ID_ActX, ObsName, ObsFriendlyName", {1, "Main", "Main OBS"}, {1, "Other", "Other OBS"})
            ' Sales has rank 2 and Admin rank 1 in Main, while Other holds Elsewhere. The export
            ' must show Admin before Sales and leave Elsewhere out.
            Insert("tblIDXObs", "ID_ActX, ObsName, CCname, CCrank", {1, "Main", "Sales", 2}, {1, "Main", "Admin", 1}, {1, "Other", "Elsewhere", 1})
            Insert("tblIDXActivities", "ID_ActX, ObsName, Firma, ActCode, ActName, CCname, Status", {1, "Main", "01", "A1", "Retail", "Sales", 0}, {1, "Other", "01", "A9", "Hidden", "Elsewhere", 0})
            Insert("tblIDXAccX", "ID_AccX, AccXName", {0, "Accounts"})
            Insert("tblIDXSumGroup1", "ID_AccX, SumCode1, SumName1", {0, "1", "Income"})
            Insert("tblIDXSumGroup2", "ID_AccX, SumCode2, SumName2", {0, "10", "Revenue"})
            Insert("tblIDXSumGroup3", "ID_AccX, SumCode3, SumName3, SumCode2, SumCode1", {0, "100", "Turnover", "10", "1"})
            Insert("tblIDXAccounts", "ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX, ObsName, CCname",
                   {0, "01", "4000", "Sales revenue", "100", 1, 0, 1, "Main", "Sales"}, {0, "01", "5000", "Other costs", "100", 1, 0, 1, "Other", "Elsewhere"})
            ' All four include flags are set, with AccX 0, ActX 1 and OBS Main.
            Dim settings As New ExportIDX.Settings With {.IDX = New DefIndexes, .FilePath = file, .AccX = 0, .ActX = 1, .ObsName = "Main",
                .IncludeAcc = True, .IncludeAct = True, .IncludeObs = True, .IncludeSSG = True}
            settings.IDX.LoadDataSetIDX()
            ' The metadata sync is a procedure that the database lacks: its error is reported and the export goes on.
            Call New ExportIDX().ExportToTik(settings, True, True, False)
            Using wb As New ClosedXML.Excel.XLWorkbook(file)
                ' The OBS's cost centres in rank order; another OBS's stay out.
                Assert.Equal({"Admin", "Sales", ""}, {5, 6, 7}.Select(Function(r) wb.Worksheet("Cost Centers").Cell(r, "C").GetString))
                Assert.Equal("Sales", wb.Worksheet("OBS").Cell("C7").GetString)
                Assert.Equal({"A1", "Retail", ""}, {"B2", "C2", "B3"}.Select(Function(a) wb.Worksheet("Activities").Cell(a).GetString))
                ' Only account 4000 of OBS Main is written; 5000 belongs to Other, so B3 stays
                ' empty. H2 and J2 carry the sum group name and cost centre.
                Assert.Equal({"4000", "Sales revenue", "Turnover", "Sales", ""}, {"B2", "C2", "H2", "J2", "B3"}.Select(Function(a) wb.Worksheet("Accounts").Cell(a).GetString))
                Assert.Equal({"100", "Turnover"}, {"C6", "D6"}.Select(Function(a) wb.Worksheet("Summary Groupings").Cell(a).GetString))
                Assert.Equal({"Income", "Revenue"}, {"C5", "C9"}.Select(Function(a) wb.Worksheet("Super Summary Groupings").Cell(a).GetString))
                Assert.Equal(StandIn.Db, wb.CustomProperty("DataBase").Value.ToString)
                Assert.Equal("Main", wb.CustomProperty("OBSname").Value.ToString)
            End Using
        Finally
            restore()
            IXRERIA.Logs.Msg.MsgLogBox.LogTo = logTo
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>011's scheduled export: a workbook that the settings file doesn't name is refused (1), with no sync and no export.</summary>
    <Fact>
    Public Sub ScriptExportToTikRefusesAWorkbookTheSettingsDoNotName()
        Dim restore As Action = KeepSettings("MDBPath")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxscript" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            Dim settings As New IXRERIA.MelvoTix.Data.dsLocalSettings
            ' Columns are filled in order: DataBase, AccX, ActX, ObsName, FilePath, then the four
            ' export flags. The only row names Indexes.xlsx.
            settings.tblImExportIDX.Rows.Add(StandIn.Db, 0, 1, "Main", IO.Path.Combine(dir, "Indexes.xlsx"), True, True, True, True)
            settings.WriteXml(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml"))
            ' Other.xlsx is named by no row, so the call returns 1 and the file is never created.
            Assert.Equal(1L, New ExportIDX().ScriptExportToTik(IO.Path.Combine(dir, "Other.xlsx")))
            Assert.False(IO.File.Exists(IO.Path.Combine(dir, "Other.xlsx")))
        Finally
            restore()
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>The editor's "Add SG#" task: types the code into frmCCedit and presses its Update button.</summary>
    Private Shared Sub AddSummaryGroup(ByVal f As frmIndexes, ByVal code As String)
        ' The handler is private and invoked with Nothing for sender and event arguments. The fill
        ' callback receives the dialog it opens, types the code and presses Update.
        AnswerDialogs(Sub() GetType(frmIndexes).GetMethod("TaskAddSSG3_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing}),
                      fill:=Sub(d)
                                Find(Of ComboBox)(d, "cboSG3").Text = code
                                Click(d, "ButtonUpdate_Click")
                            End Sub)
    End Sub

    <Fact>
    Public Sub AddSummaryGroupAddsTheCodeWithItsParentGroups()
        Using f As New frmIndexes
            Dim ds As dsIndexes = Seed()
            ' "a2b" is stored as "A2B", with its own code as its name. Its level-2 parent is the
            ' first two characters "A2" and its level-1 parent the first character "A"; both are
            ' added.
            AddSummaryGroup(f, "a2b")
            Assert.Equal("A2B", ds.tblIDXSumGroup3.FindByID_AccXSumCode3(0, "A2B").SumName3)
            Assert.Equal("A2", ds.tblIDXSumGroup3.FindByID_AccXSumCode3(0, "A2B").SumCode2)
            Assert.NotNull(ds.tblIDXSumGroup2.FindByID_AccXSumCode2(0, "A2"))
            Assert.NotNull(ds.tblIDXSumGroup1.FindByID_AccXSumCode1(0, "A"))
        End Using
    End Sub

    ''' <summary>A code is three characters of 0-9 and A-Z: an empty or other one adds nothing, and an existing one no second row.</summary>
    <Fact>
    Public Sub AddSummaryGroupRefusesAnEmptyOrInvalidCodeAndAddsNoDuplicate()
        Using f As New frmIndexes
            Dim ds As dsIndexes = Seed()
            ' The codes are empty, one with a hyphen, two characters, four characters, and "100",
            ' which already exists. None of them adds a row.
            For Each code In {"", "A-1", "AB", "A12B", "100"}
                AddSummaryGroup(f, code)
            Next
            Assert.Equal({1, 1, 1}, {ds.tblIDXSumGroup1.Count, ds.tblIDXSumGroup2.Count, ds.tblIDXSumGroup3.Count})
            Assert.Equal("Turnover", ds.tblIDXSumGroup3.FindByID_AccXSumCode3(0, "100").SumName3)
            ' The seeded counts of one row per level stay, and no change is pending.
            Assert.False(ds.HasChanges)
        End Using
    End Sub

    ''' <summary>A new code under a stored level-2 group whose level-1 group is missing keeps the level-2 group's name.</summary>
    <Fact>
    Public Sub AddSummaryGroupKeepsTheNameOfAStoredLevelTwoGroupWhoseLevelOneGroupIsMissing()
        Using f As New frmIndexes
            Dim ds As dsIndexes = Seed()
            ds.tblIDXSumGroup2.AddtblIDXSumGroup2Row(0, "20", "Costs", Nothing)
            ' Accepting changes makes the new level-2 group "20" look stored. Level 1 "2" is never
            ' added.
            ds.AcceptChanges()
            AddSummaryGroup(f, "201")
            Assert.Equal("Costs", ds.tblIDXSumGroup2.FindByID_AccXSumCode2(0, "20").SumName2)
            ' The new code "201" is placed under "20", and that group keeps the name Costs.
            Assert.Equal("20", ds.tblIDXSumGroup3.FindByID_AccXSumCode3(0, "201").SumCode2)
        End Using
    End Sub
End Class
