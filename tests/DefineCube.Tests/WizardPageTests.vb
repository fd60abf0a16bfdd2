Imports IXRERIA.DefineCubeControls
Imports Xunit

' 027's wizard pages, which 013's frmSelect hosts.
Public Class WizardPageTests

    <Fact>
    Public Sub Destination_ChekErrorRefusesAnEmptyCubeName()
        ' The settings point at a fresh test database before the page is built.
        UseStandIn()
        Dim page As teldenoDestination = Nothing
        ' Any dialog that the page's constructor opens is closed by the timer.
        AnswerDialogs(Sub() page = New teldenoDestination())
        ' Index 0, Local Cube, is the source type that goes with a cube file.
        page.CmbSourceType.Items.AddRange({"Local Cube", "TAB-File"})
        page.CmbSourceType.SelectedIndex = 0
        page.TxtCubeFile.Text = "/tmp/Sales.cub"
        page.TxtCube.Text = ""
        Dim result As Long
        ' shown counts the dialogs the check opened; one message is expected.
        Dim shown As Integer = AnswerDialogs(Sub() result = page.ChekError())
        ' The test expects 2 when the cube name is empty.
        Assert.Equal(2L, result)
        Assert.Equal("Select Cube", page.ErrorProvider1.GetError(page.TxtCube))
        ' The cube file is filled in, so only the cube name box gets an error.
        Assert.Equal("", page.ErrorProvider1.GetError(page.TxtCubeFile))
        Assert.Equal(1, shown)
    End Sub

    <Fact>
    Public Sub Accounts_ChecErrorRefusesRowsWithNoneIncluded()
        Dim page As New teldenoAccounts()
        Dim fields As New DataTable()
        fields.Columns.Add("Level_Name", GetType(String))
        fields.Columns.Add("Include", GetType(Boolean))
        ' No level has Include set, which the check must refuse.
        fields.Rows.Add("AccCode", False)
        fields.Rows.Add("SumCode1", False)
        page.GridControl1.DataSource = fields
        Dim result As Long
        Dim shown As Integer = AnswerDialogs(Sub() result = page.ChecError())
        ' The check returns 1 and shows one message when no level is included.
        Assert.Equal(1L, result)
        Assert.Equal(1, shown)
    End Sub
End Class
