' The menu that Main shows when the program is started without a mode, or with 0. One button per
' mode that needs no further argument, each calling the same ClMain entry as Main does for that
' number.
Public Class frmMenu
    Inherits Form

    ''' <summary>
    ''' The whole dialog is built in code as a fixed-size, centred window with one top-down flow
    ''' panel holding every button.
    ''' </summary>
    Public Sub New()
        Text = "IXRERIA Measures"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(10)}
        Controls.Add(panel)
        ' Each entry pairs a TXT key with a call into Run, and the pivot edit always passes the
        ' fixed "pivotTable1" and 1.
        Dim modes As New List(Of KeyValuePair(Of String, Action)) From {
            New KeyValuePair(Of String, Action)("Cube connections", Sub() Run(Function(c) c.StandAlone())),
            New KeyValuePair(Of String, Action)("Measures to an Excel pivot", Sub() Run(Function(c) c.SendToXls())),
            New KeyValuePair(Of String, Action)("Show log", Sub() Run(Function(c) c.ShowLog())),
            New KeyValuePair(Of String, Action)("Edit the active pivot's measures", Sub() Run(Function(c) c.EditPivotTbl("pivotTable1", 1))),
            New KeyValuePair(Of String, Action)("Refresh the active pivot", Sub() Run(Function(c) c.RefreshPivot())),
            New KeyValuePair(Of String, Action)("Change the pivot's cube source", Sub() Run(Function(c) c.ChangeCubeSource()))}
        For Each m In modes
            Dim b As New Button With {.Text = IXRERIA.LANG.Language.ModLang.TXT(m.Key), .Width = 260, .Height = 30}
            Dim act As Action = m.Value
            ' act is taken per entry, so each button runs its own mode.
            AddHandler b.Click, Sub() act()
            panel.Controls.Add(b)
        Next
        ' When the menu is shown modally, Esc or a click closes it with Cancel.
        Dim close As New Button With {.Text = IXRERIA.LANG.Language.ModLang.TXT("Close"), .Width = 260, .Height = 30, .DialogResult = DialogResult.Cancel}
        panel.Controls.Add(close)
        CancelButton = close
        ' The height fits seven 30-pixel buttons with 3-pixel margins above and below each, plus
        ' 10-pixel padding at top and bottom: 7 * 36 + 20 = 272.
        ClientSize = New Size(285, 7 * 36 + 20)
    End Sub

    ''' <summary>
    ''' Every click gets a new ClMain, and its Long result is dropped. An exception only shows its
    ''' message, and Finally shows the hidden menu again either way.
    ''' </summary>
    Private Sub Run(ByVal mode As Func(Of IXRERIA.Measures.CreateMeasures.ClMain, Long))
        Try
            Hide()
            mode(New IXRERIA.Measures.CreateMeasures.ClMain)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Show()
        End Try
    End Sub
End Class
