Imports IXRERIA.Measures.CreateMeasures
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports Xunit

Public Class StandAloneTests
    ''' <summary>frmStart over a fresh work folder; the user's WorkPath is put back afterwards.</summary>
    Private Shared Sub WithWorkPath(ByVal test As Action(Of String))
        ' Points the shared WorkPath at a new empty temp folder and passes that folder to the
        ' test. The user's value is restored in Finally, with Nothing written back as "".
        Dim old As String = Registration.WorkPath
        Dim dir As String = TempDir()
        MsgLogBox.LogSilent = True
        Registration.WorkPath = dir
        Try
            test(dir)
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub

    Private Shared Function Rows(ByVal f As frmStart) As DataTable
        ' The grid's rows are the first table of the form's CubeList1 DataSet, read by reflection.
        Return CType(Member(f, "CubeList1"), DataSet).Tables(0)
    End Function

    <Fact> Public Sub NewConnectionIsListedInCubeListXmlAndF12RemovesIt()
        WithWorkPath(
            Sub(dir)
                Dim file As String = IO.Path.Combine(dir, "CubeList.xml")
                Using f As New frmStart
                    f.Show()
                    ' Fills the New dialog's name, cube file (TxtMode2), catalog and cube, then
                    ' saves. The test expects the file path to appear in CubeList.xml right away.
                    WhileModal(Sub() Raise(f, "CmdTskNew_Click", EventArgs.Empty),
                               Sub(d)
                                   CType(Member(d, "TxtName"), TextBox).Text = "Sales cube"
                                   CType(Member(d, "TxtMode2"), TextBox).Text = "/data/Sales.cub"
                                   CType(Member(d, "CmbCatalog"), ComboBox).Text = "Sales"
                                   CType(Member(d, "CmbCube"), ComboBox).Text = "Sales"
                                   CType(Member(d, "BtnSave"), Button).PerformClick()
                               End Sub)
                    Assert.Contains("<Fname>/data/Sales.cub</Fname>", IO.File.ReadAllText(file))
                    ' The first row of a list that was empty shows: a click on the grid edits its current cell,
                    ' whose bounds Mono's grid takes from its rows.
                    Dim grid As DataGrid = CType(Member(f, "DataGrid1"), DataGrid)
                    Assert.False(grid.GetCellBounds(0, 0).IsEmpty)
                    Assert.Equal("Sales cube", grid(0, 0))
                End Using

                ' A second frmStart reads CubeList.xml afresh. One row is expected, with the name
                ' and a ConnectionType that must be a Short value of 2.
                Using f As New frmStart
                    f.Show()
                    Assert.Equal(1, Rows(f).Rows.Count)
                    Assert.Equal("Sales cube", Rows(f).Rows(0)("NameList"))
                    Assert.Equal(2S, Rows(f).Rows(0)("ConnectionType"))
                    ' F12 on the grid must raise exactly one modal question. Answering Yes removes
                    ' the row, and the name must be gone from the file once the form is disposed.
                    Dim asked = WhileModal(Sub() Raise(f, "DataGrid1_KeyDown1", New KeyEventArgs(Keys.F12)),
                                           Sub(m) Click(m, DialogResult.Yes))
                    Assert.Single(asked)
                End Using
                Assert.DoesNotContain("Sales cube", IO.File.ReadAllText(file))
            End Sub)
    End Sub

    <Fact> Public Sub SaveWithNoNameAndNoFileIsRefused()
        WithWorkPath(
            Sub(dir)
                Using f As New frmStart
                    f.Show()
                    WhileModal(Sub() Raise(f, "CmdTskNew_Click", EventArgs.Empty),
                               Sub(d)
                                   CType(Member(d, "BtnSave"), Button).PerformClick()
                                   ' If Save refused and the dialog is still open, DialogResult is
                                   ' still None. Setting Cancel closes the dialog so the New
                                   ' handler returns; no row may be added.
                                   If d.DialogResult = DialogResult.None Then d.DialogResult = DialogResult.Cancel ' refused and still open: cancelled
                               End Sub)
                    Assert.Equal(0, Rows(f).Rows.Count)
                End Using
            End Sub)
    End Sub

    <Fact> Public Sub AnsweringNoToF12KeepsTheConnection()
        WithWorkPath(
            Sub(dir)
                Dim file As String = IO.Path.Combine(dir, "CubeList.xml")
                IO.File.WriteAllText(file, "<CubeList><NameList><NameList>Kept</NameList><Fname>srv</Fname><CatalogName>c</CatalogName><cubename>c</cubename><ConnectionType>1</ConnectionType></NameList></CubeList>")
                Using f As New frmStart
                    f.Show()
                    ' Answering No to the F12 question must leave the row in the grid and the name
                    ' in the file.
                    WhileModal(Sub() Raise(f, "DataGrid1_KeyDown1", New KeyEventArgs(Keys.F12)), Sub(m) Click(m, DialogResult.No))
                    Assert.Equal(1, Rows(f).Rows.Count)
                End Using
                Assert.Contains("Kept", IO.File.ReadAllText(file))
            End Sub)
    End Sub

    Private Shared Sub ListConnections(ByVal file As String, ByVal ParamArray names() As String)
        ' Writes one NameList row per name, in the order given, each with file /data/<name>.cub,
        ' catalog and cube C, and type 2. For example, ("Sales", "Budget") gives Sales as table
        ' row 0 and Budget as row 1.
        IO.File.WriteAllText(file, "<CubeList>" & String.Concat(names.Select(Function(n) "<NameList><NameList>" & n & "</NameList><Fname>/data/" & n & ".cub</Fname><CatalogName>C</CatalogName><cubename>C</cubename><ConnectionType>2</ConnectionType></NameList>")) & "</CubeList>")
    End Sub

    <Fact> Public Sub F12OnASortedGridRemovesTheRowThatIsShownAsCurrent()
        WithWorkPath(
            Sub(dir)
                Dim file As String = IO.Path.Combine(dir, "CubeList.xml")
                ListConnections(file, "Sales", "Budget")
                Using f As New frmStart
                    f.Show()
                    ' Sorting the DefaultView by NameList shows Budget first, while table row 0 is
                    ' still Sales. With CurrentRowIndex 0, F12 is expected to remove Budget, the
                    ' row shown, and keep Sales.
                    Rows(f).DefaultView.Sort = "NameList" ' as a click on the column's header
                    CType(Member(f, "DataGrid1"), DataGrid).CurrentRowIndex = 0
                    WhileModal(Sub() Raise(f, "DataGrid1_KeyDown1", New KeyEventArgs(Keys.F12)), Sub(m) Click(m, DialogResult.Yes))
                End Using
                Assert.DoesNotContain("Budget", IO.File.ReadAllText(file))
                Assert.Contains("Sales", IO.File.ReadAllText(file))
            End Sub)
    End Sub

    <Fact> Public Sub RenamingAConnectionToATakenNameAndAnsweringNoKeepsIt()
        WithWorkPath(
            Sub(dir)
                Dim file As String = IO.Path.Combine(dir, "CubeList.xml")
                ListConnections(file, "First", "Second")
                Using f As New frmStart
                    f.Show()
                    CType(Member(f, "DataGrid1"), DataGrid).CurrentRowIndex = 0
                    ' Tries to rename First to the taken name Second. A window with no TxtName is
                    ' the overwrite question, and it is answered No. Both names must still be in
                    ' the file afterwards.
                    WhileModal(Sub() Raise(f, "CmdTskEdit_Click", EventArgs.Empty),
                               Sub(d)
                                   If Member(d, "TxtName") Is Nothing Then Click(d, DialogResult.No) : Return ' Overwrite? No
                                   CType(Member(d, "TxtName"), TextBox).Text = "Second"
                                   CType(Member(d, "BtnSave"), Button).PerformClick()
                               End Sub)
                    ' The close handler runs before the form is disposed.
                    Raise(f, "CmdTskClose_Click", EventArgs.Empty)
                End Using
                Assert.Contains("<NameList>First</NameList>", IO.File.ReadAllText(file))
                Assert.Contains("<NameList>Second</NameList>", IO.File.ReadAllText(file))
            End Sub)
    End Sub
End Class
