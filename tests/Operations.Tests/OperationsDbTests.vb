''' <summary>011's operations window on a database made from the suite's script: a task saved opens again.</summary>
Public Class OperationsDbTests
    Inherits StandInTest

    <Fact> Public Sub ASavedTaskOpensAgainWithItsOperations()
        Dim control = Function(f As frmOperations, name As String) GetType(frmOperations).GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        Dim operation As String
        Using f As New frmOperations
            f.Show()
            ' A new name typed over "<New>", one utility checked and added, then Save Task.
            Dim name = DirectCast(control(f, "ComboBoxTaskName"), ComboBox)
            name.SelectedIndex = -1
            name.Text = "Weekly"
            Dim utility = DirectCast(control(f, "ListViewUtilities"), ListView).Items(0)
            utility.Checked = True
            operation = utility.Text
            Click(f, "ButtonAdd_Click")
            Click(f, "ButtonSaveTask_Click")
            f.Close()
        End Using
        Using f As New frmOperations
            f.Show()
            Dim name = DirectCast(control(f, "ComboBoxTaskName"), ComboBox)
            name.SelectedIndex = name.Items.IndexOf("Weekly")
            Dim tree = DirectCast(control(f, "TreeViewSummary"), TreeView)
            Assert.Contains(operation, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            f.Close()
        End Using
    End Sub
End Class
