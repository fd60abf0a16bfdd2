Imports System.Reflection
Imports Xunit
Imports IXRERIA.SelectCube

''' <summary>013's Cube Builder on a database made from the suite's script: a set defined and saved opens again.</summary>
Public Class CubeSetDbTests
    Inherits StandInTest

    Private Shared Function Opened() As frmSelect
        Dim f As frmSelect = Nothing
        AnswerDialogs(Sub() f = New frmSelect())
        Return f
    End Function

    Private Shared Function Settings(ByVal f As frmSelect) As IXRERIA.DefineCube.DsSettings
        Return CType(GetType(frmSelect).GetProperty("DsDefineCube1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), IXRERIA.DefineCube.DsSettings)
    End Function

    <Fact>
    Public Sub ASavedSetOpensAgainWithItsDimensionAndMeasure()
        ' The currency, money group and rate that a new measure takes its defaults from (002's Rates).
        Insert("tblNumGroupNames", "ID_Group, GroupName, GroupCode", {1, "Group", "G1"})
        Insert("tblNumCurNames", "ID_Cur, CurName, CurCode", {1, "Euro", "EUR"})
        Insert("tblNumAcredit", "ID_Acredit, AcreditName", {0, "Daily"})
        Insert("tblNumRates", "ID_Cur, ID_Acredit, RateDate, Rate", {1, 0, Date.Today, 1.5D})
        Dim f As frmSelect = Opened()
        ' Add New Set, its name typed into the box it opens.
        AnswerDialogs(Sub() GetType(frmSelect).GetMethod("TskAddNew_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing}),
                      True, Sub(d) d.Controls.OfType(Of TextBox).ToList.ForEach(Sub(t) t.Text = "Sales"))
        f.FilterAct("Sales", "Region")
        Assert.Equal(0L, f.FilterMeasures("Sales", "Amount"))
        AnswerDialogs(Sub() f.SaveSettings())
        f.Dispose()
        Dim ds = Settings(Opened())
        Assert.Equal("Sales", Assert.Single(ds.tblCrCCreateCube.Rows.Cast(Of DataRow))("SetName"))
        Assert.NotNull(ds.TblCrCDimensions.FindByDim_NameSetName("Region", "Sales"))
        Assert.Single(ds.tblCrCActivities.Select("SetName = 'Sales' AND Dim_Name = 'Region'"))
        Assert.Equal("1", Assert.Single(ds.tblCrCMeasures.Select("SetName = 'Sales' AND Name = 'Amount'"))("ID_Cur"))
    End Sub
End Class
