Imports System.IO
Imports IXRERIA.MakeCube
Imports IXRERIA.Melvotix

''' <summary>005's cube build on a database made from the suite's script, with the set's rows put in.</summary>
Public Class CubeBuildTests
    Inherits StandInTest
    Implements IDisposable

    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "cubebuild-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Work)
        Registration.WorkPath = Work
        ' The destination's option columns, which 027's destination page adds when it is made.
        Call New IXRERIA.DefineCubeControls.teldenoDestination().Dispose()
    End Sub

    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        MyBase.Dispose()
        Directory.Delete(Work, True)
    End Sub

    ''' <summary>The set "Sales": a pivot cube of the accounts (GL), the activities of OBS 5-1 (Region) and a measure.</summary>
    Private Sub DefineSet()
        Insert("tblCrCCreateCube", "SetName", {"Sales"})
        Insert("tblCrCDimensions", "Dim_Name, SetName", {"GL", "Sales"}, {"Region", "Sales"})
        Insert("tblCrCDestination", "SetName, Server, SourceType, CubeName, Catalog, Provider, AllowBlank, UserName, Password, CubeType, Incomplete, RenewTables, " &
               "KeepTemporaryTables, KeepTablesOlP, GetActAccNameFromDb, CreateCubeScriptsOnly, CreateTabFile, NotKey, GL2, GroupingBy, GroupMore, CompressTab, GroupMonthly",
               {"Sales", Path.Combine(Work, "Sales.cub"), 0, "Sales", "", "", True, "", "", "0", 0, 0, False, False, True, False, False, False, False, False, False, False, False})
        Insert("tblCrcAccount", "Filter_AccX, Filter_Level, Filter_Member, Dim_Name, SetName, Prefix, IncludeBalance", {1, 0, "", "GL", "Sales", "", False})
        Insert("tblCrCAccountFields", "Level_Name, Include, Level_Caption, Dim_Name, SetName, Order_ID, Merge_ID", {"AccCode", True, "Account", "GL", "Sales", 1, 0})
        Insert("tblCrCActivities", "Strongs, Def_Cost_Center, Filter_Actx, Filter_Obs, Filter_Level, Filter_Member, Dim_Name, SetName, Prefix, ShowAccInAct",
               {True, "", 2, "5-1", "0", "", "Region", "Sales", "", False})
        Insert("tblCrCActivityFields", "Include, Level_Name, Level_Caption, Dim_Name, SetName, Order_ID, Merge_ID", {True, "ActCode", "Activity", "Region", "Sales", 1, 2})
        Insert("tblCrCMeasures", "SetName, Name, MoneyGroup, TypeMeasure, NumType, MoneyConvertion, Id_Acredit, ID_Cur, AllMoneySet, ID_Cur_Dest, AllID_Cur",
               {"Sales", "Amount", "1", 0, 1, 0, 0, "1", 0, 0, 0})
    End Sub

    ''' <summary>
    ''' The build reads the set from the database (036's CreateDataSet, which reads the view VwDimDates), finds its
    ''' destination (else it returns 1) and its measures (else 0), then stops at the stored procedure
    ''' createAndUpdatetblIDXOBSNumber, which no file defines (README): it returns 5, as the code does when that
    ''' procedure fails, and writes no cube text.
    ''' </summary>
    <Fact>
    Public Sub CreateCube_ReadsTheSetAndStopsAtTheMissingObsNumberProcedure()
        DefineSet()
        Dim rc As New RunCube("Sales", True)
        Dim finished As Boolean?, result As Long = -1
        AddHandler rc.Finish, Sub(ok) finished = ok
        ' The build runs on a thread that the test can leave, should it not end.
        Dim worker As New Threading.Thread(Sub() result = rc.CreateCube()) With {.IsBackground = True}
        worker.Start()
        Assert.True(worker.Join(60000), "CreateCube did not end")
        Assert.Equal(5L, result)
        Assert.False(finished)
        Assert.False(File.Exists(Path.Combine(Work, "Log", "_cube.mdx")))
    End Sub

    ''' <summary>
    ''' The accounts' part of the cube query (AccX_MDX, which CreateCube runs after the stored procedures) for the set
    ''' with a level filter, Sumcode1 = 100, and no general dimensions: the filter opens the WHERE clause, so the query runs.
    ''' </summary>
    <Fact>
    Public Sub AccountQuery_WithALevelFilterAndNoGeneralDimensions_Runs()
        DefineSet()
        Dim settings As New IXRERIA.DefineCube.ClCubeSet With {.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Fast)}
        settings.CreateDataSet()
        Dim account As DataRow = settings.DsSetts.tblCrcAccount.Select("SetName = 'Sales'")(0)
        account("Filter_Level") = 1
        account("Filter_Member") = "100"
        Dim rc As New RunCube("Sales", True)
        Dim field = Function(name As String) GetType(RunCube).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        field("ClSetCube").SetValue(rc, settings)
        ' As CreateCube starts the query's parts.
        For Each part As String In {"strCubeStruc", "strInsertInto", "strSelect", "strFROM", "strWhere"}
            field(part).SetValue(rc, "")
        Next
        Assert.Equal(0L, CLng(GetType(RunCube).GetMethod("AccX_MDX", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rc, Nothing)))
        Dim query As String = "SELECT COUNT(*) AS N " & CStr(field("strFROM").GetValue(rc)) & CStr(field("strWhere").GetValue(rc))
        Assert.Equal(0L, CLng(Rows(query)(0)("N")))
    End Sub

    ''' <summary>
    ''' The accounts' part of the cube query with the company dimension (Firma) included, its filter field empty as 036's
    ''' FindDimensions leaves it, in Gl2 mode: the general dimension is read, and the query joins the account table's alias.
    ''' </summary>
    <Fact>
    Public Sub AccountQuery_WithTheCompanyDimensionInGl2Mode_Runs()
        DefineSet()
        Insert("tblCrCDimensions", "Dim_Name, SetName", {"Firma", "Sales"})
        Insert("tblCrCGeneralDimensionsCaptions", "Include, Dim_Name, Caption, IncFilter, FilterField, SetName", {True, "Firma", "Company", False, "", "Sales"})
        Dim settings As New IXRERIA.DefineCube.ClCubeSet With {.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Fast)}
        settings.CreateDataSet()
        Dim rc As New RunCube("Sales", True)
        Dim field = Function(name As String) GetType(RunCube).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        field("ClSetCube").SetValue(rc, settings)
        field("UseGl2Mode").SetValue(rc, True)
        For Each part As String In {"strCubeStruc", "strInsertInto", "strSelect", "strFROM", "strWhere"}
            field(part).SetValue(rc, "")
        Next
        Assert.Equal(0L, CLng(GetType(RunCube).GetMethod("AccX_MDX", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rc, Nothing)))
        Dim query As String = "SELECT " & CStr(field("strSelect").GetValue(rc)).TrimEnd(" "c, ","c) & CStr(field("strFROM").GetValue(rc)) & CStr(field("strWhere").GetValue(rc))
        Assert.Contains("AS 'Company'", query)
        Assert.Empty(Rows(query))
    End Sub

    ''' <summary>A view made while the set's connection string can't be used: the error is logged, and the cleanup throws none of its own.</summary>
    <Fact>
    Public Sub CreateViewFromSql_WithAConnectionStringThatCantBeUsed_Returns()
        Dim rc As New RunCube("Sales", True)
        GetType(RunCube).GetField("ClSetCube", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(rc, New IXRERIA.DefineCube.ClCubeSet With {.ConnectionString = "Server"})
        Assert.Null(Record.Exception(Sub() rc.Create_View_From_SQL("_v_Sales", "SELECT 1 AS N")))
    End Sub

    ''' <summary>The date dimension's part of the cube query (Dates_MDX) with a year and a month level: a select column for each insert column.</summary>
    <Fact>
    Public Sub DatesQuery_WithAMonthLevel_SelectsAColumnForEachInsertColumn()
        DefineSet()
        Insert("tblCrCDimensions", "Dim_Name, SetName", {"Period", "Sales"})
        Insert("tblCrCDateType", "SetName, Dim_Name, Id_DateType, chkDates, LimitSlicers", {"Sales", "Period", 1, False, False})
        Insert("tblCrCDatesFields", "Include, Name, Caption, Dim_Name, SetName, Order_ID, LevelFormat", {True, "YEAR", "Year", "Period", "Sales", 1, "yyyy"}, {True, "MonthName", "Month", "Period", "Sales", 2, "mm/yyyy"})
        Dim settings As New IXRERIA.DefineCube.ClCubeSet With {.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Fast)}
        settings.CreateDataSet()
        Dim rc As New RunCube("Sales", True)
        Dim field = Function(name As String) GetType(RunCube).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        field("ClSetCube").SetValue(rc, settings)
        For Each part As String In {"strCubeStruc", "strInsertInto", "strSelect", "strFROM", "strWhere"}
            field(part).SetValue(rc, "")
        Next
        Assert.Equal(0L, CLng(GetType(RunCube).GetMethod("Dates_MDX", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rc, Nothing)))
        Dim inserted As String = CStr(field("strInsertInto").GetValue(rc)), selected As String = CStr(field("strSelect").GetValue(rc))
        Assert.Contains("[Period].[Month].NAME", inserted)
        Assert.Equal(inserted.Split(","c).Count(Function(c) c.Trim <> ""), Text.RegularExpressions.Regex.Matches(selected, " AS '").Count)
    End Sub

    ''' <summary>013's Run task builds the set chosen in the Cube Builder's list by the same path, up to SQL Server's error shown for that procedure.</summary>
    <Fact>
    Public Sub CubeBuildersRunTask_BuildsTheChosenSetUpToTheMissingObsNumberProcedure()
        DefineSet()
        Dim item = Function(f As IXRERIA.SelectCube.frmSelect, name As String) GetType(IXRERIA.SelectCube.frmSelect).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Dim shown As String = ""
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        IXRERIA.Logs.Msg.MsgLogBox.ErrorFound = False
        Try
            Dim builder As IXRERIA.SelectCube.frmSelect = Nothing
            AnswerDialogs(Sub() builder = New IXRERIA.SelectCube.frmSelect())
            AnswerDialogs(Sub() CType(item(builder, "CmbListCubeSetings"), Xceed.SmartUI.Controls.ToolBar.ComboBoxTool).Items(0).DoClick())
            AnswerDialogs(Sub() CType(item(builder, "TskRun"), Xceed.SmartUI.SmartItem).DoClick(),
                          fill:=Sub(d) shown &= String.Join(" ", d.Controls.Find("RichTextBox1", True).Select(Function(c) c.Text)))
            builder.Dispose()
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        Assert.Contains("createAndUpdatetblIDXOBSNumber", shown)
    End Sub
End Class
