Imports IXRERIA.IDX

''' <summary>
''' 009's index editor on a database made from the suite's script, worked as the user works it: what is added (the AccX by
''' the task pane's Add) and saved by the pane's Update is there when the editor opens again.
''' </summary>
<Collection("SQL Server stand-in")>
Public Class IndexEditorDbTests
    Inherits StandInTest

    <Fact>
    Public Sub RowsAddedAndUpdatedInTheTaskPaneAreThereWhenTheEditorOpensAgain()
        ' The rows of the editor open now (Globals.dsIDXs, Friend in 009).
        Dim editor = Function() CType(GetType(frmIndexes).Assembly.GetType("IXRERIA.IDX.Globals").GetProperty("dsIDXs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), DefIndexes).DsIndexes1
        ' The tasks ask before they act: their questions are shown and answered Yes.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmIndexes
                f.Show()
                Dim pane As Control = Find(Of Control)(f, "SmartExplorerTaskPane1")
                ' The pane stands beside the grids, not under them, so that its tasks can be clicked.
                Assert.All(f.Controls.OfType(Of Xceed.Grid.GridControl).Where(Function(g) g.Visible), Sub(g) Assert.True(g.Left >= pane.Right))
                Assert.Equal(0, editor().tblIDXActX.Rows.Count)
                editor().tblIDXActX.AddtblIDXActXRow(1, "Activities")
                editor().tblIDXObsName.AddtblIDXObsNameRow(1, "Main", "Main OBS")
                editor().tblIDXObs.AddtblIDXObsRow(1, "Main", "Sales", 1, "North", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                For Each task As String In {"TaskAddRow", "TaskUpdate"}
                    Dim item = CType(GetType(frmIndexes).GetProperty(task, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Xceed.SmartUI.SmartItem)
                    AnswerDialogs(Sub() item.DoClick(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
                Next
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        Using f As New frmIndexes
            Assert.Equal("Activities", editor().tblIDXActX.FindByID_ActX(1).ActXName)
            Assert.Equal("Main OBS", editor().tblIDXObsName.FindByID_ActXObsName(1, "Main").ObsFriendlyName)
            Assert.Equal("North", editor().tblIDXObs.FindByID_ActXObsNameCCname(1, "Main", "Sales").L1)
            Assert.Equal("New Acc", editor().tblIDXAccX.FindByID_AccX(0).AccXName)
        End Using
    End Sub
End Class
