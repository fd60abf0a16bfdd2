' Collapses the sheet named by vm.SelectedPlanSettings.PageName in the flat workbook into one
' subtotal row per group of rows that share the same year, firm, account number, account name and
' activity number/name values. The key columns are found by matching entries of
' vm.TargetMarginFields. The sheet is sorted key by key, and a helper column flags where a row's
' keys differ from the next row's. At each such boundary a row is inserted whose cells, from
' colEnd up to the flag column, sum that group; only these rows survive, with their key values
' shifted beside them, and rows whose subtotals are all blank are deleted. Nearly every step works
' through Excel's active workbook, selection and active cell, so the order of Activate, Select and
' helper calls is part of the logic. The function returns 0 on success and 99999 on any exception.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix

Imports System.Runtime.InteropServices

Partial Public Module ModMakeDB

    ''' <summary>
    ''' Ho caricato il piano di armonizzazione da makeTmk ma va confrontato per il calcolo dei saldi 
    ''' con il DB Flat
    ''' Per poter eseguire SUMIF/SUMIFS occorre ordinare il DB flat per l'attributo in esame (totale/mese)
    ''' Ordinamento campi in esame:
    ''' ds_Activity sono i numeri di progetto (commessa)
    ''' ds_year 
    ''' ds_month 
    ''' Account Number 
    ''' account name
    ''' Firm
    ''' N.B. 
    ''' in tmk (tabella DDN) sono presenti i seguenti totali
    ''' ANNO totali ???/??/Value
    ''' mese: ???/??/Value
    ''' </summary>
    Friend Function TmkCompressDataNew(vm As ViewModel, ByVal tmkFileName As String, ByVal tmkSheetName As String) As Long
        Dim wb As Excel.Workbook = Nothing
        Dim ws As Excel.Worksheet = Nothing
        Dim wbP As Excel.Workbook = Nothing
        Dim wsP As Excel.Worksheet = Nothing
        Dim rs As Excel.Range = Nothing
        Dim rd As Excel.Range = Nothing
        Dim rdx As Excel.Range = Nothing
        Dim rStart As Excel.Range = Nothing
        Dim ra As Excel.Range = Nothing
        Dim rEnd As Excel.Range = Nothing
        Dim numberOfColumns As Integer
        ' All Excel work runs in the instance held by the view model; xlApp is only an alias for
        ' it and is cleared before returning, while xlBase stays usable for the debug snapshots.
        Dim xlBase As Excel.Application = vm.XLApp
        Dim xlApp As Excel.Application
        Dim DirWork As String
        Dim numberOfColumns2 As Integer
        Dim MathString As String
        Dim LastColumn2 As Object
        Dim cond As Object
        Dim i As Integer

        Try
            ' Folder that receives the DBG4 snapshot copies saved after most steps, each named
            ' with its step label and the hour, minute and second.
            DirWork = IO.Path.Combine(Registration.WorkPath, "LOG")

            ' Activity Number and Activity Name may match several fields, so every match is kept
            ' and later sorted and compared; the other keys take only the first field whose text
            ' ends with the label.
            Dim ds_Activity =
                vm.TargetMarginFields.Where(Function(f) f.ToString.Contains(TXTA("Activity Number"))) 'Verranno letti dei campi presenti più volte in legenda, i numeri di piani realizzati
            Dim qty_Activity As UShort = 0
            Dim ds_Activity_Name = vm.TargetMarginFields.Where(Function(f) f.ToString.Contains(TXTA("Activity Name")))
            Dim qty_Activity_Name As UShort = 0
            Dim list_ds_Activity As List(Of MarginMember) = Nothing
            Dim list_ds_Activity_Name As List(Of MarginMember) = Nothing
            Dim alP As New List(Of String)
            Dim alC As New List(Of String)
            ' The counts stay 0 when nothing matches, which skips the activity sorting and leaves
            ' both lists Nothing.
            If Not IsNothing(ds_Activity) AndAlso ds_Activity.Count > 0 Then qty_Activity = ds_Activity.Count
            If Not IsNothing(ds_Activity_Name) AndAlso ds_Activity_Name.Count > 0 Then _
                qty_Activity_Name = ds_Activity_Name.Count
            If qty_Activity > 0 Then list_ds_Activity = ds_Activity.ToList
            If qty_Activity_Name > 0 Then list_ds_Activity_Name = ds_Activity_Name.ToList

            Dim ds_year As UShort
            ' Each key's column number is its 1-based index in TargetMarginFields, so a field at
            ' index 4 maps to column 5; 0 means the field was not found, and its sort and
            ' comparison term are skipped.
            Dim ydsMember =
                vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Year"))).FirstOrDefault
            ds_year = 0
            If Not IsNothing(ydsMember) Then
                ds_year = CType(vm.TargetMarginFields.IndexOf(ydsMember) + 1, UShort)
            End If
            Dim ds_month As UShort
            Dim ydsMonth =
                vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Month"))).FirstOrDefault
            ds_month = 0
            If Not IsNothing(ydsMonth) Then
                ds_month = CType(vm.TargetMarginFields.IndexOf(ydsMonth) + 1, UShort)
            End If
            Dim ydsMonVal =
                vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Monetary value/Quantity"))
                                            ).FirstOrDefault
            Dim numMonVal As UShort = 0
            If Not IsNothing(ydsMonVal) Then
                numMonVal = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(ydsMonVal) + 1)
            End If
            Dim ydsAccNum =
                vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Account Number"))
                                            ).FirstOrDefault
            Dim numAccNum As UShort = 0
            If Not IsNothing(ydsAccNum) Then
                numAccNum = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(ydsAccNum) + 1)
            End If
            Dim ydsAccNam =
                vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Account Name"))
                                            ).FirstOrDefault
            Dim numAccNam As UShort = 0
            If Not IsNothing(ydsAccNam) Then
                numAccNam = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(ydsAccNam) + 1)
            End If
            Dim ydsFirm =
                vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Firm"))
                                            ).FirstOrDefault
            Dim numFirm As UShort = 0
            If Not IsNothing(ydsFirm) Then
                numFirm = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(ydsFirm) + 1)
            End If

