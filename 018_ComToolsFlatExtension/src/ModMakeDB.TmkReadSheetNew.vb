' Flattens a cross-tab Excel sheet: each non-empty data cell is read with the margin values above
' it or to its left, checked, and written as one row of a fresh sheet in the target workbook.
' TmkReadSheetNew first verifies the margin captions on the sheet's diagonal, then finds the data
' block by intersecting the columns holding header values with the rows holding margin values.
' Painted invalid cells end the run with 8888, structural problems with 9999, success with 0.
' Helper columns and an advanced filter then spread values into per-period quantity and money
' columns. Activation order matters because much of the work uses Excel's active sheet and
' selection.
Imports IXRERIA.Logs
Imports IXRERIA.LANG.Language
Imports Microsoft.Office.Interop.Excel

Partial Public Module ModMakeDB

    ''' <summary>
    ''' Returns 0 on success and also when no data cell qualifies, 8888 when any source cell was
    ''' painted as invalid, and 9999 for a missing workbook, sheet, margin or data block, a bad cell
    ''' read, or any exception reaching the outer Catch. vm supplies the margin captions in
    ''' TargetMarginFields, the target path and sheet name, and receives every status message. The
    ''' Finally block restores the source workbook's UpdateLinks setting on every exit, early
    ''' Returns included.
    ''' </summary>
    Friend Function TmkReadSheetNew(ByVal vm As ViewModel, ByVal sourceFileName As String, ByVal sourceSheetName As String) As Long
        Dim dirName As String
        Dim XLApp As Microsoft.Office.Interop.Excel.Application
        Dim sourceWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim sourceWorkbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim currentWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Hold the SpecialCells results for the constant and the formula cells of the current scan
        ' area; they serve first for the header rows, then for the margin columns, and are
        ' released between the two uses.
        Dim consts As Object = Nothing
        Dim formuls As Object = Nothing
        Dim targetExcelDocument As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim targetExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim criteriaRange As Object = Nothing
        Dim selectionRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim columnsRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim rowsRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim Marker As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim rangeLine As Microsoft.Office.Interop.Excel.Range = Nothing
        ' Saved UpdateLinks value of the source workbook, written back in the Finally block; the
        ' initial value only matters when the workbook never opens.
        Dim OldValueOfLinksFromSourceWorkbook As XlUpdateLinks = XlUpdateLinks.xlUpdateLinksNever
        ' Addresses of source cells painted red, each stored once; a non-empty list makes the
        ' function stop with 8888 before anything is written to the target workbook.
        Dim MistakesColorPaint As New List(Of String)
        Dim FoundWrongData As Object
        Dim rangeIntersection As Object
        ' Number of qualifying non-empty data cells; it sizes every per-row array, so array row Ns
        ' - 1 belongs to the Ns-th cell enumerated from the narrowed range.
        Dim ActionCounter As Object
        Dim PeriodsUpperBound As Object
        ' Paired by index with PeriodTitles: entry i is the code for the period titled
        ' PeriodTitles(i).
        Dim PeriodCodes As Object
        Dim PeriodTitles As Object
        Dim TbE As Object
        Dim Ns As Object
        Dim LastRowIndex As Object
        Dim PeriodIndex As Object
        Dim NumPosition As Object
        Dim PerPosition As Object
        Dim MonPosition As Object
        Dim PeriodStartPosition As Object
        Dim testFile As Object
        Dim TargetRangeSearchArray As Object
        Dim CopyingTargetArray As Object
        Dim TempGroup As Object
        Dim ActionDateMargin As Object
        Dim ActionMonetaryValue As Object
        Dim ActionYear As Object
        Dim ActionAccountNumber As Object
        Dim ActionAccountName As Object
        Dim ActionFirm As Object
        Dim ActionActivityNumber As Object
        Dim ActionActivityName As Object
        Dim ActionQuantity As Object
        Dim TempActivityNumberColumn As Object
        Dim TempActivityNameColumn As Object
        Dim TargetaxRange As Object
        Dim cellValues As Object
        Dim isActionRow As Boolean
        Dim k As Long
        Dim i As Long
        Dim j As Long
        Dim searchIndex As Long
        Dim invalidValueCells As Long
        Dim invalidMonetaryFlagCells As Long
        Dim invalidQuantityCells As Long
        Dim invalidMonthCells As Long
        Dim invalidAccountNumberCells As Long
        Dim invalidActivityNumberCells As Long
        Dim invalidFirmCells As Long
        Dim SaveThisFile As String
        Dim FoundRowYT As String
        Dim LstTar As String
        Dim marginFieldCount As Integer
        Dim ColumnNumber As Integer
        Dim ColumnLetter As String
        Dim consts_copied_successfully As Boolean
        Dim highestNumberColumn As String
        Dim highestLetterColumn As String
        Dim activityNumberCount As UShort
        Dim activityNameCount As UShort
        ' Every margin caption containing the translated activity-number text, so several activity
        ' columns are possible; each one gets its own second-dimension slot in
        ' ActionActivityNumber.
        Dim activityNumberFields As List(Of MarginMember)
        Dim activityNameFields As List(Of MarginMember)
        Dim yearCaption As String
        Dim yearFields As IEnumerable(Of MarginMember)
        ' 1-based position of the Year caption in TargetMarginFields, which is both the header row
        ' and the margin column that hold years; 0 means no such caption, and the year reads are
        ' skipped. The other Position fields below follow the same rule.
        Dim YearPosition As UShort
        Dim monthFields As IEnumerable(Of MarginMember)
        Dim MonthPosition As UShort
        Dim monetaryValueFields As IEnumerable(Of MarginMember)
        Dim MonetaryValuePosition As UShort
        Dim accountNumberFields As IEnumerable(Of MarginMember)
        Dim AccountNumberPosition As UShort
        Dim accountNameFields As IEnumerable(Of MarginMember)
        Dim AccountNamePosition As UShort
        Dim firmFields As IEnumerable(Of MarginMember)
        Dim FirmPosition As UShort
        Dim once_found As Boolean
        Dim FoundYear As Boolean
        Dim FoundPeriod As Boolean
        Dim FoundFlag As Boolean
        ' Holds the value in the header row of the data cell's column; cellBottomVal holds the
        ' value in the margin column of the data cell's row.
        Dim cellRightVal As String
        Dim cellBottomVal As String
        Dim activityColumn As Integer
        Dim activityNameColumn As Integer
        Dim testFile74 As String
        Dim testFile79 As String
        Dim testFileName As String
        Dim targetCells As Microsoft.Office.Interop.Excel.Range

        Try
            ' Log folder under the work path; the snapshot copies saved when ModGeneral.DBG1 is
            ' set go here. A failure to create it is only reported, and the run goes on.
            dirName = System.IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, "LOG")
            Try
                If Not System.IO.Directory.Exists(dirName) Then System.IO.Directory.CreateDirectory(dirName)
            Catch ex As Exception
                vm.UpdateOperationStatus(ex.Message, True, Nothing)
            End Try

            If IsNothing(vm) Then
                Return 9999
            End If

            ' The source workbook comes from ModXLApp.GetExcelWorkbook; a Nothing result is
            ' reported as a wrong file name and ends the run with 9999.
            sourceWorkbook = ModXLApp.GetExcelWorkbook(vm, sourceFileName, False)

            If IsNothing(sourceWorkbook) Then
                vm.UpdateOperationStatus(ModLang.TXT("Wrong source Excel file name.", Nothing), True, Nothing)
                Return 9999
            End If

            ' Shows the wait cursor in the source workbook's Excel application while the sheet is
            ' processed.
            sourceWorkbook.Application.Cursor = XlMousePointer.xlWait
            ' Remembers the current UpdateLinks setting and turns link updates off; since the
            ' Finally block writes the saved value back, every Return after this point still
            ' restores it.
            OldValueOfLinksFromSourceWorkbook = sourceWorkbook.UpdateLinks
            sourceWorkbook.UpdateLinks = XlUpdateLinks.xlUpdateLinksNever

            Try
                ' Looking up an unknown sheet name raises an exception rather than returning
                ' Nothing, so the Catch is what reports a wrong page name and returns 9999.
                sourceWorksheet = sourceWorkbook.Worksheets.Item(sourceSheetName)
                If IsNothing(sourceWorksheet) Then
                    Return 9999
                End If
            Catch ex As Exception
                Msg.MsgLogBox.LogWrite(ex)
                vm.UpdateOperationStatus(ModLang.TXT("Wrong source Excel page name.", Nothing), True, Nothing)
                Return 9999
            End Try

            ' The source workbook and sheet are activated because the steps below use
            ' XLApp.ActiveSheet, XLApp.Selection and XLApp.Range, which all refer to whatever
            ' sheet is active.
            sourceWorkbook.Activate()
            sourceWorksheet.Activate()

            ' XLApp is the shared Excel application on ViewModel; inside the With block,
            ' .Selection, .ActiveSheet, .Range, .Union and .WorksheetFunction all resolve against
            ' it.
            XLApp = ViewModel.XLApp

            FoundRowYT = ""
            invalidValueCells = 0
            invalidMonetaryFlagCells = 0
            invalidQuantityCells = 0
            FoundWrongData = False
            invalidValueCells = 0
            invalidMonetaryFlagCells = 0
            invalidQuantityCells = 0
            FoundWrongData = False
1000:
            ' Logs the workbook and sheet that are actually active, which shows whether the
            ' activation above took effect.
            Msg.MsgLogBox.LogWrite("Start TmkReadSheet...[" & XLApp.ActiveWorkbook.FullName & "-" & XLApp.ActiveWorkbook.ActiveSheet.Name & "]")

            highestNumberColumn = Nothing
            highestLetterColumn = Nothing
            ' Sheet bounds depend on the file format. xlOpenXMLWorkbook and its macro-enabled
            ' and binary variants get 1048576 rows and column XFD; every other format uses
            ' 65536 and IV.
            If sourceWorkbook.FileFormat = XlFileFormat.xlOpenXMLWorkbook OrElse sourceWorkbook.FileFormat = XlFileFormat.xlOpenXMLWorkbookMacroEnabled OrElse sourceWorkbook.FileFormat = XlFileFormat.xlExcel12 Then
                highestNumberColumn = "1048576"
                highestLetterColumn = "XFD"
            Else
                highestNumberColumn = "65536"
                highestLetterColumn = "IV"
            End If
1001:
            ' Paired with the ModGeneral.Fini(vm, False) calls made on the failure paths below.
            ModGeneral.Ini(vm, "TmkReadSheet...[" & sourceFileName & "-" & sourceSheetName & "]")

            ' marginFieldCount is the number of margin captions; the sheet is expected to have
            ' that many header rows at the top and that many margin columns at the left, with data
            ' from row and column marginFieldCount + 1 on.
            marginFieldCount = vm.TargetMarginFields.Count
            ' LstTar first holds the column text ModPublics.ReturnPosition gives for position
            ' marginFieldCount + 1, the first column right of the margin, used in the header-row
            ' scans; it is reassigned later to the last margin column.
            LstTar = ModPublics.ReturnPosition(marginFieldCount + 1)
            With XLApp
                ' Selects A1 so the diagonal check below can use Selection.Offset relative to it.
                sourceWorksheet.Range("a1").Select()
