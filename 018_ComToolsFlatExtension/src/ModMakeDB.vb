' Fills blank monthly values on a worksheet that holds, after the target margin field columns, two
' interleaved twelve-month series with their quarter and year totals. Helper columns first count,
' for each row, how many months, quarters and years are filled. A template row 2 then gets
' formulas that spread a quarter over three months or a year over twelve. For each of the 24 month
' columns the data is sorted, the template is pasted into the blank cells and the results are
' frozen as values. Many steps read App.Selection, so the order of the Activate and Select calls
' matters.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports IXRERIA
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports System.Runtime.InteropServices
Imports System.String
Imports System.Reflection.BindingFlags
Imports System.Windows.Forms

Partial Public Module ModMakeDB

    ''' <summary>
    ''' Fills the empty months of two twelve-month series from their quarter or year totals. Errors
    ''' are logged, not thrown. Returns 0 on success and 99999 after any caught error.
    ''' </summary>
    Public Function TmkMonthQuatreYearNew(vm As ViewModel, StatusbarProgressText As String, TmkFileName As String, TmkSheetName As String) As Int64
        Dim RowCount As Integer
        Dim Result As Long
        Dim ColNumber As Object
        Dim bk As Object = Nothing
        Dim XLbook As Workbook = Nothing
        Dim XLsheet As Worksheet = Nothing
        Dim xlCell As Range = Nothing
        Dim xlCell2 As Range = Nothing
        Dim ColCount As Integer
        Dim ColHeaders, ColHeadersQ As Object
        Dim iii As Integer
        Dim iQ As Integer
        Dim rngOrigin As Range = Nothing
        Dim rngDestination As Range = Nothing

        Try
            ' Folder for the DBG2 snapshot copies taken between the steps below.
            Dim WrkDir2 As String = IO.Path.Combine(Registration.WorkPath, "LOG")
            Dim App As Microsoft.Office.Interop.Excel.Application = ViewModel.XLApp
            Dim MonthAddress1 As String = ""
            Dim MonthAddress3 As String = ""
            Dim QuaterAddress2 As String = ""
            Dim MonthAddress2 As String = ""
            Dim QuaterAddress1 As String = ""
            Dim YearAddress1 As String = ""
            Dim PERIPHS As String = ""
            Dim PERIPHS1 As String = ""

            MsgLogBox.LogWrite("TmkMonthQuatreYearNew: ActiveWorkbook [" & App.ActiveWorkbook.FullName & "] sheet:['" & App.ActiveWorkbook.ActiveSheet.Name & "']" & vbCrLf &
                  "Source=[" & TmkFileName & "-" & TmkSheetName & "]")

            XLbook = ModXLApp.GetExcelWorkbook(vm, TmkFileName, False)

            XLsheet = XLbook.ActiveSheet

            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.begin." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")
            ' Counts the rows of A1's current region on the application's active sheet, header
            ' included; the count is passed to Copy_formula_to_columns_replace_with_values.
            RowCount = App.Range("A1").CurrentRegion.Rows.Count
            ColCount = vm.TargetMarginFields.Count
            ' ColNumber is joined with a row number to form an address, so it names a column; with
            ' ColCount = n it is column n+1, and every column below is computed from n.
            ColNumber = ModPublics.ReturnPosition(ColCount + 1)      'first col number
            ' Selects row 2 at column n+37 and inserts columns six times around its current
            ' region, making room for the six counter cells written at n+37 to n+42.
            XLsheet.Range(ColNumber & "1").Offset(1, 36).Select()
            For i2 As Integer = 0 To 5
                App.Selection.CurrentRegion.Columns.Insert()
            Next
            ' Relative addresses (no $), so a formula copied from row 2 to another row points at
            ' that row's counters.
            MonthAddress1 = App.Cells(2, 37 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)  ' address of the cell within ITI CURR month Data SummaryM1
            MonthAddress2 = App.Cells(2, 38 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)  ' ITI NEXT month Data SummaryM2
            MonthAddress3 = App.Cells(2, 39 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)
            QuaterAddress1 = App.Cells(2, 40 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)  ' address of the cell within ITI CURR QUATER Data SummaryQ1
            QuaterAddress2 = App.Cells(2, 41 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)  ' address of the cell within 'ITI pre QUATER Data SummaryQ
            YearAddress1 = App.Cells(2, 42 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)   ' address of the cell within 'ITI CURR year Data SummaryY

            ColHeaders = New Object(11) {}

            For iii = 0 To 11
                ' First series months sit at columns n+2, n+4, …, n+24; for n = 3 that is E2, G2,
                ' …, AA2, and ColHeadersQ below gives F2, H2, …, AB2 for the second series.
                ColHeaders(iii) = App.Cells(2, (iii + 1) * 2 + ColCount).Address(rowabsolute:=False, columnabsolute:=False)
                PERIPHS = PERIPHS & ColHeaders(iii)
                If iii < 11 Then PERIPHS = PERIPHS & ","
            Next iii
            ColHeadersQ = New Object(11) {}

            For iQ = 0 To 11
                ColHeadersQ(iQ) = App.Cells(2, (iQ + 1) * 2 + ColCount + 1).Address(rowabsolute:=False, columnabsolute:=False)
                PERIPHS1 = PERIPHS1 & ColHeadersQ(iQ)
                If iQ < 11 Then PERIPHS1 = PERIPHS1 & ","
            Next iQ
            If Not IsNothing(bk) Then
                Marshal.ReleaseComObject(bk)
            End If
            bk = Nothing
            ' Counts how many of the twelve months are filled in each series; a zero count means
            ' the row has no monthly data and must be derived.
            XLsheet.Range(MonthAddress1).Formula = "=counta(" & PERIPHS & ")"
            XLsheet.Range(MonthAddress2).Formula = "=counta(" & PERIPHS1 & ")"
            PERIPHS = ""
            Dim PERIPHSM As Object = New Object(3) {}
            For iii = 0 To 3
                ' The four quarter totals of the first series are at n+26, n+28, n+30, n+32;
                ' PERIPHSQ takes the second series at n+27 to n+33.
                PERIPHSM(iii) = App.Cells(2, iii * 2 + ColCount + 26).Address(rowabsolute:=False, columnabsolute:=False)
                PERIPHS = PERIPHS & PERIPHSM(iii)
                If iii < 3 Then PERIPHS = PERIPHS & ","
            Next iii
            Dim PERIPHSQ As Object = New Object(3) {}
            PERIPHS1 = ""
            For iQ = 0 To 3
                PERIPHSQ(iQ) = App.Cells(2, iQ * 2 + ColCount + 27).Address(rowabsolute:=False, columnabsolute:=False)
                PERIPHS1 = PERIPHS1 & PERIPHSQ(iQ)
                If iQ < 3 Then PERIPHS1 = PERIPHS1 & ","
            Next iQ
            XLsheet.Range(MonthAddress3).Formula = "=counta(" & PERIPHS & ")"
            XLsheet.Range(QuaterAddress1).Formula = "=counta(" & PERIPHS1 & ")"

            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.2." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

            PERIPHS = ""
            PERIPHS1 = ""
            ' Year totals: ir12 (n+34) for the first series, ir13 (n+35) for the second.
            Dim ir12 As Object = App.Cells(2, ColCount + 34).Address(rowabsolute:=False, columnabsolute:=False)
            Dim ir13 As Object = App.Cells(2, ColCount + 35).Address(rowabsolute:=False, columnabsolute:=False)

            XLsheet.Range(QuaterAddress2).Formula = "=counta(" & ir12 & ")"
            XLsheet.Range(YearAddress1).Formula = "=counta(" & ir13 & ")"

            If Not IsNothing(bk) Then
                Marshal.ReleaseComObject(bk)
            End If
            bk = Nothing

            ' The six counter cells are selected before
            ' Copy_formula_to_columns_replace_with_values is called with RowCount.
            XLsheet.Range(MonthAddress1 & ":" & YearAddress1).Select()

            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.3B." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

