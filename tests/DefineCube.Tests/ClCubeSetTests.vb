Imports System.Data
Imports IXRERIA.DefineCube
Imports Xunit

' ClCubeSet (036) against the SQL Server stand-in (stubs/SqlServer, started by stubs/servers.sh), whose
' port and log file come from IXRERIA_SQLSERVER_PORT and IXRERIA_SQLSERVER_LOG as the stand-in reads them.
Public Class ClCubeSetTests

    Private Shared Function Port() As String
        Dim p As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_PORT")
        Return If(String.IsNullOrEmpty(p), "1433", p)
    End Function

    Private Shared Function LogText() As String
        Dim p As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_LOG")
        If String.IsNullOrEmpty(p) Then p = "/tmp/ixreria-sqlserver.log"
        Return If(IO.File.Exists(p), IO.File.ReadAllText(p), "")
    End Function

    Private Shared Function Names(ByVal tbl As DataTable, ByVal col As String) As String
        Dim l As New List(Of String)
        For Each r As DataRow In tbl.Rows
            l.Add(CStr(r(col)))
        Next
        Return String.Join(",", l)
    End Function

    <Fact>
    Public Sub CreateDataSet_ReadsEveryTableAndSeedsTheEmptyLookupTables()
        Dim cs As New ClCubeSet("Data Source=127.0.0.1," & Port() & ";Initial Catalog=CubeTest;User ID=sa;Password=x;Pooling=false;Connect Timeout=5")
        Dim completed As Boolean
        AddHandler cs.ConnectionCompleted, Sub(ok) completed = ok
        ' CreateDataSet retries for ever while the server fails, so it runs on a thread that the test can leave.
        Dim worker As New Threading.Thread(Sub() cs.CreateDataSet())
        worker.IsBackground = True
        worker.Start()
        Assert.True(worker.Join(120000), "CreateDataSet did not end")
        Assert.True(completed)
        With cs.DsSetts
            Assert.Equal("SUM,COUNT,MAX,MIN", Names(.tblCrcTypeMeasures, "TypeName"))
            Assert.Equal(CByte(3), .tblCrcTypeMeasures.Rows(3)("Id_Type"))
            Assert.Equal("Pivot,Function,Reports,Tabular", Names(.tblCrCCubeType, "Name"))
            Assert.Equal("Local Cube,TAB-File", Names(.tblCrCSourceType, "Description"))
            Assert.Equal("Name,Number,Name Number,Number Name", Names(.tblCrCMergeType, "Merge_Caption"))
            Assert.Equal("00000", Names(.tblCrcGlobalSettings, "UnasignedCostCenter"))
        End With
        Dim log As String = LogText()
        Assert.Contains("SELECT * FROM tblCrCDestination", log)
        Assert.DoesNotContain("FROM tblListFormat", log)
    End Sub

    <Fact>
    Public Sub UpdateTable_SavesTheAddedChangedAndDeletedRowsThroughTheCommandBuilder()
        Dim cs As New ClCubeSet("Data Source=127.0.0.1," & Port() & ";Initial Catalog=CubeTest;User ID=sa;Password=x;Pooling=false;Connect Timeout=5")
        Dim result As Long = -1, sent As String() = Nothing
        ' The suite's database holds the lookup tables that CreateDataSet seeds (here empty) and the table to save.
        WithTables(Sub()
                       Dim worker As New Threading.Thread(Sub() cs.CreateDataSet())
                       worker.IsBackground = True
                       worker.Start()
                       Assert.True(worker.Join(120000), "CreateDataSet did not end")
                       With cs.DsSetts.tblIDXTikXlFileName
                           Assert.Equal(2, .Rows.Count)
                           .Rows(0)("TikXlFileName") = "/tmp/b.xlsx"
                           .Rows(1).Delete()
                           .Rows.Add(3, "Services", "Main", "/tmp/c.xlsx")
                       End With
                       sent = Statements(Sub() result = cs.UpdateTable("tblIDXTikXlFileName"))
                   End Sub, {"tblIDXTikXlFileName", "ID_ActX:smallint:key|ActXName|ObsName:key|TikXlFileName", "1|Sales|Main|/tmp/a.xlsx", "2|Admin|Main|/tmp/x.xlsx"},
                   {"tblCrcGlobalSettings", "UnasignedCostCenter"}, {"tblCrcTypeMeasures", "Id_Type:tinyint|TypeName|TypeDescription"},
                   {"tblCrCStrongName", "Strong_ID:tinyint|Strong_Name|Strong_Caption"}, {"tblCrCOrderBy", "Order_ID:tinyint|Oder_Name|Order_Caption"},
                   {"tblCrCMergeType", "Merge_ID:tinyint|Merge_Name|Merge_Caption"}, {"tblCrCIncomplete", "id:tinyint|Name|Description"},
                   {"tblCrCCubeType", "id:tinyint|Name|Description"}, {"tblCrCConvertion", "Conv_Id:tinyint|Conv_Name|Conv_Description"},
                   {"tblCrCSourceType", "id:tinyint|Name|Description"})
        Assert.Equal(0L, result)
        Dim log As String = String.Join(vbLf, sent)
        Assert.Matches("INSERT INTO \[tblIDXTikXlFileName\].*N'Services'.*N'/tmp/c.xlsx'", log)
        Assert.Matches("UPDATE \[tblIDXTikXlFileName\] SET .*N'/tmp/b.xlsx'", log)
        Assert.Matches("DELETE FROM \[tblIDXTikXlFileName\] WHERE .*N'Admin'", log)
        Assert.Null(cs.DsSetts.tblIDXTikXlFileName.GetChanges())
    End Sub

    <Fact>
    Public Sub FindSetName_AddsTheCubeAndItsDestinationOnce()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.FindSetName("Sales")
        Assert.NotNull(cs.DsSetts.tblCrCCreateCube.FindBySetName("Sales"))
        Dim dest As DataRow = cs.DsSetts.tblCrCDestination.Select("SetName = 'Sales'").Single()
        Assert.True(CBool(dest("AllowBlank")))
        Assert.Equal(0, CInt(dest("SourceType")))
        Assert.Equal("0", dest("CubeType"))
    End Sub

    <Fact>
    Public Sub FilterDate_AddsTheDimensionItsDateTypeAndSixLevelsOnce()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.FilterDate("Sales", "Dates")
        cs.FilterDate("Sales", "Dates")
        With cs.DsSetts
            Assert.NotNull(.TblCrCDimensions.FindByDim_NameSetName("Dates", "Sales"))
            Assert.Equal(CByte(0), .tblCrCDateType.Select("SetName = 'Sales'").Single()("Id_DateType"))
            Assert.Equal("YEAR,QUARTER,MonthName,WeekNumber,DAY,WeekDay", Names(.tblCrCDatesFields.DefaultView.ToTable(), "Name"))
        End With
    End Sub

    <Fact>
    Public Sub DeleteDimension_TakesItsDateRowsAlong()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.FilterDate("Sales", "Dates")
        Assert.Equal(0, cs.deleteDimension("Dates", "Sales"))
        With cs.DsSetts
            Assert.Null(.TblCrCDimensions.FindByDim_NameSetName("Dates", "Sales"))
            Assert.Equal(0, .tblCrCDatesFields.Rows.Count)
            Assert.Equal(0, .tblCrCDateType.Rows.Count)
        End With
    End Sub

    <Fact>
    Public Sub DeleteSet_MarksTheCubeAndItsRowsDeleted()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.DsSetts.AcceptChanges()
        cs.deleteSet("Sales")
        With cs.DsSetts
            Assert.Equal(DataRowState.Deleted, .tblCrCCreateCube.Rows(0).RowState)
            Assert.Equal(DataRowState.Deleted, .tblCrCDestination.Rows(0).RowState)
            Assert.Equal(1, CType(.GetChanges(DataRowState.Deleted), DsSettings).tblCrCDestination.Rows.Count)
        End With
    End Sub
End Class
