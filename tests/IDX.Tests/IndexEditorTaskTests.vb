Imports IXRERIA.IDX

''' <summary>009's index editor as the user works it: its task pane beside the grids, Add then Update.</summary>
<Collection("SQL Server stand-in")>
Public Class IndexEditorTaskTests
    Inherits StandInTest

    <Fact>
    Public Sub AddAndUpdateInTheTaskPaneSaveANewDimension()
        ' The tasks ask before they act: their questions are shown and answered.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmIndexes
                f.Show()
                Dim pane As Control = Find(Of Control)(f, "SmartExplorerTaskPane1")
                ' The pane stands beside the grids, not under them, so that its tasks can be clicked.
                Assert.All(f.Controls.OfType(Of Xceed.Grid.GridControl).Where(Function(g) g.Visible), Sub(g) Assert.True(g.Left >= pane.Right))
                Dim sent = Statements(Sub()
                                          For Each task In {"TaskAddRow", "TaskUpdate"}
                                              Dim item = CType(GetType(frmIndexes).GetProperty(task, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Xceed.SmartUI.SmartItem)
                                              AnswerDialogs(Sub() item.DoClick(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
                                          Next
                                      End Sub)
                Dim insert As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO [tblIDXAccX]") AndAlso s.Contains("@AccXName=N'New Acc'"))
                Assert.True(insert > 0, String.Join(vbLf, sent))
                Assert.StartsWith("COMMIT", sent.Skip(insert).First(Function(s) s.StartsWith("COMMIT") OrElse s.StartsWith("ROLLBACK")))
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Sub
End Class