1002:
                For i = 0 To marginFieldCount - 1
                    ' The captions must sit on the diagonal starting at A1: caption i at row i + 1
                    ' and column i + 1. With three captions, A1, B2 and C3 must match captions 0,
                    ' 1 and 2; StrComp in text mode ignores case. The first mismatch ends the run
                    ' with 9999.
                    If StrComp(.Selection.Offset(i, i).Value, vm.TargetMarginFields(i).ToString, CompareMethod.Text) <> 0 Then
1003:
                        ' In silent mode only SILENTERR is set, with no Fini call and no status
                        ' message; otherwise Fini runs and the message is shown. Both paths return
                        ' 9999.
                        If vm.SILENTMODE Then
                            vm.SILENTERR = ModLang.TXT("Create margins in active Sheet", Nothing)
                        Else
                            ModGeneral.Fini(vm, False)
                            vm.UpdateOperationStatus(ModLang.TXT("Create margins in active Sheet", Nothing), True, Nothing)
                        End If
                        Return 9999
                    End If
                Next

                ' Progress messages like this one are shown only when ModGeneral.DBG5 is set.
                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Reading data...[" & sourceFileName & "-" & sourceSheetName & "]", False, sourceWorkbook.Application)
                End If

                ' Reactivates the source sheet and selects A1 so the .ActiveSheet range in the
                ' header check below points at the source sheet.
                sourceWorkbook.Activate()
                sourceWorksheet.Activate()
                sourceWorksheet.Range("a1").Select()
1:
                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Finding values...[" & sourceFileName & "-" & sourceSheetName & "]", False, sourceWorkbook.Application)
                End If

                ' The header area from the first data column to the sheet's last column, rows 1 to
                ' marginFieldCount + 1, must hold at least one non-empty cell; CountA returning 0
                ' means no column headers exist and the run ends with 9999.
                If .WorksheetFunction.CountA(.ActiveSheet.Range(LstTar & "1:" & highestLetterColumn & CStr(marginFieldCount + 1))) = 0.0# Then
                    ModGeneral.Fini(vm, False)
                    Msg.MsgLogBox.LogWrite("Missing information on sheet...!! [" & sourceFileName & "-" & sourceSheetName & "]")
                    vm.UpdateOperationStatus("Missing information on sheet...!! [" & sourceFileName & "-" & sourceSheetName & "]", True, Nothing)
                    Return 9999
                End If

                ' Set when one of the two SpecialCells results can be used alone; if it stays
                ' False, the two are combined with Union below.
                consts_copied_successfully = False
2:
                Try
                    ' SpecialCells raises an exception when no cell of the requested kind exists,
                    ' so an empty area leaves consts as Nothing instead of failing the run. The
                    ' value 23 sums the XlSpecialCellsValue flags for numbers, text, logicals and
                    ' errors, so every kind of value is taken. Only header rows 1 to
                    ' marginFieldCount are scanned.
                    consts = sourceWorksheet.Range(LstTar & "1:" & highestLetterColumn & CStr(marginFieldCount)).SpecialCells(XlCellType.xlCellTypeConstants, 23)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite("ModMakeDB: no cells found constants-columns code line 675")
                    Debug.Print(ex.Message)
                End Try
22:
                Try
                    ' Same scan for formula cells; with both scans a header counts whether it is
                    ' typed in or computed.
                    formuls = sourceWorksheet.Range(LstTar & "1:" & highestLetterColumn & CStr(marginFieldCount)).SpecialCells(XlCellType.xlCellTypeFormulas, 23)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite("ModMakeDB: no cells found formulas-columns code line 683")
                    Debug.Print(ex.Message)
                End Try

                Try
                    ' AndAlso binds tighter than OrElse, so this reads: consts is Nothing, or it
                    ' is a single empty cell. In either case the formula cells alone form the
                    ' header set.
                    If consts Is Nothing OrElse consts.Cells.Count = 1 AndAlso String.IsNullOrEmpty(consts.Cells(1, 1).Value) Then
                        consts_copied_successfully = True
                        columnsRange = formuls
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                Try
                    ' Mirror case: with no usable formula cells, the constant cells alone form the
                    ' header set.
                    If formuls Is Nothing OrElse formuls.Cells.Count = 1 AndAlso String.IsNullOrEmpty(formuls.Cells(1, 1).Value) Then
                        consts_copied_successfully = True
                        columnsRange = consts
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                Try
                    ' Repeats the choice for the case where a scan returned Nothing, picking
                    ' whichever result exists; when both are Nothing, columnsRange ends up
                    ' Nothing.
                    If consts Is Nothing OrElse formuls Is Nothing Then
                        If consts Is Nothing Then
                            columnsRange = formuls
                        Else
                            columnsRange = consts
                        End If
                        consts_copied_successfully = True
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                If Not consts_copied_successfully Then
233:
234:
235:
                    ' Both scans found usable cells, so the header set is their union.
                    columnsRange = XLApp.Union(consts, formuls)
236:
                End If
237:
                sourceWorkbook.Activate()
                sourceWorksheet.Activate()
238:
                ' rangeLine starts as the header cells themselves and grows into whole columns in
                ' the loop below.
                rangeLine = columnsRange
                ' If neither scan found a header cell, columnsRange is Nothing here and this call
                ' throws, sending the run to the outer Catch with result 9999.
                columnsRange.Select()
239:
                ' Widens every header cell to its entire column. Example: headers at D1 and F2
                ' give a range covering all of columns D and F, which later intersects with the
                ' margin rows.
                For Each Marker In columnsRange
3:
                    rangeLine = XLApp.Union(rangeLine, Marker.EntireColumn)
                Next

                If Not IsNothing(Marker) Then
                    ' For Each leaves Marker on the last enumerated cell; that reference is
                    ' released before the variable is reused in the next loop.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(Marker)
                End If
                Marker = Nothing
                columnsRange = rangeLine
                columnsRange.Select()

                ' LstTar now names the last margin column, so the scans below cover columns A to
                ' marginFieldCount from row marginFieldCount + 1 down to the sheet's last row.
                ' With three captions this is columns A to C from row 4 down.
                LstTar = ModPublics.ReturnPosition(vm.TargetMarginFields.Count)
32:
                Msg.MsgLogBox.LogWrite("32: ActiveWorkbook [" & .ActiveWorkbook.FullName & "] sheet:[" & .ActiveWorkbook.ActiveSheet.Name & "]" & vbCrLf &
                                       "[" & sourceFileName & "-" & sourceSheetName & "]")
33:
4:
                ' The left margin below the header rows must hold something; otherwise the run
                ' ends with 9999 and the status shows the current vm.SILENTERR text.
                If .WorksheetFunction.CountA(.ActiveSheet.Range("a" & CStr(marginFieldCount + 1) & ":" & LstTar & highestNumberColumn)) = 0.0# Then
                    ModGeneral.Fini(vm, False)
                    Msg.MsgLogBox.LogWrite("Missing information on sheet...(4:)!! [" & sourceFileName & "-" & sourceSheetName & "]")
                    Msg.MsgLogBox.LogWrite("range(A1" & CStr(marginFieldCount + 1) & ":" & LstTar & highestNumberColumn & ")")
                    vm.UpdateOperationStatus(vm.SILENTERR, True, Nothing)
                    Return 9999
                End If

                ' The header-row scan results are released before the same variables receive the
                ' margin-column scans.
                If Not IsNothing(consts) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(consts)
                End If
                If Not IsNothing(formuls) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(formuls)
                End If
                consts = Nothing
                formuls = Nothing
5510:
                Try
                    ' Constant cells in the left margin below the header rows; as above, an
                    ' exception here only means none exist.
                    consts = .Range("a" & CStr(marginFieldCount + 1) & ":" & LstTar & highestNumberColumn).SpecialCells(XlCellType.xlCellTypeConstants, 23)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite("ModMakeDB: no cells found constants-rows code line 783")
                    Debug.Print(ex.Message)
                End Try
5520:
                Try
                    formuls = .Range("a" & CStr(marginFieldCount + 1) & ": " & LstTar & highestNumberColumn).SpecialCells(XlCellType.xlCellTypeFormulas, 23)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite("ModMakeDB: no cells found formulas-rows code line 793")
                    Debug.Print(ex.Message)
                End Try

                ' Unlike the header block, the flag starts True and is cleared only when both
                ' scans returned usable cells, which is the one case that needs Union.
                consts_copied_successfully = True

                ' The ElseIf chain tests for Nothing first, so Cells is read only on a range that
                ' exists.
                Try
                    If consts Is Nothing Then
                        rowsRange = formuls
                    ElseIf formuls Is Nothing Then
                        rowsRange = consts
                    ElseIf consts.Cells.Count = 1 AndAlso String.IsNullOrEmpty(consts.Cells(1, 1).Value) Then
                        rowsRange = formuls
                    ElseIf formuls.Cells.Count = 1 AndAlso String.IsNullOrEmpty(formuls.Cells(1, 1).Value) Then
                        rowsRange = consts
                    Else
                        consts_copied_successfully = False
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                If Not consts_copied_successfully Then
5530:
                    rowsRange = XLApp.Union(consts, formuls)
                End If

                ' rowsRange is Nothing when neither scan found a margin cell; this call then
                ' throws and the outer Catch returns 9999.
                rowsRange.Select()
                ' The current selection seeds rangeLine so that Union always has a first argument.
                rangeLine = .Selection
                For Each Marker In rowsRange
6:
                    Try
                        ' Only non-empty margin cells widen to their whole row, so a formula that
                        ' yields an empty value adds no row.
                        If Not String.IsNullOrEmpty(Marker.Value) Then
                            rangeLine = .Union(rangeLine, Marker.EntireRow)
                        End If
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                Next

                If Not IsNothing(Marker) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(Marker)
                End If
                Marker = Nothing
7:
                ' rowsRange now spans every sheet row that has a value in a margin column below
                ' the header rows.
                rowsRange = rangeLine
7001:
                Msg.MsgLogBox.LogWrite("7001: ActiveWorkbook [" & .ActiveWorkbook.FullName & "] sheet:[" & .ActiveWorkbook.ActiveSheet.Name & "]" & vbCrLf &
                                       "[" & sourceFileName & "-" & sourceSheetName & "]" & vbCrLf &
                                       "Intersect Tbl2:" & columnsRange.Address(, , XlReferenceStyle.xlA1, True) & vbCrLf &
                                       "Intersect Tbl3:" & rowsRange.Address(, , XlReferenceStyle.xlA1, True))

                ' The intersection of header columns and margin rows is the data block. Example:
                ' header values in columns D to F and margin values in rows 4 to 9 give D4:F9,
                ' split into several areas when the rows or columns are not adjacent.
                rangeIntersection = XLApp.Intersect(columnsRange, rowsRange)
