Imports System.Reflection
Imports IXRERIA.SelectCube
Imports Xunit

' The Cube Builder's set tasks (013 frmSelect), clicked in its task pane, on set tables that the SQL Server
' stand-in keeps as table files.
Public Class SetTaskTests
    Private Shared Function Item(ByVal f As frmSelect, ByVal name As String) As Object
        Return GetType(frmSelect).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>Clicks the task, typing name into the dialog it opens and answering Yes to a question.</summary>
    Private Shared Function Task(ByVal f As frmSelect, ByVal name As String, ByVal text As String) As String
        Return String.Join(vbLf, Statements(Sub() AnswerDialogs(Sub() CType(Item(f, name), Xceed.SmartUI.SmartItem).DoClick(), True,
                                                                Sub(d)
                                                                    Dim boxes = d.Controls.OfType(Of TextBox).ToList
                                                                    boxes.ForEach(Sub(t) t.Text = text)
                                                                    If boxes.Count = 0 Then d.DialogResult = DialogResult.Yes
                                                                End Sub)))
    End Function

    <Fact>
    Public Sub AddCopyAndDeleteKeepTheListAndTheCurrentSetTogether()
        UseStandIn()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            WithTables(Sub()
                           Dim f As frmSelect = Nothing
                           AnswerDialogs(Sub() f = New frmSelect())
                           Dim combo = CType(Item(f, "CmbListCubeSetings"), Xceed.SmartUI.Controls.ToolBar.ComboBoxTool)
                           Task(f, "TskAddNew", "Sales")
                           Assert.Equal({"Sales", "Sales"}, {f.SetName, combo.SelectedItem.Text})
                           Assert.Matches("INSERT INTO \[tblCrCCreateCube\].*N'Forecast'", Task(f, "tskCopySet", "Forecast"))
                           Assert.Equal({"Forecast", "Forecast"}, {f.SetName, combo.SelectedItem.Text})
                           Assert.Matches("DELETE FROM \[tblCrCCreateCube\].*N'Forecast'", Task(f, "TskRemoveSet", ""))
                           Assert.Equal({"Sales", "Sales"}, {f.SetName, combo.SelectedItem.Text})
                           Assert.Equal({"Sales"}, combo.Items.Select(Function(i) i.Text))
                       End Sub, {"tblCrCCreateCube", "SetName:key|Description"},
                       {"tblCrCDestination", "SetName:key|Server|SourceType:tinyint|CubeName|Catalog|Provider|AllowBlank:bit|UserName|Password|CubeType|Incomplete:tinyint|RenewTables:tinyint|KeepTemporaryTables:bit|KeepTablesOlP:bit|GetActAccNameFromDb:bit|CreateCubeScriptsOnly:bit|CreateTabFile:bit|NotKey:bit|GL2:bit|GroupingBy:bit|GroupMore:bit|CompressTab:bit|GroupMonthly:bit"})
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Sub
End Class
