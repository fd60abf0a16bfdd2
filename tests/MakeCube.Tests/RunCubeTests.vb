Imports System.IO
Imports System.Reflection
Imports IXRERIA.DefineCube
Imports IXRERIA.MakeCube
Imports IXRERIA.Melvotix

' 005's RunCube against the SQL Server stand-in, which holds no rows: the set's settings are put into the cube set
' that CreateCube has just loaded, when it names the cube (WriteCubeName), as the server would have held them.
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
