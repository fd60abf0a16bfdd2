Imports System.Reflection
Imports Xunit
Imports IXRERIA.SelectCube

''' <summary>
''' 013's Cube Builder on a database made from the suite's script: sets added, copied and removed by the tasks of its pane;
''' a set defined and saved opens again.
''' </summary>
Public Class CubeSetDbTests
    Inherits StandInTest

    Private Shared Function Opened() As frmSelect
        Dim f As frmSelect = Nothing
        AnswerDialogs(Sub() f = New frmSelect())
        Return f
    End Function

    Private Shared Function Item(ByVal f As frmSelect, ByVal name As String) As Object
        Return GetType(frmSelect).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>Clicks the task, typing text into the dialog it opens and answering Yes to a question.</summary>
    Private Shared Sub Task(ByVal f As frmSelect, ByVal name As String, ByVal text As String)
        AnswerDialogs(Sub() CType(Item(f, name), Xceed.SmartUI.SmartItem).DoClick(), True,
                      Sub(d)
                          Dim boxes = d.Controls.OfType(Of TextBox).ToList
                          boxes.ForEach(Sub(t) t.Text = text)
                          If boxes.Count = 0 Then d.DialogResult = DialogResult.Yes
                      End Sub)
    End Sub

    <Fact>
    Public Sub SetsAddedCopiedAndRemovedInThePaneAreSavedAndOpenAgain()
        ' The currency, money group and rate that a new measure takes its defaults from (002's Rates).
        Insert("tblNumGroupNames", "ID_Group, GroupName, GroupCode", {1, "Group", "G1"})
        Insert("tblNumCurNames", "ID_Cur, CurName, CurCode", {1, "Euro", "EUR"})
        Insert("tblNumAcredit", "ID_Acredit, AcreditName", {0, "Daily"})
        Insert("tblNumRates", "ID_Cur, ID_Acredit, RateDate, Rate", {1, 0, Date.Today, 1.5D})
        Dim sets = Function() Rows("SELECT SetName FROM tblCrCCreateCube ORDER BY SetName").Select(Function(r) CStr(r(0)))
        ' Remove asks through 042's message box: shown and answered.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Dim f As frmSelect = Opened()
            Dim combo = CType(Item(f, "CmbListCubeSetings"), Xceed.SmartUI.Controls.ToolBar.ComboBoxTool)
            Task(f, "TskAddNew", "Sales")
            Assert.Equal({"Sales", "Sales"}, {f.SetName, combo.SelectedItem.Text})
            f.FilterAct("Sales", "Region")
            Assert.Equal(0L, f.FilterMeasures("Sales", "Amount"))
            AnswerDialogs(Sub() f.SaveSettings())
            ' Copy saves the set with the current set's dimension and measure under the new name.
            Task(f, "tskCopySet", "Forecast")
            Assert.Equal({"Forecast", "Forecast"}, {f.SetName, combo.SelectedItem.Text})
            Assert.Equal({"Forecast", "Sales"}, sets())
            Assert.Single(Rows("SELECT * FROM tblCrCMeasures WHERE SetName = 'Forecast' AND Name = 'Amount'"))
            Task(f, "TskRemoveSet", "")
            Assert.Equal({"Sales", "Sales"}, {f.SetName, combo.SelectedItem.Text})
            Assert.Equal({"Sales"}, combo.Items.Select(Function(i) i.Text))
            Assert.Equal({"Sales"}, sets())
            f.Dispose()
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        Dim ds = CType(GetType(frmSelect).GetProperty("DsDefineCube1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Opened()), IXRERIA.DefineCube.DsSettings)
        Assert.Equal("Sales", Assert.Single(ds.tblCrCCreateCube.Rows.Cast(Of DataRow))("SetName"))
        Assert.NotNull(ds.TblCrCDimensions.FindByDim_NameSetName("Region", "Sales"))
        Assert.Single(ds.tblCrCActivities.Select("SetName = 'Sales' AND Dim_Name = 'Region'"))
        Assert.Equal("1", Assert.Single(ds.tblCrCMeasures.Select("SetName = 'Sales' AND Name = 'Amount'"))("ID_Cur"))
    End Sub
End Class
