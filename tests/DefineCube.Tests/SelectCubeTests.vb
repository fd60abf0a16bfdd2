Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports IXRERIA.SelectCube
Imports Xunit

' 013's Cube Builder (frmSelect) against the SQL Server stand-in: the sets it saves, read back from the database.
Public Class SelectCubeTests

    ''' <summary>
    ''' Reads the form's non-public DsDefineCube1 property, the settings dataset behind the form, so
    ''' that tests can inspect and edit rows the form has not yet saved.
    ''' </summary>
    Private Shared Function Settings(ByVal f As frmSelect) As IXRERIA.DefineCube.DsSettings
        Return CType(GetType(frmSelect).GetProperty("DsDefineCube1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), IXRERIA.DefineCube.DsSettings)
    End Function

    ''' <summary>Clicks one of frmSelect's tasks through its handler, typing name into the dialog it opens.</summary>
    Private Shared Sub Task(ByVal f As frmSelect, ByVal handler As String, ByVal name As String)
        ' The handler is invoked with Nothing for both sender and arguments; every TextBox of each
        ' dialog it opens gets the name before the dialog's accept button is clicked, or the
        ' dialog is closed when it has none.
        AnswerDialogs(Sub() GetType(frmSelect).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing}),
                      True, Sub(d) d.Controls.OfType(Of TextBox).ToList.ForEach(Sub(t) t.Text = name))
    End Sub

    ''' <summary>The values of a column of the database's rows, in order.</summary>
    Private Shared Function Values(ByVal sql As String) As String()
        ' Each row's values are joined with spaces, so a row with Dim_Name Region and SetName
        ' Sales becomes "Region Sales".
        Return Rows(sql).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray
    End Function

    ''' <summary>A Cube Builder holding the saved set Sales, added through its Add New Set task, with the dimension Region.</summary>
    Private Shared Function BuilderWithSales() As frmSelect
        ' This class does not inherit the base test class, so the returned restore action is not
        ' kept and the settings stay on the fresh test database after the test.
        UseStandIn()
        ' Other tests turn LogSilent off only around the calls whose message box they want shown
        ' and answered.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim f As frmSelect = Nothing
        ' Any dialog that the constructor opens is answered by the timer, so building the form
        ' does not wait for a user.
        AnswerDialogs(Sub() f = New frmSelect())
        ' Add New Set names the set Sales through its text dialog.
        Task(f, "TskAddNew_Click", "Sales")
        f.FilterAct("Sales", "Region")
        ' The save runs inside AnswerDialogs so that any message it shows is closed rather than
        ' waiting.
        AnswerDialogs(Sub() f.SaveSettings())
        Return f
    End Function

    <Fact>
    Public Sub SaveSettings_InsertsANewSetWithItsDimensionAndMeasure()
        ' The database is made anew, so each lookup below starts empty.
        UseStandIn()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        ' The lookups that a measure takes its defaults from.
        Insert("tblNumGroupNames", "ID_Group, GroupName, GroupCode", {1, "Group", "G1"})
        ' Unlike the other seeded lookups, the currency also gets a RatedToDate of today.
        Insert("tblNumCurNames", "ID_Cur, CurName, CurCode, RatedToDate", {1, "Euro", "EUR", Date.Today})
        Insert("tblNumAcredit", "ID_Acredit, AcreditName", {0, "Daily"})
        Insert("tblNumRates", "ID_Cur, ID_Acredit, RateDate, Rate", {1, 0, Date.Today, 1.5D})
        Dim f As frmSelect = Nothing
        AnswerDialogs(Sub() f = New frmSelect())
        ' FilterSetName adds the set directly, not through the Add New Set task.
        AnswerDialogs(Sub() f.FilterSetName("Sales"))
        f.FilterAct("Sales", "Region")
        ' The test expects 0 when the measure is added.
        Assert.Equal(0L, f.FilterMeasures("Sales", "Amount"))
        AnswerDialogs(Sub() f.SaveSettings())
        Assert.Equal({"Sales"}, Values("SELECT SetName FROM tblCrCCreateCube"))
        Assert.Contains("Region Sales", Values("SELECT Dim_Name, SetName FROM tblCrCDimensions"))
        Assert.Equal({"Sales Amount"}, Values("SELECT SetName, Name FROM tblCrCMeasures"))
    End Sub

    <Fact>
    Public Sub CopySet_InsertsTheSetsRowsUnderTheNewName()
        Dim f As frmSelect = BuilderWithSales()
        ' Sales' destination: its cube file and cube name, as typed on its Connection page and saved.
        With Settings(f).tblCrCDestination.Select("SetName = 'Sales'")(0)
            ' On this row Server holds the cube file path, and CubeName holds the name of the
            ' cube.
            .Item("Server") = "/cubes/Sales.cub" : .Item("CubeName") = "SalesCube"
        End With
        ' The destination values are saved before the copy, so the database holds them too.
        AnswerDialogs(Sub() f.SaveSettings())
        Task(f, "tskCopySet_Click", "Forecast")
        Assert.Equal({"Forecast", "Sales"}, Values("SELECT SetName FROM tblCrCCreateCube ORDER BY SetName"))
        ' Both sets have the same file and cube name, so the copy carries the destination over
        ' unchanged.
        Assert.Equal({"Forecast /cubes/Sales.cub SalesCube", "Sales /cubes/Sales.cub SalesCube"}, Values("SELECT SetName, Server, CubeName FROM tblCrCDestination ORDER BY SetName"))
        Assert.Contains("Region Forecast", Values("SELECT Dim_Name, SetName FROM tblCrCDimensions"))
        ' The copied activity row for Region appears under both set names.
        Assert.Equal({"Region Forecast", "Region Sales"}, Values("SELECT Dim_Name, SetName FROM tblCrCActivities ORDER BY SetName"))
        Assert.Equal("Forecast", f.SetName)
    End Sub

    <Fact>
    Public Sub CopySet_RefusesANameTheSetAlreadyUses()
        Dim f As frmSelect = BuilderWithSales()
        ' Region is already used by a dimension of the set, so no new set row is written and the
        ' form stays on Sales.
        Task(f, "tskCopySet_Click", "Region")
        Assert.Equal({"Sales"}, Values("SELECT SetName FROM tblCrCCreateCube"))
        Assert.Equal("Sales", f.SetName)
    End Sub

    <Fact>
    Public Sub CopySet_WhenTheSaveFails_StaysOnTheSet()
        Dim f As frmSelect = BuilderWithSales()
        ' Rows runs any SQL through Fill; dropping the activities table makes the copy's save
        ' fail.
        Rows("DROP TABLE tblCrCActivities")
        Task(f, "tskCopySet_Click", "Forecast")
        ' After the failed save the form keeps the old set name.
        Assert.Equal("Sales", f.SetName)
    End Sub

    <Fact>
    Public Sub CopySet_RefusesANameWithAnApostrophe()
        Dim f As frmSelect = BuilderWithSales()
        ' The name with an apostrophe is refused before anything is written.
        Task(f, "tskCopySet_Click", "O'Neil")
        Assert.Equal({"Sales"}, Values("SELECT SetName FROM tblCrCCreateCube"))
        Assert.Equal("Sales", f.SetName)
    End Sub

    <Fact>
    Public Sub RenameSet_UpdatesTheSetAndItsRowsToTheNewName()
        Dim f As frmSelect = BuilderWithSales()
        Task(f, "TskRenameSet_Click", "Budget")
        Assert.Equal({"Budget"}, Values("SELECT SetName FROM tblCrCCreateCube"))
        ' No dimension row keeps the old name after the rename.
        Assert.DoesNotContain(Values("SELECT SetName FROM tblCrCDimensions"), Function(v) v = "Sales")
        Assert.Equal("Budget", f.SetName)
    End Sub

    <Fact>
    Public Sub CopySet_RunsOnTheFirstClickAfterAClickInTheTree()
        Dim f As frmSelect = BuilderWithSales()
        With Settings(f).tblCrCDestination.Select("SetName = 'Sales'")(0)
            .Item("Server") = "/cubes/Sales.cub" : .Item("CubeName") = "SalesCube"
        End With
        ' The form is shown so that its controls have handles and can take the focus.
        f.Show()
        ' A click on Dates in the set tree: the tree keeps the focus, Add New Set is off; the mouse over the sets' list shows the set tasks.
        Dim tree As Xceed.SmartUI.SmartControl = Find(Of Xceed.SmartUI.SmartControl)(f, "SmTrViewCube")
        ' The focus goes to the tree's first child control, as a click in the tree would give it.
        tree.Controls(0).Focus()
        tree.SelectedItem = tree.Items(1)
        ' The MouseEnter handler is called directly, with no mouse over the list.
        Click(f, "CmbListCubeSetings_MouseEnter")
        ' The mouse goes down and up on Copy Set's link: the tree loses the focus, which enables Add New Set, and the task asks for the name.
        Dim all As Func(Of Control, IEnumerable(Of Control)) = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
        ' The SmartUI pane draws each task as a LinkLabel whose Tag is its SmartItem; the Copy Set
        ' link is found by that item's name.
        Dim link As LinkLabel = all(f).OfType(Of LinkLabel).First(Function(l) CType(l.Tag, Xceed.SmartUI.SmartItem).Name = "tskCopySet")
        ' WndProc is protected on Control, so it is reached through reflection to feed the link
        ' raw mouse messages.
        Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' &H201 and &H202 are the Windows left-button down and up messages; wParam is 1 on down
        ' for the held button. lParam packs y in its high word and x = 4 in its low word: for a
        ' height of 20, (10 << 16) Or 4 = 655364.
        AnswerDialogs(Sub() Array.ForEach({&H201, &H202}, Sub(m) wndProc.Invoke(link, {Message.Create(link.Handle, m, New IntPtr(If(m = &H201, 1, 0)), New IntPtr((link.Height \ 2) << 16 Or 4))})),
                      True, Sub(d) d.Controls.OfType(Of TextBox).ToList.ForEach(Sub(t) t.Text = "Forecast"))
        ' The copy ran on this first click, so both sets are now in the database.
        Assert.Equal({"Forecast", "Sales"}, Values("SELECT SetName FROM tblCrCCreateCube ORDER BY SetName"))
    End Sub

    <Fact>
    Public Sub Indexes_ToFilterOnANameColumn_GivesNoFilter()
        ' Three string columns, with AccName as the name column of the only row.
        Dim t As New DataTable("tblIDXAccounts")
        For Each c In {"ID_AccX", "AccCode", "AccName"} : t.Columns.Add(c) : Next
        t.Rows.Add("1", "4000", "Sales")
        Using f As New frmIndexes(New DataView(t), "", False)
            f.Show()
            Dim grid = Find(Of Xceed.Grid.GridControl)(f, "GridControl1")
            ' The current cell is on the name column, the case in which no filter should be
            ' returned.
            grid.CurrentCell = grid.DataRows(0).Cells("AccName")
            Click(f, "BtnToFilter_Click")
            ' Any result other than OK means the form did not return a filter.
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub ShowIndex_WhenTheIndexesCannotBeRead_DoesNotThrow()
        Dim f As frmSelect = BuilderWithSales()
        f.Show()
        Dim t As New DataTable
        t.Columns.Add("ID_AccX", GetType(Integer)) : t.Rows.Add(1)
        ' The accounts page's combo is given one account ID, so that showing the index has an
        ' account to read.
        Find(Of ComboBox)(Find(Of Control)(f, "TeldenoAccounts1"), "CmbAccx").DataSource = New DataView(t)
        ' Dropping the view makes reading the indexes fail inside the handler.
        Rows("DROP VIEW VWSumGroup")
        ' Invoke with Nothing calls the parameterless handler; the test passes if no exception
        ' comes out of it.
        AnswerDialogs(Sub() GetType(frmSelect).GetMethod("TeldenoAccounts1_evShowIndex", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
    End Sub

    <Fact>
    Public Sub TreeClick_WithTheAccountsPickerOpen_ClosesThePicker()
        Dim f As frmSelect = BuilderWithSales()
        f.Show()
        Dim t As New DataTable("tblIDXAccounts")
        For Each c In {"ID_AccX", "AccCode", "AccName"} : t.Columns.Add(c) : Next
        ' The accounts picker, made and shown as the General Ledger editor's Show Account does.
        Dim picker As New frmIndexes(New DataView(t), "", False)
        ' The picker is put into the form's private frmAccounts property, where the form keeps it.
        GetType(frmSelect).GetProperty("frmAccounts", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, picker)
        picker.Show()
        Dim tree As Xceed.SmartUI.SmartControl = Find(Of Xceed.SmartUI.SmartControl)(f, "SmTrViewCube")
        ' Dates asks for the empty fields of the new set: the message is answered.
        AnswerDialogs(Sub() tree.SelectedItem = tree.Items(1))
        ' The tree click disposed the open picker.
        Assert.True(picker.IsDisposed)
    End Sub

    <Fact>
    Public Sub DeleteKeyOnTheSetList_DropsTheSetsViews()
        Dim f As frmSelect = BuilderWithSales()
        ' A view whose name is the set name with the "_v_" prefix, for the delete to drop.
        Rows("CREATE VIEW [_v_Sales] AS SELECT SetName FROM tblCrCCreateCube")
        ' The key asks through 042's message box: shown and answered Yes.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            ' A KeyEventArgs for the Delete key is passed to the handler; each dialog gets
            ' DialogResult Yes before its accept button is clicked or it is closed.
            AnswerDialogs(Sub() GetType(frmSelect).GetMethod("CmbListCubeSetings_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, New KeyEventArgs(Keys.Delete)}),
                          True, Sub(d) d.DialogResult = DialogResult.Yes)
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        ' The set row is deleted from the database as well.
        Assert.Empty(Values("SELECT SetName FROM tblCrCCreateCube"))
        Assert.DoesNotContain("_v_Sales", Values("SELECT name FROM sys.views"))
    End Sub

    <Fact>
    Public Sub Close_CancelAtTheSavePrompt_KeepsTheEdits()
        Dim f As frmSelect = BuilderWithSales()
        ' Store is added after the save, so the dataset has changes that were not saved.
        f.FilterAct("Sales", "Store")
        ' The save prompt is 042's message box: shown and answered Cancel.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            ' accept is left False, so once DialogResult is set to Cancel the timer closes the
            ' prompt rather than clicking its accept button.
            AnswerDialogs(Sub() GetType(frmSelect).GetMethod("TskClose_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing}),
                          fill:=Sub(d) d.DialogResult = DialogResult.Cancel)
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        ' Cancel neither saved nor discarded the edits, so the dataset still reports changes.
        Assert.True(Settings(f).HasChanges)
        Assert.Single(Settings(f).tblCrCActivities.Select("SetName = 'Sales' AND Dim_Name = 'Store'"))
    End Sub
    <Fact>
    Public Sub Closing_CancelAtTheSavePrompt_KeepsTheSettings()
        Dim f As frmSelect = BuilderWithSales()
        f.FilterAct("Sales", "Store")
        f.Show()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            ' Close on the shown form raises the save prompt, which is answered Cancel.
            AnswerDialogs(Sub() f.Close(), fill:=Sub(d) d.DialogResult = DialogResult.Cancel)
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        ' Cancel at the prompt keeps the form open and its dataset in place.
        Assert.False(f.IsDisposed)
        Assert.NotNull(Settings(f))
        Assert.Single(Settings(f).tblCrCActivities.Select("SetName = 'Sales' AND Dim_Name = 'Store'"))
    End Sub
    <Fact>
    Public Sub SetBalance_AddsTheBalancesOfTheAccountsSumGroups()
        Dim f As frmSelect = BuilderWithSales()
        ' Sum group row for account 1, whose BalanceName Opening becomes the balance's name.
        Insert("tblIDXSumGroup1", "ID_AccX, SumCode1, SumName1, BalanceName", {1, "100", "Assets", "Opening"})
        ' A new form reloads the sets from the database, including the saved Sales.
        AnswerDialogs(Sub() f = New frmSelect())
        f.SetName = "Sales"
        ' SetBalance(1) is run for account ID 1, whose sum group was just inserted.
        AnswerDialogs(Sub() f.SetBalance(1))
        Assert.Equal({"Opening Sales"}, Values("SELECT Dim_Name, SetName FROM tblCrCBalances"))
    End Sub
End Class
