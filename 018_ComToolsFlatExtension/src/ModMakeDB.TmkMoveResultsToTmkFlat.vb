' Appends the raw results on a temporary sheet of the flat output workbook to the named output
' page. Each source row's thirteen quantity and money column pairs become up to thirteen separate
' rows. The output page is deleted for a fresh run or kept for append, and is rebuilt with a
' header copied from the temporary sheet when it is missing. The temporary block is read into an
' array, unpivoted into a second array, trimmed to a zero-based block and pasted below any
' existing rows in one write. The temporary sheet is then deleted and the workbook saved; the
' return value is 0, 9999 for too many rows, or the caught error number.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Imports IXRERIA.Melvotix
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language

Partial Public Module ModMakeDB



#Region "TMK move results to tmkFlat"
    ''' <summary>
    ''' moves tmk output results from tmkOutput to tmkFlat
    ''' </summary>
    ''' <returns>0 if no errors or > 0 with Error number </returns>
    Public Function TmkMoveResultsToTmkFlat(ByVal vm As ViewModel) As Long
        Dim rng1 As Excel.Range = Nothing
        Dim rng2 As Excel.Range = Nothing
        Dim rng3 As Excel.Range = Nothing
        Dim xlWb As Excel.Workbook = Nothing
        Dim actSht As Excel.Worksheet = Nothing
        Dim Arr As Object
        Dim Arr2 As Object
        Dim monetaryValues As Object
        Dim monetaryValues2 As Object
        Dim rngt As Excel.Range = Nothing
        Dim destSheet As Excel.Worksheet = Nothing
        ' The LOG folder under the work path receives timestamped workbook snapshots, but only
        ' when DBG3 is set.
        Dim logDir As String = Path.Combine(Registration.WorkPath, "LOG")


        Dim sMsg As String

        Dim xl2 As Excel.Application = Nothing
        Try
            xl2 = ViewModel.XLApp
            If DBG3 Then xl2.ActiveWorkbook.SaveCopyAs(logDir & "\TMKMoveFlat.Begin0." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")


            Dim r As Long
            Dim cx As Long
            Dim outputPageName, lastrow, lastColumn As String 'holds Range F and G addresses, smallest and largest column
            Dim monetaryCol As Integer

            outputPageName = vm.SelectedPlanSettings.PageName
            Dim skipcol As UInt16 = 0
            Dim skipcolLast As UInt16 = 0
            ' Fields match when their text contains the localized label, so several fields can
            ' match; only the match counts feed skipcol and skipcolLast.
            Dim accNum As IEnumerable(Of MarginMember) = vm.TargetMarginFields.Where(Function(f) f.ToString.Contains(TXTA("Activity Number")))

            Dim accName As IEnumerable(Of MarginMember) = vm.TargetMarginFields.Where(Function(f) f.ToString.Contains(TXTA("Activity Name")))
            Dim accColl As List(Of MarginMember) = Nothing
            Dim instColl As List(Of MarginMember) = Nothing
            Dim itmesSum As New List(Of String)
            Dim itmesDESC As New List(Of String)

            If Not IsNothing(accNum) AndAlso accNum.Count > 0 Then skipcol = accNum.Count
            If Not IsNothing(accName) AndAlso accName.Count > 0 Then skipcolLast = accName.Count

            If skipcol > 0 Then
                accColl = accNum.ToList()
            End If
            If skipcolLast > 0 Then
                instColl = accName.ToList()
            End If

            Dim monthMember As MarginMember = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Month"))).FirstOrDefault
            Dim instructionCol As UInt16 = 0
            ' instructionCol is the 1-based position of the first field whose text ends with the
            ' localized Month. It stays 0 when none matches, and since the column loop below
            ' starts at 1, no output column then receives the period index.
            If Not IsNothing(monthMember) Then instructionCol = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(monthMember) + 1)

            'Open Tmk flat file or open new 
            With xl2
                xlWb = ModXLApp.GetExcelWorkbook(vm, vm.SelectedPlanSettings.FlatOutputPath, False)
                ' vm.Tmp(1) names the temporary sheet holding the raw results; it is deleted once
                ' its rows have been moved.
                actSht = xlWb.Sheets(vm.Tmp(1))
                Dim exst As Boolean = ModRanges.WorksheetExists(outputPageName, xlWb.Name, xlWb.Application)
                ' AndAlso binds tighter than OrElse, so this reads: page missing, or neither
                ' append nor next source. Only the second case deletes, because Delete is guarded
                ' by exst; a failed delete is logged and the existing page is then reused.
                If Not exst OrElse Not vm.SelectedPlanSettings.IsAppend AndAlso Not vm.IsNextSource Then
                    Try
                        If exst Then xlWb.Worksheets(outputPageName).Delete()
                    Catch ex As Exception
                        msglogbox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                End If


                xlWb.Activate()
                actSht.Activate()