7002:
7003:
                If Not rangeIntersection Is Nothing Then
                For Each Marker In rangeIntersection
7004:
                    Try
                        ' Adds to rangeLine the rows of intersection cells that are non-empty and
                        ' whose VB Format result differs from the compared text; rangeLine is
                        ' selected next and then replaced, so this pass affects the visible
                        ' selection only.
                        If Format(Marker.Value, "#,##0.00_);[Red](#,##0.00);;") <> "0.00_)" AndAlso Not String.IsNullOrEmpty(Marker.Value) Then
7005:
                            rangeLine = XLApp.Union(rangeLine, Marker.EntireRow)
                        End If
7006:
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                Next
                End If
7007:
701:
                Msg.MsgLogBox.LogWrite("701: ActiveWorkbook [" & .ActiveWorkbook.FullName & "] sheet:[" & .ActiveWorkbook.ActiveSheet.Name & "]" & vbCrLf &
                                       "[" & sourceFileName & "-" & sourceSheetName & "]")

                rangeLine.Select()

                ' A Nothing intersection means the header columns and the margin rows share no
                ' cell; the scan results are released and the run ends with 9999.
                If rangeIntersection Is Nothing Then
702:
                    Msg.MsgLogBox.LogWrite("702: ActiveWorkbook [" & .ActiveWorkbook.FullName & "] sheet:[" & .ActiveWorkbook.ActiveSheet.Name & "]" & vbCrLf &
                                           "[" & "Ranges do not intersect" & "]")
                    ModGeneral.Fini(vm, False)
                    vm.UpdateOperationStatus("Ranges do not intersect", True, Nothing)
                    Msg.MsgLogBox.LogWrite(vm.SILENTERR)
                    If Not IsNothing(consts) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(consts)
                    End If
                    If Not IsNothing(formuls) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(formuls)
                    End If
                    consts = Nothing
                    formuls = Nothing
                    Return 9999
                End If
703:
                Msg.MsgLogBox.LogWrite("703: ActiveWorkbook [" & .ActiveWorkbook.FullName & "] sheet:[" & .ActiveWorkbook.ActiveSheet.Name & "]" & vbCrLf &
                                       "[" & "703:" & "]")

                TargetaxRange = rangeIntersection.Offset(0, 1).Value
704:
                Msg.MsgLogBox.LogWrite("704: ActiveWorkbook [" & .ActiveWorkbook.FullName & "] sheet:[" & .ActiveWorkbook.ActiveSheet.Name & "]" & vbCrLf &
                                       "[" & "704:" & "]")
8:
                ' rangeLine is reset to A1 as a placeholder; the first qualifying cell replaces
                ' it, so A1 does not become part of the collected range.
                rangeLine = sourceWorksheet.Range("a1")
                rangeLine.Select()

                ' ActionCounter counts the data cells that qualify and are non-empty; its value
                ' also decides whether rangeLine is replaced or extended.
                ActionCounter = 0
                For Each Marker In rangeIntersection
                    Try
                        ' a row is taken when its margin holds any value
                        isActionRow = False
                        ' Checks, in order, rows 1 to 3 of the cell's column, columns A to C of
                        ' its row, rows 4 to 5 of its column and columns D to E of its row,
                        ' stopping at the first non-empty one. For a cell at D7 that is D1:D3,
                        ' A7:C7, D4:D5, then D7:E7, which includes the cell itself. These five
                        ' fixed positions are used whatever marginFieldCount is.
                        cellValues = Marker.EntireColumn.Resize(3, 1).Value
                        For k = 1 To 3
                            Dim cellText As String = ""
                            ' CStr of an empty cell's value gives an empty string, which counts as
                            ' no margin value.
                            cellText = CStr(cellValues(k, 1))
                            If Not String.IsNullOrEmpty(cellText) Then
                                isActionRow = True
                                Exit For
                            End If
                        Next
                        If Not isActionRow Then
                            cellValues = Marker.EntireRow.Resize(1, 3).Value
                            For k = 1 To 3
                                Dim cellText As String = ""
                                cellText = CStr(cellValues(1, k))
                                If Not String.IsNullOrEmpty(cellText) Then
                                    isActionRow = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not isActionRow Then
                            cellValues = Marker.EntireColumn.Resize(2, 1).Offset(3, 0).Value
                            For k = 1 To 2
                                Dim cellText As String = ""
                                cellText = CStr(cellValues(k, 1))
                                If Not String.IsNullOrEmpty(cellText) Then
                                    isActionRow = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not isActionRow Then
                            cellValues = Marker.EntireRow.Resize(1, 2).Offset(0, 3).Value
                            For k = 1 To 2
                                Dim cellText As String = ""
                                cellText = CStr(cellValues(1, k))
                                If Not String.IsNullOrEmpty(CStr(cellValues(1, k))) Then
                                    isActionRow = True
                                    Exit For
                                End If
                            Next
                        End If

                        If isActionRow Then
                            ' Progress is reported when the counter is a multiple of 100, and only
                            ' with ModGeneral.DBG5 set.
                            If ActionCounter Mod 100 = 0 Then
10:
                                If ModGeneral.DBG5 Then
                                    vm.UpdateOperationStatus("Finding values...(found " & ActionCounter & ")[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                                End If
                            End If
11:
                            ' Qualifying but empty cells are skipped, so blank data cells produce
                            ' no output row.
                            If Not String.IsNullOrEmpty(Marker.Value) Then
                                If ActionCounter = 0 Then
                                    ' The first hit replaces the A1 placeholder; later hits are
                                    ' added with Union.
                                    rangeLine = Marker
                                    ActionCounter = 1
                                Else
13:
                                    rangeLine = .Union(rangeLine, Marker)
                                    ActionCounter = ActionCounter + 1
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' Any COM error while reading a cell or its margin stops the run with 9999
                        ' and names the cell's address in the status.
                        vm.UpdateOperationStatus("Problem found in cell address: " & Marker.Address & " or in it's margin", True, Nothing)
                        Return 9999
                    End Try
                Next

                ' With no qualifying non-empty cell, the scan results are released and Exit
                ' Function returns the unassigned function value, 0, so an empty sheet counts as
                ' success with nothing written; the Finally block still runs.
                If ActionCounter = 0 Then
                    If Not IsNothing(consts) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(consts)
                    End If
                    If Not IsNothing(formuls) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(formuls)
                    End If
                    If Not IsNothing(rangeIntersection) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(rangeIntersection)
                    End If
                    consts = Nothing
                    formuls = Nothing
                    rangeIntersection = Nothing
                    Exit Function
                End If

                ' From here rangeIntersection holds only the qualifying non-empty cells, and its
                ' enumeration order defines the output row order.
                rangeIntersection = rangeLine

                ' The per-row arrays are two-dimensional with one column so they can be assigned
                ' straight to a one-column range; the upper bound ActionCounter - 1 gives exactly
                ' ActionCounter rows.
                ReDim ActionDateMargin(ActionCounter - 1, 0)
                ReDim ActionMonetaryValue(ActionCounter - 1, 0)
                ReDim ActionYear(ActionCounter - 1, 0)
                ReDim ActionAccountNumber(ActionCounter - 1, 0)
                ReDim ActionAccountName(ActionCounter - 1, 0)

                activityNumberCount = 0
                activityNameCount = 0
                Dim activityNumberCaption As String = ModGeneral.TXTA("Activity Number")
                Dim activityNameCaption As String = ModGeneral.TXTA("Activity Name")
                activityNumberFields = Nothing
                activityNameFields = Nothing
                Try
                    ' Activity captions match by substring, not equality, so every caption
                    ' containing the translated activity-number text counts, while the other
                    ' fields below need an exact, case-insensitive match. A failed query leaves
                    ' the list Nothing and the count 0.
                    activityNumberFields = vm.TargetMarginFields.Where(Function(f) f.ToString().IndexOf(activityNumberCaption, StringComparison.InvariantCultureIgnoreCase) >= 0).ToList()
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try
                Try
                    activityNameFields = vm.TargetMarginFields.Where(Function(f) f.ToString().IndexOf(activityNameCaption, StringComparison.InvariantCultureIgnoreCase) >= 0).ToList()
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                If Not IsNothing(activityNumberFields) AndAlso activityNumberFields.Count > 0 Then activityNumberCount = CUShort(activityNumberFields.Count)
                If Not IsNothing(activityNameFields) AndAlso activityNameFields.Count > 0 Then activityNameCount = CUShort(activityNameFields.Count)

                yearCaption = ModGeneral.TXTA("Year")

                ' Each lookup takes the first caption equal to the translated name and stores its
                ' 1-based index in TargetMarginFields. Example: with Year as the second caption,
                ' YearPosition is 2, and years are read from row 2 of the cell's column or column
                ' B of its row.
                yearFields = vm.TargetMarginFields.Where(Function(f) f.ToString().Equals(ModGeneral.TXTA("Year"), StringComparison.InvariantCultureIgnoreCase))
                YearPosition = 0
                If Not IsNothing(yearFields) AndAlso yearFields.Count() > 0 Then YearPosition = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(yearFields.First()) + 1)

                monthFields = vm.TargetMarginFields.Where(Function(f) f.ToString().Equals(ModGeneral.TXTA("Month"), StringComparison.InvariantCultureIgnoreCase))
                MonthPosition = 0
                If Not IsNothing(monthFields) AndAlso monthFields.Count() > 0 Then MonthPosition = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(monthFields.First()) + 1)

                monetaryValueFields = vm.TargetMarginFields.Where(Function(f) f.ToString().Equals(ModGeneral.TXTA("Monetary value/Quantity"), StringComparison.InvariantCultureIgnoreCase))
                MonetaryValuePosition = 0
                If Not IsNothing(monetaryValueFields) AndAlso monetaryValueFields.Count() > 0 Then MonetaryValuePosition = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(monetaryValueFields.First()) + 1)

                accountNumberFields = vm.TargetMarginFields.Where(Function(f) f.ToString().Equals(ModGeneral.TXTA("Account Number"), StringComparison.InvariantCultureIgnoreCase))
                AccountNumberPosition = 0
                If Not IsNothing(accountNumberFields) AndAlso accountNumberFields.Count() > 0 Then AccountNumberPosition = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(accountNumberFields.First()) + 1)

                accountNameFields = vm.TargetMarginFields.Where(Function(f) f.ToString().Equals(ModGeneral.TXTA("Account Name"), StringComparison.InvariantCultureIgnoreCase))
                AccountNamePosition = 0
                If Not IsNothing(accountNameFields) AndAlso accountNameFields.Count() > 0 Then AccountNamePosition = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(accountNameFields.First()) + 1)

                firmFields = vm.TargetMarginFields.Where(Function(f) f.ToString().Equals(ModGeneral.TXTA("Firm"), StringComparison.InvariantCultureIgnoreCase))
                FirmPosition = 0
                If Not IsNothing(firmFields) AndAlso firmFields.Count() > 0 Then FirmPosition = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(firmFields.First()) + 1)

                ' The activity arrays get one second-dimension slot per matching caption; all
                ' other arrays keep a single column.
                ReDim ActionActivityName(ActionCounter - 1, activityNameCount - 1)
                ReDim ActionFirm(ActionCounter - 1, 0)
                ReDim ActionActivityNumber(ActionCounter - 1, activityNumberCount - 1)
                ReDim ActionQuantity(ActionCounter - 1, 0)
                ReDim TempActivityNumberColumn(ActionCounter - 1, 0)
                ReDim TempActivityNameColumn(ActionCounter - 1, 0)