3:          Copy_formula_to_columns_replace_with_values(vm, RowCount, 0)
            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.3C." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

4:          If DBG5 Then
                vm.UpdateOperationStatus("Calculating missing months...[" & XLbook.FullName & "-" & XLsheet.Name & "]", False, App)
            End If
            XLbook.Activate()
            XLsheet.Activate()

5:          XLsheet.Rows(2).Insert()
            XLsheet.Rows(2).ClearFormats()
            ' for each month create Formulas = if( motnth(ithis month new)>0, if(Quater(ithis month new)>1, Quater(ithis month new)/3, if(year(ithis month new)>1,year(ithis month new)/12 , then "none" ;
            For iii = 0 To 2
                ' Month iii uses quarter iii \ 3. Example: no months filled and first series
                ' quarter 2 = 300 gives months 4 to 6 = 100 each; with no quarters but a year of
                ' 1200, each month gets 100; if any month of the series is filled, the empty false
                ' branch yields 0.
                XLsheet.Range(ColHeaders(iii)).Formula = "=IF(" & MonthAddress1 & "=0,IF(" & MonthAddress3 + ">0," & PERIPHSM(0) & "/3," & ir12 & "/12),)"
                ' The second series follows the same pattern with its own counters, MonthAddress2
                ' and QuaterAddress1, and its year total ir13.
                XLsheet.Range(ColHeadersQ(iii)).Formula = "=IF(" & MonthAddress2 & "=0,IF(" & QuaterAddress1 + ">0," & PERIPHSQ(0) & "/3," & ir13 & "/12),)"
            Next
            For iii = 3 To 5
                XLsheet.Range(ColHeaders(iii)).Formula = "=IF(" & MonthAddress1 & "=0,IF(" & MonthAddress3 + ">0," & PERIPHSM(1) & "/3," & ir12 & "/12),)"
                XLsheet.Range(ColHeadersQ(iii)).Formula = "=IF(" & MonthAddress2 & "=0,IF(" & QuaterAddress1 + ">0," & PERIPHSQ(1) & "/3," & ir13 & "/12),)"
            Next
            For iii = 6 To 8
                XLsheet.Range(ColHeaders(iii)).Formula = "=IF(" & MonthAddress1 & "=0,IF(" & MonthAddress3 + ">0," & PERIPHSM(2) & "/3," & ir12 & "/12),)"
                XLsheet.Range(ColHeadersQ(iii)).Formula = "=IF(" & MonthAddress2 & "=0,IF(" & QuaterAddress1 + ">0," & PERIPHSQ(2) & "/3," & ir13 & "/12),)"
            Next
            For iii = 9 To 11
                XLsheet.Range(ColHeaders(iii)).Formula = "=IF(" & MonthAddress1 & "=0,IF(" & MonthAddress3 + ">0," & PERIPHSM(3) & "/3," & ir12 & "/12),)"
                XLsheet.Range(ColHeadersQ(iii)).Formula = "=IF(" & MonthAddress2 & "=0,IF(" & QuaterAddress1 + ">0," & PERIPHSQ(3) & "/3," & ir13 & "/12),)"
            Next iii