1:              rng1 = actSht.Range("A1").CurrentRegion.Offset(1, 0)

                ' Rows below the header of the temporary sheet's block are selected and passed to
                ' CellFormatting as rng1, with every other argument left Nothing.
                actSht.Range("A1").CurrentRegion.Offset(1, 0).Select()

11:             CellFormatting(vm, rng1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                If DBG3 Then xl2.ActiveWorkbook.SaveCopyAs(logDir & "\TMKMoveFlat.Begin." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

                'store results in array except data row
                monetaryCol = vm.TargetMarginFields.Count
                ' lastrow and lastColumn hold relative header addresses of the last field column
                ' and the one after it; with 5 fields they are E1 and F1.
                lastrow = .Cells(1, monetaryCol).Address(RowAbsolute:=False, ColumnAbsolute:=False)
                lastColumn = .Cells(1, monetaryCol + 1).Address(RowAbsolute:=False, ColumnAbsolute:=False)
                Try
                    ' Fetching the page by name throws when it does not exist. The Catch then
                    ' builds it: it copies the header row from the temporary sheet through the
                    ' column after the last field, and renames those two header cells to the
                    ' localized Quantity and MoneyF.
                    destSheet = .Worksheets(outputPageName)
                    destSheet.Activate()
32:
                Catch ex As Exception
                    msglogbox.LogWrite("32: " & ex.Message)
                    destSheet = .Worksheets.Add  ' Last source / page / plan
                    destSheet.Name = outputPageName  ' Last source / page / plan
                    destSheet.Activate()

                    actSht.Range("A1:" & lastColumn).Copy(destSheet.Range("A1"))

                    destSheet.Range(lastrow).Formula = TXTA("Quantity")
                    destSheet.Range(lastColumn).Formula = TXTA("MoneyF")
                    ' The unqualified Range works on the application's active sheet, which is the
                    ' new page just activated.
                    .Range("A1").CurrentRegion.Columns.AutoFit()
                End Try
                xlWb.Activate()
                actSht.Activate()
4:              actSht.Range("a1").Offset(actSht.Range("a1").CurrentRegion.Rows.Count, actSht.Range("a1").CurrentRegion.Columns.Count).Select()
                rng1 = actSht.Range("a1").CurrentRegion
                rng1.Select()
                Dim cline As Long = 1
                ' Value of a multi-cell block is a 1-based two-dimensional array whose row 1 is
                ' the header, so the scan below starts at row 2.
                Arr2 = rng1.Value

                ' Capacity is every data row times 13 periods, the most rows the unpivot can
                ' yield. Rows are filled from index 1, so cline ends one past the last filled row.
                ReDim monetaryValues((UBound(Arr2) - 1) * 13, vm.TargetMarginFields.Count + 1)
                Dim reccd As Integer = 0

                ' Pass reccd (0 to 12) reads the column pair starting at monetaryCol + reccd*2;
                ' with 5 fields, pass 2 reads columns 9 and 10 as quantity and money. A source row
                ' yields an output row for that pass only when either value is nonzero.
                Do
                    For i As Long = 2 To UBound(Arr2)
                        If Arr2(i, monetaryCol + reccd * 2 + 1) <> 0 Or Arr2(i, monetaryCol + reccd * 2) <> 0 Then
                            For x As Long = 1 To monetaryCol + 1
                                ' Select Case takes the first matching case, so if instructionCol
                                ' equals monetaryCol the period index is stored instead of the
                                ' quantity.
                                Select Case x
                                    Case instructionCol
                                        monetaryValues(cline, x) = reccd
                                    Case monetaryCol
                                        monetaryValues(cline, x) = Arr2(i, monetaryCol + reccd * 2)
                                        ' Empty cells become 0, so every written row carries
                                        ' numeric quantity and money.
                                        If String.IsNullOrEmpty(monetaryValues(cline, x)) Then monetaryValues(cline, x) = 0
                                    Case monetaryCol + 1
                                        monetaryValues(cline, x) = Arr2(i, monetaryCol + reccd * 2 + 1)
                                        If String.IsNullOrEmpty(monetaryValues(cline, x)) Then monetaryValues(cline, x) = 0
                                    Case Else
                                        ' Remaining columns repeat the source row's field values
                                        ' unchanged in each period row.
                                        monetaryValues(cline, x) = Arr2(i, x)
                                End Select

                            Next
                            cline += 1

                        End If
                    Next i
                    reccd += 1
                Loop While reccd <= 12

                ' This sums the rows already on the destination sheet and the produced rows
                ' against the 65,000 limit.
                If destSheet.Range("A1").CurrentRegion.Rows.Count + cline > 65000 Then
                    ' On overflow, silent mode only records the message, otherwise Fini is called.
                    ' In both cases the status is updated and 9999 returned before anything is
                    ' pasted, deleted or saved.
                    If vm.SILENTMODE Then
                        vm.SILENTERR = IXRERIA.LANG.Language.ModLang.TXT("Unable to save Excel file.", Nothing) & vbCrLf
                        Err.Clear()
                    Else
                        Fini(vm, False)
                    End If
                    Arr2 = Nothing
                    monetaryValues = Nothing
                    vm.UpdateOperationStatus(IXRERIA.LANG.Language.ModLang.TXT("Unable to save Excel file.", Nothing) & vbCrLf & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("Too many rows.", Nothing), True, Nothing)
                    Return 9999
                End If
                ' With no rows produced, cline is raised to 2 so monetaryValues2 still gets a
                ' valid one-row size; that row copies the unfilled index 1.
                If cline = 1 Then cline = 2
                ' The zero-based copy has cline-1 rows, and the paste derives its height and width
                ' from this array's upper bounds, giving Count+1 columns.
                ReDim monetaryValues2(cline - 2, vm.TargetMarginFields.Count + 1)

                For j As Long = 1 To cline - 1
                    For g As Long = 1 To vm.TargetMarginFields.Count + 1
                        monetaryValues2(j - 1, g - 1) = monetaryValues(j, g)
                    Next
                Next
                Arr2 = Nothing
                monetaryValues = Nothing

7:
71:             destSheet.Activate()
72:             rng3 = destSheet.Range("a1")

                If DBG3 Then xl2.ActiveWorkbook.SaveCopyAs(logDir & "\TMKMoveFlat.BeforArrayPast72." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")

                ' When A1 has content, the block goes directly under the existing region.
                ' Otherwise it starts from the page's active cell, offset by the current region's
                ' height. Cells are set to text before the array is written.
                If rng3.Formula <> "" Then
73:                 rng2 = rng3.Offset(rng3.CurrentRegion.Rows.Count, 0)
74:                 destSheet.Range(rng2, rng2.Offset(UBound(monetaryValues2), UBound(monetaryValues2, 2) - 1)).NumberFormat = "@"
75:                 destSheet.Range(rng2, rng2.Offset(UBound(monetaryValues2), UBound(monetaryValues2, 2) - 1)).Formula = monetaryValues2
                Else
                    rng2 = .ActiveCell.Offset(rng3.CurrentRegion.Rows.Count, 0)
76:                 destSheet.Range(rng2, rng2.Offset(UBound(monetaryValues2), UBound(monetaryValues2, 2) - 1)).NumberFormat = "@"
77:                 destSheet.Range(rng2, rng2.Offset(UBound(monetaryValues2), UBound(monetaryValues2, 2) - 1)).Formula = monetaryValues2
                End If
                If DBG3 Then xl2.ActiveWorkbook.SaveCopyAs(logDir & "\TMKMoveFlat.AfterArrayPast77." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
79:             destSheet.Activate()

#Region "Format as date / currency"
                ' Column monetaryCol holds quantity and the next one holds money. Both whole
                ' columns get two decimals, with negatives red in parentheses and zero shown blank
                ' through the empty third section. Their header cells are then set back to text.
                monetaryCol = vm.TargetMarginFields.Count
82:             lastColumn = destSheet.Cells(1, monetaryCol).Address

83:             destSheet.Range(lastColumn).EntireColumn.NumberFormat = "#,##0.00_);[Red](#,##0.00);;"
                destSheet.Range(lastColumn).Offset(0, 1).EntireColumn.NumberFormat = "#,##0.00_);[Red](#,##0.00);;"

84:             destSheet.Range(lastColumn).NumberFormat = "@"
                destSheet.Range(lastColumn).Offset(0, 1).NumberFormat = "@"
                destSheet.Range("A1").CurrentRegion.Columns.AutoFit()
#End Region

                ' Deleting the temporary sheet before saving leaves only the output page's
                ' accumulated rows in the saved file.
                If DBG3 Then xl2.ActiveWorkbook.SaveCopyAs(logDir & "\TMKMoveFlat.BeforTmpSheetDelete84." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
9:              actSht.Delete()
100:            Try
                    ' A failed save is logged and passed on to the outer handler.
                    xlWb.Save()
                Catch ex As Exception
                    msglogbox.LogWrite("100:" & ex.Message)
                    Throw
                End Try

                If DBG3 Then xl2.ActiveWorkbook.SaveCopyAs(logDir & "\TMKMoveFlat.AfterSave100." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
                '*******************************************************************************************************
                ' clean up objs and variables and exit function
                xl2 = Nothing
                Arr2 = Nothing
                monetaryValues2 = Nothing
101:            If Not IsNothing(rng2) Then Marshal.ReleaseComObject(rng2)
                rng2 = Nothing

                ' Zero is assigned only after the save has succeeded.
                TmkMoveResultsToTmkFlat = 0  ' no errors
102:
            End With
        Catch ex As Exception
            ' Erl gives the most recent numeric line label passed, such as 72 or 100, which
            ' locates the failing step.
            sMsg = StrDup(60, "-") & vbCrLf & ex.Message & vbCrLf & Erl() & ": , TmkMoveResultsToTmkFlat, modMakeDb"
            msglogbox.LogWrite("102:" & ex.Message)
            ' The caller receives Err.Number, which is set from the caught exception, as the
            ' nonzero result.
            TmkMoveResultsToTmkFlat = Err.Number
            If Not IsNothing(rng2) Then Marshal.ReleaseComObject(rng2)
            rng2 = Nothing
            monetaryValues = Nothing
            Arr2 = Nothing
            monetaryValues2 = Nothing
            If vm.SILENTMODE Then
                vm.SILENTERR = sMsg
            Else
                ErrMsg("", "Tmkmoveresults to tmkFlat", "ModMake db")
            End If
        Finally
            ' Finally runs on every path, including the early 9999 return, and releases each COM
            ' wrapper still held; xl2 is only set to Nothing, not released.
            If Not IsNothing(rng2) Then Marshal.ReleaseComObject(rng2)
            If Not IsNothing(rng3) Then Marshal.ReleaseComObject(rng3)
            If Not IsNothing(rng1) Then Marshal.ReleaseComObject(rng1)
            If Not IsNothing(actSht) Then Marshal.ReleaseComObject(actSht)
            If Not IsNothing(xlWb) Then Marshal.ReleaseComObject(xlWb)
            If Not IsNothing(rngt) Then Marshal.ReleaseComObject(rngt)
            If Not IsNothing(destSheet) Then Marshal.ReleaseComObject(destSheet)
        End Try

    End Function
#End Region


End Module