553:
                ' PeriodsUpperBound 17 gives 18 periods: the O.B. entry, twelve months, four
                ' quarters and the year, indexed the same way in PeriodTitles and PeriodCodes.
                PeriodsUpperBound = 17
554:
                ReDim PeriodCodes(PeriodsUpperBound)
555:
                ReDim PeriodTitles(PeriodsUpperBound)
556:
                ReDim TbE(2)

                ' PeriodTitles become the header captions of the output period columns; each title
                ' heads both the quantity and the money column of its period.
                PeriodTitles(0) = ModGeneral.TXTA("O.B.")
                PeriodTitles(1) = ModGeneral.TXTA("January")
                PeriodTitles(2) = ModGeneral.TXTA("February")
                PeriodTitles(3) = ModGeneral.TXTA("March")
                PeriodTitles(4) = ModGeneral.TXTA("April")
                PeriodTitles(5) = ModGeneral.TXTA("May")
                PeriodTitles(6) = ModGeneral.TXTA("June")
                PeriodTitles(7) = ModGeneral.TXTA("July")
                PeriodTitles(8) = ModGeneral.TXTA("August")
                PeriodTitles(9) = ModGeneral.TXTA("September")
                PeriodTitles(10) = ModGeneral.TXTA("October")
                PeriodTitles(11) = ModGeneral.TXTA("November")
                PeriodTitles(12) = ModGeneral.TXTA("December")
                PeriodTitles(13) = ModGeneral.TXTA("1st Quarter")
                PeriodTitles(14) = ModGeneral.TXTA("2nd Quarter")
                PeriodTitles(15) = ModGeneral.TXTA("3rd Quarter")
                PeriodTitles(16) = ModGeneral.TXTA("4th Quarter")
                PeriodTitles(17) = ModGeneral.TXTA("Year")

                ' PeriodCodes are the strings a month margin value must equal to be accepted, and
                ' the values written to the criteria cell BA2, for the period at the same index.
                ' The validation compares strings, so "3" matches index 3 while "03" matches
                ' nothing.
                PeriodCodes(0) = "0"
                PeriodCodes(1) = "1"
                PeriodCodes(2) = "2"
                PeriodCodes(3) = "3"
                PeriodCodes(4) = "4"
                PeriodCodes(5) = "5"
                PeriodCodes(6) = "6"
                PeriodCodes(7) = "7"
                PeriodCodes(8) = "8"
                PeriodCodes(9) = "9"
                PeriodCodes(10) = "10"
                PeriodCodes(11) = "11"
                PeriodCodes(12) = "12"
                PeriodCodes(13) = "13"
                PeriodCodes(14) = "46"
                PeriodCodes(15) = "79"
                PeriodCodes(16) = "1012"
                PeriodCodes(17) = "112"
141:
                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Reading values...[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                End If
142:
                ' Ns is the 1-based count of the cell being read; array row Ns - 1 receives its
                ' values.
                Ns = 0
150:
                For Each Marker In rangeIntersection
                    If Ns Mod 100 = 0 Then
143:
                        If ModGeneral.DBG5 Then
                            vm.UpdateOperationStatus("Done : " & Format(Ns / (PeriodsUpperBound * 100), "##%") & " (Reading values)[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                        End If
                    End If
144:
                    Ns = Ns + 1
                    ' IsNumeric accepts numbers and numeric text; anything else is painted with
                    ' ColorIndex 3 and recorded, leaving the quantity slot empty.
                    If IsNumeric(Marker.Value) Then
145:
                        ActionQuantity(Ns - 1, 0) = CDbl(Marker.Value)
                    Else
148:
                        With Marker.Interior
                            .ColorIndex = 3
                            .Pattern = XlPattern.xlPatternSolid
                            ' Each address is stored once even when several checks paint the same
                            ' cell.
                            If Not MistakesColorPaint.Contains(Marker.Address) Then
                                MistakesColorPaint.Add(Marker.Address)
                            End If
                        End With
                        FoundWrongData = True
                        invalidValueCells = invalidValueCells + 1
                    End If

                    If YearPosition > 0 Then
                        ' The year is read from header row YearPosition in the cell's column and
                        ' from margin column YearPosition in the cell's row. Example: YearPosition
                        ' 1 and a data cell at E8 read E1 and A8.
                        cellRightVal = CStr(Marker.EntireColumn.Resize(1, 1).Offset(YearPosition - 1, 0).Value)
                        cellBottomVal = CStr(Marker.EntireRow.Resize(1, 1).Offset(0, YearPosition - 1).Value)

                        ' The cell is painted only when neither place holds a number; painting
                        ' alone is enough to make the run end with 8888.
                        If (String.IsNullOrEmpty(cellRightVal) OrElse Not IsNumeric(cellRightVal)) AndAlso
                           (String.IsNullOrEmpty(cellBottomVal) OrElse Not IsNumeric(cellBottomVal)) Then
                            With Marker.Interior
                                .ColorIndex = 3
                                .Pattern = XlPattern.xlPatternSolid
                                If Not MistakesColorPaint.Contains(Marker.Address) Then
                                    MistakesColorPaint.Add(Marker.Address)
                                End If
                            End With
                        End If

                        ' The column header wins when it is numeric; otherwise the row margin
                        ' value is stored as it is, even when empty or not numeric.
                        If Not String.IsNullOrEmpty(cellRightVal) AndAlso IsNumeric(cellRightVal) Then
                            ActionYear(Ns - 1, 0) = cellRightVal
                        Else
                            ActionYear(Ns - 1, 0) = cellBottomVal
                        End If
                    End If

                    If MonthPosition > 0 Then
15:
                        ' The column header is used when non-empty, else the row margin cell, so a
                        ' header value always overrides the row margin.
                        If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(MonthPosition - 1, 0).Value)) Then
                            ActionDateMargin(Ns - 1, 0) = CStr(Marker.EntireColumn.Resize(1, 1).Offset(MonthPosition - 1, 0).Value)
                        Else
16:
                            ActionDateMargin(Ns - 1, 0) = CStr(Marker.EntireRow.Resize(1, 1).Offset(0, MonthPosition - 1).Value)
                        End If

                        once_found = False
                        ' A month value is valid when it parses as a date or is numeric text equal
                        ' to one of the PeriodCodes strings. Example: "5" equals the code at the
                        ' May index; "5.0" is numeric but equals no code, so it is invalid.
                        If IsDate(ActionDateMargin(Ns - 1, 0)) Then
                            once_found = True
                        Else
                            If IsNumeric(ActionDateMargin(Ns - 1, 0)) Then
                                For i = 0 To UBound(PeriodCodes, 1)
                                    If PeriodCodes(i) = ActionDateMargin(Ns - 1, 0) Then
                                        once_found = True
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                        If Not once_found Then
161:
                            ' Invalid month: counted, the margin cell it came from is selected,
                            ' and the data cell is painted and recorded.
                            invalidMonthCells = invalidMonthCells + 1
                            If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(MonthPosition - 1, 0).Value)) Then
                                Marker.EntireColumn.Resize(1, 1).Offset(MonthPosition - 1, 0).Select()
                            Else
                                Marker.EntireRow.Resize(1, 1).Offset(0, MonthPosition - 1).Select()
                            End If
                            With Marker.Interior
                                .ColorIndex = 3
                                .Pattern = XlPattern.xlPatternSolid
                                If Not MistakesColorPaint.Contains(Marker.Address) Then
                                    MistakesColorPaint.Add(Marker.Address)
                                End If
                            End With
                            FoundWrongData = True
                        End If
                    End If
163:
                    If MonetaryValuePosition > 0 Then
                        ' The flag comes from the header cell when non-empty, else from the row
                        ' margin cell.
                        If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(MonetaryValuePosition - 1, 0).Value)) Then
                            ActionMonetaryValue(Ns - 1, 0) = CStr(Marker.EntireColumn.Resize(1, 1).Offset(MonetaryValuePosition - 1, 0).Value)
                        Else
                            ActionMonetaryValue(Ns - 1, 0) = CStr(Marker.EntireRow.Resize(1, 1).Offset(0, MonetaryValuePosition - 1).Value)
                        End If
                    End If
164:
                    ' An empty flag passes; a non-empty one must equal one of the translated M, Y,
                    ' Th or Yth texts, compared without case, or the data cell is marked invalid.
                    ' When MonetaryValuePosition is 0 the slot stays empty, so this check cannot
                    ' fail.
                    If Len(ActionMonetaryValue(Ns - 1, 0)) > 0 AndAlso
                       StrComp(CStr(ActionMonetaryValue(Ns - 1, 0)), ModGeneral.TXTA("M"), CompareMethod.Text) <> 0 AndAlso
                       StrComp(CStr(ActionMonetaryValue(Ns - 1, 0)), ModGeneral.TXTA("Y"), CompareMethod.Text) <> 0 AndAlso
                       StrComp(CStr(ActionMonetaryValue(Ns - 1, 0)), ModGeneral.TXTA("Th"), CompareMethod.Text) <> 0 AndAlso
                       StrComp(CStr(ActionMonetaryValue(Ns - 1, 0)), ModGeneral.TXTA("Yth"), CompareMethod.Text) <> 0 Then
                        FoundWrongData = True
165:
                        invalidMonetaryFlagCells = invalidMonetaryFlagCells + 1
                        If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(MonetaryValuePosition - 1, 0).Value)) Then
                            Marker.EntireColumn.Resize(1, 1).Offset(MonetaryValuePosition - 1, 0).Select()
                        Else
                            Marker.EntireRow.Resize(1, 1).Offset(0, MonetaryValuePosition - 1).Select()
                        End If
                        With Marker.Interior
                            .ColorIndex = 3
                            .Pattern = XlPattern.xlPatternSolid
                            If Not MistakesColorPaint.Contains(Marker.Address) Then
                                MistakesColorPaint.Add(Marker.Address)
                            End If
                        End With
                    End If
