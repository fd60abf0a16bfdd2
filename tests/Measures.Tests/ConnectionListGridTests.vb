Imports IXRERIA.Measures.CreateMeasures
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports Xunit

''' <summary>The connection list's grid after a connection is added to an empty list.</summary>
Public Class ConnectionListGridTests
    <Fact> Public Sub TheFirstNewConnectionShowsInTheGrid()
        Dim old As String = Registration.WorkPath
        MsgLogBox.LogSilent = True
        Registration.WorkPath = TempDir()
        Try
            Using f As New frmStart
                f.Show()
                WhileModal(Sub() Raise(f, "CmdTskNew_Click", EventArgs.Empty),
                           Sub(d)
                               CType(Member(d, "TxtName"), TextBox).Text = "Sales cube"
                               CType(Member(d, "TxtMode2"), TextBox).Text = "/data/Sales.cub"
                               CType(Member(d, "BtnSave"), Button).PerformClick()
                           End Sub)
                Dim grid As DataGrid = CType(Member(f, "DataGrid1"), DataGrid)
                ' A click on the grid edits its current cell, whose bounds Mono's grid takes from its rows.
                Assert.False(grid.GetCellBounds(0, 0).IsEmpty)
                Assert.Equal("Sales cube", grid(0, 0))
            End Using
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub
End Class
