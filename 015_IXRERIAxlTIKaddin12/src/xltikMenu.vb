Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports Registration = IXRERIA.Melvotix.Registration
Imports Msg = IXRERIA.Logs.Msg

''' <summary>
''' Every button's OnAction is "!&lt;xlTIKaddin12.xlTikMenu&gt;", which makes Office send the click
''' to the COM add-in registered under this ProgId, so the two strings must stay identical.
''' </summary>
<ProgId("xlTIKaddin12.xlTikMenu")>
Public Class xlTikMenu
    Implements IDisposable

    Private Const DebugMode As Boolean = False
    ''' <summary>
    ''' Shared scratch references. Nearly every helper overwrites them with the bar or control it
    ''' just looked up, so a value is only meaningful right after its assignment and must not be
    ''' relied on across calls.
    ''' </summary>
    Private OffComBut As CommandBarButton
    Private OffComBar As CommandBar
    Private OffComCtrl As CommandBarControl
    Private OffComBarPopup As CommandBarPopup
    ''' <summary>
    ''' Holding a button in a WithEvents field is what connects its Click event to the matching
    ''' Handles method below; Clear sets each field to Nothing, which disconnects the handler.
    ''' </summary>
    Private WithEvents btnCloseXlapp As CommandBarButton
    Private WithEvents btnPlan As CommandBarButton
    Private WithEvents btnHelp As CommandBarButton
    Private WithEvents btnCleanNames As CommandBarButton
    Private WithEvents btnCreateFixIndexes As CommandBarButton
    Private WithEvents btnOBS As CommandBarButton
    Private WithEvents btnAddOBSCellMenu As CommandBarButton
    Private WithEvents btnAddOBSContMenu As CommandBarButton
    Private WithEvents btnANAFIM As CommandBarButton
    Private WithEvents btnSAIFIM As CommandBarButton
    Private WithEvents btnSAIFIMAL As CommandBarButton
    Private WithEvents btnPal As CommandBarButton
    Private WithEvents btnChes As CommandBarButton
    Private WithEvents btnOptions As CommandBarButton
    Private WithEvents btnPasteSaifim As CommandBarButton
    Private WithEvents btnPasteAnafim As CommandBarButton
    Private WithEvents btnFunctionTik As CommandBarButton
    Private WithEvents btnFunctionTikMenu As CommandBarButton
    Private WithEvents btnTikNameMenu As CommandBarButton
    Private WithEvents btnPivotOlap As CommandBarButton
    Private WithEvents btnRecalcAll As CommandBarButton
    Private WithEvents btnUpdateActiveIDXsheet As CommandBarButton
    Private WithEvents btnOpenTik As CommandBarButton
    Private WithEvents btnOpenMelvoTix As CommandBarButton
    Private WithEvents btnOpenDimensionIndexes As CommandBarButton
    Private WithEvents btnOpenTMK As CommandBarButton
    Private WithEvents btnShowMenuSets As CommandBarButton
    Private WithEvents btnShowPivotOlap As CommandBarButton
    Private WithEvents btnRefreshPivotOlap As CommandBarButton
    Private WithEvents btnChangeSourcePivotOlap As CommandBarButton
    ''' <summary>
    ''' Used as the main menu bar's name, the tag that marks the add-in's popup on the Worksheet
    ''' Menu Bar, and the default English caption.
    ''' </summary>
    Const MELVOTIXCONTROLNAME As String = "Melvotix17"
    ''' <summary>
    ''' Name given to the sub-bar of the popup created in AddTikOlapControlToWorksheetMenuBar, so
    ''' that later lookups through CommandBars(TIKOLAPMENUNAME) find that popup's button list.
    ''' </summary>
    Const TIKOLAPMENUNAME As String = "Melvotix17 Worksheet Menu Bar"
    ''' <summary>
    ''' Name of Excel's built-in pivot-table context menu. The "EditPivot" button is added to it,
    ''' and both setup and Clear remove that button from it.
    ''' </summary>
    Const PIVOTMENU As String = "PivotTable Context Menu"
    ''' <summary>
    ''' Set by Dispose(Boolean) so that a second Dispose call does not run Clear again.
    ''' </summary>
    Private disposedValue As Boolean = False

    ''' <summary>
    ''' The cell-menu button and the Tools &gt; Dimensions button both lead to AddOBStoWB, so both
    ''' entry points behave the same way.
    ''' </summary>
    Private Sub btnAddOBSCellMenu_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnAddOBSCellMenu.Click
        'הוספת גיליון עבור לכל חסירים
        AddOBStoWB()
    End Sub

    Private Sub btnAddOBSContMenu_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnAddOBSContMenu.Click
        AddOBStoWB()
    End Sub

    Private Sub btnChangeSourcePivotOlap_Click(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnChangeSourcePivotOlap.Click
        On Error GoTo ERR_

        Dim strInstallNetWork As String
        strInstallNetWork = ""

        If GetInstallNet(strInstallNetWork) Then
            ' The path is quoted so folders with spaces survive (no space before the closing quote:
            ' Windows drops a file name's trailing space, Mono's Shell keeps it), and the number
            ' after it is the tool's only argument: 8 here, 7 for Refresh, 5 for Pivot, 2 for Show Pivot.
            ' Shell does not wait for the tool to finish.
            Shell("""" & strInstallNetWork & "\IXRERIA.Measures.exe"" " & 8, AppWinStyle.NormalFocus, False)
        Else
            ' Unlike the Pivot and Show Pivot handlers, this one has no fallback to the add-in's
            ' own folder when GetInstallNet fails; the user gets a message and the tool is not
            ' started.
            MsgBox("Net module not found")
        End If
        Exit Sub

' Any runtime error after On Error, for example Shell failing because the executable is not at the
' resolved path, jumps here and is reported with this method's name.
ERR_:       ErrMsg(, " btnChangeSourcePivotOlap_Click", "xltikMenu")
    End Sub

    ''' <summary>
    ''' The cell-menu wizard button and the Functions-menu wizard button both run FuncTik, so a
    ''' change there affects both.
    ''' </summary>
    Private Sub btnFunctionTik_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnFunctionTik.Click

        FuncTik()
    End Sub

    Private Sub btnFunctionTikMenu_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnFunctionTikMenu.Click

        FuncTik()

    End Sub


    Private Sub btnHelp_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Opens the compiled help at context 13005 with the HH_HELP_CONTEXT command and a null owner
    ''' window; the returned handle stored in n is not used.
    ''' </summary>
    Private Sub btnHelpPivotOlap_Click(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)
        Dim n As Integer

        n = HtmlHelpLongArg(0, HelpFilePath, HH_HELP_CONTEXT, 13005)
    End Sub

    Private Sub btnOpenMelvoTix_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnOpenMelvoTix.Click
        ShowMelvotix()
    End Sub

    Private Sub btnOpenDimensionIndexes_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnOpenDimensionIndexes.Click
        ShowListObs()
    End Sub

    Private Sub btnOpenTMK_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnOpenTMK.Click
        ' A placeholder action: the only effect is the message box.
        Logs.Msg.MsgLogBox.MsgBox("Under Construction")
    End Sub

    Private Sub btnPasteAnafim_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnPasteAnafim.Click
        ' TypeName gives "Range" only for cell selections; with a chart or shape selected the
        ' handler stops before any form is built.
        If TypeName(xlHost.Selection) <> "Range" Then
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("No Range Selected", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If
        If IsTikFile(xlHost.ActiveWorkbook) = False Then
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Not an Index File", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If
        Dim N As New frmPastFromComboToSheet
        On Error GoTo ERR_

        Dim Rng As Range
        Dim Row As Integer
        ' The list source is the range whose address AnafimAddress holds on the "Cost Centers"
        ' sheet; if that sheet is missing, Worksheets raises and control jumps to ERR_.
        Rng = xlHost.ActiveWorkbook.Worksheets("Cost Centers").Range(AnafimAddress)
        N.Text = Tx(930)

        With N.ListView1
            ' A single column that fills the whole list width; the key and the header text are
            ' both Tx(241).
            .Columns.Add(Tx(241), Tx(241), CInt(.Width / 1))
            ' Adds one list item per row of the source range, with the text taken from the first
            ' cell's Formula, so a formula cell shows its formula text rather than its computed
            ' value.
            For Row = 1 To Rng.Rows.Count()
                .Items.Add(Rng.Cells(Row, 1).Formula)
            Next
        End With

        ' Show is modeless and returns at once; setting N to Nothing only drops the local
        ' reference, and the form stays open.
        N.Show()
        N = Nothing
        Exit Sub

ERR_:       ErrMsg(, "btnPasteAnafim_Click", "xltikMenu")
    End Sub


    Private Sub btnPasteSaifim_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnPasteSaifim.Click
        If TypeName(xlHost.Selection) <> "Range" Then
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("No Range Selected", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        Dim N As New frmPastFromComboToSheet
        Try
            Dim Rng As Range
            Dim Row As Integer
            ' Reads the two-column named range _SaifimNumNam from the "Summary Groupings" sheet:
            ' the first column fills the items and the second fills their first subitem.
            Rng = xlHost.ActiveWorkbook.Worksheets("Summary Groupings").Range("_SaifimNumNam")
            N.Text = Tx(931)
            With N.ListView1
                ' The column widths split roughly one third and two thirds: with a list width of
                ' 301, CInt(100.33) gives 100 for the first column and 100 * 2 = 200 for the
                ' second.
                .Columns.Add(Tx(88), Tx(88), CInt(.Width / 3), HorizontalAlignment.Left, "")
                .Columns.Add(Tx(89), Tx(89), CInt(.Width / 3) * 2, HorizontalAlignment.Left, "")
                For Row = 1 To Rng.Rows.Count()
                    .Items.Add(Rng.Cells(Row, 1).Formula)
                    ' A ListViewItem built from text already has one subitem (its own text at
                    ' index 0), so the usual path is the Else branch, which inserts the second
                    ' column at index 1; an existing index 1 is overwritten instead.
                    If .Items(Row - 1).SubItems.Count > 1 Then
                        .Items(Row - 1).SubItems(1).Text = Rng.Cells(Row, 2).Formula
                    Else
                        .Items(Row - 1).SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Rng.Cells(Row, 2).Formula))
                    End If
                Next
            End With
            N.Show()

        Catch ex As Exception
            ' Any failure reading the sheet or filling the list is shown to the user; Finally then
            ' drops the local form reference whether or not the form was shown.
            Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            N = Nothing
        End Try
    End Sub

    Private Sub btnPivotOlap_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnPivotOlap.Click
        On Error GoTo ERR_
        Dim strInstallNetWork As String
        strInstallNetWork = ""

        ' If GetInstallNet finds no install path, the executable is started from the add-in's own
        ' directory with the same argument 5.
        If GetInstallNet(strInstallNetWork) Then
            Shell("""" & strInstallNetWork & "\IXRERIA.Measures.exe"" " & 5, AppWinStyle.NormalFocus, False)
        Else
            Shell("""" & My.Application.Info.DirectoryPath & "\IXRERIA.Measures.exe"" " & 5, AppWinStyle.NormalFocus, False)
        End If
        Exit Sub
ERR_:       ErrMsg(, "btnPivotOlap_Click", "xltikmenu")
    End Sub

    Private Sub btnRecalcAll_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnRecalcAll.Click

        ' CalculateFull forces a complete recalculation of every formula in all open workbooks,
        ' not only the cells Excel has marked as dirty.
        xlHost.CalculateFull()

    End Sub

    Private Sub btnRefreshPivotOlap_Click(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnRefreshPivotOlap.Click
        On Error GoTo ERR_

        Dim strInstallNetWork As String
        strInstallNetWork = ""

        If GetInstallNet(strInstallNetWork) Then
            Shell("""" & strInstallNetWork & "\IXRERIA.Measures.exe"" " & 7, AppWinStyle.NormalFocus, False)
        Else
            MsgBox("Net module not found")
        End If
        Exit Sub
ERR_:       ErrMsg(, "btnRefreshPivotOlap_Click", "xltikMenu")
    End Sub

    Private Sub btnShowMenuSets_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnShowMenuSets.Click
        Dim M = New frmMenus
        M.Show()
    End Sub

    Private Sub btnShowPivotOlap_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnShowPivotOlap.Click
        On Error GoTo ERR_

        Dim strInstallNetWork As String
        strInstallNetWork = ""

        ' The external tool is started only after at least one workbook with at least one sheet
        ' exists, creating a blank one when Excel has no workbooks open.
        If xlHost.Workbooks.Count = 0 Then xlHost.Workbooks.Add()
        If xlHost.ActiveWorkbook.Sheets.Count < 1 Then xlHost.ActiveWorkbook.Sheets.Add()
        If GetInstallNet(strInstallNetWork) Then
            Shell("""" & strInstallNetWork & "\IXRERIA.Measures.exe"" " & 2, AppWinStyle.NormalFocus, False)
        Else
            Shell("""" & My.Application.Info.DirectoryPath & "\IXRERIA.Measures.exe"" " & 2, AppWinStyle.NormalFocus, False)
        End If

        Exit Sub
ERR_:       ErrMsg(, "btnShowPivotOlap_Click", "xltikMenu")
    End Sub

    Private Sub btnTikNameMenu_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnTikNameMenu.Click
        FuncTikName()
    End Sub

    ''' <summary>
    ''' Runs from the constructor, so creating an instance builds the whole menu and context-menu
    ''' setup at once.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        SetComBarButs()
    End Sub

    Public Sub New()

        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Performs the same teardown that Dispose(True) performs through Clear.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        'Cleanup addin
        Clear()

    End Sub

    Private Sub btnOptions_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnOptions.Click

        ' ShowDialog blocks until the options form closes; the form is then disposed at once
        ' because a modal form is not disposed automatically when it closes.
        Dim frm As New frmOptions
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub


    ''' <summary>
    ''' Each single-purpose update button runs its own update, then SyncroniseMion(True), then
    ''' Fini(Nothing, True); the active-sheet update below combines the same steps per sheet.
    ''' </summary>
    Private Sub btnANAFIM_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnANAFIM.Click
        Put_agr_jdni()

        SyncroniseMion(True)

        Fini(Nothing, True)
    End Sub


    Private Sub btnChes_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnChes.Click
        UpdateSaifNamesMivibexChesbon(True)

        SyncroniseMion(True)

        Fini(Nothing, True)
    End Sub

    Private Sub btnUpdateActiveIDXsheet_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnUpdateActiveIDXsheet.Click

        ' Set only in the "Cost Centers" case; it stays False for every other sheet, so the
        ' original sheet and selection are restored only after a Cost Centers update that returned
        ' True.
        Dim act_sheet_is_crey As Boolean
        Dim xlBook As Workbook
        Dim File_name As String
        Dim accSheet As String
        Dim rangeAfterupdate As String
        Try
            xlBook = xlHost.ActiveWorkbook

            If IsTikFile(xlBook) Then

                ' The file name, sheet name and selection address are captured before any update
                ' runs, because the updates may activate other sheets and change the selection.
                File_name = xlBook.FullName

                accSheet = CType(xlBook.ActiveSheet(), Worksheet).Name

                rangeAfterupdate = xlHost.Selection.Cells().Address

                Ini("Update " & File_name & " sheet " & accSheet)

                ' AutoFilters are removed from every sheet of the workbook before the
                ' sheet-specific update starts.
                RemoveAllFilters()

                Select Case accSheet
                    Case "Cost Centers"
                        Put_agr_jdni()
                        ' The Cost Centers update runs three routines in order. If
                        ' UpdateMivibexPailotSheet returns False, the view moves to the Activities
                        ' sheet with row 2 at the top and E2 selected instead of returning to the
                        ' original cell.
                        act_sheet_is_crey = UpdateMivibexPailotSheet(True)
                        UpdateSaifNamesMivibexChesbon(True)
                        If Not act_sheet_is_crey Then
                            xlHost.Sheets("Activities").Activate()
                            xlHost.ActiveWindow.ScrollRow = 2
                            xlHost.Range("E2").Select()
                        End If
                        SyncroniseMion(True)

                    Case "OBS"
                        UpdateAnafimObsSheets()
                        SyncroniseMion(True)

                    Case "Summary Groupings"
                        ' For Summary Groupings the table update and the sync run only when
                        ' UpdateSaifNamesMivibexChesbon returns True.
                        If UpdateSaifNamesMivibexChesbon(True) Then
                            Update_saif_tables()
                            SyncroniseMion(True)
                        End If

                    Case "Super Summary Groupings"
                        Find_update_new_saifnumbers_obs()
                        SyncroniseMion(True)

                    Case "Activities"
                        UpdateMivibexPailotSheet(True)
                        SyncroniseMion(True)


                    Case "Accounts"
                        UpdateSaifNamesMivibexChesbon(True)
                        SyncroniseMion(True)

                    ' Reports and Rates run no update, but the Fini calls below still run for
                    ' them.
                    Case "Reports"

                    Case "Statics"

                        ' The Statics case changes only that sheet's visibility and runs no data
                        ' update or sync.
                        xlHost.Sheets("Statics").Visible = Microsoft.Office.Interop.Excel.Constants.xlCorner
                    Case "Rates"

                End Select
                Try
                    ' Fini runs before reactivation, then the updated workbook is brought to the
                    ' front, and the original sheet and cell address are selected again when
                    ' act_sheet_is_crey is True.
                    Fini(False, True)


                    xlBook.Activate()

                    If act_sheet_is_crey = True Then
                        xlBook.Worksheets(accSheet).Activate()
                        xlBook.Worksheets(accSheet).Range(rangeAfterupdate).Select()
                    End If

                Catch ex As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex)
                End Try
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            ' Finally runs on every path, including when the active workbook is not an index file,
            ' so Fini and the beep happen even when nothing was updated; errors at this point are
            ' swallowed.
            Try
                Fini(False, True)
                Beep()
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' For each sheet with an AutoFilter, calling AutoFilter with no arguments on the filter range
    ''' toggles the filter off; if that call throws, turning AutoFilterMode off removes the filter
    ''' arrows instead.
    ''' </summary>
    Public Sub RemoveAllFilters()
        For Each w In xlHost.ActiveWorkbook.Worksheets()
            If DirectCast(w, Worksheet).AutoFilterMode = True Then
                Try
                    DirectCast(w, Worksheet).AutoFilter.Range.AutoFilter()
                Catch ex As Exception
                    Debug.Print(ex.Message)
                    DirectCast(w, Worksheet).AutoFilterMode = False
                End Try
            End If
        Next
    End Sub

    Private Sub btnCleanNames_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnCleanNames.Click

        ' Names are repaired before the two sheet updates run, so those updates work with the
        ' repaired names.
        FixNames.RepairTikNames(Nothing)

        Dim xlWin As Window
        Dim act_range As Range
        Dim act_sheet As Worksheet
        Dim xlBook As Workbook


        act_range = Nothing
        act_sheet = Nothing
        xlBook = Nothing
        xlWin = Nothing

        ' Window, workbook, sheet and cell are captured only when Val of the version string is
        ' above 14: "15.0" gives 15 and captures them, while "14.0" gives 14 and skips both the
        ' capture and the restore below.
        If Val(xlHost.Version()) > 14 Then
            xlWin = xlHost.ActiveWindow
            xlBook = xlHost.ActiveWorkbook

            act_sheet = CType(xlBook.ActiveSheet, Worksheet)
            act_range = xlHost.ActiveCell()
        End If
        UpdateMivibexPailotSheet(Nothing)
        UpdateSaifNamesMivibexChesbon(Nothing)

        ' xlWin is set only in the version branch above, so the restore runs only when that
        ' capture happened, bringing back the window, workbook, sheet and cell that were active
        ' before the updates.
        If xlWin IsNot Nothing Then
            xlWin.Activate()

            xlBook.Activate()
            act_sheet.Activate()
            act_range.Select()
        End If


    End Sub

    Private Sub btnOpenTik_click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnOpenTik.Click
        ModOpenTIK.ChckTikOpen()
    End Sub

    Private Sub btnCreateFixIndexes_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnCreateFixIndexes.Click
        CreateFixIndexes()
    End Sub
    ''' <summary>
    ''' Asks for a target path, replaces any workbook at that path with a new single-sheet workbook
    ''' saved there, runs CheckAndFixIndexes, and then deletes that workbook's original first sheet.
    ''' Active-window state is captured and restored only when the Excel version is above 14.
    ''' </summary>
    Protected Friend Sub CreateFixIndexes()
        Try

            Dim n As Object
            Dim nb As Workbook
            Dim Sheetname As String
            Dim actRange As Range
            Dim actSheet As Worksheet
            Dim actBook As Workbook
            Dim actWin As Window

1:              n = xlHost.GetSaveAsFilename("IndexesNew", "Excel Files (*.xlsx), *.xlsx;*.xls", , "Create Indexes")

            ' GetSaveAsFilename returns the Boolean False when the dialog is cancelled and a path
            ' string otherwise, so the type name tells a cancel from a chosen file.
            If TypeName(n) = "Boolean" Then
                Exit Sub
            End If
2:              nb = OpenBook(n)
            ' When OpenBook returns Nothing, a fresh one-sheet workbook is saved under the chosen
            ' name. When it returns a book, that book is saved once with CreateBackup set and
            ' closed unsaved, and a new workbook is then saved over the same path with alerts off
            ' so no overwrite prompt appears.
            If nb Is Nothing Then
3:                  nb = xlHost.Workbooks.Add(XlSheetType.xlWorksheet)
4:                  nb.SaveAs(n)
            Else
41:                 xlHost.DisplayAlerts = False
                nb.SaveAs(n, , , , , True)
                nb.Close(False)
                nb = xlHost.Workbooks.Add(XlSheetType.xlWorksheet)
42:                 nb.SaveAs(n)
            End If

            ' The new workbook's first sheet name is recorded so that exactly this sheet can be
            ' deleted after CheckAndFixIndexes has run.
            Sheetname = nb.Worksheets(1).Name()

            ' Workbooks.Add made the new book active, so the path stored in the setting is that of
            ' the workbook just saved.
            My.Settings.LastOpenWorkbookFullPath = xlHost.ActiveWorkbook.FullName

            actRange = Nothing
            actSheet = Nothing
            actBook = Nothing
            actWin = Nothing

            If Val(xlHost.Version()) > 14 Then
                For Each wb As Workbook In xlHost.Workbooks()
                    ' A workbook that was never saved has no dot in its FullName, for example
                    ' "Book1", where IndexOf returns -1; the first such book that is also
                    ' unchanged (Saved = True) is closed, and the loop stops there.
                    If Not (wb.FullName.IndexOf(".") > 0) Then
                        If wb.Saved Then
                            wb.Close()
                            Exit For
                        End If
                    End If
                Next
                Ini(Nothing)

                actBook = xlHost.ActiveWorkbook
                actWin = xlHost.ActiveWindow
                actRange = xlHost.ActiveCell()
            End If

            CheckAndFixIndexes()
8:              xlHost.DisplayAlerts = False
            ' Deleting a sheet normally asks for confirmation, which is why alerts are turned off
            ' just before. Excel refuses to delete the last visible sheet, so this step needs the
            ' book to have gained another sheet by now.
            nb.Worksheets(Sheetname).Delete()
            ' Only when the version check above captured the window and workbook are they
            ' reactivated, after Fini(Nothing, False).
            If Val(xlHost.Version()) > 14 Then
                Fini(Nothing, False)
                actWin.Activate()
                actBook.Activate()
            End If


        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' Finally also runs after the Exit Sub on a cancelled dialog, so Fini(Nothing, True)
            ' is called on every path.
            Fini(Nothing, True)
        End Try
    End Sub

    Private Sub btnOBS_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnOBS.Click
        UpdateAnafimObsSheets()
        SyncroniseMion(True)

        Fini(Nothing, True)
    End Sub

    Private Sub btnPAL_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnPal.Click
        UpdateMivibexPailotSheet(True)
        SyncroniseMion(True)

        Fini(Nothing, True)
    End Sub
    ''' <summary>
    ''' Unlike the other single-update buttons, this one calls Ini(Nothing) itself before the update
    ''' and ends with Fini(False, True).
    ''' </summary>
    Private Sub btnSAIFIM_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnSAIFIM.Click
        Ini(Nothing)
        Update_saif_tables()
        SyncroniseMion(True)

        Fini(False, True)
    End Sub

    Private Sub btnSAIFIMAL_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnSAIFIMAL.Click
        Find_update_new_saifnumbers_obs()
        SyncroniseMion(True)

        Fini(Nothing, True)
    End Sub
    ''' <summary>
    ''' Adds a permanent popup to the Worksheet Menu Bar, sets its caption from the UI language,
    ''' tags it with MELVOTIXCONTROLNAME, and renames the popup's CommandBar to TIKOLAPMENUNAME so
    ''' that AddButToTikOlapMenuBar can then find the popup's button list by that name.
    ''' </summary>
    Private Sub AddTikOlapControlToWorksheetMenuBar()
        On Error GoTo L0
        ' The lookup raises when no bar of that name exists; the handler skips to L0 and leaves
        ' OffComBar with whatever value it held before.
        OffComBar = xlHost.CommandBars(TIKOLAPMENUNAME)
L0:
        On Error GoTo 0
        OffComCtrl = xlHost.CommandBars("Worksheet Menu Bar").FindControl(Type:=MsoControlType.msoControlPopup, Tag:=MELVOTIXCONTROLNAME)


        ' A new popup is added on each call, whatever the FindControl lookup above found;
        ' Temporary:=False keeps the control after Excel closes until it is deleted.
        OffComBarPopup = CType(xlHost.CommandBars("Worksheet Menu Bar").Controls.Add(Type:=MsoControlType.msoControlPopup, Temporary:=False), CommandBarPopup)

        With OffComBarPopup
            Select Case Settings.UILanguage
                Case MelvoTixSettings.LangId.Hebrew
                    .Caption = "קונטיקי17"
                Case Else
                    .Caption = MELVOTIXCONTROLNAME
            End Select
            .DescriptionText = MELVOTIXCONTROLNAME
            .Enabled = True
            .Tag = MELVOTIXCONTROLNAME
            .TooltipText = MELVOTIXCONTROLNAME
            .Visible = True

            ' Renaming the popup's sub-bar is the link that makes CommandBars(TIKOLAPMENUNAME)
            ' resolve to this popup in the button helper.
            .CommandBar.Name = TIKOLAPMENUNAME
        End With


        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Makes sure the tagged popup exists on the Worksheet Menu Bar, creating it when missing or
    ''' refreshing its caption when present. It then returns the button with the given Tag from the
    ''' popup's bar, creating and styling the button only when none exists.
    ''' </summary>
    Private Function AddButToTikOlapMenuBar(ByRef FaceId As Integer, ByRef Style As MsoButtonStyle, ByRef Caption As String, Optional ByRef Tag As String = "", Optional ByRef Description As String = "", Optional ByRef ToolText As String = "") As CommandBarButton
        Err.Clear()
        On Error GoTo L1
1:
2:          OffComCtrl = xlHost.CommandBars("Worksheet Menu Bar").FindControl(Type:=MsoControlType.msoControlPopup, Tag:=MELVOTIXCONTROLNAME)
        If OffComCtrl Is Nothing Then
3:              AddTikOlapControlToWorksheetMenuBar()
        Else
            Select Case Settings.UILanguage
                Case MelvoTixSettings.LangId.Hebrew
4:                      OffComCtrl.Caption = "קונטיקי"
                Case Else

5:                      OffComCtrl.Caption = "MelvoTix"
            End Select
        End If
6:          OffComBar = xlHost.CommandBars(TIKOLAPMENUNAME)
7:          Dim CmdBut As CommandBarButton = OffComBar.FindControl(Tag:=Tag)
        ' A new button gets the full set of attributes through SetButAtr, while an existing one
        ' keeps its attributes and only its caption is updated, for example after a language
        ' change.
        If CmdBut Is Nothing Then
8:              CmdBut = AddButOnCmdBar(OffComBar, MsoControlType.msoControlButton, 1, Nothing)
9:              SetButAtr(CmdBut, FaceId, Style, "!<xlTIKaddin12.xlTikMenu>", Caption, Tag, Description, ToolText)
        Else
10:             CmdBut.Caption = Caption
        End If
        Return CmdBut
' Reached only through On Error, because the success path returns first; the error is logged and
' the function returns Nothing.
L1:         PrintToLog("AddButTotikolapbar")

    End Function

    ''' <summary>
    ''' Finds or adds a tagged button on Excel's "Cell" context menu. Unlike the menu-bar helper, it
    ''' reapplies every attribute through SetButAtr even to a button it found, and it enables the
    ''' button.
    ''' </summary>
    Private Function AddButExcelCellMenu(ByRef FaceId As Integer, ByRef Style As MsoButtonStyle, ByRef Caption As String, Optional ByRef Tag As String = "", Optional ByRef Description As String = "", Optional ByRef ToolText As String = "") As CommandBarButton
        Dim BarBut As CommandBarButton

        Try
1:              OffComBar = xlHost.CommandBars("Cell")
2:              BarBut = OffComBar.FindControl(Tag:=Tag)
            If BarBut Is Nothing Then
3:                  BarBut = AddButOnCmdBar(OffComBar, MsoControlType.msoControlButton, 1, Nothing)
            End If
            Try
                SetButAtr(BarBut, FaceId, Style, "!<xlTIKaddin12.xlTikMenu>", Caption, Tag, Description, ToolText)
                BarBut.Enabled = True
            Catch ex As Exception
                Throw ex
            End Try

        Catch ex As Exception
            ' Errors from lookup, creation or SetButAtr end here: Fini runs, the user sees the
            ' exception, and Nothing is returned, so the matching WithEvents field ends up empty.
            Fini(False, True)
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
            BarBut = Nothing
        End Try

        Return BarBut
    End Function

    ''' <summary>
    ''' Finds or adds a tagged button on the pivot-table context menu. Only a newly created button
    ''' is styled and made visible; a found one is returned unchanged, and on error the messages are
    ''' logged and Nothing is returned.
    ''' </summary>
    Private Function AddButPivotCellMenu(ByRef FaceId As Integer, ByRef Style As MsoButtonStyle, ByRef Caption As String, Optional ByRef Tag As String = "", Optional ByRef Description As String = "", Optional ByRef ToolText As String = "") As CommandBarButton

        Err.Clear()
        On Error GoTo L0
1:          OffComBar = xlHost.CommandBars(PIVOTMENU)
2:          Dim CmdBut As CommandBarButton = OffComBar.FindControl(Tag:=Tag)
        If CmdBut Is Nothing Then
3:              CmdBut = AddButOnCmdBar(OffComBar, MsoControlType.msoControlButton, 1, Nothing)
4:              SetButAtr(CmdBut, FaceId, Style, "!<xlTIKaddin12.xlTikMenu>", Caption, Tag, Description, ToolText)
5:              CmdBut.Visible = True
        End If
        Return CmdBut
L0:         PrintToLog("addpivot cell menu")
        PrintToLog(Err.Description)

    End Function

    ''' <summary>
    ''' Controls.Add with Id 1 adds a blank custom control instead of a built-in one, and Temporary
    ''' False keeps it after Excel closes; this is why the removal routines delete these buttons
    ''' explicitly.
    ''' </summary>
    Private Function AddButOnCmdBar(ByRef cmdBar As CommandBar, ByRef ctrlType As MsoControlType, ByRef Id As Integer, Optional ByRef Before As Object = Nothing) As CommandBarButton
        Try
            If IsNothing(Before) Then
                Return cmdBar.Controls.Add(ctrlType, Id, , , False)
            Else
                Return cmdBar.Controls.Add(ctrlType, Id, , Before, False)
            End If

        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Applies style, caption, texts, tag and image to a button. Whatever OnAction is passed, the
    ''' button is routed to the ProgId string, and any failure is logged with the tag rather than
    ''' raised.
    ''' </summary>
    Private Sub SetButAtr(ByRef But As CommandBarButton, ByRef FaceId As Integer, ByRef Style As MsoButtonStyle, Optional ByRef OnAction As String = "", Optional ByRef Caption As String = "", Optional ByRef Tag As String = "", Optional ByRef Description As String = "", Optional ByRef ToolText As String = "")
        Try
            With But

1:                  .Style = Style
                .Caption = Caption
                .DescriptionText = Description
                .TooltipText = ToolText
2:                  .Tag = Tag
                ' Face IDs from 101 to 116 are taken as bitmap resources named "bmp" plus the
                ' number and converted to an IPictureDisp; for example 111 loads "bmp111". Any
                ' other value is used as a built-in Office face ID.
                If FaceId > 100 And FaceId < 117 Then
                    Try
                        Dim bm As Image = My.Resources.ResourceManager.GetObject("bmp" & FaceId.ToString())
                        Dim pic1 As stdole.IPictureDisp = ImageAxHost.Image_Convert(bm)
                        .Picture = pic1
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Else
6:                      .FaceId = FaceId
                End If
7:                  .OnAction = "!<xlTIKaddin12.xlTikMenu>"
                .Enabled = True
            End With
        Catch ex As Exception
            Dim st As String
            st = "Error adding Adding control with Tag: " & Tag & vbCrLf & ex.ToString
            ' The message includes the tag so the failing control can be identified in the log.
            PrintToLog(st, "xlTIKaddin12Err", True, 80, False)
        End Try
    End Sub


    ''' <summary>
    ''' Tears down all the UI the class created. Each stage has its own Try, so a missing bar or
    ''' control does not stop the later stages, and all errors are swallowed.
    ''' </summary>
    Private Sub Clear()
        Try
            OffComBar = xlHost.CommandBars(TIKOLAPMENUNAME)
            If OffComBar IsNot Nothing Then
                OffComBar.Visible = False
                OffComBar.Delete()
            End If
            ' Releasing the runtime-callable wrapper drops the COM reference the add-in holds on
            ' the bar once the bar has been deleted.
            Marshal.ReleaseComObject(OffComBar)
            OffComBar = Nothing
        Catch ex As Exception
        End Try

        Try
            OffComBar = xlHost.CommandBars(MELVOTIXCONTROLNAME)
            If OffComBar IsNot Nothing Then
                OffComBar.Visible = False
                OffComBar.Delete()
            End If
            Marshal.ReleaseComObject(OffComBar)
            OffComBar = Nothing
        Catch ex As Exception
        End Try
        Try
            ' The cell context menu is built into Excel, so it is not deleted; only the add-in's
            ' buttons are removed from it.
            OffComBar = xlHost.CommandBars("Cell")
            If OffComBar IsNot Nothing Then
                RemoveCellMenuButs(OffComBar)
            End If
        Catch ex As Exception

        End Try

        Try
            ' The pivot-menu button is removed by its tag, "EditPivot", the same tag that
            ' SetComBarButs passes when it creates the button.
            OffComCtrl = xlHost.CommandBars(PIVOTMENU).FindControl(Type:=MsoControlType.msoControlButton, Tag:="EditPivot")
            If OffComCtrl IsNot Nothing Then
                OffComCtrl.Delete()
            End If
            ' A popup carrying the main control tag on the cell menu is reset rather than deleted,
            ' then its wrapper is released.
            OffComCtrl = xlHost.CommandBars("Cell").FindControl(Type:=MsoControlType.msoControlPopup, Tag:=MELVOTIXCONTROLNAME)

            If OffComCtrl IsNot Nothing Then
                OffComCtrl.Reset()
                Marshal.ReleaseComObject(OffComCtrl)
                OffComCtrl = Nothing
            End If


            If OffComBut IsNot Nothing Then Marshal.ReleaseComObject(OffComBut)
            OffComBut = Nothing


            If OffComBar IsNot Nothing Then Marshal.ReleaseComObject(OffComBar)
            OffComBar = Nothing
            If OffComCtrl IsNot Nothing Then Marshal.ReleaseComObject(OffComCtrl)
            OffComCtrl = Nothing
            If OffComBarPopup IsNot Nothing Then Marshal.ReleaseComObject(OffComBarPopup)
            OffComBarPopup = Nothing


            ' Setting each WithEvents field to Nothing disconnects its Click handler and drops
            ' this class's reference to the button.
            btnCleanNames = Nothing
            btnCreateFixIndexes = Nothing
            btnOptions = Nothing
            btnOBS = Nothing
            btnAddOBSCellMenu = Nothing
            btnANAFIM = Nothing
            btnSAIFIM = Nothing
            btnSAIFIMAL = Nothing
            btnPal = Nothing
            btnChes = Nothing
            btnPasteSaifim = Nothing
            btnPasteAnafim = Nothing
            btnFunctionTik = Nothing
            btnFunctionTikMenu = Nothing
            btnPivotOlap = Nothing
            btnUpdateActiveIDXsheet = Nothing
            btnShowPivotOlap = Nothing
            btnOpenTik = Nothing
            btnOpenMelvoTix = Nothing
            btnOpenDimensionIndexes = Nothing
            btnOpenTMK = Nothing
            btnCloseXlapp = Nothing
            btnHelp = Nothing
            btnAddOBSContMenu = Nothing
            btnTikNameMenu = Nothing
            btnRecalcAll = Nothing
            btnShowMenuSets = Nothing
            btnRefreshPivotOlap = Nothing
            btnChangeSourcePivotOlap = Nothing

            ' Forcing a collection and waiting for finalizers makes wrappers that are no longer
            ' referenced release their COM references now, instead of at some later collection.
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the add-in's buttons from the cell context menu. Reset restores the built-in layout
    ''' first, then each tracked button is deleted in its own Try, because a control that Reset
    ''' already removed throws on Delete.
    ''' </summary>
    Private Sub RemoveCellMenuButs(ByRef OffComBar As CommandBar)
        Try

            Try
                OffComBar.Reset()
            Catch ex As Exception

            End Try

            ' Each button is deleted separately, so one failure does not leave the others on the
            ' menu.
            If btnOBS IsNot Nothing Then
                Try
                    btnOBS.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnANAFIM IsNot Nothing Then
                Try
                    btnANAFIM.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnSAIFIM IsNot Nothing Then
                Try
                    btnSAIFIM.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnSAIFIMAL IsNot Nothing Then
                Try
                    btnSAIFIMAL.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnPal IsNot Nothing Then
                Try
                    btnPal.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnChes IsNot Nothing Then
                Try
                    btnChes.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnUpdateActiveIDXsheet IsNot Nothing Then
                Try
                    btnUpdateActiveIDXsheet.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnPasteAnafim IsNot Nothing Then
                Try
                    btnPasteAnafim.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnPasteSaifim IsNot Nothing Then
                Try
                    btnPasteSaifim.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnFunctionTik IsNot Nothing Then
                Try
                    btnFunctionTik.Delete()
                Catch ex As Exception

                End Try
            End If
            If btnAddOBSCellMenu IsNot Nothing Then
                Try
                    btnAddOBSCellMenu.Delete()
                Catch ex As Exception

                End Try
            End If

            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Selects which context-menu button SetCellButVisible changes; the order of the members sets
    ''' their numeric values, starting at Obs = 0.
    ''' </summary>
    Public Enum CellComBarButs
        Obs
        Anafim
        Pal
        SaifimAl
        Saifim
        Ches
        PasteSaifim
        PasteAnafim
        FunctionTik
        AddObs
        PivotOlap

    End Enum
    Public Sub SetCellButVisible(ByRef But As CellComBarButs, ByRef Visible As Boolean)
        Visible = True
        Try
            ' Only AddObs, PasteSaifim, PasteAnafim, FunctionTik and PivotOlap change a button;
            ' the other members leave the Select without any effect.
            Select Case But
                Case CellComBarButs.Anafim
                    Exit Select
                Case CellComBarButs.Ches
                    Exit Select
                Case CellComBarButs.Obs
                    Exit Select
                Case CellComBarButs.AddObs
                    btnAddOBSCellMenu.Visible = Visible
                    btnAddOBSCellMenu.Enabled = Visible
                Case CellComBarButs.Pal
                    Exit Select
                Case CellComBarButs.Saifim
                    Exit Select
                Case CellComBarButs.SaifimAl
                    Exit Select
                Case CellComBarButs.PasteSaifim
                    btnPasteSaifim.Visible = Visible
                    btnPasteSaifim.Enabled = Visible
                Case CellComBarButs.PasteAnafim
                    btnPasteAnafim.Visible = Visible
                    btnPasteAnafim.Enabled = Visible
                Case CellComBarButs.FunctionTik
                    btnFunctionTik.Visible = Visible
                    btnFunctionTik.Enabled = Visible

                Case CellComBarButs.PivotOlap
                    btnPivotOlap.Visible = Visible
                    btnPivotOlap.Enabled = Visible
            End Select
            ' Asks Office to redraw the command bars of the Excel window identified by Hwnd, so
            ' the visibility change shows at once.
            xlHost.CommandBars.CommitRenderingTransaction(xlHost.Hwnd)
        Catch ex As Exception
            Try
            Catch ey As Exception
                Logs.Msg.MsgLogBox.MsgBox(ey, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Adds the five cell-menu buttons again, reusing existing ones by tag, and then enables every
    ''' button on the cell menu whose OnAction routes to this add-in.
    ''' </summary>
    Protected Friend Sub RefreshComBarButsxl2013()
        Try
            OffComBar = xlHost.CommandBars("Cell")

            If OffComBar IsNot Nothing Then
                btnUpdateActiveIDXsheet = AddButExcelCellMenu(111, MsoButtonStyle.msoButtonIconAndCaption, Tx(54) & "", "UpdateActiveIDXsheet", Tx(54) & "", "")

                btnPasteAnafim = AddButExcelCellMenu(103, MsoButtonStyle.msoButtonIconAndCaption, Tx(930) & "", "Tag7", Tx(930) & "", "")

                btnPasteSaifim = AddButExcelCellMenu(104, MsoButtonStyle.msoButtonIconAndCaption, Tx(931) & "", "Tag8", Tx(931) & "", "")

                btnFunctionTik = AddButExcelCellMenu(105, MsoButtonStyle.msoButtonIconAndCaption, "Tik Function Wizzard", "TikFunctionWizzardCell", "Tik Function Wizzard", "")

                btnAddOBSCellMenu = AddButExcelCellMenu(102, MsoButtonStyle.msoButtonIconAndCaption, "Add OBS ", "Tag9", Tx(54) & "", "")

                ' CommandBar control collections are indexed from 1, so the loop runs from 1 to
                ' Count inclusive.
                For idx As Integer = 1 To OffComBar.Controls.Count

                    If OffComBar.Controls(idx).Type = MsoControlType.msoControlButton Then
                        Dim cmdBut As CommandBarButton = OffComBar.Controls(idx)
                        If cmdBut.OnAction = "!<xlTIKaddin12.xlTikMenu>" Then
                            Try
                                cmdBut.Enabled = True

                            Catch ex As Exception
                                Logs.Msg.MsgLogBox.LogWrite(ex)
                            End Try

                        End If

                    End If
                Next
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the whole UI. It first removes the pivot button and the old cell-menu buttons, then
    ''' adds the five cell-menu buttons, the main bar with its popups and items, and the pivot
    ''' button on Excel 10 or later. Bar items are found by tag before being added, so running it
    ''' again updates them in place.
    ''' </summary>
    Protected Friend Sub SetComBarButs()
        Dim MainMenu As CommandBar
        Dim PU As CommandBarControl
        Dim SubPU As CommandBarControl
        Dim PivotPU As CommandBarControl

        ' Removing the context-menu buttons first keeps a second run, such as
        ' SetCaptionsInLanguage, from leaving earlier copies beside the new ones.
        OffComCtrl = xlHost.CommandBars(PIVOTMENU).FindControl(Type:=MsoControlType.msoControlButton, Tag:="EditPivot")
        If OffComCtrl IsNot Nothing Then OffComCtrl.Delete()
        OffComCtrl = Nothing
        OffComBar = xlHost.CommandBars("Cell")
        If OffComBar IsNot Nothing Then RemoveCellMenuButs(OffComBar)

        ' Twenty-six caption slots, indexed 0 to 25, are filled per language; the menu calls below
        ' pick entries by index, for example 11 for the Functions popup and 25 for the close item.
        Dim Captions(25) As String
        Select Case Settings.UILanguage
            Case MelvoTixSettings.LangId.Hebrew
                Captions(0) = "קונטיקי 17"
                Captions(1) = "תקן ממדים"
                Captions(2) = "קובץ ממדים חדש"
                Captions(3) = "הגדרות"
                Captions(4) = "Tik פונקציה"
                Captions(5) = "עזרה"
                Captions(6) = "TIK"
                Captions(7) = "פתח קונטיקי"
                Captions(8) = "פתח ממדים"
                Captions(9) = "TikName"
                Captions(10) = "תפריטים"
                Captions(11) = "פונקציות"
                Captions(12) = "כלים"
                Captions(13) = "ממדים"
                Captions(14) = "הוספת OBS"
                Captions(15) = "טבלת ציר"
                Captions(16) = "צור MEASURE"
                Captions(17) = "צור טבלת ציר"
                Captions(18) = "הצג הודעה"
                Captions(19) = "רישום"
                Captions(20) = "רענן"
                Captions(21) = "Calculate All"
                Captions(22) = "החלף מקור"
                Captions(23) = "צור נמדדים מחושבים"
                Captions(24) = "תוכנית"
                Captions(25) = "Close Excel"
            Case MelvoTixSettings.LangId.English
                Captions(0) = MELVOTIXCONTROLNAME
                Captions(1) = "Fix Dimensions"
                Captions(2) = "New Dimension File"
                Captions(3) = "Settings"
                Captions(4) = "Tik Function"
                Captions(5) = "Help"
                Captions(6) = "TIK"
                Captions(7) = "Open MelvoTix"
                Captions(8) = "Dimdexes"
                Captions(9) = "TikName"
                Captions(10) = "Menu's"
                Captions(11) = "Functions"
                Captions(12) = "Tools"
                Captions(13) = "Dimensions"
                Captions(14) = "Add OBS"
                Captions(15) = "Pivot Tables"
                Captions(16) = "Create Measure"
                Captions(17) = "Create Pivot Table"
                Captions(18) = "Show Log"
                Captions(19) = "Register"
                Captions(20) = "Refresh"
                Captions(21) = "Calculate All"
                Captions(22) = "Change Source"
                Captions(23) = "Create Calculated Measures"
                Captions(24) = "Plan"
                Captions(25) = "Close Excel"
            Case MelvoTixSettings.LangId.Spanish
                Captions(0) = MELVOTIXCONTROLNAME
                Captions(1) = "Fijar Dimensiones"
                Captions(2) = "Nuevo Archivo de Dimension"
                Captions(3) = "Definiciones"
                Captions(4) = "Funcion Tik"
                Captions(5) = "Ayuda"
                Captions(6) = "TIK"
                Captions(7) = "Abrir MelvoTix"
                Captions(8) = "Dimdexes"
                Captions(9) = "TikName"
                Captions(10) = "Menues"
                Captions(11) = "Funciones"
                Captions(12) = "Herramientas"
                Captions(13) = "Dimensiones"
                Captions(14) = "Agregar OBS"
                Captions(15) = "Tablas Pivot"
                Captions(16) = "Crear Medidas"
                Captions(17) = "Crear Tabla Pivot"
                Captions(18) = "Mostrar Log"
                Captions(19) = "Registrar"
                Captions(20) = "Refrescar"
                Captions(21) = "Calculate All"
                Captions(22) = "Change Source"
                Captions(23) = "Create Calculated Measures"
                Captions(24) = "Plan"
                Captions(25) = "Close Excel"
        End Select

        ' The cell-menu buttons use face IDs 111, 103, 104, 105 and 102, all within SetButAtr's
        ' 101–116 range, so all five get bitmap resources.
        btnUpdateActiveIDXsheet = AddButExcelCellMenu(111, MsoButtonStyle.msoButtonIconAndCaption, Tx(54) & "", "UpdateActiveIDXsheet", Tx(54) & "", "")
        btnPasteAnafim = AddButExcelCellMenu(103, MsoButtonStyle.msoButtonIconAndCaption, Tx(930) & "", "Tag7", Tx(930) & "", "")
        btnPasteSaifim = AddButExcelCellMenu(104, MsoButtonStyle.msoButtonIconAndCaption, Tx(931) & "", "Tag8", Tx(931) & "", "")
        btnFunctionTik = AddButExcelCellMenu(105, MsoButtonStyle.msoButtonIconAndCaption, "Tik Function Wizzard", "TikFunctionWizzardCell", "Tik Function Wizzard", "")
        btnAddOBSCellMenu = AddButExcelCellMenu(102, MsoButtonStyle.msoButtonIconAndCaption, Captions(14) & "", "Tag9", Tx(54) & "", "")

        btnPivotOlap = Nothing
        ' AddNewMenu returns the existing bar of this name or creates a new one, so a rebuild
        ' reuses the same bar.
        MainMenu = AddNewMenu(MELVOTIXCONTROLNAME)

        ' On a new, empty bar, each Before value is larger than the control count at the time, so
        ' items go to the end in call order: the Functions popup becomes control 1, Dimdexes 2,
        ' Tools 3, TIK 4, open 5 and menu sets 6.
        PU = AddMenuPopup(MainMenu, Captions(11), "FunctionsPopup", "", "Functions", False, 1, "", 0)
        btnFunctionTikMenu = AddMenuItem(PU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(4), "TikFunctionWizzardMenu", Captions(4), False, 105, 1, "", 35000)
        btnTikNameMenu = AddMenuItem(PU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(9), "TikNameMenu", Captions(9), False, 110, 2, "", 7001)
        btnRecalcAll = AddMenuItem(PU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(21), "RecalcAll", Captions(21), False, 118, 3, "", 0)
        btnOpenDimensionIndexes = AddMenuItem(MainMenu, MsoButtonStyle.msoButtonIcon, "", Captions(8), "Dimdexes", Captions(8), False, 108, 2, "", 400)

        PU = AddMenuPopup(MainMenu, Captions(12), "ToolsPU", "", "Tools", False, 3, "", 0)
        SubPU = AddMenuPopup(PU, Captions(13), "DimensionsPU", "", "Dimensions", False, 1, "", 0)
        btnCleanNames = AddMenuItem(SubPU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(1), Captions(1), Captions(1), False, 106, 1, "", 0)
        btnCreateFixIndexes = AddMenuItem(SubPU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(2), Captions(2), Captions(2), False, 164, 2, "", 0)
        btnAddOBSContMenu = AddMenuItem(SubPU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(14), "AddOBS", Captions(14), False, 102, 3, "", 0)
        btnOptions = AddMenuItem(PU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(3), "MnuCaptions(3)", Captions(3), True, 150, 2, "", 0)

        btnOpenTik = AddMenuItem(MainMenu, MsoButtonStyle.msoButtonIcon, "", Captions(6), "TIK", Captions(6), False, 101, 4, "", 0)
        btnOpenMelvoTix = AddMenuItem(MainMenu, MsoButtonStyle.msoButtonIcon, "", Captions(7), "OpenMelvotix", Captions(7), False, 107, 5, "", 0)
        btnShowMenuSets = AddMenuItem(MainMenu, MsoButtonStyle.msoButtonIcon, "", Captions(10), "ShowMenuForm", Captions(10), False, 221, 6, "", 0)
        ' At this point the new bar has 6 controls, so Before 10 appends the close item as control
        ' 7; Help then has Before 8 against a count of 7 and lands after it as control 8.
        btnCloseXlapp = AddMenuItem(MainMenu, MsoButtonStyle.msoButtonIcon, "", Captions(25), "Close Excel", Captions(25), False, 99, 10, "", 0)
        btnHelp = AddMenuItem(MainMenu, MsoButtonStyle.msoButtonIcon, "", Captions(5), "MelvoTixHelpMenu", Captions(5), False, 984, 8, "", 0)

        ' The pivot popup and its items carry the .chm file in the add-in folder as their help
        ' file, with context 1000 on the Create Pivot Table item.
        PivotPU = AddMenuPopup(MainMenu, Captions(15), "PivotPopupPU", "", "PivotPopup", False, 9, My.Application.Info.DirectoryPath & "\MelvotixNet.chm", 0)
        btnShowPivotOlap = AddMenuItem(PivotPU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(17), "ShowPivot", "ShowPivot ", False, 112, 2, My.Application.Info.DirectoryPath & "\MelvotixNet.chm", 1000)
        btnRefreshPivotOlap = AddMenuItem(PivotPU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(20), "Refresh", "Refresh ", False, 117, 5, My.Application.Info.DirectoryPath & "\MelvotixNet.chm", 0)
        btnChangeSourcePivotOlap = AddMenuItem(PivotPU, MsoButtonStyle.msoButtonIconAndCaption, "", Captions(22), "Change Source", "Change Source ", False, 114, 6, My.Application.Info.DirectoryPath & "\MelvotixNet.chm", 0)

        ' Val of the version string decides: "16.0" gives 16, which passes, so the pivot
        ' context-menu button is added.
        If Val(xlHost.Version) >= 10 Then
            btnPivotOlap = AddButPivotCellMenu(112, MsoButtonStyle.msoButtonIconAndCaption, Captions(23), "EditPivot", Tx(54) & "", "")
        End If

        ' The bar is made visible after all items exist; the local references are then cleared,
        ' while the WithEvents fields keep their buttons.
        MainMenu.Visible = True
        MainMenu = Nothing
        PU = Nothing
        SubPU = Nothing
        PivotPU = Nothing
    End Sub 'SetComBarButs

    ''' <summary>
    ''' Rebuilds the UI with SetComBarButs; because items are looked up by tag, existing controls
    ''' only get the captions of the current language.
    ''' </summary>
    Public Sub SetCaptionsInLanguage()
        SetComBarButs()
    End Sub

    ''' <summary>
    ''' With Resume Next, a failed lookup leaves the result Nothing, and control falls through to
    ''' adding a new, permanent bar at the top that is not a menu bar. An existing bar is only made
    ''' visible.
    ''' </summary>
    Private Function AddNewMenu(ByRef MenuName As String) As CommandBar
        On Error Resume Next
        AddNewMenu = xlHost.CommandBars(MenuName)
        If AddNewMenu Is Nothing Then
            xlHost.CommandBars(MenuName).Delete()
            AddNewMenu = xlHost.CommandBars.Add(MenuName, MsoBarPosition.msoBarTop, False, False)
        Else
            AddNewMenu.Visible = True
        End If
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Finds a popup by tag, searching nested controls, or adds one, then sets its caption, texts,
    ''' group line and help. Its visibility follows the stored "Visible" value under "Menu\" plus
    ''' the tag.
    ''' </summary>
    Private Function AddMenuPopup(ByRef ComBar As Object, ByRef Caption As String, ByRef Tag As String, Optional ByRef OnAction As String = "", Optional ByRef DescriptionText As String = "", Optional ByRef BeginGroup As Boolean = False, Optional ByRef Before As Short = 0, Optional ByRef HelpFile As String = "", Optional ByRef HelpContextID As Integer = 0) As CommandBarControl
        On Error GoTo L1
        Dim strVisible As String
        AddMenuPopup = Nothing
1:          Select Case ComBar.Type
            ' The Type property tells the two cases apart: 0 or 1 is a normal bar or menu bar and
            ' is searched directly, while 10 (msoControlPopup) is a popup control, so its Parent
            ' bar is searched instead.
            Case 0, 1
2:                  AddMenuPopup = ComBar.FindControl(, , Tag, , True)
            Case 10
3:                  AddMenuPopup = ComBar.Parent.FindControl(, , Tag, , True)
            Case Else
                Logs.Msg.MsgLogBox.MsgBox(ComBar.Type)
        End Select
        If AddMenuPopup Is Nothing Then
            ' Before is treated as a position: 0, or a value past the current count, appends the
            ' popup at the end; otherwise it is inserted ahead of that position.
            If Before = 0 Or Before > ComBar.Controls.Count Then
4:                  AddMenuPopup = ComBar.Controls.Add(MsoControlType.msoControlPopup)
            Else
5:                  AddMenuPopup = ComBar.Controls.Add(MsoControlType.msoControlPopup, , , Before)
            End If
        End If
        With AddMenuPopup
6:              .OnAction = "!<xlTIKaddin12.xlTikMenu>"
            .Caption = Caption
            .Tag = Tag
            .TooltipText = DescriptionText
            .DescriptionText = DescriptionText
            .BeginGroup = BeginGroup
7:              .OnAction = ""
            ' Help settings are applied only when a help file is given, so callers passing an
            ' empty path leave the control's help untouched.
            If HelpFile <> "" Then
                .HelpFile = HelpFile
                .HelpContextId = HelpContextID
            End If
9:              strVisible = RegKeyUserRead("Visible", "Menu\" & Tag)
            ' Resume Next lets the visibility assignment fail without reaching the L1 logging
            ' handler.
            On Error Resume Next
            ' A stored value of exactly "False" hides the popup; any other stored value shows it.
            If strVisible = "False" Then
                .Visible = False
            Else
                .Visible = True
            End If
        End With
        Exit Function
' Reached only on errors before the Resume Next line; the failure is logged with the tag and the
' function returns Nothing.
L1:         PrintToLog("Error adding Adding control with Tag: " & Tag, "xlTIKaddin12Err", True, 80, False)
    End Function

    ''' <summary>
    ''' Finds a button by tag, searching nested controls the same way AddMenuPopup does, or adds it
    ''' at the Before position. It then applies style, caption, action, image, help and stored
    ''' visibility, and returns the button, or Nothing if adding it failed.
    ''' </summary>
    Private Function AddMenuItem(ByRef MenuPopUp As Object, ByRef ButtonStyle As MsoButtonStyle, ByRef OnAction As String, ByRef Caption As String, ByRef Tag As String, Optional ByRef Description As String = "", Optional ByRef BeginGroup As Boolean = False, Optional ByRef FaceId As Short = 0, Optional ByRef Before As Short = 0, Optional ByRef HelpFile As String = "", Optional ByRef HelpContextID As Integer = 0) As CommandBarButton
        Dim MenuItem As CommandBarButton = Nothing
        Try
            Dim strVisible As String
1:              Select Case MenuPopUp.Type
                Case 0, 1
2:                      MenuItem = MenuPopUp.FindControl(MsoControlType.msoControlButton, , Tag, , True)
                Case 10
3:                      MenuItem = MenuPopUp.Parent.FindControl(MsoControlType.msoControlButton, , Tag, , True)
                Case Else
                    Logs.Msg.MsgLogBox.MsgBox(MenuPopUp.Type)
            End Select
            If MenuItem Is Nothing Then
                If Before = 0 Or Before > MenuPopUp.Controls.Count Then
4:                      MenuItem = MenuPopUp.Controls.Add(MsoControlType.msoControlButton)
                Else
5:                      MenuItem = MenuPopUp.Controls.Add(MsoControlType.msoControlButton, , , Before)
                End If
            End If
            With MenuItem
6:                  .Style = ButtonStyle
                .Caption = Caption
                .Tag = Tag
                ' An empty OnAction routes the click to this add-in through its ProgId; any other
                ' string is used as given.
                If OnAction = "" Then
                    .OnAction = "!<xlTIKaddin12.xlTikMenu>"
                Else
                    .OnAction = OnAction
                End If
                .TooltipText = Description
                .DescriptionText = Description
7:                  .BeginGroup = BeginGroup
                ' Face IDs 101 to 117 load the matching "bmp" resource, so Refresh (117) gets
                ' "bmp117"; 99 uses the exit icon; anything else, such as 118 for Calculate All or
                ' 984 for Help, is used as a built-in Office face.
                If FaceId > 100 And FaceId < 118 Then
                    Try
                        Dim bm As Image = My.Resources.ResourceManager.GetObject("bmp" & FaceId.ToString())
                        Dim pic1 As stdole.IPictureDisp = ImageAxHost.Image_Convert(bm)
                        .Picture = pic1
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Else
9:                      Select Case FaceId
                        ' The close item has no bitmap resource, so the exit icon is converted to
                        ' a bitmap and then to a picture.
                        Case 99
                            Try
                                Dim icoExit As System.Drawing.Icon = My.Resources.IcoExit
                                Dim bmExit As Image = icoExit.ToBitmap()
                                Dim picExit As stdole.IPictureDisp = ImageAxHost.Image_Convert(bmExit)
                                .Picture = picExit
                            Catch ex As Exception
                                Logs.Msg.MsgLogBox.LogWrite(ex)
                            End Try
                        Case Else
                            .FaceId = FaceId
                    End Select
                End If
                If HelpFile <> "" Then
                    .HelpFile = HelpFile
                    .HelpContextId = HelpContextID
                End If
11:                 strVisible = RegKeyUserRead("Visible", "Menu\" & Tag)
                Try
                    If strVisible = "False" Then
                        .Visible = False
                    Else
                        .Visible = True
                    End If
                Catch ex As Exception
                End Try
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        Return MenuItem
    End Function

    ''' <summary>
    ''' Adds a sheet with the first free name in the series OBS1 to OBS255 to the active index
    ''' workbook, then runs the OBS update and Fini; a workbook that is not an index file is left
    ''' unchanged.
    ''' </summary>
    Protected Friend Sub AddOBStoWB()
        If Not IsTikFile(xlHost.ActiveWorkbook) Then Exit Sub
        ' The counter is kept in Tik9Globals, so after this method it holds the number used, or
        ' 256 if all 255 names were taken. For example, with OBS1 and OBS2 present, OBS3 is added.
        Tik9Globals.Cnt = 1
        Dim SheetName As String
        Dim Book As Workbook
        Do
            SheetName = "OBS" & Tik9Globals.Cnt
            Book = xlHost.ActiveWorkbook
            If IfSheetExcists(SheetName, Book) = 0 Then
                ' Worksheets.Add makes the new sheet the active sheet, which is why the active
                ' sheet is the one renamed.
                xlHost.ActiveWorkbook.Worksheets.Add()
                xlHost.ActiveSheet.Name = "OBS" & Tik9Globals.Cnt
                Exit Do
            End If
            Tik9Globals.Cnt = Tik9Globals.Cnt + 1
        Loop While Tik9Globals.Cnt <= 255
        ' This step runs even when no free name was found and no sheet was added.
        UpdateAnafimObsSheets()
        Fini(Nothing, True)
    End Sub

    ''' <summary>
    ''' Opens the consolidation workbook from the registration work path, activates a temporary
    ''' blank workbook and then the plan workbook, and closes the temporary one unsaved, leaving the
    ''' plan workbook active.
    ''' </summary>
    Protected Friend Sub OpenPlan()
        Dim PlanBook As Workbook
        Dim TempBook As Workbook
        Ini("Open Plan...")
        PlanBook = OpenBook(Registration.WorkPath & "\ExcelConsolodate.xlsX")
        TempBook = xlHost.Workbooks.Add(XlSheetType.xlWorksheet)
        TempBook.Activate()
        PlanBook.Activate()
        TempBook.Close(False)
        Fini(Nothing, True)
    End Sub

    ''' <summary>
    ''' A variant of AddMenuItem: the OnAction is the ProgId route, face IDs 101 to 116 use
    ''' resources, and an insertion at a Before position goes to the pivot-table context menu rather
    ''' than to the popup passed in.
    ''' </summary>
    Private Function AddMenuItemPivot(ByRef MenuPopUp As Object, ByRef ButtonStyle As MsoButtonStyle, ByRef Caption As String, ByRef Tag As String, Optional ByRef Description As String = "", Optional ByRef BeginGroup As Boolean = False, Optional ByRef FaceId As Short = 0, Optional ByRef Before As Short = 0, Optional ByRef HelpFile As String = "", Optional ByRef HelpContextID As Integer = 0) As CommandBarButton
        Dim MenuItem As CommandBarButton = Nothing
        Try
            Dim strVisible As String
            Select Case MenuPopUp.Type
                Case 0, 1
                    MenuItem = MenuPopUp.FindControl(MsoControlType.msoControlButton, , Tag, , True)
                Case 10
                    MenuItem = MenuPopUp.Parent.FindControl(MsoControlType.msoControlButton, , Tag, , True)
                Case Else
                    Logs.Msg.MsgLogBox.MsgBox(MenuPopUp.Type)
            End Select
            If MenuItem Is Nothing Then
                If Before = 0 Or Before > MenuPopUp.Controls.Count Then
                    MenuItem = MenuPopUp.Controls.Add(MsoControlType.msoControlButton)
                Else
                    ' This branch adds the button to the PIVOTMENU bar at position Before, not to
                    ' MenuPopUp.
                    MenuItem = xlHost.CommandBars(PIVOTMENU).Controls.Add(MsoControlType.msoControlButton, , , Before)
                End If
            End If
            With MenuItem
                .Style = ButtonStyle
                .Caption = Caption
                .Tag = Tag
                .OnAction = "!<xlTIKaddin12.xlTikMenu>"
                .TooltipText = Description
                .DescriptionText = Description
                .BeginGroup = BeginGroup
                If FaceId > 100 And FaceId < 117 Then
                    Try
                        Dim bm As Image = My.Resources.ResourceManager.GetObject("bmp" & FaceId.ToString())
                        Dim pic1 As stdole.IPictureDisp = ImageAxHost.Image_Convert(bm)
                        .Picture = pic1
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Else
                    .FaceId = FaceId
                End If
                If HelpFile <> "" Then
                    .HelpFile = HelpFile
                    .HelpContextId = HelpContextID
                End If
                strVisible = RegKeyUserRead("Visible", "Menu\" & Tag)
                Try
                    If strVisible = "False" Then
                        .Visible = False
                    Else
                        .Visible = True
                    End If
                Catch ex As Exception
                End Try
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        Return MenuItem
    End Function

    ''' <summary>
    ''' Deletes the pivot context-menu button if one is held; Resume Next ignores the error from a
    ''' button that is already gone.
    ''' </summary>
    Private Sub RemoveCellOlapButs(ByRef OffComBar As CommandBar)
        On Error Resume Next
        If btnPivotOlap IsNot Nothing Then
            btnPivotOlap.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Clear runs only when disposing is True; disposedValue is set either way, so later calls do
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                Clear()
            End If
        End If
        disposedValue = True
    End Sub

    ''' <summary>
    ''' Runs the managed teardown and tells the runtime not to finalize this object afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Answering Yes force-ends Excel processes in the current session, the host last; answering No
    ''' closes the host through Quit, which lets Excel ask about unsaved work.
    ''' </summary>
    Private Sub btnCloseXlapp_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) _
        Handles btnCloseXlapp.Click
        Try
            If Logs.Msg.MsgLogBox.MsgBox("Do you want close all Excel processes?", MsgBoxStyle.YesNo, "Force kill all Excel related") = MsgBoxResult.Yes Then
                Try
                    ' A process qualifies when its lower-cased name starts with "microsoft excel"
                    ' or ends with "excel".
                    Dim xlProcesses As Object = Process.GetProcesses().Where(Function(p) p.ProcessName.ToLower().StartsWith("microsoft excel") OrElse p.ProcessName.ToLower().EndsWith("excel")).ToList()
                    ' The host runs this loop, so its own process is ended last, after the others.
                    Dim hostId As Integer = Process.GetCurrentProcess().Id, hostFound As Boolean = False
                    For idx As UInteger = 0 To CUInt(xlProcesses.Count - 1)
                        Try
                            If xlProcesses(idx).Id = hostId Then
                                hostFound = True
                            ElseIf xlProcesses(idx).SessionId = Process.GetCurrentProcess().SessionId Then
                                ' taskkill /f ends the process by id without asking; Shell waits
                                ' for it to finish, and a failure for one process is written to
                                ' the debug output before the loop moves on to the next one.
                                Shell("taskkill /f /pid " & xlProcesses(idx).Id, AppWinStyle.Hide, True)
                            End If
                        Catch ex As Exception
                            Debug.Write(ex.Message)
                        End Try
                    Next
                    If hostFound Then Shell("taskkill /f /pid " & hostId, AppWinStyle.Hide, True)
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            Else
                ' Quit asks Excel to close normally.
                xlHost.Application.Quit()
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

End Class