167:
                    If AccountNumberPosition > 0 Then
                        If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(AccountNumberPosition - 1, 0).Value)) Then
                            ' Stores the raw Value rather than CStr, so a numeric account number
                            ' keeps its type until it is written to the text-formatted output
                            ' column.
                            ActionAccountNumber(Ns - 1, 0) = Marker.EntireColumn.Resize(1, 1).Offset(AccountNumberPosition - 1, 0).Value
                        Else
19:
                            ActionAccountNumber(Ns - 1, 0) = Marker.EntireRow.Resize(1, 1).Offset(0, AccountNumberPosition - 1).Value
                        End If
191:
                        ' Only an empty account number is rejected; any non-empty value is
                        ' accepted.
                        If Len(ActionAccountNumber(Ns - 1, 0)) > 0 Then
                        Else
192:
                            FoundWrongData = True
                            invalidAccountNumberCells = invalidAccountNumberCells + 1
193:
                            If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(AccountNumberPosition - 1, 0).Value)) Then
194:
                                Marker.EntireColumn.Resize(1, 1).Offset(AccountNumberPosition - 1, 0).Select()
                            Else
195:
                                Marker.EntireRow.Resize(1, 1).Offset(0, AccountNumberPosition - 1).Select()
                            End If
                            With Marker.Interior
196:
                                .ColorIndex = 3
197:
                                .Pattern = XlPattern.xlPatternSolid
                                If Not MistakesColorPaint.Contains(Marker.Address) Then
                                    MistakesColorPaint.Add(Marker.Address)
                                End If
                            End With
                        End If
                    End If
198:
                    ' The account name is copied without any check.
                    If AccountNamePosition > 0 Then
199:
                        If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(AccountNamePosition - 1, 0).Value)) Then
200:
                            ActionAccountName(Ns - 1, 0) = Marker.EntireColumn.Resize(1, 1).Offset(AccountNamePosition - 1, 0).Value
                        Else
201:
                            ActionAccountName(Ns - 1, 0) = Marker.EntireRow.Resize(1, 1).Offset(0, AccountNamePosition - 1).Value
                        End If
                    End If
202:
                    If FirmPosition > 0 Then
                        If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(FirmPosition - 1, 0).Value)) Then
203:
                            ActionFirm(Ns - 1, 0) = CStr(Marker.EntireColumn.Resize(1, 1).Offset(FirmPosition - 1, 0).Value)
                        Else
204:
                            ActionFirm(Ns - 1, 0) = CStr(Marker.EntireRow.Resize(1, 1).Offset(0, FirmPosition - 1).Value)
                        End If

                        ' An empty firm value marks the cell invalid, the same way as an empty
                        ' account number.
                        If Len(ActionFirm(Ns - 1, 0)) > 0 Then
                        Else
205:
                            FoundWrongData = True
206:
                            invalidFirmCells = invalidFirmCells + 1
                            If Not String.IsNullOrEmpty(CStr(Marker.EntireColumn.Resize(1, 1).Offset(FirmPosition - 1, 0).Value)) Then
207:
                                Marker.EntireColumn.Resize(1, 1).Offset(FirmPosition - 1, 0).Select()
                            Else
                                Marker.EntireRow.Resize(1, 1).Offset(0, FirmPosition - 1).Select()
                            End If
                            With Marker.Interior
                                .ColorIndex = 3
                                .Pattern = XlPattern.xlPatternSolid
                                If Not MistakesColorPaint.Contains(Marker.Address) Then
                                    MistakesColorPaint.Add(Marker.Address)
                                End If
                            End With
                        End If
                    End If

                    ' Activity numbers are read per matching caption, each from its own header row
                    ' or margin column. The activity-name block below sits inside this branch, so
                    ' names are read only when at least one activity-number caption exists.
                    If activityNumberCount > 0 Then
209:
                        For i = 0 To activityNumberCount - 1
                            activityColumn = vm.TargetMarginFields.IndexOf(activityNumberFields(i)) + 1
210:
                            If CStr(Marker.EntireColumn.Resize(1, 1).Offset(activityColumn - 1, 0).Value) <> "" Then
211:
                                ActionActivityNumber(Ns - 1, i) = CStr(Marker.EntireColumn.Resize(1, 1).Offset(activityColumn - 1, 0).Value)
                            Else
21:
                                ActionActivityNumber(Ns - 1, i) = CStr(Marker.EntireRow.Resize(1, 1).Offset(0, activityColumn - 1).Value)
                            End If
                            ' An empty activity number marks the cell invalid and selects the
                            ' margin cell it was read from.
                            If Len(ActionActivityNumber(Ns - 1, i)) > 0 Then
                            Else
                                FoundWrongData = True
                                If CStr(Marker.EntireColumn.Resize(1, 1).Offset(activityColumn - 1, 0).Value) <> "" Then
                                    Marker.EntireColumn.Resize(1, 1).Offset(activityColumn - 1, 0).Select()
                                Else
                                    Marker.EntireRow.Resize(1, 1).Offset(0, activityColumn - 1).Select()
                                End If
                                invalidActivityNumberCells = invalidActivityNumberCells + 1
                                With Marker.Interior
                                    .ColorIndex = 3
                                    .Pattern = XlPattern.xlPatternSolid
                                    If Not MistakesColorPaint.Contains(Marker.Address) Then
                                        MistakesColorPaint.Add(Marker.Address)
                                    End If
                                End With
                            End If
                        Next

                        If activityNameCount > 0 Then
                            For i = 0 To activityNameCount - 1
                                activityNameColumn = vm.TargetMarginFields.IndexOf(activityNameFields(i)) + 1
                                ' Activity names are copied without validation.
                                If CStr(Marker.EntireColumn.Resize(1, 1).Offset(activityNameColumn - 1, 0).Value) <> "" Then
