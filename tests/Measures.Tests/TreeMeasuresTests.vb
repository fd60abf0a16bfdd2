Imports IXRERIA.CubeControls
Imports Xunit

Public Class TreeMeasuresTests
    Private Shared Function Custom(ByVal tree As TreeMeasures) As TreeNodeCollection
        ' Custom measures are the children of the tree's third root node (index 2), where these
        ' tests expect SaveMeasures and SetTemplateMeasures(..., 2) to put them.
        Return tree.TreeMeas.Nodes(2).Nodes
    End Function

    <Fact> Public Sub SavedMeasureReloadsWithItsMdx()
        Dim file As String = IO.Path.Combine(TempDir(), "Sales.xml")
        Using tree As New TreeMeasures
            tree.SaveMeasures("Margin", "[Measures].[Profit]/[Measures].[Sales]", "Profit share", "Percent")
            tree.SaveXml(file)
        End Using
        Using tree As New TreeMeasures
            ' A fresh tree loads the saved file into node 2. The Tag is expected as
            ' description|MDX|format, which gives "Profit
            ' share|[Measures].[Profit]/[Measures].[Sales]|Percent".
            tree.SetTemplateMeasures(file, 2)
            Assert.Equal(1, Custom(tree).Count)
            Assert.Equal("Margin", Custom(tree)(0).Text)
            Assert.Equal("Profit share|[Measures].[Profit]/[Measures].[Sales]|Percent", Custom(tree)(0).Tag)
        End Using
    End Sub

    <Fact> Public Sub SavingUnderAnExistingNameReplacesIt()
        Using tree As New TreeMeasures
            tree.SaveMeasures("Margin", "1", "old", "")
            tree.SaveMeasures("Other", "2", "x", "")
            ' Saving Margin again replaces the first Margin. The order Other, Margin shows the
            ' replacement goes to the end. With an empty format, the Tag is "new|3", with no
            ' trailing separator.
            tree.SaveMeasures("Margin", "3", "new", "")
            Assert.Equal({"Other", "Margin"}, Custom(tree).Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal("new|3", Custom(tree)(1).Tag)
        End Using
    End Sub

    <Fact> Public Sub MdxHoldingDoubleDashIsNotSaved()
        ' The MDX goes into an XML comment, which can't hold "--": the writer's error is shown and
        ' no file is written.
        Dim file As String = IO.Path.Combine(TempDir(), "Sales.xml")
        Using tree As New TreeMeasures
            tree.SaveMeasures("Minus", "[Measures].[A]--[Measures].[B]", "d", "")
            ' The writer's error box is answered OK, and exactly one box is expected.
            Dim shown = WhileModal(Sub() tree.SaveXml(file), Sub(f) Click(f, DialogResult.OK))
            Assert.Single(shown)
        End Using
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact> Public Sub FailedSaveKeepsTheMeasuresSavedBefore()
        Dim file As String = IO.Path.Combine(TempDir(), "Sales.xml")
        Using tree As New TreeMeasures
            tree.SaveMeasures("Margin", "[Measures].[Profit]/[Measures].[Sales]", "Profit share", "")
            tree.SaveXml(file)
            tree.SaveMeasures("Minus", "[Measures].[A]--[Measures].[B]", "d", "")
            ' The failed save reuses the path of the earlier good save. Reloading must show no
            ' message and only Margin, so the earlier file must still be readable.
            WhileModal(Sub() tree.SaveXml(file), Sub(f) Click(f, DialogResult.OK))
        End Using
        Using tree As New TreeMeasures
            Dim shown = WhileModal(Sub() tree.SetTemplateMeasures(file, 2), Sub(f) Click(f, DialogResult.OK))
            Assert.Empty(shown)
            Assert.Equal({"Margin"}, Custom(tree).Cast(Of TreeNode).Select(Function(n) n.Text))
        End Using
    End Sub

    <Fact> Public Sub DeletingTheLastMeasureLeavesNoneOnDisk()
        Dim file As String = IO.Path.Combine(TempDir(), "Sales.xml")
        Using tree As New TreeMeasures
            ' SetXmlName names the file before DeleteXml runs. Then the single custom node is
            ' selected, and the box DeleteXml shows is answered OK.
            tree.SetXmlName = file
            tree.SaveMeasures("Margin", "[Measures].[Profit]/[Measures].[Sales]", "Profit share", "")
            tree.SaveXml(file)
            tree.TreeMeas.SelectedNode = Custom(tree)(0)
            WhileModal(Sub() tree.DeleteXml(), Sub(f) Click(f, DialogResult.OK))
        End Using
        Using tree As New TreeMeasures
            ' A missing file and a file with no measures both pass, as long as no custom node
            ' comes back.
            If IO.File.Exists(file) Then tree.SetTemplateMeasures(file, 2)
            Assert.Equal(0, Custom(tree).Count)
        End Using
    End Sub

    <Fact> Public Sub MissingTemplateFileIsReportedAndLeavesTheTree()
        Using tree As New TreeMeasures
            ' A file that does not exist must produce one message box and add no children to root
            ' node 1.
            Dim shown = WhileModal(Sub() tree.SetTemplateMeasures(IO.Path.Combine(TempDir(), "none.xml"), 1),
                                   Sub(f) Click(f, DialogResult.OK))
            Assert.Single(shown)
            Assert.Equal(0, tree.TreeMeas.Nodes(1).Nodes.Count)
        End Using
    End Sub
End Class
