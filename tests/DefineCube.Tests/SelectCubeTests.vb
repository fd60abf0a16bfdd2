Imports System.Data
Imports System.Reflection
Imports IXRERIA.SelectCube
Imports Xunit

' 013's Cube Builder (frmSelect) against the SQL Server stand-in, which holds no rows.
Public Class SelectCubeTests

    <Fact>
    Public Sub SaveSettings_InsertsANewSetWithItsDimensionAndMeasure()
        UseStandIn()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim f As frmSelect = Nothing
        AnswerDialogs(Sub() f = New frmSelect())
        ' The lookups that a measure takes its defaults from, as the suite's database holds them.
        Dim ds = CType(GetType(frmSelect).GetProperty("DsDefineCube1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), IXRERIA.DefineCube.DsSettings)
        ds.tblNumGroupNames.Rows.Add(1, "Group", "G1")
        ds.tblNumCurNames.Rows.Add(1, "Euro", "EUR", Date.Today)
        ds.tblNumAcredit.Rows.Add(0, "Daily")
        ds.vwAcredit_Rate.Rows.Add(1, "Euro", 0)
        ds.tblNumRates.Rows.Add(1, 0, Date.Today, 1.5D)
        ' The set's own insert goes through a SqlCommandBuilder, which the stand-in can't serve: its rows stay pending.
        AnswerDialogs(Sub() f.FilterSetName("Sales"))
        f.FilterAct("Sales", "Region")
        Assert.Equal(0L, f.FilterMeasures("Sales", "Amount"))
        Dim log As String = Logged(Sub() AnswerDialogs(Sub() f.SaveSettings()))
        Assert.Contains("INSERT INTO [tblCrCCreateCube]", log)
        Assert.Matches("INSERT INTO \[tblCrCDimensions\].*@Dim_Name=N'Region'.*@SetName=N'Sales'", log)
        Assert.Matches("INSERT INTO \[tblCrCMeasures\].*@SetName=N'Sales'.*@Name=N'Amount'", log)
        Assert.Contains("COMMIT", log)
    End Sub
End Class