222:
                                    ActionActivityName(Ns - 1, i) = CStr(Marker.EntireColumn.Resize(1, 1).Offset(activityNameColumn - 1, 0).Value)
                                Else
                                    ActionActivityName(Ns - 1, i) = CStr(Marker.EntireRow.Resize(1, 1).Offset(0, activityNameColumn - 1).Value)
                                End If
                            Next
                        End If
                    End If
                Next

                ' Any painted cell stops the run here with 8888, before the target workbook is
                ' touched; the message lists every recorded address, and outside script mode the
                ' window scrolls to the first one. Marker still refers to the last enumerated
                ' cell, which supplies the sheet name.
                If MistakesColorPaint.Count > 0 Then
                    vm.UpdateOperationStatus(" wrong data in " & Marker.Worksheet.Name & " ! " & vbCrLf & String.Join(vbCrLf, MistakesColorPaint), True, Nothing)
                    If Not vm.IsScriptMode Then
                        Try
                            Dim uface As Microsoft.Office.Interop.Excel.Window = sourceWorkbook.Application.ActiveWindow
                            uface.ScrollColumn = sourceWorkbook.Application.Range(MistakesColorPaint(0)).Column
                            uface.ScrollRow = sourceWorkbook.Application.Range(MistakesColorPaint(0)).Row
                            uface = Nothing
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                    End If
                    Return 8888
                End If

                If Not IsNothing(Marker) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(Marker)
                End If
                Marker = Nothing

                ' Builds a report with one line per non-zero invalid-cell count, logs it followed
                ' by a line of 60 dashes, shows it, releases the scan results and returns 9999.
                If FoundWrongData = True Then
                    SaveThisFile = .ActiveWorkbook.Name & vbCrLf
                    SaveThisFile = SaveThisFile & ModLang.TXT("Page Name", Nothing) & " : " & sourceWorksheet.Name & vbCrLf
                    SaveThisFile = SaveThisFile & ModLang.TXT("Invalid data found", Nothing) & " : " & vbCrLf
                    If invalidValueCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("MoneyF", Nothing) & " : " & CStr(invalidValueCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    If invalidMonetaryFlagCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("MoneyF", Nothing) & " : " & CStr(invalidMonetaryFlagCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    If invalidQuantityCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("Quantity", Nothing) & " : " & CStr(invalidQuantityCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    If invalidMonthCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("Month", Nothing) & " : " & CStr(invalidMonthCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    If invalidAccountNumberCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("Account Number", Nothing) & " : " & CStr(invalidAccountNumberCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    If invalidActivityNumberCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("Activity Number", Nothing) & " : " & CStr(invalidActivityNumberCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    If invalidFirmCells > 0 Then
                        SaveThisFile = SaveThisFile & ModLang.TXT("Firma", Nothing) & " : " & CStr(invalidFirmCells) & " : " & ModLang.TXT("Cells", Nothing) & vbCrLf
                    End If
                    SaveThisFile = SaveThisFile & ModLang.TXT("Invalid cells were marked red", Nothing)

                    Msg.MsgLogBox.LogWrite(SaveThisFile)
                    Msg.MsgLogBox.LogWrite(StrDup(60, "-"))
                    vm.UpdateOperationStatus(SaveThisFile, True, Nothing)

                    If Not IsNothing(consts) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(consts)
                    End If
                    If Not IsNothing(formuls) Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(formuls)
                    End If
                    consts = Nothing
                    formuls = Nothing
                    Return 9999
                End If
25:
                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Writing values...[" & vm.SelectedPlanSettings.FlatOutputPath & "-" & vm.SelectedPlanSettings.PageName & "]", False, XLApp)
                End If

                ' The target workbook comes from the selected plan's FlatOutputPath; vm.Tmp(1)
                ' names the sheet that is replaced inside it.
                targetExcelDocument = ModXLApp.GetExcelWorkbook(vm, vm.SelectedPlanSettings.FlatOutputPath, False)

                Try
251:
                    ' An existing sheet with the target name is deleted first; when none exists
                    ' the exception is only logged, so a first run and a rerun both end with one
                    ' new sheet of that name.
                    targetExcelDocument.Sheets(vm.Tmp(1)).Delete()
                Catch ex As Exception
                    Debug.Print(ex.Message)
                    Msg.MsgLogBox.LogWrite(targetExcelDocument.Name & " - no such sheet: " & vm.Tmp(1) & ", ModMakeDB line 1392")
                End Try
26:
                targetExcelWorksheet = targetExcelDocument.Worksheets.Add()
27:
                targetExcelWorksheet.Name = vm.Tmp(1)
28:
                .ActiveWindow.DisplayGridlines = False
29:
                .ActiveWindow.DisplayZeros = True
30:
                .ActiveWindow.DisplayHeadings = True
31:
                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Writing values...[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                End If

                ' Columns A through the column for position marginFieldCount get the text format
                ' before anything is written, so values written into them stay text instead of
                ' being converted to numbers.
                NumPosition = ModPublics.ReturnPosition(marginFieldCount)
3100:
                targetExcelWorksheet.Columns("A:" & NumPosition).NumberFormat = "@"
                targetExcelWorksheet.Range("a1").NumberFormat = "@"
3101:
                ' With ModGeneral.DBG1 set, a copy of the target workbook is saved to the LOG
                ' folder, named by a stage tag and the hour, minute and second; the later
                ' SaveCopyAs calls follow the same scheme.
                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(dirName & "\TmkReadSheetNew.31." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")

                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Writing values...[" & sourceFileName & "-" & sourceSheetName & "]", False, Nothing)
                End If

                ' LastRowIndex is ActionCounter - 1, so each output column is written from row 2
                ' to row 2 + LastRowIndex, one row per data cell, under a caption in row 1.
                LastRowIndex = UBound(ActionAccountNumber, 1)
                ' Column A is a helper column: A1 gets a placeholder here, A2 later holds the
                ' multiplier, and the whole column is deleted at the end.
                targetExcelWorksheet.Range("a1").Value = "TMP"

                For i = 0 To vm.TargetMarginFields.Count - 1
                    Try
                        ' Each field is written one column right of its margin position because
                        ' column A is the helper. Example: with Year at position 2, years go to
                        ' column C, which becomes column B once column A is deleted.
                        Select Case vm.TargetMarginFields(i).ToString
                            Case ModGeneral.TXTA("Year")
3102:
                                ColumnNumber = YearPosition + 1
                                ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
3103:
                                ' Assigning a two-dimensional array to a multi-cell range's
                                ' Formula writes element (r, 0) into row r of that range.
                                targetExcelWorksheet.Range(ColumnLetter & 2, targetExcelWorksheet.Range(ColumnLetter & 2).Offset(LastRowIndex, 0)).Formula = ActionYear
                                targetExcelWorksheet.Range(ColumnLetter & 1).Value = ModGeneral.TXTA("Year")

                            Case ModGeneral.TXTA("Month")
3104:
                                ColumnNumber = MonthPosition + 1
                                ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
                                ' The month field's own column is left blank here; the period
                                ' codes go into the Per helper column instead.
                                targetExcelWorksheet.Range(ColumnLetter & "2", targetExcelWorksheet.Range(ColumnLetter & "2").Offset(LastRowIndex, 0)).Formula = ""
                                targetExcelWorksheet.Range(ColumnLetter & "1").Value = ModGeneral.TXTA("Month")

                            Case ModGeneral.TXTA("Firma")
                                ColumnNumber = FirmPosition + 1
3105:
                                ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
                                targetExcelWorksheet.Range(ColumnLetter & "2", targetExcelWorksheet.Range(ColumnLetter & "2").Offset(LastRowIndex, 0)).Formula = ActionFirm
                                targetExcelWorksheet.Range(ColumnLetter & "1").Value = ModGeneral.TXTA("Firma")

                            Case ModGeneral.TXTA("Account Number")
3106:
                                ColumnNumber = AccountNumberPosition + 1
                                ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
                                targetExcelWorksheet.Range(ColumnLetter & "2", targetExcelWorksheet.Range(ColumnLetter & "2").Offset(LastRowIndex, 0)).Formula = ActionAccountNumber
                                targetExcelWorksheet.Range(ColumnLetter & "1").Value = ModGeneral.TXTA("Account Number")

                            Case ModGeneral.TXTA("Account Name")
3107:
                                ColumnNumber = AccountNamePosition + 1
                                ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
                                targetExcelWorksheet.Range(ColumnLetter & "2", targetExcelWorksheet.Range(ColumnLetter & "2").Offset(LastRowIndex, 0)).Formula = ActionAccountName
                                targetExcelWorksheet.Range(ColumnLetter & "1").Value = ModGeneral.TXTA("Account Name")

                            Case Else
                                ' Each caption containing the activity-number text triggers a pass
                                ' over all activity-number captions, copying column k of
                                ' ActionActivityNumber into the one-column
                                ' TempActivityNumberColumn and writing it at that caption's
                                ' position + 1; repeated passes write the same data to the same
                                ' columns.
                                If InStr(1, vm.TargetMarginFields(i).ToString, ModGeneral.TXTA("Activity Number"), CompareMethod.Text) > 0 AndAlso Not IsNothing(activityNumberFields) AndAlso activityNumberFields.Count > 0 Then
                                    For k = 0 To activityNumberFields.Count - 1
3108:
                                        For j = 0 To UBound(ActionActivityNumber, 1)
                                            TempActivityNumberColumn(j, 0) = ActionActivityNumber(j, k)
                                        Next
                                        ColumnNumber = vm.TargetMarginFields.IndexOf(activityNumberFields(k)) + 2
                                        ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
3109:
                                        targetExcelWorksheet.Range(ColumnLetter & "2", targetExcelWorksheet.Range(ColumnLetter & "2").Offset(LastRowIndex, 0)).Formula = TempActivityNumberColumn
                                        targetExcelWorksheet.Range(ColumnLetter & "1").Value = activityNumberFields(k).ToString
                                    Next
                                End If

                                If InStr(1, vm.TargetMarginFields(i).ToString, ModGeneral.TXTA("Activity Name"), CompareMethod.Text) > 0 AndAlso Not IsNothing(activityNameFields) AndAlso activityNameFields.Count > 0 Then
                                    For k = 0 To activityNameFields.Count - 1
                                        For j = 0 To UBound(ActionActivityName, 1)
3110:
                                            TempActivityNameColumn(j, 0) = ActionActivityName(j, k)
                                        Next
                                        ' Same column layout as the activity numbers: margin
                                        ' position + 1, shifted right by the helper column A.
                                        ColumnNumber = vm.TargetMarginFields.IndexOf(activityNameFields(k)) + 2
                                        ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
                                        targetExcelWorksheet.Range(ColumnLetter & "2", targetExcelWorksheet.Range(ColumnLetter & "2").Offset(LastRowIndex, 0)).Formula = TempActivityNameColumn
3111:
                                        targetExcelWorksheet.Range(ColumnLetter & "1").Value = activityNameFields(k).ToString
                                    Next
                                End If
                        End Select
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                        Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Next

                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(dirName & "\TmkReadSheetNew.3111." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")

                ' From here marginFieldCount means the output column of the last field the loop
                ' wrote, and the helper columns follow it: Num, Per, Mon, then the period columns.
                ' Example: last field in column E gives Num F, Per G, Mon H and periods from I.
                marginFieldCount = ColumnNumber
3112:
                NumPosition = ModPublics.ReturnPosition(marginFieldCount + 1)
3113:
                PerPosition = ModPublics.ReturnPosition(marginFieldCount + 2)
3114:
                MonPosition = ModPublics.ReturnPosition(marginFieldCount + 3)
3115:
                PeriodStartPosition = ModPublics.ReturnPosition(marginFieldCount + 4)
3116:
                ' Num receives the numeric data values in output row order.
                targetExcelWorksheet.Range(NumPosition & "2", targetExcelWorksheet.Range(NumPosition & "2").Offset(LastRowIndex, 0)).Formula = ActionQuantity

                ' Date-valued month entries are split: the month number replaces the date, and the
                ' year goes into ActionYear when a Year field exists. A date in March thus becomes
                ' the month number 3.
                For i = 0 To UBound(ActionDateMargin, 1)
                    If IsDate(ActionDateMargin(i, 0)) Then
                        If YearPosition > 0 Then
                            ActionYear(i, 0) = CDate(ActionDateMargin(i, 0)).Year
3117:
                            FoundYear = True
                        End If
                        ActionDateMargin(i, 0) = CDate(ActionDateMargin(i, 0)).Month
                    End If
                Next

                ' The year column is rewritten only when at least one date supplied a year, so
                ' years taken from dates replace the values written earlier.
                If FoundYear Then
                    ColumnNumber = YearPosition + 1
                    ColumnLetter = ModPublics.ReturnPosition(ColumnNumber)
3118:
                    targetExcelWorksheet.Range(ColumnLetter & 2, targetExcelWorksheet.Range(ColumnLetter & 2).Offset(LastRowIndex, 0)).Formula = ActionYear
3119:
                    targetExcelWorksheet.Range(ColumnLetter & 1).Value = ModGeneral.TXTA("Year")
                End If
3120:
                ' Per receives the period code or month number of each row; the advanced filter
                ' later matches it against BA2.
                targetExcelWorksheet.Range(PerPosition & "2", targetExcelWorksheet.Range(PerPosition & "2").Offset(LastRowIndex, 0)).Formula = ActionDateMargin

                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(dirName & "\TmkReadSheetNew.3118." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")

                ' Empty flags become "X", which equals none of the four flags filtered for later,
                ' so those rows reach no period column.
                For i = 0 To UBound(ActionMonetaryValue, 1)
                    If Len(ActionMonetaryValue(i, 0)) = 0 Then
3130:
                        ActionMonetaryValue(i, 0) = "X"
                    End If
                Next
3140:
                ' Mon receives the flag of each row; the filter matches it against BB2 and the
                ' sort orders the table by it.
                targetExcelWorksheet.Range(MonPosition & "2", targetExcelWorksheet.Range(MonPosition & "2").Offset(LastRowIndex, 0)).Formula = ActionMonetaryValue

                ' Number in Month
                targetExcelWorksheet.Range(NumPosition & "1").NumberFormat = "@"
                ' These three captions are what the criteria block copies from the Per and Mon
                ' columns, so the criteria headers match the table headers.
                targetExcelWorksheet.Range(NumPosition & "1").Value = "Num"
                ' Percentage in Month
                targetExcelWorksheet.Range(PerPosition & "1").Value = "Per"
                ' Month
                targetExcelWorksheet.Range(MonPosition & "1").Value = "Mon"
                targetExcelWorksheet.Columns(PerPosition).NumberFormat = "@"
                targetExcelWorksheet.Columns(MonPosition).NumberFormat = "@"

                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(dirName & "\TmkReadSheetNew.3120." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")

                ActionDateMargin = Nothing
                ActionAccountNumber = Nothing
                ActionFirm = Nothing
                ActionActivityNumber = Nothing
                ActionQuantity = Nothing
                TempActivityNumberColumn = Nothing
                ActionActivityName = Nothing
                TempActivityNameColumn = Nothing

                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Analising data[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                End If
47:
                targetExcelDocument.Activate()

                ' Activates the new sheet by name so the selection-based steps below work on it.
                For Each currentWorksheet In targetExcelDocument.Worksheets
4702:
                    Try
                        If currentWorksheet.Name = targetExcelWorksheet.Name Then
4703:
                            ' With ModGeneral.DBG1 set, a snapshot is saved once the target sheet
                            ' is active.
                            currentWorksheet.Activate()
                            testFile = System.IO.Path.Combine(dirName, "TmkReadSheetNew.4703.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                            If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(testFile)
                            Exit For
                        End If
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                Next

                Try
4704:
4705:
48:
                    ' field names row
                    selectionRange = targetExcelWorksheet.Range("A1:DD1")
49:
                    ' Formats the fixed span A1:DD1 bold with font colour index 6 on interior
                    ' colour index 5, however many columns were written.
                    With selectionRange
                        .Font.Bold = True
                        .Font.ColorIndex = 6
                        .Interior.ColorIndex = 5
                    End With
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try
51:
                ' Selects the current region around Mon2 and hands it to
                ' ModRanges.Select_range_rows; the selection left after that call is what the sort
                ' below orders.
                targetExcelWorksheet.Range(MonPosition & "2").CurrentRegion.Select()
                ModRanges.Select_range_rows(vm)

                ' This status is shown regardless of ModGeneral.DBG5.
                vm.UpdateOperationStatus("Sorting data[" & .ActiveWorkbook.FullName & "-" & targetExcelWorksheet.Name & "]", False, XLApp)
52:
5202:
                Msg.MsgLogBox.LogWrite("Sort data[" & .ActiveWorkbook.FullName & "-" & targetExcelWorksheet.Name & "]")
                Msg.MsgLogBox.LogWrite("Range;" & targetExcelWorksheet.Range(MonPosition & "2").Address(, , XlReferenceStyle.xlA1, True))

                targetExcelDocument.Activate()
                targetExcelWorksheet.Activate()

                testFile = System.IO.Path.Combine(dirName, "TmkReadSheetNew.5202.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(testFile)

                ' Sorts the selection by the Mon column in ascending order, letting Excel guess
                ' whether the first row is a header.
                .Selection.Sort(Key1:=targetExcelWorksheet.Range(MonPosition & "2"), Order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlGuess, OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
5203:
                testFile = System.IO.Path.Combine(dirName, "TmkReadSheetNew.5203.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(testFile)

                targetExcelDocument.Activate()
                targetExcelWorksheet.Activate()
5204:
                ' Selects the Per region the same way; the address is only logged.
                targetExcelWorksheet.Range(PerPosition & "2").CurrentRegion.Select()
                ModRanges.Select_range_rows(vm)
5205:
                Msg.MsgLogBox.LogWrite("Range;" & targetExcelWorksheet.Range(PerPosition & "2").Address(, , XlReferenceStyle.xlA1, True))
5206:
                PeriodsUpperBound = 17

                testFile = System.IO.Path.Combine(dirName, "TmkReadSheetNew.5206.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(testFile)
5207:
                Msg.MsgLogBox.LogWrite("Finished sort;" & targetExcelWorksheet.Range(PerPosition & "2").Address(, , XlReferenceStyle.xlA1, True))

                targetExcelDocument.Activate()
                targetExcelWorksheet.Activate()

                targetExcelWorksheet.Range(NumPosition & "1").Select()
53:
                ModRanges.Select_range_rows(vm)
                selectionRange = .Selection
                ' The Num values get a format whose empty third section shows zeros as blank and
                ' whose second shows negatives red in parentheses.
                selectionRange.NumberFormat = "#,##0.00_);[Red](#,##0.00);;"
64:
                ' A2 holds the multiplier 1000 that a values-only PasteSpecial with
                ' xlPasteSpecialOperationMultiply applies to Yth and Th values after they are
                ' copied. Example: 2.5 flagged Th lands as 2500 in the money column.
                targetExcelWorksheet.Range("a2").Value = 1000

                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Copy[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                End If
65:
                ' Copies the Per and Mon captions to BA1:BB1, forming the advanced filter criteria
                ' block BA1:BB2; row 2 is filled per period and flag in the loop, and the block is
                ' text formatted.
                targetExcelWorksheet.Range(PerPosition & "1:" & MonPosition & 1).Copy(targetExcelWorksheet.Range("BA1"))
                criteriaRange = targetExcelWorksheet.Range("ba1:bb2")
                criteriaRange.NumberFormat = "@"

                testFile = System.IO.Path.Combine(dirName, "TmkReadSheetNew.65.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                If ModGeneral.DBG1 Then targetExcelDocument.SaveCopyAs(testFile)

                ' The selection made here is the input ModTmk.SelFormArr reads next.
                targetExcelWorksheet.Range(PerPosition & "2").Select()
                ModRanges.Select_range_rows(vm)

                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Copy Array[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                End If

                ' ModTmk.SelFormArr turns the current selection, the Per column, into an array
                ' read with 1-based (row, 1) indexes; it is searched per period so filters are
                ' skipped for codes that never occur.
                TargetRangeSearchArray = ModTmk.SelFormArr(vm)
67:
                ' Same for the Mon column, whose array is searched for each flag.
                targetExcelWorksheet.Range(MonPosition & "2").Select()
                ModRanges.Select_range_rows(vm)

                If ModGeneral.DBG5 Then
                    vm.UpdateOperationStatus("Selecting Array[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                End If
                ' Mon values, searched once per flag and period.
                CopyingTargetArray = ModTmk.SelFormArr(vm)

                Try
68:
                    ' The filter list is the current region around A1: the whole written table
                    ' including its caption row.
                    rangeIntersection = targetExcelWorksheet.Range("a1").CurrentRegion
                    rangeIntersection.Select()
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                ' For each of the 18 periods: write the quantity title, filter by code with flags
                ' Y and Yth into the quantity column, then write the money title and filter with M
                ' and Th into the money column. Period i's quantity column sits 2i + 3 right of
                ' Num and its money column 2i + 4; with Num in F, period 1 uses K and L.
                For PeriodIndex = 0 To PeriodsUpperBound
                    Try
                        If PeriodIndex Mod 100 = 0 Then
69:
                            If ModGeneral.DBG5 Then
                                vm.UpdateOperationStatus("Done : " & Format((PeriodIndex * 3 + 0) / ((PeriodsUpperBound + 1) * 3), "##%") & " (organising values) " & PeriodTitles(PeriodIndex) & " " & "Quantity" & "[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                            End If
                        End If
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    Try
                        ' The quantity title goes to PeriodStartPosition shifted 2i, which is the
                        ' same column as Num shifted 2i + 3.
                        targetExcelWorksheet.Range(PeriodStartPosition & "1").Offset(0, PeriodIndex * 2 + 0).Value = PeriodTitles(PeriodIndex)
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    Try
                        ' NoteText attaches a note reading Quantity to the title cell, marking the
                        ' quantity column of the pair.
                        targetExcelWorksheet.Range(PeriodStartPosition & "1").Offset(0, PeriodIndex * 2 + 0).NoteText(ModGeneral.TXTA("Quantity"), 1)
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    Try
                        targetExcelWorksheet.Range(MonPosition & "2").Select()
                        ' FoundPeriod is reset for every period; it gates all four flag filters of
                        ' this period.
                        FoundPeriod = False
                        searchIndex = 1
                        FoundRowYT = CStr(PeriodCodes(PeriodIndex))
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    ' Linear search of the Per values for this period's code, compared as text
                    ' without case.
                    Do Until searchIndex > UBound(TargetRangeSearchArray, 1)
                        Try
                            If StrComp(FoundRowYT, CStr(TargetRangeSearchArray(searchIndex, 1)), CompareMethod.Text) = 0 Then
                                FoundPeriod = True
                                Exit Do
                            End If
                            searchIndex = searchIndex + 1
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    Loop

                    Try
                        ' Each flag search restarts from the first Mon value with FoundFlag
                        ' cleared.
                        searchIndex = 1
71:
                        FoundFlag = False
                        FoundRowYT = ModGeneral.TXTA("Y")
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    ' Searches the Mon values for the Y flag; a filter runs only when both the
                    ' code and the flag occur somewhere in their columns.
                    Do Until searchIndex > UBound(CopyingTargetArray, 1)
                        Try
                            If StrComp(FoundRowYT, CStr(CopyingTargetArray(searchIndex, 1)), CompareMethod.Text) = 0 Then
                                FoundFlag = True
                                Exit Do
                            End If
                            searchIndex = searchIndex + 1
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    Loop

                    If FoundPeriod AndAlso FoundFlag Then
                        Try
72:
                            ' Writing the code and the flag into BA2:BB2 makes the criteria select
                            ' rows whose Per and Mon match both.
                            targetExcelWorksheet.Range("ba2").Formula = PeriodCodes(PeriodIndex)
                            targetExcelWorksheet.Range("bb2").Formula = ModGeneral.TXTA("Y")
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try

                        Try
                            ' Filters the table in place, hiding rows that fail the criteria; the
                            ' criteria range is re-fetched from the target sheet by its address.
                            rangeIntersection.AdvancedFilter(Action:=XlFilterAction.xlFilterInPlace, criteriarange:=targetExcelWorksheet.Range(criteriaRange.Address), Unique:=False)
73:
                            targetExcelWorksheet.Range(NumPosition & "2").Select()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try

                        ModRanges.Select_range_rows(vm)

                        Try
                            selectionRange = .Selection
                            ' Only the visible Num cells are copied, through
                            ' ModRanges.CopyRangesNotContinuesly, which receives the multi-area
                            ' visible range and the same areas shifted right into the quantity
                            ' column.
                            If selectionRange.Height > 0 Then
                                selectionRange.SpecialCells(XlCellType.xlCellTypeVisible).Select()
                                selectionRange = .Selection
                                If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(dirName & "\TmkReadSheetNew.73a." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
                                ModRanges.CopyRangesNotContinuesly(selectionRange, selectionRange.Offset(0, PeriodIndex * 2 + 3))
                                If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(dirName & "\TmkReadSheetNew.73b." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
                            End If
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
74:
                        Try
                            testFile74 = System.IO.Path.Combine(dirName, "TmkReadSheetNew.74.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                            If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(testFile74)
                            ' The filter is cleared so all rows are visible before the next flag's
                            ' filter.
                            If targetExcelWorksheet.FilterMode Then targetExcelWorksheet.ShowAllData()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    End If

                    ' Second quantity flag: Yth rows land in the same quantity column as Y rows.
                    Try
                        searchIndex = 1
                        FoundFlag = False
                        FoundRowYT = ModGeneral.TXTA("Yth")
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    Do Until searchIndex > UBound(CopyingTargetArray, 1)
                        Try
                            If StrComp(FoundRowYT, CStr(CopyingTargetArray(searchIndex, 1)), CompareMethod.Text) = 0 Then
                                FoundFlag = True
                                Exit Do
                            End If
                            searchIndex = searchIndex + 1
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    Loop

                    ' Yth rows are copied to the quantity column, then the copied cells are
                    ' multiplied in place by the 1000 from A2 through a values-only PasteSpecial
                    ' that skips blanks.
                    If FoundPeriod AndAlso FoundFlag Then
                        Try
                            targetExcelWorksheet.Range("ba2").Formula = PeriodCodes(PeriodIndex)
                            targetExcelWorksheet.Range("bb2").Formula = ModGeneral.TXTA("Yth")
                            rangeIntersection.AdvancedFilter(Action:=XlFilterAction.xlFilterInPlace, criteriarange:=targetExcelWorksheet.Range(criteriaRange.Address), Unique:=False)
                            If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(dirName & "\TmkReadSheetNew.74b." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
                            targetExcelWorksheet.Range(NumPosition & "2").Select()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try

                        ModRanges.Select_range_rows(vm)

                        Try
                            selectionRange = .Selection
                            selectionRange.SpecialCells(XlCellType.xlCellTypeVisible).Select()
                            selectionRange = .Selection
                            ModRanges.CopyRangesNotContinuesly(selectionRange, selectionRange.Offset(0, PeriodIndex * 2 + 3))
                            targetExcelWorksheet.Range("a2").Copy()
                            ' The multiply targets exactly the cells just copied, so Y rows in the
                            ' same column are left as they were.
                            selectionRange.Offset(0, PeriodIndex * 2 + 3).PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationMultiply, True, False)
                            If targetExcelWorksheet.FilterMode Then targetExcelWorksheet.ShowAllData()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    End If

                    If PeriodIndex Mod 100 = 0 Then
                        If ModGeneral.DBG5 Then
                            vm.UpdateOperationStatus("Done : " & Format((PeriodIndex * 3 + 1) / ((PeriodsUpperBound + 1) * 3), "##%") & " (organising values) " & PeriodTitles(PeriodIndex) & " " & ModLang.TXT("$", Nothing) & "[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                        End If
                    End If

                    Try
75:
                        ' The money title goes one column right of the quantity title, with a "$"
                        ' note.
                        targetExcelWorksheet.Range(PeriodStartPosition & "1").Offset(0, PeriodIndex * 2 + 1).Value = PeriodTitles(PeriodIndex)
                        targetExcelWorksheet.Range(PeriodStartPosition & "1").Offset(0, PeriodIndex * 2 + 1).NoteText(ModGeneral.TXTA("$"), 1)
                        targetExcelWorksheet.Range(MonPosition & "2").Select()
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
76:
                    ' Money flags come next: M rows are copied as they are, Th rows are
                    ' multiplied.
                    Try
                        searchIndex = 1
                        FoundFlag = False
                        FoundRowYT = ModGeneral.TXTA("M")
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    Do Until searchIndex > UBound(CopyingTargetArray, 1)
                        Try
                            If StrComp(FoundRowYT, CStr(CopyingTargetArray(searchIndex, 1)), CompareMethod.Text) = 0 Then
                                FoundFlag = True
                                Exit Do
                            End If
                            searchIndex = searchIndex + 1
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    Loop

                    ' M rows are copied unchanged into the money column.
                    If FoundPeriod And FoundFlag Then
                        Try
77:
                            targetExcelWorksheet.Range("ba2").Formula = PeriodCodes(PeriodIndex)
                            targetExcelWorksheet.Range("bb2").Formula = ModGeneral.TXTA("M")
                            rangeIntersection.AdvancedFilter(Action:=XlFilterAction.xlFilterInPlace, criteriarange:= .Range(criteriaRange.Address), Unique:=False)
                            targetExcelWorksheet.Range(NumPosition & "2").Select()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try

                        ModRanges.Select_range_rows(vm)

                        testFileName = ""
                        Try
78:
                            selectionRange = .Selection
                            selectionRange.SpecialCells(XlCellType.xlCellTypeVisible).Select()
                            selectionRange = .Selection
                            ' targetCells is the money column, 2i + 4 right of Num.
                            targetCells = selectionRange.Offset(0, PeriodIndex * 2 + 4)
                            testFileName = System.IO.Path.Combine(dirName, "TmkReadSheetNew.78a.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                            If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(testFileName)
                            ModRanges.CopyRangesNotContinuesly(selectionRange, targetCells)
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        Finally
                            ' The Finally clears the filter even when the copy failed, so the next
                            ' filter starts from an unfiltered table.
                            If targetExcelWorksheet.FilterMode Then targetExcelWorksheet.ShowAllData()
                            testFileName = testFileName.Replace("78a", "78b")
                            If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(testFileName)
                        End Try
                    End If
79:
                    testFile79 = System.IO.Path.Combine(dirName, "TmkReadSheetNew.79.") & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx"
                    If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(testFile79)

                    If PeriodIndex Mod 100 = 0 Then
                        If ModGeneral.DBG5 Then
                            vm.UpdateOperationStatus("Done : " & Format((PeriodIndex * 3 + 2) / ((PeriodsUpperBound + 1) * 3), "##%") & " (organising values) " & PeriodTitles(PeriodIndex) & ModGeneral.TXTA("Th") & " " & ModGeneral.TXTA("$") & "[" & sourceFileName & "-" & sourceSheetName & "]", False, XLApp)
                        End If
                    End If

                    ' Last flag of the period: Th rows go to the money column.
                    Try
                        searchIndex = 1
791:
                        FoundFlag = False
                        FoundRowYT = ModGeneral.TXTA("Th")
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try

                    Do Until searchIndex > UBound(CopyingTargetArray, 1)
                        Try
                            If StrComp(FoundRowYT, CStr(CopyingTargetArray(searchIndex, 1)), CompareMethod.Text) = 0 Then
                                FoundFlag = True
                                Exit Do
                            End If
                            searchIndex = searchIndex + 1
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    Loop

                    ' Th rows are copied to the money column and then multiplied by 1000 like Yth.
                    If FoundPeriod And FoundFlag Then
                        Try
80:
                            targetExcelWorksheet.Range("ba2").Formula = PeriodCodes(PeriodIndex)
                            targetExcelWorksheet.Range("bb2").Formula = ModGeneral.TXTA("Th")
                            rangeIntersection.AdvancedFilter(Action:=XlFilterAction.xlFilterInPlace, criteriarange:=targetExcelWorksheet.Range(criteriaRange.Address), Unique:=False)
81:
                            targetExcelWorksheet.Range(NumPosition & "2").Select()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try

                        ModRanges.Select_range_rows(vm)

                        Try
                            selectionRange = Nothing
                            ' selectionRange is reset to Nothing first, so when SpecialCells fails
                            ' the multiply below is skipped.
                            selectionRange = .Selection.SpecialCells(XlCellType.xlCellTypeVisible)
                            selectionRange.Select()
                            ModRanges.CopyRangesNotContinuesly(selectionRange, selectionRange.Offset(0, PeriodIndex * 2 + 4))
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try

                        If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(dirName & "\" & "TmkReadSheetNew.81." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
82:
                        Try
                            targetExcelWorksheet.Range("a2").Copy()
                            ' Multiplies only when visible cells were taken; the clipboard holds
                            ' A2's 1000.
                            If Not IsNothing(selectionRange) Then selectionRange.Offset(0, PeriodIndex * 2 + 4).PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationMultiply, True, False)
83:
                            If targetExcelWorksheet.FilterMode Then targetExcelWorksheet.ShowAllData()
                        Catch ex As Exception
                            Msg.MsgLogBox.LogWrite(ex)
                            Debug.Print(ex.Message)
                        End Try
                    End If
                Next

                If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(dirName & "\TmkReadSheetNew.83." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")

                ' Clears the criteria block at BA1:BB2 so it does not remain in the output.
                criteriaRange.Clear()

                targetExcelDocument.Activate()
                targetExcelWorksheet.Activate()

                Try
84:
                    ' Removes the multiplier in A2 and the Num, Per and Mon helper columns;
                    ' .Columns resolves against the active sheet, which is the target sheet
                    ' activated just above.
                    targetExcelWorksheet.Range("a2:a3").Clear()
                    .Columns(NumPosition & ":" & MonPosition).Delete()
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                TargetRangeSearchArray = Nothing
                TempGroup = Nothing
                PeriodCodes = Nothing
                PeriodTitles = Nothing
                TbE = Nothing
                CopyingTargetArray = Nothing

                ' Deleting helper column A shifts every field back to its margin position, with
                ' the period pairs right after the fields.
                targetExcelWorksheet.Columns("a").Delete()
85:
                targetExcelWorksheet.Range("a1").Select()
            End With

            ' Success value; the Finally block below still runs before the method returns.
            TmkReadSheetNew = 0

            If Not IsNothing(consts) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(consts)
            End If
            If Not IsNothing(formuls) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(formuls)
            End If
            ' The criteria range reference is released here and set to Nothing, so the Finally
            ' block does not release it again.
            If Not IsNothing(criteriaRange) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(criteriaRange)
            End If
            consts = Nothing
            formuls = Nothing
            criteriaRange = Nothing

            targetExcelDocument.Activate()
            targetExcelWorksheet.Activate()

            If ModGeneral.DBG1 Then XLApp.ActiveWorkbook.SaveCopyAs(dirName & "\TmkReadSheetNew.85." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")

        Catch ex As Exception
            ' Any unhandled exception, including a Nothing range from the scans, ends with Fini, a
            ' message about a string found instead of a value, and 9999.
            Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
            ModGeneral.Fini(vm, False)
            vm.UpdateOperationStatus(ModLang.TXT("String found on location (instead of value) !!! ", Nothing) & vbCr & ModLang.TXT("Check headers...", Nothing), True, Nothing)
            Return 9999
        Finally
            ' Runs on every exit, early Returns included: restores UpdateLinks on the source
            ' workbook and releases the COM references this method still holds.
            If Not IsNothing(sourceWorksheet) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(sourceWorksheet)
            End If

            If Not IsNothing(sourceWorkbook) Then
                ' The saved UpdateLinks value is written back before the workbook reference is
                ' released.
                sourceWorkbook.UpdateLinks = OldValueOfLinksFromSourceWorkbook
                System.Runtime.InteropServices.Marshal.ReleaseComObject(sourceWorkbook)
            End If

            If Not IsNothing(consts) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(consts)
            End If

            If Not IsNothing(formuls) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(formuls)
            End If

            ' The target sheet and workbook references are released even when the run stopped
            ' before they were obtained, since each release is guarded by a Nothing check.
            If Not IsNothing(targetExcelWorksheet) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(targetExcelWorksheet)
            End If

            If Not IsNothing(targetExcelDocument) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(targetExcelDocument)
            End If

            If Not IsNothing(criteriaRange) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(criteriaRange)
            End If

            If Not IsNothing(selectionRange) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(selectionRange)
            End If

            If Not IsNothing(columnsRange) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(columnsRange)
            End If

            If Not IsNothing(rowsRange) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(rowsRange)
            End If

            If Not IsNothing(Marker) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(Marker)
            End If

            If Not IsNothing(rangeLine) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(rangeLine)
            End If

            If Not IsNothing(currentWorksheet) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(currentWorksheet)
            End If
        End Try

        ' Reached after the Finally when the Try block completes; the result is 0.
        Return 0
    End Function

End Module
