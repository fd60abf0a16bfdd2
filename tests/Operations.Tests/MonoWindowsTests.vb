Imports TaskType = IXRERIA.Operations.RunOperationThread.TaskTypeID

''' <summary>Jobs of 011's windows that Mono's WinForms once broke (a removed TreeNode's Index, modal loops of two threads).</summary>
Public Class MonoWindowsTests
    Inherits StandInTest

    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    <Fact> Public Sub UpMovesTheChosenStepAboveTheOneBefore()
        Using f As New frmOperations
            f.Show()
            Dim tree = Field(Of TreeView)(f, "TreeViewSummary")
            tree.Nodes.Clear()
            For Each name In {"Backup", "Import", "Cube"}
                tree.Nodes.Add(name)
            Next
            tree.SelectedNode = tree.Nodes(2)
            Click(f, "ButtonUp_Click")
            Assert.Equal({"Backup", "Cube", "Import"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub AMessageThatTheRunShowsAtOnceCanBeAnswered()
        Dim xplat As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim answerable As New List(Of Boolean)
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            ' A task that sends the mail of a group that no table holds: the run's own thread shows the error at once.
            Insert("tblOperationsMain", "RunID, GlobalName, StartDateTime, RepeatType, RepeatTypeUnits, RepeatTimes", {1, "Mail", #1/2/2030 3:00:00 AM#, "D ", 1, -1})
            Insert("tblOperationDetails", "RunID, GlobalName, OperationOrder, OperationType, OperationName, OperationDetail1", {1, "Mail", 0, CByte(TaskType.SendMail), "Nobody", ""})
            Using f As New frmOperations, t As New Timer With {.Interval = 300}
                AddHandler t.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "frmMsgBox" AndAlso x.Visible).ToArray
                                           ' What a click can reach: the window as the X server has it, enabled or not.
                                           answerable.Add(CBool(xplat.GetMethod("IsEnabled", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {box.Handle})))
                                           box.BeginInvoke(New MethodInvoker(Sub() box.DialogResult = DialogResult.Yes))
                                       Next
                                   End Sub
                t.Start()
                f.GetType.GetMethod("RunTask", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {"Mail"})
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        ' The task's error, then "Finished, return to Operations?" (Yes closes the run window).
        Assert.True(answerable.Count >= 2)
        Assert.All(answerable, Sub(a) Assert.True(a))
    End Sub
End Class