1:
            ' With 40 fields, colStart is column 40 (the last field column) and colEnd is column
            ' 43, where the summed block begins; numberOfColumns2 keeps that 43 for the offsets
            ' used in the loop.
            numberOfColumns2 = vm.TargetMarginFields.Count + 3
            ' ReturnPosition's result is joined to a row number to build A1 addresses, so it turns
            ' a column number into a column reference.
            Dim colStart As Object = ReturnPosition(vm.TargetMarginFields.Count)

            Dim colEnd As Object = ReturnPosition(numberOfColumns2)

            Dim sSort As String = ""
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.1." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

            xlApp = xlBase

2:
            ' wsP is the first sheet whose name equals PageName; when there is none it is Nothing,
            ' and the Select call raises, which ends in the 99999 return through the outer Catch.
            wbP = GetExcelWorkbook(vm, vm.SelectedPlanSettings.FlatOutputPath, False)
            wsP = wbP.Worksheets.Cast(Of Excel.Worksheet).Where(Function(w) w.Name = vm.SelectedPlanSettings.PageName).FirstOrDefault
            wsP.Select()
            wsP.Activate()

            MsgLogBox.LogWrite("TmkCompressDataNew.1: ActiveWorkbook [" & vm.SelectedPlanSettings.FlatOutputPath & "] sheet:['" & vm.SelectedPlanSettings.PageName & "']" & vbCrLf & "Source=[" & tmkFileName & "-" & tmkSheetName & "]")
3:
            If wsP.Name Is Nothing Then Throw New Exception("Excel TmkCompressDataNew - workbook or page not found.")

            ' Fini sits in the Finally block, so it runs on every exit, including failures that
            ' happen before this Ini call.
            Ini(vm, "Compressing db...[" & wbP.FullName & "-" & wsP.Name & "]")

            'ordino per anno
            Dim sYear As String = ""
            ' Each key gets its own single-key sort of the whole current region, so the key sorted
            ' last sets the primary order of the rows.
            If ds_year > 0 Then
                sYear = ReturnPosition(ds_year)
                If Len(sSort) > 3 Then sSort &= " , "
                ' Each key also adds a term "C2=C3" to sSort; with year in F and firm in B it
                ' reads "F2=F3 , B2=B3". The Len > 3 test only skips the separator before the
                ' first term.
                sSort = sSort & sYear & "2=" & sYear & "3"
4:
                wbP.Activate()

                wsP.Activate()

                wsP.Range(sYear & "2").CurrentRegion.Select()
                Select_range_rows(vm)

