Imports IXRERIA.DefineCube
Imports IXRERIA.Melvotix
Imports Xunit

''' <summary>036's ClCubeSet on a database made from the suite's script, as 005's cube build uses it.</summary>
Public Class CubeSetLoadTests
    Inherits StandInTest

    ''' <summary>
    ''' Opens a set on the connection string that the base class pointed at the fresh test database,
    ''' then loads all of its tables into DsSetts.
    ''' </summary>
    Private Shared Function Loaded() As ClCubeSet
        Dim cs As New ClCubeSet(Registration.SqlConstr(Registration.TimeOut.Normal))
        cs.CreateDataSet()
        Return cs
    End Function

    ''' <summary>CreateDataSet runs on a thread that the test can leave, should it keep trying.</summary>
    <Fact>
    Public Sub CreateDataSet_WhenTheServerCannotBeReached_RaisesTheFailure()
        ' Nothing listens on port 1 of the loopback address, and the 2-second connect timeout
        ' keeps each failed attempt short.
        Dim cs As New ClCubeSet("Data Source=127.0.0.1,1;User ID=sa;Password=stand-in;Connect Timeout=2")
        Dim reason As String = Nothing, thrown As Exception = Nothing
        ' The event passes a reason string, kept here to compare with the exception that
        ' CreateDataSet raises afterwards.
        AddHandler cs.ConnectionFailure, Sub(r) reason = r
        ' A background thread does not keep the test process alive, so the test can give up on a
        ' CreateDataSet that never returns.
        Dim worker As New Threading.Thread(Sub()
                                               Try
                                                   cs.CreateDataSet()
                                               Catch ex As Exception
                                                   thrown = ex
                                               End Try
                                           End Sub) With {.IsBackground = True}
        worker.Start()
        ' Join returns False when the thread is still running after 30,000 ms, that is, 30
        ' seconds.
        Assert.True(worker.Join(30000), "CreateDataSet did not end")
        Assert.NotNull(reason)
        ' If nothing was thrown, thrown is Nothing and reading its Message fails the test as well.
        Assert.Equal(reason, thrown.Message)
    End Sub

    <Fact>
    Public Sub CreateDataSet_LoadsTheSetsAndSeedsTheEmptyListsInTheDatabase()
        Insert("tblCrCCreateCube", "SetName", {"Sales"})
        Assert.Equal("Sales", Loaded().DsSetts.tblCrCCreateCube.Rows(0)("SetName"))
        ' The type list starts empty in the new database, so these four rows in Id_Type order show
        ' that CreateDataSet wrote them.
        Assert.Equal({"SUM", "COUNT", "MAX", "MIN"}, Rows("SELECT TypeName FROM tblCrcTypeMeasures ORDER BY Id_Type").Select(Function(r) CStr(r(0))))
        ' The global settings table gets one row whose unassigned cost center is "00000".
        Assert.Equal("00000", Rows("SELECT UnasignedCostCenter FROM tblCrcGlobalSettings").Single()(0))
    End Sub

    <Fact>
    Public Sub CreateDataSet_SetWithAnAccountDimension_LoadsEachLevelOnce()
        Insert("tblCrCCreateCube", "SetName", {"Sales"})
        ' Two dimensions of one set: GL takes the account level and Dates takes the date level.
        Insert("tblCrCDimensions", "Dim_Name, SetName", {"GL", "Sales"}, {"Dates", "Sales"})
        Insert("tblCrcAccount", "Filter_AccX, Filter_Level, Filter_Member, Dim_Name, SetName, Prefix, IncludeBalance", {1, 0, "", "GL", "Sales", "", False})
        Insert("tblCrCAccountFields", "Level_Name, Include, Level_Caption, Dim_Name, SetName, Order_ID, Merge_ID", {"AccCode", True, "Account", "GL", "Sales", 1, 0})
        Insert("tblCrCDatesFields", "Include, Name, Caption, Dim_Name, SetName, Order_ID", {True, "YEAR", "Year", "Dates", "Sales", 1})
        With Loaded().DsSetts
            ' A count of 2 here or below would mean that a level was loaded twice.
            Assert.Equal(1, .tblCrCDatesFields.Rows.Count)
            Assert.Equal(1, .tblCrCAccountFields.Rows.Count)
        End With
    End Sub

    <Fact>
    Public Sub UpdateTable_SavesTheAddedChangedAndDeletedRows()
        ' Two rows are loaded so that one can be changed and the other deleted.
        Insert("tblIDXTikXlFileName", "ID_ActX, ActXName, ObsName, TikXlFileName", {1, "Sales", "Main", "/tmp/a.xlsx"}, {2, "Admin", "Main", "/tmp/x.xlsx"})
        Dim cs As ClCubeSet = Loaded()
        With cs.DsSetts.tblIDXTikXlFileName
            ' The set now holds one Modified, one Deleted and one Added row, so UpdateTable must
            ' send an update, a delete and an insert.
            .Select("ID_ActX = 1")(0)("TikXlFileName") = "/tmp/b.xlsx"
            .Select("ID_ActX = 2")(0).Delete()
            .Rows.Add(3, "Services", "Main", "/tmp/c.xlsx")
        End With
        ' The test expects 0 when the save succeeds.
        Assert.Equal(0L, cs.UpdateTable("tblIDXTikXlFileName"))
        ' ID_ActX is read as a number, so ToString is used; row 2 is gone, row 1 has the new file
        ' and row 3 is new.
        Assert.Equal({"1 /tmp/b.xlsx", "3 /tmp/c.xlsx"}, Rows("SELECT ID_ActX, TikXlFileName FROM tblIDXTikXlFileName ORDER BY ID_ActX").Select(Function(r) r(0).ToString & " " & CStr(r(1))))
    End Sub

    <Fact>
    Public Sub RenameDimension_SavesTheNewNameInTheDatabase()
        Insert("tblCrCCreateCube", "SetName", {"Sales"})
        Insert("tblCrCDimensions", "Dim_Name, SetName", {"Region", "Sales"})
        Dim cs As ClCubeSet = Loaded()
        ' SetName is assigned on the class, not on cs, and the rename uses it as the set whose
        ' dimension is renamed.
        ClCubeSet.SetName = "Sales"
        cs.RenameDimension("Region", "Area")
        Assert.Equal({"Area"}, Rows("SELECT Dim_Name FROM tblCrCDimensions WHERE SetName = 'Sales'").Select(Function(r) CStr(r(0))))
    End Sub
End Class
