Imports IXRERIA.IDX
Imports IXRERIA.Melvotix

''' <summary>009's index editor, its settings file and its export, against the SQL Server and Excel stand-ins.</summary>
<Collection("SQL Server stand-in")>
Public Class IndexesTests
    Inherits StandInTest

    ''' <summary>The editor's dataset (Globals.dsIDXs, Friend in 009).</summary>
    Private Shared Function EditorIndexes() As DefIndexes
        Dim globals As Type = GetType(frmIndexes).Assembly.GetType("IXRERIA.IDX.Globals")
        Return DirectCast(globals.GetProperty("dsIDXs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), DefIndexes)
    End Function

    ''' <summary>
    ''' Keeps the values of the suite's settings (HKCU\Software\IXRERIA\MelvoTix 17) named; the action returned puts
    ''' each back as it was, and removes the ones that were not there.
    ''' </summary>
    Private Shared Function KeepSettings(ByVal ParamArray names As String()) As Action
        Const key As String = "Software\IXRERIA\MelvoTix 17"
        Dim old As Object() = names.Select(Function(n) Microsoft.Win32.Registry.CurrentUser.CreateSubKey(key).GetValue(n)).ToArray
        Return Sub()
                   Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(key)
                       For i As Integer = 0 To names.Length - 1
                           If old(i) Is Nothing Then k.DeleteValue(names(i), False) Else k.SetValue(names(i), old(i))
                       Next
                   End Using
               End Sub
    End Function

    ''' <summary>One company, activity group, OBS, summary groups and an account, as loaded from the server.</summary>
    Private Shared Sub Seed(ByVal ds As dsIndexes)
        ds.tblIDXFirma.AddtblIDXFirmaRow("01", "Head office")
        ds.tblIDXActX.AddtblIDXActXRow(1, "Activities")
        ds.tblIDXObsName.AddtblIDXObsNameRow(1, "Main", "Main OBS")
        ds.tblIDXObs.AddtblIDXObsRow(1, "Main", "Sales", 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ds.tblIDXAccX.AddtblIDXAccXRow(0, "Accounts")
        ds.tblIDXSumGroup1.AddtblIDXSumGroup1Row(0, "1", "Income", Nothing, Nothing, Nothing)
        ds.tblIDXSumGroup2.AddtblIDXSumGroup2Row(0, "10", "Revenue", Nothing)
        ds.tblIDXSumGroup3.AddtblIDXSumGroup3Row(0, "100", "Turnover", Nothing, "10", "1")
        ds.tblIDXAccounts.AddtblIDXAccountsRow(0, "01", "4000", "Sales revenue", "100", 1, 0, 1, "Main", "Sales")
        ds.tblIDXActivities.AddtblIDXActivitiesRow(1, "Main", "01", "A1", "Retail", "Sales", 0)
        ds.AcceptChanges()
    End Sub

    <Fact>
    Public Sub EditorSavesAnAddedCostCentreAndARenamedAccountInOneTransaction()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmIndexes
                Dim ds As dsIndexes = EditorIndexes().DsIndexes1
                Seed(ds)
                Dim sent = Statements(Sub()
                                          ds.tblIDXObs.AddtblIDXObsRow(1, "Main", "Marketing", 2, "L1 value", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                          ds.tblIDXAccounts(0).AccName = "Sales revenue (net)"
                                          AnswerDialogs(Sub() f.UpdateDataSetIDX(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
                                      End Sub)
                Dim insert As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO [tblIDXObs]") AndAlso s.Contains("Marketing") AndAlso s.Contains("L1 value"))
                Dim update As Integer = Array.FindIndex(sent, Function(s) s.Contains("UPDATE [tblIDXAccounts] SET") AndAlso s.Contains("Sales revenue (net)") AndAlso s.Contains("@Original_AccName=N'Sales revenue'"))
                Assert.True(insert >= 0 AndAlso update >= 0, String.Join(vbLf, sent))
                ' Both statements sit between one BEGIN TRANSACTION and its COMMIT.
                Dim begin As Integer = Array.FindLastIndex(sent, Math.Min(insert, update), Function(s) s.StartsWith("BEGIN TRANSACTION"))
                Dim ends As Integer = Array.FindIndex(sent, begin + 1, Function(s) s.StartsWith("COMMIT") OrElse s.StartsWith("ROLLBACK"))
                Assert.True(begin >= 0 AndAlso ends > Math.Max(insert, update) AndAlso sent(ends).StartsWith("COMMIT"))
                Assert.False(ds.HasChanges)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Sub

    <Fact>
    Public Sub SettingsAreReadForOneDatabaseAfterTheOldFileIsUpgraded()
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
        Dim restore As Action = KeepSettings("MDBPath", "LocaleXlApp")
        Dim logTo = IXRERIA.Logs.Msg.MsgLogBox.LogTo
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxexport" & Guid.NewGuid.ToString("N"))
        Dim file As String = IO.Path.Combine(dir, "Indexes.xlsx")
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            Registration.LocaleXlApp = "en-US"
            Using template As New ClosedXML.Excel.XLWorkbook
                For Each sheet In {"Statics", "Cost Centers", "OBS", "Summary Groupings", "Super Summary Groupings", "Activities", "Accounts"}
                    template.AddWorksheet(sheet).Cell("A1").Value = "Code"
                Next
                template.Worksheet("Activities").Range("A1:I1").Value = "Code"
                template.Worksheet("Accounts").Range("A1:L1").Value = "Code"
                template.Worksheet("Cost Centers").Range("G5:R124").AddToNamed("_Anaf_block")
                template.SaveAs(file)
            End Using
            Dim sent As String() = Nothing
            WithTables(Sub()
                           Dim settings As New ExportIDX.Settings With {.IDX = New DefIndexes, .FilePath = file, .AccX = 0, .ActX = 1, .ObsName = "Main",
                               .IncludeAcc = True, .IncludeAct = True, .IncludeObs = True, .IncludeSSG = True}
                           settings.IDX.LoadDataSetIDX()
                           sent = Statements(Sub() Call New ExportIDX().ExportToTik(settings, True, True, False))
                       End Sub,
                {"tblIDXFirma", "Firma|FirmaName", "01|Head office"},
                {"tblIDXActX", "ID_ActX:smallint|ActXName", "1|Activities"},
                {"tblIDXObsName", "ID_ActX:smallint|ObsName|ObsFriendlyName", "1|Main|Main OBS", "1|Other|Other OBS"},
                {"tblIDXObs", "ID_ActX:smallint|ObsName|CCname|CCrank:smallint|L1|L2|L3|L4|L5|L6|L7|L8",
                    "1|Main|Sales|2|\N|\N|\N|\N|\N|\N|\N|\N", "1|Main|Admin|1|\N|\N|\N|\N|\N|\N|\N|\N", "1|Other|Elsewhere|1|\N|\N|\N|\N|\N|\N|\N|\N"},
                {"tblIDXActivities", "ID_ActX:smallint|ObsName|Firma|ActCode|ActName|CCname|Status:tinyint", "1|Main|01|A1|Retail|Sales|0", "1|Other|01|A9|Hidden|Elsewhere|0"},
                {"tblIDXAccX", "ID_AccX:tinyint|AccXName", "0|Accounts"},
                {"tblIDXSumGroup1", "ID_AccX:tinyint|SumCode1|SumName1|BalanceName|Multiply|MultiplySum", "0|1|Income|\N|\N|\N"},
                {"tblIDXSumGroup2", "ID_AccX:tinyint|SumCode2|SumName2|Multiply", "0|10|Revenue|\N"},
                {"tblIDXSumGroup3", "ID_AccX:tinyint|SumCode3|SumName3|UnitName3|SumCode2|SumCode1", "0|100|Turnover|\N|10|1"},
                {"tblIDXAccounts", "ID_AccX:tinyint|Firma|AccCode|AccName|SumCode3|PL:smallint|Status:tinyint|ID_ActX:smallint|ObsName|CCname",
                    "0|01|4000|Sales revenue|100|1|0|1|Main|Sales", "0|01|5000|Other costs|100|1|0|1|Other|Elsewhere"})
            Assert.Contains("EXEC SinchronizeMetadata @Synchro=N'1111'", sent)
            Using wb As New ClosedXML.Excel.XLWorkbook(file)
                ' The OBS's cost centres in rank order; another OBS's stay out.
                Assert.Equal({"Admin", "Sales", ""}, {5, 6, 7}.Select(Function(r) wb.Worksheet("Cost Centers").Cell(r, "C").GetString))
                Assert.Equal("Sales", wb.Worksheet("OBS").Cell("C7").GetString)
                Assert.Equal({"A1", "Retail", ""}, {"B2", "C2", "B3"}.Select(Function(a) wb.Worksheet("Activities").Cell(a).GetString))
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
            settings.tblImExportIDX.Rows.Add(StandIn.Db, 0, 1, "Main", IO.Path.Combine(dir, "Indexes.xlsx"), True, True, True, True)
            settings.WriteXml(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml"))
            Dim result As Long
            Dim sent = Statements(Sub() result = New ExportIDX().ScriptExportToTik(IO.Path.Combine(dir, "Other.xlsx")))
            Assert.Equal(1L, result)
            Assert.DoesNotContain(sent, Function(l) l.Contains("SinchronizeMetadata") OrElse l.Contains("tblIDX"))
            Assert.False(IO.File.Exists(IO.Path.Combine(dir, "Other.xlsx")))
        Finally
            restore()
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>The editor's "Add SG#" task: types the code into frmCCedit and presses its Update button.</summary>
    Private Shared Sub AddSummaryGroup(ByVal f As frmIndexes, ByVal code As String)
        AnswerDialogs(Sub() GetType(frmIndexes).GetMethod("TaskAddSSG3_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing}),
                      fill:=Sub(d)
                                Find(Of ComboBox)(d, "cboSG3").Text = code
                                Click(d, "ButtonUpdate_Click")
                            End Sub)
    End Sub

    <Fact>
    Public Sub AddSummaryGroupAddsTheCodeWithItsParentGroups()
        Using f As New frmIndexes
            Dim ds As dsIndexes = EditorIndexes().DsIndexes1
            Seed(ds)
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
            Dim ds As dsIndexes = EditorIndexes().DsIndexes1
            Seed(ds)
            For Each code In {"", "A-1", "AB", "A12B", "100"}
                AddSummaryGroup(f, code)
            Next
            Assert.Equal({1, 1, 1}, {ds.tblIDXSumGroup1.Count, ds.tblIDXSumGroup2.Count, ds.tblIDXSumGroup3.Count})
            Assert.Equal("Turnover", ds.tblIDXSumGroup3.FindByID_AccXSumCode3(0, "100").SumName3)
            Assert.False(ds.HasChanges)
        End Using
    End Sub
End Class