7:          XLsheet.Range(ColNumber & "2").Select()

            '#########3 LOOP month1

            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.7D." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

            ' Offsets 1 to 24 from ColNumber cover columns n+2 to n+25, so the loop alternates
            ' between the two series.
            For iii = 1 To 24
                XLbook.Activate()
                XLsheet.Activate()
                ' References from the previous pass are released and cleared, so the Finally block
                ' releases only the last ones and never releases one twice.
                If Not IsNothing(xlCell2) Then Marshal.ReleaseComObject(xlCell2)
                xlCell2 = Nothing
                If Not IsNothing(xlCell) Then Marshal.ReleaseComObject(xlCell)
                xlCell = Nothing
                If Not IsNothing(rngDestination) Then Marshal.ReleaseComObject(rngDestination)
                rngDestination = Nothing
                If Not IsNothing(rngOrigin) Then Marshal.ReleaseComObject(rngOrigin)
                rngOrigin = Nothing
8:              rngOrigin = XLsheet.Range(ColNumber & "2").Offset(1, iii)
                rngOrigin.Select()

9:              rngDestination = XLsheet.Range("A1:AH1").CurrentRegion.Offset(2, 0)
9000:           rngDestination.Sort(Key1:=rngOrigin, Order1:=XlSortOrder.xlDescending, Header:=XlYesNoGuess.xlNo, OrderCustom:=1, MatchCase:=False, Orientation:=XlSortOrientation.xlSortColumns)
9001:           If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.9001." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

                XLbook.Activate()
                XLsheet.Activate()
                rngOrigin.Select()

