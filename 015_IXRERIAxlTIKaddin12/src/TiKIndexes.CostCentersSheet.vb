' Rebuilds the Cost Centers sheet from the cost-center grid in G5:R. On the first run it creates
' the numbered frame. It keeps the Tx(62) marker in column R at one free row, and copies each
' non-empty grid cell into a B:D list paired with its column header. It then formats, locks and
' borders both blocks. Next it compares every pair of grid entries and lists in column V, named
' _Substring, each entry found inside another, throwing when two entries match ignoring case. Ini
' opens the run, and the Finally block always calls Fini(Nothing, False) on the way out.
Imports IXRERIA.CreateMeasure
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms
Imports IXRERIA
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.DirectoryFiles
Imports IXRERIA.DirectoryFiles.existence



Partial Module TiKIndexes

    ''' <summary>
    ''' Any exception, including the duplicate-entry one, passes through Fini(False, True) in the
    ''' Catch block and is rethrown to the caller.
    ''' </summary>
    Public Sub Put_agr_jdni()
        Dim iCnt, iIm As Integer
        ' Indexed like the rows of ValMat; set to True once that row's entry has been written to
        ' column V as part of another entry, so it is listed only once.
        Dim vObjArr() As Boolean
        Dim matchPos As Object

        Dim ValMat As Object

        Dim Fnd1 As Boolean

        Try
            Ini(Tx(60))

            xlHost.Sheets("Cost Centers").Select()

            With xlHost.ActiveSheet.Range("e2")
                .NumberFormat = ";;;"
                ' E2 holds the run time as an OLE Automation date serial; the ;;; format keeps the
                ' value but displays nothing.
                .Formula = Now.ToOADate
            End With

            ' An empty F4 is taken as a sheet never set up, so the frame and numbering are built
            ' once and left alone on later runs.
            If xlHost.Range("F4").Formula = "" Then

                xlHost.Range("F4").Formula = Tx(355)
                xlHost.Range("S4").Formula = Tx(355)

                xlHost.Range("G4:R4").Formula = "-"
                xlHost.Range("F4:S4").Select()

                Header_formating()

                xlHost.Range("F5").Formula = 1
                ' Numbers one cell per grid row, e.g. a limit of 50 fills F5:F54 with 1 to 50,
                ' since the grid starts at row 5.
                xlHost.Range("F5").AutoFill(xlHost.Range("F5:F" & IniFunc.CostCentersLimit + 4), Microsoft.Office.Interop.Excel.XlAutoFillType.xlFillSeries)
                xlHost.Range("F5:F" & IniFunc.CostCentersLimit + 4).Select()

                Column_formating()

                ' Column S repeats the same numbering, so rows are labeled on both sides of the
                ' G:R grid.
                xlHost.Range("S5").Formula = 1
                xlHost.Range("S5").AutoFill(xlHost.Range("S5:S" & IniFunc.CostCentersLimit + 4), Microsoft.Office.Interop.Excel.XlAutoFillType.xlFillSeries)
                xlHost.Range("S5:S" & IniFunc.CostCentersLimit + 4).Select()

                Column_formating()

            End If

            xlHost.Range("g4").Select()

            ' Walks the twelve header cells G4 to R4 by moving the active cell one column right on
            ' each pass.
            For Cnt = 1 To 12

                If xlHost.ActiveCell.Value = "" Then

                    '----- In case value is Nothing (EMPTY), but string(=formula) = "" (although Ran.Formula = " ")
                    '  ActiveCell is required to be " " To  Allow  to  Select  Range_Rows  e.g   column later

                    xlHost.ActiveCell.Value = " "

                End If

                xlHost.ActiveCell.Offset(0, 1).Select()

            Next

            xlHost.Range("R4").Select()
            xlHost.ActiveCell.Formula = Tx(61)

            Cel = xlHost.Range("R4")

            ' Both counters are offsets from R4. cnt1 ends on the row after the last ordinary
            ' entry, or on the marker's row if that comes later. cnt2 ends on the last empty row
            ' seen.
            cnt1 = 1 : cnt2 = 0

            For Cnt = 1 To IniFunc.CostCentersLimit

                If Cel.Offset(Cnt, 0).Formula <> "" Then

                    If Cel.Offset(Cnt, 0).Formula = Tx(62) Then

                        ' Every existing marker is removed here, so only one is written back
                        ' below.
                        Cel.Offset(Cnt, 0).ClearContents()

                        cnt1 = Cnt : cnt2 = Cnt

                    Else

                        cnt1 = Cnt + 1

                    End If

                Else
                    cnt2 = Cnt

                End If

            Next

            ' E.g. limit 5 with R5=a, R6=b, R7 empty, R8 marker, R9 empty: cnt1 becomes 2, then 3,
            ' then 4 at the marker, so the marker returns to R8. Had R9 held an ordinary entry,
            ' cnt1 would be 6, and the marker would go to the last empty row, cnt2.
            If cnt1 < IniFunc.CostCentersLimit + 1 Then

                Cel.Offset(cnt1, 0).Formula = Tx(62)

            ElseIf (cnt2 > 0) And (cnt2 < IniFunc.CostCentersLimit + 1) Then

                Cel.Offset(cnt2, 0).Formula = Tx(62)

            Else

                ' With every row holding an ordinary entry there is no slot left; the run stops
                ' here, and the Finally block still calls Fini.
                Call Fini(False, True)
                MsgBox("No place found for  " & Tx(62), vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, Tx(0))

                Exit Sub

            End If

            ' Ctrl+Break is ignored from here until it is restored further down, so the B:D
            ' rebuild and formatting run without interruption.
            xlHost.EnableCancelKey = XlEnableCancelKey.xlDisabled

            ' Names the whole input grid, twelve columns by CostCentersLimit rows, however many
            ' cells hold data.
            xlHost.Sheets("Cost Centers").Range("g5:r" & IniFunc.CostCentersLimit + 4).Name = "_Anaf_block"

            ' The B:D list is rebuilt from scratch each run, so entries deleted from the grid drop
            ' out of it.
            xlHost.Range("b:d").Clear()

            Cel = xlHost.Range("g5")
            cnt1 = 0 : cnt = 0

            ' Column-major copy. E.g. G5=x, G6=y, H5=z give C5=x, C6=y and C7=z, with D5 and D6
            ' holding the G4 header and D7 the H4 header. cnt1 is the next free row below C5.
            For cnt = 0 To 11

                For Cnt2 = 0 To IniFunc.CostCentersLimit - 1

                    If Cel.Offset(cnt2, cnt).Formula <> "" Then

                        ' Text format keeps numeric-looking codes as typed instead of letting
                        ' Excel convert them.
                        xlHost.Range("C5").Offset(cnt1, 0).NumberFormat = "@"
                        xlHost.Range("C5").Offset(cnt1, 0).Formula = CStr(Cel.Offset(cnt2, cnt).Formula)
                        xlHost.Range("C5").Offset(cnt1, 1).Formula = Cel.Offset(-1, cnt).Formula

                        cnt1 = cnt1 + 1

                    End If

                Next

            Next

            xlHost.Range("b5").Select()
            With xlHost.Selection
                ' The empty fourth section of the format hides zero values.
                .NumberFormat = "#,##0_);(#,##0);;"
                .Formula = 1
            End With

            Select_Range_Rows(False)

            ' Only when the selection left by Select_Range_Rows spans more than one row is it
            ' filled from B5 as the series 1, 2, 3.
            If (xlHost.Selection.Height > 0) Then
                If xlHost.Selection.Rows.Count > 1 Then
                    xlHost.ActiveCell.AutoFill(xlHost.Selection, Microsoft.Office.Interop.Excel.XlAutoFillType.xlFillSeries)
                End If
            End If

            ' Header captions for B:D are written only when B4 is empty, so existing captions are
            ' kept.
            If xlHost.Range("B4").Formula = "" Then

                xlHost.Range("B4").Formula = Tx(355)
                xlHost.Range("C4").Formula = Tx(610)
                xlHost.Range("D4").Formula = Tx(1088)

            End If

            xlHost.Range("F4:S4").Select()

            Header_formating()

            xlHost.Range("b4:d4").Select()
            Header_formating()


            xlHost.Range("b4").Select()
            Select_Range_Rows(False)
            Column_formating()

            xlHost.Range("b4").CurrentRegion.Select()

            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop, Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous, Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom, Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous, Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft, Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous, Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight, Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous, Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)

            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical, Microsoft.Office.Interop.Excel.XlLineStyle.xlDash, Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlHairline)

            xlHost.Selection.Columns.AutoFit()

            xlHost.Range("b4").Select()
            Select_Range_Rows(False)
            Align("m")

            xlHost.Range("c4:d4").Select()
            Select_Range_Rows(False)
            Align("C")

            xlHost.Range("G4:R4").Select()
            Select_Range_Rows(False)
            Align("C")

            ' Locks every cell, then unlocks G4:R down to the last grid row, so once the sheet is
            ' protected only the header and grid stay editable.
            With xlHost.Cells
                .Locked = True
                .FormulaHidden = False
            End With

            With xlHost.Range("G4:R" & IniFunc.CostCentersLimit + 4)
                .Locked = False
                .FormulaHidden = False
            End With

            xlHost.Range("f4").CurrentRegion.Columns.AutoFit()

            xlHost.Range("F4").Select()
            xlHost.Selection.CurrentRegion.Select()


            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.Constants.xlLeft, Microsoft.Office.Interop.Excel.XlLineStyle.xlDash,
                Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlHairline)

            MakeBorder(Nothing, Nothing, Microsoft.Office.Interop.Excel.Constants.xlRight, Microsoft.Office.Interop.Excel.XlLineStyle.xlDash,
                Microsoft.Office.Interop.Excel.Constants.xlAutomatic, XlBorderWeight.xlHairline)

            '---------------------


            xlHost.Selection.BorderAround(Weight:=XlBorderWeight.xlThick, ColorIndex:=Microsoft.Office.Interop.Excel.Constants.xlAutomatic)

            xlHost.Sheets("Cost Centers").Select()

            ' Cancel key handling returns to interrupt mode before the substring pass.
            xlHost.EnableCancelKey = XlEnableCancelKey.xlInterrupt

            ' Empties the previous _Substring list, so column V is rebuilt from V5 down.
            xlHost.Range("v5").CurrentRegion.Clear() 'Clear _Substring

            xlHost.Range(AnafimAddress()).Select() 'Select the _Anaf_block range

            Dim Str1, Str2, tmp As String

            Str1 = ""
            Str2 = ""
            tmp = ""

            ' A single-row selection has no pairs to compare, and the _Substring name is then not
            ' set.
            If xlHost.Selection.Rows.Count > 1 Then

                ValMat = SelFormArr()

                ReDim vObjArr(UBound(ValMat))

                ' Compares each pair of rows once, with iCnt always after iIm, using the first
                ' column of the array from SelFormArr.
                For iIm = 1 To UBound(ValMat) - 1

                    Str1 = ValMat(iIm, 1)

                    For iCnt = iIm + 1 To UBound(ValMat)

                        Str2 = ValMat(iCnt, 1)

                        ' Str1 is made the longer string and Str2 the shorter. Fnd1 records a
                        ' swap, so Str1 can be restored at NextI and the flag below goes to the
                        ' shorter entry's row.
                        If Len(Str1) >= Len(Str2) Then

                            Fnd1 = False

                        Else

                            tmp = Str1
                            Str1 = Str2
                            Str2 = tmp

                            Fnd1 = True

                        End If

                        ' Case-insensitive search for the shorter entry inside the longer: 0 means
                        ' not contained, 1 a prefix, any other value a later position.
                        matchPos = InStr(1, Str1, Str2, vbTextCompare)

                        Select Case matchPos

                            Case 0

                            Case 1
                                'In Case Next "CC" is bigger then Current CC 
                                '(e.g. "TLS mssTLS_msInqSrc" is bigger then "TLS mssTLS")

                                If StrComp(Str1, Str2, vbTextCompare) = 0 Then
                                    Call Fini(Nothing, True)
                                    ' A prefix of equal length means the two entries are the same
                                    ' ignoring case; this exception leaves through the Catch
                                    ' block.
                                    Throw New Exception(Str1 & Tx(70) & vbCr & Tx(71))
                                End If


                                ' The flag goes to the shorter entry: iIm when swapped, iCnt
                                ' otherwise. E.g. row 1 = TLS, row 2 = TLS_ms: Fnd1 is True, row 1
                                ' is flagged, and TLS is written once even if later rows also
                                ' contain it.
                                If Len(Str2) > 0 Then 'Next "CC" is not zero length

                                    If Fnd1 = True Then
                                        If vObjArr(iIm) = False Then
                                            vObjArr(iIm) = True
                                        Else
                                            GoTo NextI
                                        End If
                                    Else
                                        If vObjArr(iCnt) = False Then
                                            vObjArr(iCnt) = True
                                        Else
                                            GoTo NextI
                                        End If
                                    End If

                                    ' Appends below the current list; the row count of V5's region
                                    ' is the offset of the first empty cell under it.
                                    If CStr(xlHost.Range("v5").Formula) = "" Then
                                        xlHost.Range("v5").Formula = Str2
                                    Else
                                        xlHost.Range("v5").Offset(xlHost.Range("v5").CurrentRegion.Rows.Count, 0).Formula = Str2
                                    End If
                                End If


                            ' Same flagging and append as the prefix case, without the duplicate
                            ' check, since a match past position 1 in a longer string cannot be
                            ' equal.
                            Case Else
                                'In Case Next "CC" is not bigger then Current CC 
                                '(e.g. "mssTLS_msInqSrc tls_msInqSrc" )

                                If Len(Str2) > 0 Then 'Next "CC" is not zero length

                                    If Fnd1 = True Then
                                        If vObjArr(iIm) = False Then
                                            vObjArr(iIm) = True
                                        Else
                                            GoTo NextI
                                        End If
                                    Else
                                        If vObjArr(iCnt) = False Then
                                            vObjArr(iCnt) = True
                                        Else
                                            GoTo NextI
                                        End If
                                    End If

                                    If CStr(xlHost.Range("v5").Formula) = "" Then
                                        xlHost.Range("v5").Formula = Str2
                                    Else
                                        xlHost.Range("v5").Offset(xlHost.Range("v5").CurrentRegion.Rows.Count, 0).Formula = Str2
                                    End If
                                End If

                        End Select

