Imports IXRERIA.CubeControls
Imports IXRERIA.Measures.CreateMeasures
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports Xunit

''' <summary>A local cube as 005 has it built (its CREATECUBE sent through ADODB's MSOLAP), browsed by
''' the connection dialog, the connection list and the measure editor.</summary>
Public Class LocalCubeBrowseTests
    ''' <summary>The cube Sales, with a measure and a calculated measure, in Local.cub.</summary>
    Private Shared Function LocalCube() As String
        Dim file As String = IO.Path.Combine(TempDir(), "Local.cub")
        Dim cn As New ADODB.Connection
        ' Opening the connection with CREATECUBE and InsertInto makes the MSOLAP provider write
        ' the local cube file: dimension GL with an All level and an Account level, Amount summed,
        ' and the calculated member Twice, twice Amount, with SOLVE_ORDER 1. The INSERT INTO reads
        ' its rows through Passthrough from the source that SOURCE_DSN names.
        cn.Open("PROVIDER=MSOLAP;DATA SOURCE=" & file & "; SOURCE_DSN=""Driver={SQL Server};Server=127.0.0.1;Database=Demo;"";" & vbCrLf &
                " CREATECUBE=CREATE CUBE Sales( DIMENSION [GL], LEVEL [All] TYPE ALL, LEVEL [Account], MEASURE [Amount]  FUNCTION SUM" & vbCrLf & "," & vbCrLf &
                " Command ( " & vbCrLf & " CREATE MEMBER CURRENTCUBE.[Measures].[Twice]  AS " & vbCrLf & "'[Measures].[Amount]*2', SOLVE_ORDER = 1) ) ;" & vbCrLf &
                " InsertInto=INSERT INTO Sales( [GL].[Account], [Amount] )  OPTIONS Passthrough SELECT AccCode, Value FROM tblOlapNumeric")
        ' Closing the connection releases the file so that the forms under test can open it.
        cn.Close()
        Return file
    End Function

    ''' <summary>The connection list (CubeList.xml in dir) holding the connection "Sales cube" to LocalCube.</summary>
    Private Shared Sub ListLocalCube(dir As String)
        ' One list entry names the cube file, the catalog Local and the cube Sales; the forms
        ' below read the list from the folder set as WorkPath.
        IO.File.WriteAllText(IO.Path.Combine(dir, "CubeList.xml"), "<CubeList><NameList><NameList>Sales cube</NameList><Fname>" & LocalCube() &
                             "</Fname><CatalogName>Local</CatalogName><cubename>Sales</cubename><ConnectionType>2</ConnectionType></NameList></CubeList>")
    End Sub

    <Fact> Public Sub SelectCubeConnectsToTheLocalCubeAndListsItsMeasures()
        Dim file As String = LocalCube()
        Using f As New frmSelectMeasToPivot
            f.Show()
            ' The button opens the connection dialog modally, so the callback fills it: the file
            ' path, a connection check, then Save, which hands the connection back to the form.
            WhileModal(Sub() Raise(f, "BtnSelectCube_Click", EventArgs.Empty),
                       Sub(d)
                           CType(Member(d, "TxtMode2"), TextBox).Text = file
                           CType(Member(d, "BtnCheckConnecton"), Button).PerformClick()
                           CType(Member(d, "BtnSave"), Button).PerformClick()
                       End Sub)
            Assert.Equal("Local", CType(Member(f, "txtCatalog"), TextBox).Text)
            Assert.Equal("Sales", CType(Member(f, "TxtCube"), TextBox).Text)
            ' The measures are expected in the order the cube lists them: the stored measure, then
            ' the calculated one.
            Assert.Equal({"Amount", "Twice"}, CType(Member(f, "ListView1"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
    End Sub

    <Fact> Public Sub TheMeasureEditorOfAListedLocalCubeShowsItsMeasures()
        ' WorkPath is shared by the whole process: it is set to a temp folder for the test and
        ' restored in Finally, with "" in place of Nothing.
        Dim old As String = Registration.WorkPath
        Dim dir As String = TempDir()
        Registration.WorkPath = dir
        Try
            ListLocalCube(dir)
            Dim measures As String = Nothing
            Using f As New frmStart
                f.Show()
                WhileModal(Sub() Raise(f, "CmdTskMeasure_Click", EventArgs.Empty),
                           Sub(m)
                               Dim tree As TreeMeasures = CType(Member(m, "TreeMeasures1"), TreeMeasures)
                               ' The first root node's children are the measures; each is written
                               ' as text and image index, so the expected string checks both the
                               ' order and the images.
                               measures = String.Join(" ", tree.TreeMeas.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & ":" & n.ImageIndex))
                               m.Close()
                           End Sub)
            End Using
            ' The calculated measure first, with its own image.
            Assert.Equal("Twice:3 Amount:0", measures)
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub ADoubleClickOnTheListShowsTheMeasuresOfTheConnection()
        Dim old As String = Registration.WorkPath
        Registration.WorkPath = TempDir()
        Try
            ListLocalCube(Registration.WorkPath)
            Using f As New frmStart
                f.Show()
                Dim grid As DataGrid = CType(Member(f, "DataGrid1"), DataGrid)
                ' OnDoubleClick is Protected on Control and is called through reflection. The
                ' window it opens is not modal, so it is found among the open forms, and Single
                ' requires exactly one.
                GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {EventArgs.Empty})
                ' Using disposes the measures window at the end of the checks.
                Using shown As Form = Application.OpenForms.OfType(Of ShowMeasures).Single()
                    Assert.Equal("Sales cube", shown.Text)
                    Dim tree As TreeMeasures = CType(Member(shown, "Tree"), TreeMeasures)
                    Assert.Equal({"Twice", "Amount"}, tree.TreeMeas.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                End Using
            End Using
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub TheMeasureEditorsCloseWritesTheTemplatesWhereItsLoadReadsThem()
        Dim old As String = Registration.WorkPath
        Registration.WorkPath = TempDir()
        Try
            ListLocalCube(Registration.WorkPath)
            Dim saved As String = Nothing
            ' Two sessions, each in a new form. The first saves Triple and closes through
            ' tskClose_Click; the second reads the children of the third root node, so Triple
            ' appears only if the close wrote the templates where the load reads them.
            For Each session In {1, 2}
                Using f As New frmStart
                    f.Show()
                    WhileModal(Sub() Raise(f, "CmdTskMeasure_Click", EventArgs.Empty),
                               Sub(m)
                                   Dim tree As TreeMeasures = CType(Member(m, "TreeMeasures1"), TreeMeasures)
                                   If session = 1 Then tree.SaveMeasures("Triple", "[Measures].[Amount]*3", "", "") Else saved = String.Join(" ", tree.TreeMeas.Nodes(2).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                   Raise(m, "tskClose_Click", Nothing)
                               End Sub)
                End Using
            Next
            Assert.Equal("Triple", saved)
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub ADoubleClickOnADimensionInsertsItsNameOnce()
        Dim old As String = Registration.WorkPath
        Registration.WorkPath = TempDir()
        Try
            ListLocalCube(Registration.WorkPath)
            Dim text As String = Nothing
            Using f As New frmStart
                f.Show()
                WhileModal(Sub() Raise(f, "CmdTskMeasure_Click", EventArgs.Empty),
                           Sub(m)
                               Dim tree As TreeView = CType(Member(m, "List_Tree1"), List_Tree).TvwMetadata
                               ' The first child of the metadata tree's first node is selected, so
                               ' that the double-click below inserts that dimension's name.
                               tree.SelectedNode = tree.Nodes(0).Nodes(0)
                               GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {EventArgs.Empty})
                               text = CType(Member(m, "UserQryPane1"), UserQryPane).txtPane.Text
                               m.Close()
                           End Sub)
            End Using
            ' The pane must hold exactly "[GL]", so a name inserted twice fails the check.
            Assert.Equal("[GL]", text)
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub SaveWritesAServerCubesTemplatesWhereTheEditorReadsThem()
        Dim old As String = Registration.WorkPath
        Registration.WorkPath = TempDir()
        Try
            ListLocalCube(Registration.WorkPath)
            Using f As New frmStart
                f.Show()
                WhileModal(Sub() Raise(f, "CmdTskMeasure_Click", EventArgs.Empty),
                           Sub(m)
                               ' The callback runs for each modal window: the measure editor has
                               ' TxtName, and any other window is one of Save's questions,
                               ' answered Yes.
                               If Member(m, "TxtName") Is Nothing Then Click(m, DialogResult.Yes) : Return ' a question of Save
                               ' The same cube as a server's, which this machine has none of.
                               Dim cube = CType(Member(m, "ClCubeDef"), ClDataSettings)
                               ' The connection's type is switched to Server with source "srv", so
                               ' Save writes the templates as it does for a server's cube.
                               cube.ConnectionsType = SourceTypeCube.Server : cube.ConnectionSource = "srv"
                               CType(Member(m, "TxtName"), TextBox).Text = "Triple"
                               CType(Member(m, "UserQryPane1"), UserQryPane).txtPane.Text = "[Measures].[Amount]*3"
                               ' Posted, so that the timer answers the questions of Save.
                               m.BeginInvoke(Sub()
                                                 Raise(m, "tskSave_Click", Nothing)
                                                 ' Closing in the same posted call ends the modal
                                                 ' editor once Save has returned.
                                                 m.Close()
                                             End Sub)
                           End Sub)
            End Using
            ' The templates file is named after the cube, in OlapMeasures under WorkPath.
            Assert.Contains("Triple", IO.File.ReadAllText(IO.Path.Combine(Registration.WorkPath, "OlapMeasures", "Sales.xml")))
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub ASourceThatIsNoLocalCubeListsNoCatalogs()
        ' Keeps the error logged for the missing file from showing a box.
        MsgLogBox.LogSilent = True
        ' none.cub is never written, so the source names no cube file; GetCubes must give Nothing
        ' and not throw.
        Using cl As New ClDataSettings With {.ConnectionSource = IO.Path.Combine(TempDir(), "none.cub")}
            Assert.Null(cl.GetCubes())
        End Using
    End Sub
End Class