1002:           ModRanges.Select_range_rows(vm) 'whole selection of data in db
                ' xlCell holds the selection made by Select_range_rows and is the range checked
                ' for blanks and later frozen.
                xlCell = App.Selection
11:             If (App.WorksheetFunction.CountBlank(xlCell) > 0) Then
                    xlCell.SpecialCells(XlCellType.xlCellTypeBlanks).Select()
                    xlCell2 = App.Selection

13:                 App.Range(ColNumber & "2").Offset(0, iii).Copy(xlCell2)
14:                 xlCell2.Select()
                    ModRanges.SelectionCalculate(vm)

141:                XLbook.Activate()
                    XLsheet.Activate()
15:                 If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.15." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

                    ' Pasting values over the whole column turns the results into constants before
                    ' the next sort reorders rows and before the template row is deleted.
                    xlCell.Copy()
                    xlCell.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
16:                 If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.16." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & "." & System.DateTime.Now.Ticks & ".xlsx")

                End If

            Next iii

            XLbook.Activate()
            XLsheet.Activate()
            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.47." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & "." & System.DateTime.Now.Ticks & ".xlsx")

47:         XLsheet.Rows(2).Delete()

            XLsheet.Range(App.Cells(1, 24 + ColCount + 2), App.Cells(1, 40 + ColCount + 2)).Select()
49:         For iii = 22 To 0 Step -1
                Try
                    App.Cells(1, ColCount + 26 + iii).EntireColumn.Delete()
                Catch ex As Exception
                    Debug.Print(ex.Message)
                    MsgLogBox.LogWrite(ex)
                End Try
            Next
            XLsheet.Range("a1").Select()

            If Not IsNothing(bk) Then
                Marshal.ReleaseComObject(bk)
            End If
            bk = Nothing
            Result = 0
            If DBG2 Then App.ActiveWorkbook.SaveCopyAs(WrkDir2 & "\TMKmonthQuaterYearNew.end." & System.DateTime.Now.Hour & "." & System.DateTime.Now.Minute & "." & System.DateTime.Now.Second & ".xlsx")

        Catch ex As Exception
            ' Any error in the steps above skips the remaining steps, including the column
            ' cleanup, and returns 99999.
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
            Result = 99999
        Finally
            ' Releases whichever COM references are still held, on both the success path and the
            ' error path.
            If Not IsNothing(xlCell) Then Marshal.ReleaseComObject(xlCell)
            If Not IsNothing(xlCell2) Then Marshal.ReleaseComObject(xlCell2)
            If Not IsNothing(rngOrigin) Then Marshal.ReleaseComObject(rngOrigin)
            If Not IsNothing(rngDestination) Then Marshal.ReleaseComObject(rngDestination)
            If Not IsNothing(XLsheet) Then Marshal.ReleaseComObject(XLsheet)
            If Not IsNothing(XLbook) Then Marshal.ReleaseComObject(XLbook)
        End Try
        Return Result
    End Function

End Module