NextI:

                        ' Puts the iIm entry back into Str1, because the swap replaced it and the
                        ' remaining iCnt comparisons must start from it.
                        If Fnd1 = True Then
                            Str1 = tmp
                        End If

                    Next

                Next

                xlHost.Range("v5").CurrentRegion.Name = "_Substring"

            End If

            ' Sheets of the IV/65536 grid take those limits; .xlsx, .xlsm and .xlsb sheets the XFD/1048576 ones.
            If xlHost.ActiveSheet.Rows.Count <= 65536 Then

                ' Hiding from U onward also hides the V list; everything from W onward is cleared.
                xlHost.Columns("W:IV").Clear() 'Clear Calculations Range 
                xlHost.Columns("U:IV").Hidden = True 'Hide the columns of the _Substring Range
            Else
                xlHost.Columns("W:XFD").Clear() 'Clear Calculations Range 
                xlHost.Columns("U:XFD").Hidden = True 'Hide the columns of the _Substring Range

            End If

            '----------------------

            Cnt2 = xlHost.Range(AnafimAddress()).Rows.Count + 7

            ' E.g. limit 100 and an address of 40 rows gives 47, raised to 107; an address of 100
            ' rows gives 107, which is not below 107 and so becomes 114.
            If Cnt2 < IniFunc.CostCentersLimit + 7 Then

                Cnt2 = IniFunc.CostCentersLimit + 7

            Else
                Cnt2 = Cnt2 + 7

            End If



            ' Unhides every row, then clears all rows from Cnt2 to the sheet's last row.
            If xlHost.ActiveSheet.Rows.Count <= 65536 Then

                xlHost.Rows("1:65536").Hidden = False 'Calculations Rows
                xlHost.Rows(Cnt2 & ":65536").Clear() 'Clear free Rows for summary

            Else
                xlHost.Rows("1:1048576").Hidden = False 'Calculations Rows
                xlHost.Rows(Cnt2 & ":1048576").Clear() 'Clear free Rows for summary
            End If

            DisplaySheetRtL()

            xlHost.EnableCancelKey = XlEnableCancelKey.xlInterrupt

            ' Runs only after the B:D list and the _Substring name are in place.
            Call UpdateAnafimObsSheets()

            Call Ini(Nothing)
            xlHost.Sheets("Cost Centers").Select()
            xlHost.Range("g5").Select()

        Catch ex As Exception
            ' Closes the run with error settings and rethrows; the Finally block then calls Fini
            ' once more.
            Call Fini(False, True)

            Throw ex
        Finally
            Call Fini(Nothing, False)

        End Try

    End Sub

End Module
