Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports IXRERIA.SelectCube
Imports Xunit

' 013's Cube Builder (frmSelect) against the SQL Server stand-in, which holds no rows.
Public Class SelectCubeTests

    Private Shared Function Settings(ByVal f As frmSelect) As IXRERIA.DefineCube.DsSettings
        Return CType(GetType(frmSelect).GetProperty("DsDefineCube1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), IXRERIA.DefineCube.DsSettings)
    End Function

    ''' <summary>Clicks one of frmSelect's tasks through its handler, typing name into the dialog it opens.</summary>
    Private Shared Function Task(ByVal f As frmSelect, ByVal handler As String, ByVal name As String) As String
        Return String.Join(vbLf, Statements(Sub() AnswerDialogs(Sub() GetType(frmSelect).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing}),
                                          True, Sub(d) d.Controls.OfType(Of TextBox).ToList.ForEach(Sub(t) t.Text = name))))
    End Function

    ''' <summary>A Cube Builder holding the saved set Sales, added through its Add New Set task, with the dimension Region.</summary>
    Private Shared Function BuilderWithSales() As frmSelect
        UseStandIn()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim f As frmSelect = Nothing
        AnswerDialogs(Sub() f = New frmSelect())
        Task(f, "TskAddNew_Click", "Sales")
        f.FilterAct("Sales", "Region")
        AnswerDialogs(Sub() f.SaveSettings())
        Return f
    End Function

    <Fact>
    Public Sub SaveSettings_InsertsANewSetWithItsDimensionAndMeasure()
        UseStandIn()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim f As frmSelect = Nothing
        AnswerDialogs(Sub() f = New frmSelect())
        ' The lookups that a measure takes its defaults from, as the suite's database holds them.
        Dim ds = Settings(f)
        ds.tblNumGroupNames.Rows.Add(1, "Group", "G1")
        ds.tblNumCurNames.Rows.Add(1, "Euro", "EUR", Date.Today)
        ds.tblNumAcredit.Rows.Add(0, "Daily")
        ds.vwAcredit_Rate.Rows.Add(1, "Euro", 0)
        ds.tblNumRates.Rows.Add(1, 0, Date.Today, 1.5D)
        ' The set's own insert goes through a SqlCommandBuilder, which the stand-in can't serve: its rows stay pending.
        AnswerDialogs(Sub() f.FilterSetName("Sales"))
        f.FilterAct("Sales", "Region")
        Assert.Equal(0L, f.FilterMeasures("Sales", "Amount"))
        Dim log As String = String.Join(vbLf, Statements(Sub() AnswerDialogs(Sub() f.SaveSettings())))
        Assert.Contains("INSERT INTO [tblCrCCreateCube]", log)
        Assert.Matches("INSERT INTO \[tblCrCDimensions\].*@Dim_Name=N'Region'.*@SetName=N'Sales'", log)
        Assert.Matches("INSERT INTO \[tblCrCMeasures\].*@SetName=N'Sales'.*@Name=N'Amount'", log)
        Assert.Contains("COMMIT", log)
    End Sub

    <Fact>
    Public Sub CopySet_InsertsTheSetsRowsUnderTheNewName()
        Dim f As frmSelect = BuilderWithSales()
        Dim log As String = Task(f, "tskCopySet_Click", "Forecast")
        Assert.Matches("INSERT INTO \[tblCrCCreateCube\].*@SetName=N'Forecast'", log)
        Assert.Matches("INSERT INTO \[tblCrCDimensions\].*@Dim_Name=N'Region', @SetName=N'Forecast'", log)
        Assert.Matches("INSERT INTO \[tblCrCActivities\].*@Dim_Name=N'Region', @SetName=N'Forecast'", log)
        Assert.DoesNotMatch("INSERT INTO.*N'Sales'", log)
        Assert.Contains("COMMIT", log)
        Assert.Equal("Forecast", f.SetName)
    End Sub

    <Fact>
    Public Sub CopySet_RefusesANameTheSetAlreadyUses()
        Dim f As frmSelect = BuilderWithSales()
        Assert.DoesNotContain("INSERT", Task(f, "tskCopySet_Click", "Region"))
        Assert.Equal("Sales", f.SetName)
    End Sub

    <Fact>
    Public Sub RenameSet_UpdatesTheSetAndItsRowsToTheNewName()
        Dim f As frmSelect = BuilderWithSales()
        Dim log As String = Task(f, "TskRenameSet_Click", "Budget")
        Assert.Contains("DROP VIEW [_v_Sales]", log)
        Assert.Matches("UPDATE \[tblCrCCreateCube\].*@SetName=N'Budget'.*@Original_SetName=N'Sales'", log)
        Assert.Matches("UPDATE \[tblCrCDimensions\].*@SetName=N'Budget'.*@Original_SetName=N'Sales'", log)
        Assert.Equal("Budget", f.SetName)
    End Sub
End Class
