' Relays Excel application events into a smaller set of workbook and sheet events for the add-in.
' The constructor attaches the WithEvents field to the host application, so each method with a
' Handles xlAppEvent clause starts receiving callbacks; Dispose detaches it again. When a window
' activates, ifWbIndexes checks that the workbook has a fixed set of named sheets and, if so,
' raises IndexesActivated and then the activation event for its current sheet. Sheet activate and
' deactivate callbacks pass the sheet name to two dispatchers that map fixed names to per-sheet
' events. The class also stores the last workbook path in My.Settings and adjusts rendering and
' calculation when a workbook opens.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports IXRERIA.Logs.Msg.MsgLogBox

''' <summary>
''' Gives the class a fixed COM ProgID for when it is exposed to COM.
''' </summary>
<System.Runtime.InteropServices.ProgId("xlTIKaddin12.xlAppEvents")>
Public Class xlAppEvents
    Implements IDisposable

    Public Event Initialize()
    Public Event Terminate()
    ''' <summary>
    ''' The workbook is passed ByRef, so a handler could replace the caller's reference; the handler
    ''' at the bottom of this class only sets IdxActive.
    ''' </summary>
    Public Event IndexesActivated(ByRef Wb As Workbook)
    Public Event IndexesDeActivated()
    Public Event ObsActivated()
    Public Event PalActivated()
    Public Event ChesActivated()
    Public Event SaifimActivated()
    Public Event SaifimAlActivated()
    Public Event AnafActivated()

    Public Event ObsDeActivated()
    Public Event PalDeActivated()
    Public Event ChesDeActivated()
    Public Event SaifimDeActivated()
    Public Event SaifimAlDeActivated()
    Public Event AnafDeActivated()
    Public Event PivotActivated()

    ''' <summary>
    ''' Assigning this WithEvents field wires up every Handles xlAppEvent method, and setting it to
    ''' Nothing unwires them.
    ''' </summary>
    WithEvents xlAppEvent As Excel.Application

    Private Const DebugMode As Boolean = True

    ''' <summary>
    ''' Set to True or False by this class's own IndexesActivated and IndexesDeActivated handlers.
    ''' </summary>
    Private IdxActive As Boolean = False
    Private disposedValue As Boolean = False

    Private Sub but_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

    End Sub
    Private Sub Class_Initialize_Renamed()
        Const DebugMode As Boolean = True
        Debug.Print("Class_xlAppEvents_Initialize")
        ' Handlers start firing from this assignment onward, so it must come before anything that
        ' relies on application callbacks.
        xlAppEvent = xlHost
        RaiseEvent Initialize()

    End Sub

    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Const DebugMode As Boolean = True
        Debug.Print("Class_xlAppEvents_Terminate")
        RaiseEvent Terminate()
        ' Clearing the WithEvents field detaches all the application event handlers of this
        ' instance.
        If Not xlAppEvent Is Nothing Then
            xlAppEvent = Nothing
        End If
    End Sub

    Public Sub xlAppEvent_NewWorkbook(ByVal Wb As Workbook) Handles xlAppEvent.NewWorkbook
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_NewWorkbook")
        ' A new workbook is recorded as the last open workbook, just as ifWbIndexes does for a
        ' workbook that qualifies.
        My.Settings.LastOpenWorkbookFullPath = Wb.FullName
    End Sub

    Private Sub xlAppEvent_SheetActivate(ByVal Sh As Object) Handles xlAppEvent.SheetActivate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetActivate")
        ' Sh is declared as Object, so Name is resolved by late binding; this works for any sheet
        ' type that has a Name.
        IndexSheetActivateEvents(Sh.Name)
    End Sub

    Private Sub xlAppEvent_SheetBeforeDoubleClick(ByVal Sh As Object, ByVal Target As Excel.Range, ByRef Cancel As Boolean) Handles xlAppEvent.SheetBeforeDoubleClick
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetBeforeDoubleClick")

    End Sub

    Private Sub xlAppEvent_SheetBeforeRightClick(ByVal Sh As Object, ByVal Target As Excel.Range, ByRef Cancel As Boolean) Handles xlAppEvent.SheetBeforeRightClick
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetBeforeDoubleClick")
    End Sub

    Private Sub xlAppEvent_SheetCalculate(ByVal Sh As Object) Handles xlAppEvent.SheetCalculate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetCalculate")

    End Sub

    Private Sub xlAppEvent_SheetChange(ByVal Sh As Object, ByVal Target As Excel.Range) Handles xlAppEvent.SheetChange
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetChange")

    End Sub

    Private Sub xlAppEvent_SheetDeactivate(ByVal Sh As Object) Handles xlAppEvent.SheetDeactivate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetDeactivate")
        IndexSheetDeActivateEvents(Sh.Name)
    End Sub

    Private Sub xlAppEvent_SheetFollowHyperlink(ByVal Sh As Object, ByVal Target As Excel.Hyperlink) Handles xlAppEvent.SheetFollowHyperlink
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetFollowHyperlink")

    End Sub

    Private Sub xlAppEvent_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Excel.Range) Handles xlAppEvent.SheetSelectionChange
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_SheetSelectionChange")

    End Sub

    Private Sub xlAppEvent_WindowActivate(ByVal Wb As Excel.Workbook, ByVal Wn As Excel.Window) Handles xlAppEvent.WindowActivate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WindowActivate")
        ' Each window activation re-runs the check, so switching back to a qualifying workbook
        ' raises IndexesActivated again.
        ifWbIndexes(Wb)
    End Sub

    Private Sub xlAppEvent_WindowDeactivate(ByVal Wb As Excel.Workbook, ByVal Wn As Excel.Window) Handles xlAppEvent.WindowDeactivate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WindowDeactivate")

    End Sub

    Private Sub xlAppEvent_WindowResize(ByVal Wb As Excel.Workbook, ByVal Wn As Excel.Window) Handles xlAppEvent.WindowResize
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WindowResize")

    End Sub
    Private Sub xlAppEvent_WorkbookActivate(ByVal Wb As Excel.Workbook) Handles xlAppEvent.WorkbookActivate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookActivate")
        Try
            ' Any failure here is caught, so a workbook activation never throws back into Excel.
            Wb.CommandBars.CommitRenderingTransaction(Wb.Application.Hwnd)
        Catch ex As Exception
            Try

            Catch ex2 As Exception
                Beep()
            End Try

        End Try

    End Sub

    Private Sub xlAppEvent_WorkbookAddinInstall(ByVal Wb As Excel.Workbook) Handles xlAppEvent.WorkbookAddinInstall
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookAddinInstall")

    End Sub

    Private Sub xlAppEvent_WorkbookAddinUninstall(ByVal Wb As Excel.Workbook) Handles xlAppEvent.WorkbookAddinUninstall
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookAddinUninstall")

    End Sub

    Private Sub xlAppEvent_WorkbookBeforeClose(ByVal Wb As Excel.Workbook, ByRef Cancel As Boolean) Handles xlAppEvent.WorkbookBeforeClose
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookBeforeClose")

    End Sub

    Private Sub xlAppEvent_WorkbookBeforePrint(ByVal Wb As Excel.Workbook, ByRef Cancel As Boolean) Handles xlAppEvent.WorkbookBeforePrint
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookBeforePrint")

    End Sub

    Private Sub xlAppEvent_WorkbookBeforeSave(ByVal Wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef Cancel As Boolean) Handles xlAppEvent.WorkbookBeforeSave
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookBeforeSave")

    End Sub

    Private Sub xlAppEvent_WorkbookDeactivate(ByVal Wb As Excel.Workbook) Handles xlAppEvent.WorkbookDeactivate
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookDeactivate")

    End Sub

    Private Sub xlAppEvent_WorkbookNewSheet(ByVal Wb As Excel.Workbook, ByVal Sh As Object) Handles xlAppEvent.WorkbookNewSheet
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookNewSheet")

    End Sub

    Private Sub xlAppEvent_WorkbookOpen(ByVal Wb As Excel.Workbook) Handles xlAppEvent.WorkbookOpen
        Const DebugMode As Boolean = True
        Debug.Print("xlAppEvent_WorkbookOpen")
        Try
            ' Rendering errors are swallowed so the rest of the open handling still runs.
            Wb.CommandBars.CommitRenderingTransaction(Wb.Application.Hwnd)
        Catch ex As Exception

        End Try

        Try
            ' This setting belongs to the application rather than the workbook, so opening any
            ' workbook turns off multithreaded recalculation for the whole Excel session; failures
            ' are ignored.
            Wb.Application.MultiThreadedCalculation.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks whether the workbook has the expected layout, announces it and fires the event for
    ''' its active sheet. For example, a workbook with six sheets exits at the count test, and a
    ''' workbook with eight sheets but no "Accounts" sheet exits at the last name test. Any error
    ''' after the first block goes to MsgBox instead of propagating.
    ''' </summary>
    Private Sub ifWbIndexes(ByRef Wb As Excel.Workbook)
        Try
            Try
                Debug.Print("ifWbIndexes " & Wb.FullName)
                If IsNothing(Wb) Then Exit Sub
            Catch ex As Exception
                Beep()
                ' Logs the runtime type so the failing object can be identified.
                LogWrite("Wb.GetType = " & Wb.GetType().ToString)
                LogWrite(ex)
                Exit Sub
            End Try
            ' The count check is cheap and rejects workbooks too small to qualify before any name
            ' lookups run.
            If Wb.Worksheets.Count < 7 Then Exit Sub
            If ifXlSheetExcist.IfSheetExcists("OBS", Wb) = 0 Then Exit Sub
            If ifXlSheetExcist.IfSheetExcists("Cost Centers", Wb) = 0 Then Exit Sub
            If ifXlSheetExcist.IfSheetExcists("Summary Groupings", Wb) = 0 Then Exit Sub
            If ifXlSheetExcist.IfSheetExcists("Super Summary Groupings", Wb) = 0 Then Exit Sub
            If ifXlSheetExcist.IfSheetExcists("Activities", Wb) = 0 Then Exit Sub
            If ifXlSheetExcist.IfSheetExcists("Accounts", Wb) = 0 Then Exit Sub

            ' Event handlers run synchronously, so IndexesActivated subscribers, including the one
            ' that sets IdxActive, finish before the per-sheet event below is raised.
            RaiseEvent IndexesActivated(Wb)
            IndexSheetActivateEvents(Wb.ActiveSheet.Name)
            My.Settings.LastOpenWorkbookFullPath = Wb.FullName
        Catch ex As Exception
            MsgBox(ex, False)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Maps a sheet name to its activation event. The fixed names are matched only while wbIndexes
    ''' is set, but the OBS test below runs regardless.
    ''' </summary>
    Private Sub IndexSheetActivateEvents(ByRef SheetName As String)
        Debug.Print("IndexSheetActivateEvents")
        If Not wbIndexes Is Nothing Then
            Select Case SheetName
                Case "Cost Centers"
                    RaiseEvent AnafActivated()
                Case "Summary Groupings"
                    RaiseEvent SaifimActivated()
                Case "Super Summary Groupings"
                    RaiseEvent SaifimAlActivated()
                Case "Activities"
                    RaiseEvent PalActivated()
                Case "Accounts"
                    RaiseEvent ChesActivated()

            End Select
        End If

        ' OBS sheets match case-insensitively by prefix plus a numeric suffix: "OBS12" gives Left
        ' = "OBS" and Right(5 - 3) = "12", which is numeric, so the event is raised. For "OBS"
        ' alone the suffix is empty and not numeric, so the second test, an exact match, is what
        ' catches it. "OBSX" raises nothing.
        If StrComp(Microsoft.VisualBasic.Left(SheetName, Len("OBS")), "OBS", CompareMethod.Text) = 0 _
    Then
            If IsNumeric(Microsoft.VisualBasic.Right(SheetName, Len(SheetName) - Len("OBS"))) _
            Or (StrComp(SheetName, "OBS", CompareMethod.Text) = 0) Then
                RaiseEvent ObsActivated()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Unlike activation, OBS deactivation matches only the exact name "OBS" inside the wbIndexes
    ''' check, so numbered OBS sheets raise no deactivation event.
    ''' </summary>
    Private Sub IndexSheetDeActivateEvents(ByRef SheetName As String)
        Debug.Print("IndexSheetDeActivateEvents")

        If Not wbIndexes Is Nothing Then
            Select Case SheetName
                Case "OBS"
                    RaiseEvent ObsDeActivated()
                Case "Cost Centers"
                    RaiseEvent AnafDeActivated()
                Case "Summary Groupings"
                    RaiseEvent SaifimDeActivated()
                Case "Super Summary Groupings"
                    RaiseEvent SaifimAlDeActivated()
                Case "Activities"
                    RaiseEvent PalDeActivated()
                Case "Accounts"
                    RaiseEvent ChesDeActivated()

            End Select
        End If
    End Sub

    ''' <summary>
    ''' disposedValue makes repeated calls harmless, so termination runs at most once, and only when
    ''' called with disposing True.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Class_Terminate_Renamed()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Tells the runtime that finalization is no longer needed for this object.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Runs through the class's own event, so raising IndexesActivated anywhere in the class also
    ''' updates IdxActive.
    ''' </summary>
    Private Sub xlAppEvents_IndexesActivated(ByRef Wb As Workbook) Handles Me.IndexesActivated
        IdxActive = True

    End Sub
    Private Sub xlAppEvents_IndexesDeActivated() Handles Me.IndexesDeActivated
        IdxActive = False
    End Sub
End Class
