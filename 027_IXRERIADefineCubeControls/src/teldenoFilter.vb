''' <summary>
''' The filter strip of the account and activity pages (teldenoAccounts, TeldenoActivities; also used by
''' 013 frmSelect). Panel2 holds the level, member and prefix that the filter pickers
''' fill and the pages bind; BtnFilter shows by its image whether a filter is set. The prefix box shows
''' only with ShowPrefix.
''' </summary>
Public Class teldenoFilter
    Public Property ShowPrefix() As Boolean
        Get
            Return TxtPrefix.Visible
        End Get
        Set(ByVal value As Boolean)
            TxtPrefix.Visible = value
        End Set
    End Property
End Class

''' <summary>
''' The ValueChanging handler that the pages' addEvent attaches to their grids' template
''' cells. As in the suite's other grids, an edited text is trimmed; other values pass unchanged.
''' </summary>
Friend Module GridCells
    Friend Sub cell_ValueChanging(ByVal sender As Object, ByVal e As Xceed.Grid.ValueChangingEventArgs)
        If TypeOf e.NewValue Is String Then e.NewValue = Trim(CStr(e.NewValue))
    End Sub
End Module
