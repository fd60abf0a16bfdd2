' Keeps the add-in's Tik cell-menu buttons in step with what the user is working on in Excel. An
' xlAppEvents instance is created on construction and held WithEvents, so its
' Activated/DeActivated events reach the handlers here. Each handler shows or hides buttons on
' Globals_Renamed.TikMenu and then commits the command-bar redraw. The indexes-workbook pair also
' stores or clears Globals_Renamed.wbIndexes, guarded by TikIdxActive so only alternating
' activate/deactivate calls take effect, and Dispose drops the event source.
Imports Microsoft.Office.Interop

<System.Runtime.InteropServices.ProgId("xlTIKaddin12.TiKEvents")>
Public Class TiKEvents
    Implements IDisposable

    Private Const DebugMode = False
    Private WithEvents xlAppEventHndl As xlAppEvents
    ''' <summary>
    ''' True between an accepted IndexesActivated and the next IndexesDeActivated; both handlers use
    ''' it to ignore repeats.
    ''' </summary>
    Private TikIdxActive As Boolean
#Region "Class_Initialize_Terminate"
    ''' <summary>
    ''' Assigning the WithEvents field is what hooks up every Handles clause below; FunctionTik is
    ''' then shown as the starting menu state.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        xlAppEventHndl = New xlAppEvents
        'Tik code start up
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.FunctionTik, True)
    End Sub
#End Region
    Sub New()
        Class_Initialize_Renamed()
    End Sub

#Region "IDisposable Support"
    Private Sub Class_Terminate_Renamed()
        ' Setting the WithEvents field to Nothing unhooks the handlers, so no further event
        ' reaches this object after disposal.
        If xlAppEventHndl IsNot Nothing Then xlAppEventHndl.Dispose() : xlAppEventHndl = Nothing
    End Sub
#End Region
#Region "xlAppEventHndl_Activated - DeActivated"
    Private Sub xlAppEventHndl_IndexesActivated(ByRef Wb As Excel.Workbook) Handles xlAppEventHndl.IndexesActivated
        ' A second activation while already active is ignored, so wbIndexes keeps the first
        ' workbook until a deactivation arrives; the deactivation handler mirrors this guard.
        If TikIdxActive Then Exit Sub
        TikIdxActive = True
        Globals_Renamed.wbIndexes = Wb
        ' Clears every table and paste button first so the indexes menu starts from a known state;
        ' the two paste buttons and AddObs are then shown again.
        TikMenuButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.PasteAnafim, True)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.PasteSaifim, True)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.AddObs, True)
        Try 'May fail if user action on document
            ' Commits against the window of the workbook's own application rather than xlHost; a
            ' failure is only logged, so TikIdxActive and wbIndexes stay set.
            Globals_Renamed.xlHost.CommandBars.CommitRenderingTransaction(Globals_Renamed.wbIndexes.Application.Hwnd)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub xlAppEventHndl_IndexesDeActivated() Handles xlAppEventHndl.IndexesDeActivated
        If Not TikIdxActive Then Exit Sub
        TikIdxActive = False
        Globals_Renamed.wbIndexes = Nothing
        TikMenuButsInvisible()
        ' Restores the non-indexes menu with FunctionTik visible and AddObs hidden; this commit is
        ' not wrapped in Try, so an error here propagates out of the handler.
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.FunctionTik, True)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.AddObs, False)
        Globals_Renamed.xlHost.CommandBars.CommitRenderingTransaction(Globals_Renamed.xlHost.Hwnd)
    End Sub
    Private Sub xlAppEventHndl_AnafActivated() Handles xlAppEventHndl.AnafActivated
        ' Each table activation hides all seven table-update buttons before showing its own, so at
        ' most one of them is visible; each matching DeActivated hides only its own button.
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Anafim, True)
    End Sub
    Private Sub xlAppEventHndl_AnafDeActivated() Handles xlAppEventHndl.AnafDeActivated
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Anafim, False)
    End Sub
    Private Sub xlAppEventHndl_ChesActivated() Handles xlAppEventHndl.ChesActivated
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Ches, True)
    End Sub
    Private Sub xlAppEventHndl_ChesDeActivated() Handles xlAppEventHndl.ChesDeActivated
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Ches, False)
    End Sub
    Private Sub xlAppEventHndl_ObsActivated() Handles xlAppEventHndl.ObsActivated
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Obs, True)
    End Sub
    Private Sub xlAppEventHndl_ObsDeActivated() Handles xlAppEventHndl.ObsDeActivated
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Obs, False)
    End Sub
    Private Sub xlAppEventHndl_PalActivated() Handles xlAppEventHndl.PalActivated
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Pal, True)
    End Sub
    Private Sub xlAppEventHndl_PalDeActivated() Handles xlAppEventHndl.PalDeActivated
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Pal, False)
    End Sub
    Private Sub xlAppEventHndl_PivotActivated() Handles xlAppEventHndl.PivotActivated
        ' Unlike the other table handlers, this one does not clear the other buttons first and has
        ' no DeActivated partner; PivotOlap is hidden again only through
        ' TikMenuTableUpdateButsInvisible.
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.PivotOlap, True)
    End Sub

    Private Sub xlAppEventHndl_SaifimActivated() Handles xlAppEventHndl.SaifimActivated
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Saifim, True)
    End Sub

    Private Sub xlAppEventHndl_SaifimDeActivated() Handles xlAppEventHndl.SaifimDeActivated
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Saifim, False)
    End Sub

    Private Sub xlAppEventHndl_SaifimAlActivated() Handles xlAppEventHndl.SaifimAlActivated
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.SaifimAl, True)
    End Sub

    Private Sub xlAppEventHndl_SaifimAlDeActivated() Handles xlAppEventHndl.SaifimAlDeActivated
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.SaifimAl, False)
    End Sub
#End Region
    ''' <summary>
    ''' Commits twice, once inside the called method and once here, and has no error suppression of
    ''' its own, so a failing paste-button call stops here.
    ''' </summary>
    Public Sub TikMenuButsInvisible()
        TikMenuTableUpdateButsInvisible()
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.PasteAnafim, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.PasteSaifim, False)
        Globals_Renamed.xlHost.CommandBars.CommitRenderingTransaction(Globals_Renamed.xlHost.Hwnd)
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets a failing call fall through to the next one, so the remaining
    ''' buttons are still hidden and the commit still runs.
    ''' </summary>
    Public Sub TikMenuTableUpdateButsInvisible()
1:      On Error Resume Next
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Anafim, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Ches, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Obs, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Pal, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.Saifim, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.SaifimAl, False)
        Globals_Renamed.TikMenu.SetCellButVisible(xlTikMenu.CellComBarButs.PivotOlap, False)
        Globals_Renamed.xlHost.CommandBars.CommitRenderingTransaction(Globals_Renamed.xlHost.Hwnd)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' To detect redundant calls
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Class_Terminate_Renamed()
            End If
        End If
        ' Set even when called with disposing False, so a later Dispose(True) will not run the
        ' termination step.
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
