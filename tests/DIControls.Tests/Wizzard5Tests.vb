Imports IXRERIA.DI_Controls
Imports IXRERIA.Melvotix

''' <summary>008's data-field mapping wizard (teldenoWizzard5), on a form as its caller would put it, on the SQL Server stand-in.</summary>
<Collection("SQL Server stand-in")>
Public Class Wizzard5Tests
    Inherits StandInTest

    <Fact>
    Public Sub ALinkShowsItsMappedUIFieldsAndMarksTheUnmappedFieldsRed()
        ' Two UI fields, Acc and Acc2, share ID_AccX 1. Only Acc gets a data-field row below, so
        ' Acc2 stays unmapped.
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX", {"Acc", 1}, {"Acc2", 1})
        ' One data field ties UI field Acc to AccCode under Shop, Daily and Main. The wizard is
        ' given the same three names below.
        Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location", {"Shop", "Daily", "Main", "Acc", "AccCode", 0, 1})
        ' These in-memory tables reach the wizard only as DataViews over them.
        Dim fields As New DataTable, ui As New DataTable
        Using a As New SqlClient.SqlDataAdapter("SELECT * FROM tblDI_DataFields; SELECT * FROM tblDI_UIFields", Registration.SqlConstr())
            a.Fill(fields) : a.Fill(ui)
        End Using
        Using f As New Form, w As New teldenoWizzard5 With {.GlobalName = "Shop", .SourceName = "Daily", .DataLinkName = "Main", .DataFields = New DataView(fields), .DataUIFields = New DataView(ui)}
            f.Controls.Add(w)
            ' Showing the form creates the wizard's controls before loadData and updateTreeView
            ' run on it.
            f.Show()
            Assert.Equal(0, AnswerDialogs(Sub()
                                              w.loadData()
                                              w.updateTreeView()
                                          End Sub))
            ' The root is the link; its first node the accounts: AccCode, AccName, AccAtt.
            Dim acc = Find(Of Xceed.SmartUI.Controls.TreeView.SmartTreeView)(w, "SmartTreeView1").Items(0).Items(0)
            ' AccCode, the first child of the accounts node, lists Acc alone, because Acc2 has no
            ' data-field row.
            Assert.Equal({"Acc"}, acc.Items(0).Items.Select(Function(i) i.Text))
            ' AccCode has a mapping, so it is black. AccName and AccAtt have none, so they are
            ' red.
            Assert.Equal({Drawing.Color.Black, Drawing.Color.Red, Drawing.Color.Red}, acc.Items.Select(Function(i) i.ForeColor))
            ' The tree shows those colours.
            Dim tree = CType(acc.ParentSmartControl.Controls(0), TreeView)
            ' The plain TreeView comes first among the parent's controls. Its nodes at the same
            ' path must carry the same colours as the items above.
            Assert.Equal(acc.Items.Select(Function(i) i.ForeColor), tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.ForeColor))
        End Using
    End Sub
End Class
