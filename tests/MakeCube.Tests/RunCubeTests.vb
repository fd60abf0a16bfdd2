Imports System.IO
Imports System.Reflection
Imports IXRERIA.DefineCube
Imports IXRERIA.MakeCube
Imports IXRERIA.Melvotix

' 005's RunCube against the SQL Server stand-in. Run puts the set's settings into the cube set that CreateCube has just
' loaded, when it names the cube (WriteCubeName), as the server would have held them; the TIK test gives them to the
' stand-in as table files.
' The cube builder is 030's LocalCubeFromText.exe over the ADODB stand-in, whose log records the connection string.
Public Class RunCubeTests
    Inherits StandInTest
    Implements IDisposable

    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "makecube-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly AdoLog As String = Path.Combine(Work, "adodb.log")

    Public Sub New()
        Directory.CreateDirectory(Work)
        Registration.WorkPath = Work
        ' The install folder, which holds LocalCubeFromText.exe: this program's own. The code joins it to the
        ' file name with no separator, so the setting ends in one.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\IXRERIA\MelvoTix 17").SetValue("InstallPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c) & Path.DirectorySeparatorChar)
    End Sub

    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        MyBase.Dispose()
        Directory.Delete(Work, True)
    End Sub

    ''' <summary>Runs CreateCube for the set "Sales", a pivot cube, with the rows that fill adds; returns
    ''' the statements that reached the SQL Server stand-in. finished is what Finish reported, if it was raised.</summary>
    Private Function Run(ByVal fill As Action(Of DsSettings), ByRef finished As Boolean?) As String
        Dim rc As New RunCube("Sales", True)
        Dim done As Boolean? = Nothing
        AddHandler rc.WriteCubeName, Sub(name)
                                         Dim ds = CType(GetType(RunCube).GetField("ClSetCube", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(rc), ClCubeSet).DsSetts
                                         ' SetName, Server, SourceType, CubeName, Catalog, Provider, AllowBlank, UserName, Password, CubeType,
                                         ' Incomplete, RenewTables, KeepTemporaryTables, KeepTablesOlP, GetActAccNameFromDb, CreateCubeScriptsOnly,
                                         ' CreateTabFile, NotKey, GL2, GroupingBy, GroupMore, CompressTab, GroupMonthly
                                         ds.tblCrCDestination.Rows.Add("Sales", Path.Combine(Work, "Sales.cub"), 0, "Sales", "", "", True, "", "", "0",
                                                                       0, 0, False, False, True, False, False, False, False, False, False, False, False)
                                         ds.tblCrcAccount.Rows.Add(1, 0, "", "GL", "Sales", "", False)
                                         ds.tblCrCAccountFields.Rows.Add("AccCode", True, "Account", "GL", "Sales", 1, 0)
                                         ds.tblCrCActivities.Rows.Add(True, "", 2, "5-1", "0", "", "Region", "Sales", "", False)
                                         ds.tblCrCActivityFields.Rows.Add(True, "ActCode", "Activity", "Region", "Sales", 1, 2)
                                         fill(ds)
                                     End Sub
        AddHandler rc.Finish, Sub(ok) done = ok
        Environment.SetEnvironmentVariable("ADODB_STANDIN_LOG", AdoLog)
        Try
            Return String.Join(vbLf, Statements(Sub() rc.CreateCube()))
        Finally
            Environment.SetEnvironmentVariable("ADODB_STANDIN_LOG", Nothing)
            finished = done
        End Try
    End Function

    ''' <summary>A measure "Amount": SetName, Name, Description, MoneyGroup, TypeMeasure, NumType, MoneyConvertion,
    ''' Id_Acredit, ID_Cur, DateRate, Rate, AllMoneySet, ID_Cur_Dest, AllID_Cur, Format.</summary>
    Private Shared Sub Amount(ByVal ds As DsSettings)
        ds.tblCrCMeasures.Rows.Add("Sales", "Amount", "", "1", 0, 1, 0, 0, "1", DBNull.Value, DBNull.Value, 0, DBNull.Value, 0, DBNull.Value)
    End Sub

    Private Function Cube() As String
        Return File.ReadAllText(Path.Combine(Work, "Log", "_cube.mdx"))
    End Function

    <Fact>
    Public Sub CreateCube_CreatesTheViewsAndBuildsTheCubeOfTheSet()
        Dim finished As Boolean?
        Dim sql As String = Run(AddressOf Amount, finished)
        Assert.True(finished)
        Assert.Contains("EXEC FilltblOlapActStronger2 @UnAsignedActCode=N'00000'", sql)
        Assert.Matches("CREATE VIEW \[_v_Sales\] AS .*tblOlapAccounts.AccCode AS 'GL Account KEY'.* INNER JOIN +tblOlapObsActStronger ActS ON .*\(ActS.ObsName = '5-1'\)", sql)
        Assert.Matches("CREATE CUBE Sales\( +DIMENSION \[GL\],.* DIMENSION \[Region\],.* MEASURE \[Amount\]", Cube().Replace(vbCrLf, " "))
        Assert.Contains("ADODB Open PROVIDER=MSOLAP;DATA SOURCE=" & Work, File.ReadAllText(AdoLog))
    End Sub

    <Fact>
    Public Sub CreateCube_RefusesASetWithoutMeasures()
        Dim finished As Boolean?
        Dim sql As String = Run(Sub(ds)
                                     End Sub, finished)
        Assert.False(finished)
        Assert.DoesNotContain("FilltblOlapAccounts", sql)
        Assert.False(File.Exists(Path.Combine(Work, "Log", "_cube.mdx")))
    End Sub

    ''' <summary>
    ''' A TIK cube (CubeType 2) from the set's tables given as table files: CreateCubeTIK lists one index workbook per
    ''' activity group and OBS, saves that list over the old one through the command builder, and exports the indexes
    ''' into the listed workbook (a template that already has its sheets).
    ''' </summary>
    <Fact>
    Public Sub CreateCubeTIK_SavesTheWorkbookListAndExportsTheIndexesIntoIt()
        ' The workbook that the list names for activity group 1, OBS Main, under the cube's folder (the listed name ends
        ' in a space, which Windows drops, and so do Mono's file calls with MONO_IOMAP=all).
        Dim book As String = Path.Combine(Work, "Sales", "Accounts Activities Main.xlsX")
        Directory.CreateDirectory(Path.GetDirectoryName(book))
        Using template As New ClosedXML.Excel.XLWorkbook
            For Each sheet In {"Statics", "Cost Centers", "OBS", "Summary Groupings", "Super Summary Groupings", "Activities", "Accounts"}
                template.AddWorksheet(sheet).Cell("A1").Value = "Code"
            Next
            template.Worksheet("Cost Centers").Range("G5:R124").AddToNamed("_Anaf_block")
            template.SaveAs(book)
        End Using
        ' The export drives Excel in the culture that this setting names.
        Registration.LocaleXlApp = "en-US"
        Dim sent As String = "", finished As Boolean
        Dim rc As New RunCube("Sales", True)
        AddHandler rc.Finish, Sub(ok) finished = ok
        WithTables(Sub() sent = String.Join(vbLf, Statements(Sub() rc.CreateCube())),
            {"tblCrCCreateCube", "SetName|Description", "Sales|"}, {"TblCrCDimensions", "Dim_Name|SetName", "GL|Sales", "Dates|Sales", "Region|Sales", "GenAtt|Sales"},
            {"tblCrCGeneralDimensionsCaptions", "Include:bit|Dim_Name|Caption|IncFilter:bit|FilterField|SetName|FilterPrefix|Merge_ID:tinyint", "0|GenAtt|GenAtt|0||Sales||0"},
            {"tblCrCDestination", "SetName|Server|SourceType:tinyint|CubeName|Catalog|Provider|AllowBlank:bit|UserName|Password|CubeType|Incomplete:tinyint|RenewTables:tinyint|KeepTemporaryTables:bit|" &
                "KeepTablesOlP:bit|GetActAccNameFromDb:bit|CreateCubeScriptsOnly:bit|CreateTabFile:bit|NotKey:bit|GL2:bit|GroupingBy:bit|GroupMore:bit|CompressTab:bit|GroupMonthly:bit",
                "Sales|" & Path.Combine(Work, "Sales.cub") & "|0|Sales|||1|||2|0|0|0|0|1|0|0|0|0|0|0|0|0"},
            {"tblCrCMeasures", "SetName|Name|Description|MoneyGroup|TypeMeasure:tinyint|NumType:tinyint|MoneyConvertion:tinyint|Id_Acredit:tinyint|ID_Cur|AllMoneySet:tinyint|AllID_Cur:tinyint",
                "Sales|Amount||1|0|1|0|0|1|0|0"},
            {"tblCrcAccount", "Filter_AccX:tinyint|Filter_Level:tinyint|Filter_Member|Dim_Name|SetName|Prefix|IncludeBalance:bit", "0|0||GL|Sales||0"},
            {"tblCrCAccountFields", "Level_Name|Include:bit|Level_Caption|Dim_Name|SetName|Order_ID:int|Merge_ID:tinyint", "AccCode|1|Account|GL|Sales|1|0"},
            {"tblCrCDatesFields", "Include:bit|Name|Caption|Dim_Name|SetName|Order_ID:int", "1|YEAR|Year|Dates|Sales|1"},
            {"tblCrCDateType", "SetName|Dim_Name|Id_DateType:tinyint|chkDates:bit|FromDate:datetime|ToDate:datetime|LimitSlicers:bit", "Sales|Dates|0|0|2024-01-01|2024-12-31|0"},
            {"tblCrCActivities", "Strongs:bit|Def_Cost_Center|Filter_Actx:smallint|Filter_Obs|Filter_Level|Filter_Member|Dim_Name|SetName|Prefix|ShowAccInAct:bit", "1||1|Main|0||Region|Sales||0"},
            {"tblIDXActX", "ID_ActX:smallint|ActXName", "1|Activities"}, {"tblIDXAccX", "ID_AccX:tinyint|AccXName", "0|Accounts"},
            {"tblIDXObsName", "ID_ActX:smallint|ObsName|ObsFriendlyName", "1|Main|Main OBS"},
            {"tblIDXObs", "ID_ActX:smallint|ObsName|CCname|CCrank:smallint|L1|L2|L3|L4|L5|L6|L7|L8", "1|Main|Sales|1|\N|\N|\N|\N|\N|\N|\N|\N"},
            {"tblIDXTikXlFileName", "ID_ActX:smallint:key|ActXName|ObsName:key|TikXlFileName", "1|Activities|Old|/tmp/old.xlsx"},
            {"tblCrcGlobalSettings", "UnasignedCostCenter"}, {"tblCrcTypeMeasures", "Id_Type:tinyint|TypeName|TypeDescription"},
            {"tblCrCStrongName", "Strong_ID:tinyint|Strong_Name|Strong_Caption"}, {"tblCrCOrderBy", "Order_ID:tinyint|Oder_Name|Order_Caption"},
            {"tblCrCMergeType", "Merge_ID:tinyint|Merge_Name|Merge_Caption"}, {"tblCrCIncomplete", "id:tinyint|Name|Description"},
            {"tblCrCCubeType", "id:tinyint|Name|Description"}, {"tblCrCConvertion", "Conv_Id:tinyint|Conv_Name|Conv_Description"},
            {"tblCrCSourceType", "id:tinyint|Name|Description"})
        Assert.Matches("DELETE FROM \[tblIDXTikXlFileName\] WHERE .*N'Old'", sent)
        Assert.Matches("INSERT INTO \[tblIDXTikXlFileName\].*N'Activities'.*N'Main'.*Accounts Activities Main.xlsX '", sent)
        Assert.Contains("EXEC SinchronizeMetadata @Synchro=N'1111'", sent)
        Using wb As New ClosedXML.Excel.XLWorkbook(New MemoryStream(File.ReadAllBytes(book)))
            Assert.Equal("Main", wb.CustomProperty("OBSname").Value.ToString)
            Assert.Equal("Sales", wb.Worksheet("Cost Centers").Cell("C5").GetString)
        End Using
        ' Then the TIK cube, whose rows are joined to the listed workbooks, goes to the cube builder.
        Assert.True(finished)
        Assert.Matches("CREATE CUBE SalesTIK\(.* HIERARCHY \[xlFile\],.* INNER JOIN +tblIDXTikXlFileName ON ", Cube().Replace(vbCrLf, " "))
    End Sub

    <Fact>
    Public Sub RenameFile_MovesTheBuiltCubeToItsName()
        File.WriteAllText(Path.Combine(Work, "Tmp.Cub"), "cube")
        Assert.Equal(0L, ModUtility.RenameFile(Path.Combine(Work, "Tmp.Cub"), Path.Combine(Work, "Sales.cub")))
        Assert.False(File.Exists(Path.Combine(Work, "Tmp.Cub")))
        Assert.Equal("cube", File.ReadAllText(Path.Combine(Work, "Sales.cub")))
    End Sub

    <Fact>
    Public Sub ShrinkDb_ShrinksTheSuitesDatabase()
        Dim sql As String = String.Join(vbLf, Statements(Sub() ModUtility.ShrinkDb()))
        Assert.Contains("use [" & StandIn.Db & "]DBCC SHRINKDATABASE ([" & StandIn.Db & "], 0)", sql)
    End Sub
End Class