5:
                xlApp.Selection.Sort(Key1:=wsP.Range(sYear & "2"), Order1:=XlSortOrder.xlAscending,
                                     Header:=XlYesNoGuess.xlGuess,
                                     OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
            End If

            Dim ColumnRefPlan As String = ""

            If numFirm > 0 Then
                ColumnRefPlan = ReturnPosition(numFirm)
                If Len(sSort) > 3 Then sSort &= " , "
                sSort = sSort & ColumnRefPlan & "2=" & ColumnRefPlan & "3"
6:
                wbP.Activate()

                wsP.Activate()
                wsP.Range(ColumnRefPlan & "2").CurrentRegion.Select()
                Select_range_rows(vm)

                MsgLogBox.LogWrite("Range: " & wsP.Range(ColumnRefPlan & "1").Address(External:=True) & vbCrLf &
                                   "TmkCompressDataNew: ActiveWorkbook [" & xlApp.ActiveWorkbook.FullName & "] sheet:['" & xlApp.ActiveWorkbook.ActiveSheet.Name & "']" &
                                   vbCrLf & "Source=[" & tmkFileName & "-" & tmkSheetName & "]")
7:
                xlApp.Selection.Sort(Key1:=wsP.Range(ColumnRefPlan & "2"), Order1:=XlSortOrder.xlAscending,
                                     Header:=XlYesNoGuess.xlGuess,
                                     OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
            End If

8:
            'ordino per codice conto
            Dim ColumnRefAccNum As Object
            If numAccNum > 0 Then
                ColumnRefAccNum = ReturnPosition(numAccNum)
                If Len(sSort) > 3 Then sSort &= " , "
                sSort = sSort & ColumnRefAccNum & "2=" & ColumnRefAccNum & "3"

                wbP.Activate()

                wsP.Activate()

100:
                wsP.Range(ColumnRefAccNum & "2").CurrentRegion.Select()
                Select_range_rows(vm)

102:
                xlApp.Selection.Sort(Key1:=wsP.Range(ColumnRefAccNum & "2"), Order1:=XlSortOrder.xlAscending,
                                     Header:=XlYesNoGuess.xlYes,
                                     OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
            End If

            Dim ColumnRefSecondAccNum As Object
            If numAccNam > 0 Then
                ColumnRefSecondAccNum = ReturnPosition(numAccNam)
                If Len(sSort) > 3 Then sSort &= " , "
                sSort = sSort & ColumnRefSecondAccNum & "2=" & ColumnRefSecondAccNum & "3"

                wsP.Activate()
                wsP.Range(ColumnRefSecondAccNum & "2").CurrentRegion.Select()
                Select_range_rows(vm)

200:
                xlApp.Selection.Sort(Key1:=wsP.Range(ColumnRefSecondAccNum & "2"), Order1:=XlSortOrder.xlAscending,
                                     Header:=XlYesNoGuess.xlYes,
                                     OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
            End If


            'ordino x gli ID delle colonne target legenda
            If qty_Activity > 0 Then
                ' Every Activity Number column is sorted in turn and its letter recorded in alP;
                ' Activity Name columns are handled only when at least one Activity Number column
                ' exists.
                For i = 0 To qty_Activity - 1
                    Dim itemPosition As Integer = vm.TargetMarginFields.IndexOf(list_ds_Activity.Item(i)) + 1
                    Dim curT = ReturnPosition(itemPosition)
                    alP.Add(curT)
                    If Len(sSort) > 3 Then sSort &= " , "
                    sSort = sSort & curT & "2=" & curT & "3"
                    wbP.Activate()

                    wsP.Activate()
                    wsP.Range(curT & "2").CurrentRegion.Select()
                    Select_range_rows(vm)

201:
                    xlApp.Selection.Sort(Key1:=wsP.Range(curT & "2"), Order1:=XlSortOrder.xlAscending,
                                         Header:=XlYesNoGuess.xlYes,
                                         OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
                Next
                If qty_Activity_Name > 0 Then
                    For i = 0 To qty_Activity_Name - 1
                        Dim itemPosition As Integer = vm.TargetMarginFields.IndexOf(list_ds_Activity_Name.Item(i)) + 1
                        Dim curT = ReturnPosition(itemPosition)
                        alC.Add(curT)
                        If Len(sSort) > 3 Then sSort &= " , "
                        sSort = sSort & curT & "2=" & curT & "3"
                        wbP.Activate()

                        wsP.Activate()
                        wsP.Range(curT & "2").CurrentRegion.Select()
                        Select_range_rows(vm)

202:
                        xlApp.Selection.Sort(Key1:=wsP.Range(curT & "1"), Order1:=XlSortOrder.xlAscending,
                                             Header:=XlYesNoGuess.xlYes,
                                             OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
                    Next
                End If
            End If

10:
            wbP.Activate()
            wsP.Activate()
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.10." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

            ' Blank header cells AO1 to AS1 get their own addresses, so row 1 has no gaps there
            ' and CurrentRegion from A1 reaches across them; the flag column then lands right
            ' after this region.
            If wsP.Range("aO1").Value = "" Then wsP.Range("aO1").Value = "AO1"
            If wsP.Range("aP1").Value = "" Then wsP.Range("aP1").Value = "AP1"
            If wsP.Range("aq1").Value = "" Then wsP.Range("aq1").Value = "AQ1"
            If wsP.Range("ar1").Value = "" Then wsP.Range("ar1").Value = "AR1"
            If wsP.Range("as1").Value = "" Then wsP.Range("as1").Value = "AS1"
11:

            ' Selects the first free column after A1's current region, which becomes the flag
            ' column headed "same".
            wsP.Range("A1").Offset(0, wsP.Range("a1").CurrentRegion.Columns.Count).Select()

12:
            xlApp.ActiveCell.Value = "same"
13:
            xlApp.ActiveCell.Offset(1, 0).Select()

14:
            ' The formula in row 2 compares rows 2 and 3 on every key; copied down, relative
            ' references make row k compare itself with row k+1, so TRUE means the next row
            ' belongs to the same group and FALSE marks a group's last row.
            xlApp.ActiveCell.Formula = "=AND(" & sSort & ")"

            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.14." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

15:
            wb = xlApp.ActiveWorkbook
            ws = wb.ActiveSheet
            MathString = wb.FullName

            rs = xlApp.ActiveCell
            ' rd spans from row 2 down over every data row of the region; the last row compares
            ' itself with the empty row below, which closes the final group with FALSE.
            rd = ws.Range(rs, rs.Offset(rs.CurrentRegion.Rows.Count - 2))
            rs.Copy(rd)
            rd.Select()
            SelectionCalculate(vm)
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.15." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

            rd.Copy()
            ' Pasting the results as values freezes the flags, so the row insertions below cannot
            ' recompute them, and a flag cell's Formula then reads "FALSE".
            rd.PasteSpecial(XlPasteType.xlPasteValues)

            wb.Activate()
            ws.Activate()

            ws.Range("A1").Select()
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.15-2." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

16:
            ' LastColumn2 is the flag column's number, because the region now includes it; an
            ' offset of -(LastColumn2 - numberOfColumns2) from a flag cell reaches colEnd, e.g.
            ' flag column 46 and numberOfColumns2 43 give -3.
            LastColumn2 = ws.Range("A1").CurrentRegion.Columns.Count
            rStart = ws.Range(colEnd & "2")
            rEnd = Nothing
            cond = True

            ' Each pass scans the flags from the top for the first FALSE and turns it into "END",
            ' so every group boundary is handled once and the loop stops when a full scan finds
            ' none.
            Do While cond = True
                wb.Activate()
                ws.Activate()
                If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.16." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
18:
                For Each rdx In rd.Cells
                    Try
                        If rdx.Formula = "FALSE" Then
                            cond = True
                            rEnd = rdx
                            Exit For
                        End If
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                    ' Reaching this line means the cell was not FALSE, so cond ends False only if
                    ' the scan finishes without a match.
                    cond = False
                Next

                If cond = True Then
                    Try
                        If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.18." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

19:
                        If DBG5 Then vm.UpdateOperationStatus("Compressing db row " & rEnd.Row & "[" & wbP.Name & "-" & wsP.Name & "]", False, xlBase)

20:
                        rEnd.Value = "END"

21:
                        ' ra is the colEnd cell on the group's last row, the bottom of the sum
                        ' range that starts at rStart.
                        ra = rEnd.Offset(0, -(LastColumn2 - numberOfColumns2))

22:
                        rEnd.Offset(1, 0).Select()
23:
                        ' The new row directly below the group receives the subtotals and is
                        ' marked "INSERTED" in the flag column, so the filter further down can
                        ' pick it out.
                        rEnd.Offset(1, 0).EntireRow.Insert()
24:
                        rEnd.Offset(1, 0).Value = "INSERTED"
25:
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                    If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.25." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

                    Try
                        ' The subtotal cells run from column colEnd to the column just left of the
                        ' flag.
                        rdx = ws.Range(rEnd.Offset(1, -(LastColumn2 - numberOfColumns2)), rEnd.Offset(1, -1))
                        ' Two decimals with thousands separators, negatives red in parentheses,
                        ' zeros shown blank.
                        rdx.NumberFormat = "#,##0.00_);[Red](#,##0.00);;"
                        ' One relative formula is set on the whole span, so Excel shifts it per
                        ' column: with rStart at AQ2 and ra at AQ7, the AQ cell gets =Sum(AQ2:AQ7)
                        ' and the AR cell gets =Sum(AR2:AR7).
                        rdx.Formula = "=Sum(" & rStart.Address(False, False, XlReferenceStyle.xlA1) & ":" & ra.Address(False, False, XlReferenceStyle.xlA1) & ")"
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
26:
                    Try
                        SelectionCalculate(vm)
                        ' The next group starts two rows below the END row, past the inserted
                        ' subtotal row.
                        rStart = rEnd.Offset(2, -(LastColumn2 - numberOfColumns2))
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                    If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.26." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
                End If
            Loop

27:
            wb.Activate()
            ws.Activate()

28:
            ' Shifting only columns A to colStart down one row moves each group's last key values
            ' into its INSERTED row, beside the subtotals, while the summed and flag columns stay
            ' in place.
            xlApp.Range("A2:" & colStart & "2").Insert(XlInsertShiftDirection.xlShiftDown)
29:
            xlApp.Range("A1").Select()

30:
            ' Formats of the whole block are first copied to the area that starts one column past
            ' the flag column, where the compacted rows will be written.
            xlApp.Selection.CurrentRegion.Copy()
31:
            xlApp.Range("A1").Offset(0, LastColumn2).Select()
32:
            xlApp.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=False)

            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.32." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

33:
            xlApp.Range("A1").Select()
            xlApp.Selection.AutoFilter()
            ' Filtering the flag column (field LastColumn2, counted from A) on "INSERTED" leaves
            ' the header and the subtotal rows visible.
            xlApp.Selection.AutoFilter(Field:=LastColumn2, Criteria1:="INSERTED", Operator:=XlAutoFilterOperator.xlAnd)
34:
            xlApp.Selection.CurrentRegion.SpecialCells(XlCellType.xlCellTypeVisible).Select()
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.34." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

35:
            xlApp.Selection.Copy()
36:
            xlApp.Range("A1").Offset(0, LastColumn2).Select()
37:
            ' Only the visible rows are pasted, as values, so the new block holds the header
            ' followed by one row per group, with no formulas.
            xlApp.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:=False, Transpose:=False)
38:
            xlApp.Selection.AutoFilter()

            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.38." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

39:
            xlApp.Range("A1").Offset(0, LastColumn2).Select()
40:
            ' Copies the original header row across the first row of the new block.
            xlApp.Range("A1", xlApp.Range("A1").Offset(0, LastColumn2 - 1)).Copy(xlApp.ActiveCell)
41:
            ' Deleting the first LastColumn2 columns removes the original block and slides the
            ' compacted one to column A.
            xlApp.Range("A1", xlApp.Range("A1").Offset(0, LastColumn2 - 1)).EntireColumn.Delete()
42:
            ' The last column of the new region is the copied flag column, which is dropped.
            xlApp.Range("A1").Offset(0, xlApp.Range("A1").CurrentRegion.Columns.Count - 1).EntireColumn.Delete()
43:
            xlApp.Range("A1").CurrentRegion.Offset(1, 0).Select()
44:

            CellFormatting(vm)

            For Each Cell In xlApp.Selection
48:
                ' Zero results are blanked so that the COUNTA below counts only nonzero values.
                If Cell.Formula = "0" Then Cell.Formula = ""
            Next
49:
            xlApp.Range("at1").Value = "formula"
50:
            ' COUNTA from colEnd to AS counts the non-blank summed cells in each row; a row whose
            ' subtotals were all zero counts 0.
            xlApp.Range("at2").Formula = "=counta(" & colEnd & "2:as2)"
51:
            xlApp.Range("at2").Select()
521:
            rs = wsP.Range("at2")

522:
            If DBG1 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.522." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

            ' As with the flags, the single formula is copied down over every data row, calculated
            ' and frozen as values.
            rd = ws.Range(rs, rs.Offset(ws.Range("A2").CurrentRegion.Rows.Count - 2))
            MsgLogBox.LogWrite("TmkCompressDataNew.522; ActiveWorkbook [" & xlApp.ActiveWorkbook.FullName & "] sheet:['" & xlApp.ActiveWorkbook.ActiveSheet.Name & "'] RANGE=" & rd.Address(External:=True) & vbCrLf &
                                "Source=[" & tmkFileName & "-" & tmkSheetName & "]")
523:
            rs.Copy(rd)
524:
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.524." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

            rd.Select()
525:
            SelectionCalculate(vm)
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.525." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
526:
            rd.Copy()
527:
            rd.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)

528:
            wb.Activate()
529:
            ws.Activate()
5201:
53:
            xlApp.Range("a1").Select()
            ' An ascending sort on the count brings any rows with count 0 to the top, so testing
            ' AT2 alone tells whether such rows exist.
            wsP.Range("A1", rs.Offset(ws.Range("A2").CurrentRegion.Rows.Count - 2)).Sort(Key1:=ws.Range("AT2"), Order1:=XlSortOrder.xlAscending,
                                                                                          Header:=XlYesNoGuess.xlYes,
                                                                                          OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)

            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.54." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
55:
            If xlApp.Range("at2").Value = 0 Then
                xlApp.Range("at2").Select()
56:
                xlApp.Selection.AutoFilter()
                Try
                    If CType(xlApp.Range("as1").Value, String) <> "" Then
                        ' Filter field numbers count from the region's first column: 46 reaches AT
                        ' from column A, and 1 is AT itself when the region begins there.
                        xlApp.Selection.AutoFilter(Field:=46, Criteria1:=0, Operator:=XlAutoFilterOperator.xlAnd)
                    Else
                        xlApp.Selection.AutoFilter(Field:=1, Criteria1:=0, Operator:=XlAutoFilterOperator.xlAnd)
                    End If
58:
                    xlApp.Range("at2").CurrentRegion.Select()
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                xlApp.Range("at1").Font.Bold = True
                Select_range_rows(vm)

                If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.58." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

59:
                ' Deletes the whole rows left visible by the filter, the groups whose count is 0.
                xlApp.Selection.SpecialCells(XlCellType.xlCellTypeVisible).EntireRow.Delete()
60:
                xlApp.Selection.AutoFilter()
            End If
61:

            ' The count column is removed whether or not any rows were deleted.
            xlApp.Columns("at").Delete()
72:
            xlApp.Range("A1").Select()
            xlApp = Nothing
            ' 0 signals success; the Catch below returns 99999 instead.
            TmkCompressDataNew = 0
            If DBG4 Then xlBase.ActiveWorkbook.SaveCopyAs(DirWork & "\TmkCompressDataNew.72." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

        Catch ex As Exception

            ' Erl() reports the last numeric label passed, such as 14 or 522, which places the
            ' failure among the steps.
            Dim message As String = StrDup(60, "-") & vbCrLf &
                          DateTime.Now & vbCrLf &
                          ex.Message & vbCrLf &
                          Erl() & ": , TmkCompressDataNew, modMakeDb"
            MsgLogBox.LogWrite(ex)
            MsgLogBox.LogWrite(message)
            TmkCompressDataNew = 99999
        Finally
            ' Each COM wrapper held in a local is released here, on success and after errors
            ' alike.
            If Not IsNothing(wsP) Then Marshal.ReleaseComObject(wsP)
            If Not IsNothing(wbP) Then Marshal.ReleaseComObject(wbP)
            If Not IsNothing(ws) Then Marshal.ReleaseComObject(ws)
            If Not IsNothing(wb) Then Marshal.ReleaseComObject(wb)
            If Not IsNothing(rs) Then Marshal.ReleaseComObject(rs)
            If Not IsNothing(rd) Then Marshal.ReleaseComObject(rd)
            If Not IsNothing(rdx) Then Marshal.ReleaseComObject(rdx)
            If Not IsNothing(rStart) Then Marshal.ReleaseComObject(rStart)
            If Not IsNothing(ra) Then Marshal.ReleaseComObject(ra)
            If Not IsNothing(rEnd) Then Marshal.ReleaseComObject(rEnd)
            Fini(vm)
        End Try
    End Function

End Module
