' Rebuilds the "Summary Groupings" sheet from a block of ten three-column groups (H6:AK125, 120
' rows each) where codes, names and a third value are typed. Each code is first checked and
' normalised in place. Each group is then sorted on a temporary sheet and pasted back as values.
' Finally the filled rows of all groups are stacked into one numbered list in B:E, which is
' formatted, given range names, read into the saifim arrays and checked for repeated numbers.
' Module-level counters (Cnt, Cnt1, Cnt2), Tbl, Msg/Styl/Title and Foundcell are reused from step
' to step, and Fini in the Finally block runs on every exit, including the GoTo en aborts.
#Region "Imports"
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports IXRERIAUtilsLib
Imports IXRERIA.Logs.Msg
Imports IXRERIA.xlUtils
Imports IXRERIA.Sheets
Imports IXRERIA.Ranges
Imports IXRERIA.ConnectionClassLib
Imports IXRERIA.ADO.RecordsetMethods
Imports IXRERIA.Interop
Imports IXRERIA.Interop.VBComps
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

#End Region

Partial Module TiKIndexes

    Public Sub Update_saif_tables()

        Try

            Ini(StringTablesTiK.Tx(40))

            xlHost.Sheets("Summary Groupings").Activate()
            ' An empty G5 marks a sheet that has never been laid out. In that case the row numbers
            ' 1 to 120 are filled down column G and the H:J headers are built.
            If xlHost.Range("G5").Formula = "" Then
                xlHost.Range("G5").Formula = StringTablesTiK.Tx(355)
                xlHost.Range("G6").Formula = 1
                xlHost.Range("G6").AutoFill(xlHost.Range("G6:G125"), XlAutoFillType.xlFillSeries)
                xlHost.Range("G6:G125").Select()
                Column_formating()
                Out_line_only()
                xlHost.Range("G5").Select()
                Header_formating()
                xlHost.Range("H4").Formula = " "
                xlHost.Range("H5").Formula = StringTablesTiK.Tx(355)
                xlHost.Range("I5").Formula = StringTablesTiK.Tx(557)
                xlHost.Range("J5").Formula = StringTablesTiK.Tx(1228)
                ' H4:J5 repeats across K4:AK5 nine times, so all ten groups (H to AK, 30 columns)
                ' get the same headers.
                xlHost.Range("H4:J5").Copy(xlHost.Range("K4:AK5"))
                xlHost.Range("H4:AK5").Select()
                Header_formating()
            End If
            Put_000()
            Put_999()


            Ini(StringTablesTiK.Tx(40))
            ' Msg, Styl and Title are set here for the wrong-length abort below. Styl and Title
            ' are also kept for the duplicate-number message near the end.
            Msg = StringTablesTiK.Tx(41) : Styl = vbCritical : Title = StringTablesTiK.Tx(42)
            xlHost.EnableCancelKey = XlEnableCancelKey.xlDisabled
            xlHost.ActiveSheet.Unprotect("MIK")

            ' This range name lets the block be selected again later, from a different active
            ' sheet context, as a single unit.
            xlHost.Sheets("Summary Groupings").Range("h6:ak125").Name = "_Saif_put_block"

            xlHost.StatusBar = StringTablesTiK.Tx(44)
            xlHost.Range("h6").Select()
            xlHost.ScreenUpdating = False

            Dim Cel As Excel.Range
            Dim cellCode As String
            With xlHost
                Cel = .ActiveCell

            End With
            'עובר 10 פעמים על 120 שורות 
            Cnt = 1
            Do Until Cnt = 11

                ' The current group's 120×3 cells are switched to text before reading. Values
                ' written back then stay text, which keeps leading zeros in codes such as "007".
                xlHost.Range(Cel, Cel.Offset(119, 2)).NumberFormat = "@"
                Cnt2 = 1

                Do Until Cnt2 = 121

                    cellCode = Cel.Formula

                    If cellCode <> "" Then

                        ' Every non-empty code must be exactly three characters. Otherwise the run
                        ' ends with the offending cell shown.
                        If Not Len(cellCode) = 3 Then
                            Fini(False, True)
                            Cel.Select() : Cel.Show()
                            MsgBox(Msg, Styl, Title)
                            GoTo en
                        End If

                        ' A code such as 123 that is still stored as a number is rewritten from
                        ' its formula text, so the cell holds the string "123".
                        If Not TypeOf Cel.Value Is String Then
                            If Not Cel.NumberFormat = "@" Then
                                Cel.NumberFormat = "@"
                            End If
                            Cel.Formula = cellCode.ToString
                        End If

                        ' A digit-E-digit code such as "1E5" is refused, because Excel reads it as
                        ' scientific notation. The message shows both the typed text and Val of
                        ' the cell, which is 100000 for that example.
                        If IsNumeric(Left(cellCode, 1)) And StrComp(Mid(cellCode, 2, 1), "E", vbTextCompare) = 0 And IsNumeric(Right(cellCode, 1)) Then
                            Fini(False, True)
                            Cel.Select : Cel.Show
                            MsgBox(StringTablesTiK.Tx(31) & cellCode & " !!!" & vbNewLine & StringTablesTiK.Tx(32) & " and  '" & Cel.Formula & "' = " & Val(Cel.Value) & " )" & vbNewLine & StringTablesTiK.Tx(34) & vbNewLine, vbCritical, StringTablesTiK.Tx(0))
                            GoTo en
                        End If
                        If String.Compare(cellCode, UCase(cellCode)) <> 0 Then Cel.Formula = UCase(cellCode)
                        ' A code with no name gets "(-)" in the name column. The row then counts
                        ' as filled when blank cells stop the copy loop further down.
                        If IsNothing(Cel.Offset(0, 1).Value) Or Cel.Offset(0, 1).Value = "" Then Cel.Offset(0, 1).Formula = "(-)"
                    Else
                        ' On rows without a code, empty name and third-column cells are only
                        ' reformatted as text. They are not given content.
                        If IsNothing(Cel.Offset(0, 1).Value) Then Cel.Offset(0, 1).NumberFormat = "@" : Cel.Offset(0, 1).Value = ""
                        If IsNothing(Cel.Offset(0, 2).Value) Then Cel.Offset(0, 2).NumberFormat = "@" : Cel.Offset(0, 2).Value = ""
                    End If
                    Cel = Cel.Offset(1, 0)
                    Cnt2 = Cnt2 + 1
                Loop
                ' After 120 rows, Cel sits on row 126. Offset(-120, 3) moves it back to row 6 of
                ' the next group, three columns to the right.
                Cel = Cel.Offset(-120, 3)
                Cnt = Cnt + 1
            Loop
            With xlHost.Range("h4:AK125")
                .Locked = False
                .FormulaHidden = False
            End With

            xlHost.EnableCancelKey = XlEnableCancelKey.xlInterrupt
            xlHost.StatusBar = StringTablesTiK.Tx(46)
            ' Any leftover temporary sheet from an earlier run is deleted. The error raised when
            ' no such sheet exists is ignored, and DisplayAlerts is off to suppress Excel's delete
            ' prompt.
            Try

                xlHost.DisplayAlerts = False
                xlHost.Sheets(StringTablesTiK.Tx(45)).Delete
            Catch ex As Exception
            End Try

            ' The block is pasted as values at H6 of a new sheet, so the same addresses (H6:J125
            ' and so on) can be used there for sorting.
            Dim SheetX As Excel.Worksheet = xlHost.Sheets.Add
            SheetX.Activate()
            SheetX.Name = StringTablesTiK.Tx(45)
            xlHost.ActiveWindow.DisplayGridlines = False

            xlHost.Sheets("Summary Groupings").Activate()
            xlHost.Range("_Saif_put_block").Select

            xlHost.Selection.Copy()
            SheetX.Activate()
            xlHost.Range("H6").Select
            xlHost.Selection.PasteSpecial( Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, _
                Transpose:=False )
            xlHost.Selection.CurrentRegion.NumberFormat = "@"
            xlHost.CutCopyMode = False

            ' Each pass sorts one 120-row group by its first column (the active cell), then moves
            ' Tbl three columns right. Excel places blank cells last, so each group's entries end
            ' up packed at the top. The stacking loop below depends on this.
            Tbl = xlHost.Range("H6:j125")
            Cnt = 1
            Do Until Cnt = 11
                Tbl.Select

                CType(xlHost.Selection, Excel.Range).Sort(Key1:=xlHost.ActiveCell, Order1:=XlSortOrder.xlAscending, _
                Order2:=XlSortOrder.xlAscending, Order3:=XlSortOrder.xlAscending, _
                Header:=XlYesNoGuess.xlGuess, OrderCustom:=1, MatchCase:=False, _
                Orientation:=XlSortOrientation.xlSortColumns, _
                SortMethod:=XlSortMethod.xlPinYin, _
                DataOption1:=XlSortDataOption.xlSortNormal, _
                DataOption2:=XlSortDataOption.xlSortNormal, _
                DataOption3:=XlSortDataOption.xlSortNormal)
                Tbl = Tbl.Offset(0, 3)
                Cnt = Cnt + 1
            Loop

            ' The sorted values return to the selection that is still held on Summary Groupings
            ' from the _Saif_put_block select, so they land on H6:AK125.
            xlHost.Range("H6:Ak125").Select
            xlHost.Selection.NumberFormat = "@"
            xlHost.CutCopyMode = False
            xlHost.Selection.Copy()
            xlHost.Sheets("Summary Groupings").Select
            xlHost.Selection.PasteSpecial( Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:= False, _
                Transpose:=False )
            xlHost.CutCopyMode = False

            xlHost.DisplayAlerts = False
            xlHost.Sheets(StringTablesTiK.Tx(45)).Delete
            xlHost.Sheets("Summary Groupings").Select
            xlHost.StatusBar = StringTablesTiK.Tx(47)
            xlHost.Sheets("Summary Groupings").Activate()
            xlHost.EnableCancelKey = XlEnableCancelKey.xlDisabled

            ' Headers for the stacked list in B5:E5 are written only when B5 is empty.
            If xlHost.Range("B5").Formula = "" Then

                xlHost.Range("B5").Formula = StringTablesTiK.Tx(355)
                xlHost.Range("C5").Formula = StringTablesTiK.Tx(557)
                xlHost.Range("D5").Formula = StringTablesTiK.Tx(302)
                xlHost.Range("E5").Formula = StringTablesTiK.Tx(1228)
                xlHost.Range("B5:E5").Select
                Header_formating()

            End If

            ' The previous stacked list is cleared before rebuilding. Cnt2 counts the rows written
            ' so far, so it is also the paste offset below C6.
            xlHost.Range("b6:e1300").Clear()

            Tik9Globals.Cel = xlHost.Range("h6")


            Cnt = 0
            Cnt1 = 0
            Cnt2 = 0
            ' Cnt1 steps 0, 3, …, 27, covering the ten groups. For each group, Cnt counts filled
            ' rows until the first blank code, and the H:J slice of those rows is appended at C6 +
            ' Cnt2. For example, a first group of 4 codes copies H6:J9 to C6:E9 and sets Cnt2 to
            ' 4. A second group of 2 then copies K6:M7 to C10:E11, and Cnt2 becomes 6.
            Do Until Cnt1 > 27

                Cnt = 0

                If Not IsNothing(Tik9Globals.Cel.Offset(Cnt, Cnt1).Value) Then
                    If Tik9Globals.Cel.Offset(Cnt, Cnt1).Value.ToString <> "" Then

                        Do While Not IsNothing(Tik9Globals.Cel.Offset(Cnt, Cnt1).Value)
                            If Tik9Globals.Cel.Offset(Cnt, Cnt1).Value.ToString = "" Then Exit Do

                            Cnt = Cnt + 1
                        Loop
                        ' Cnt turns from a row count into the offset of the last filled row. A
                        ' group whose top cell is empty is skipped entirely.
                        Cnt = Cnt - 1
                        xlHost.Range(Tik9Globals.Cel.Offset(0, Cnt1), Tik9Globals.Cel.Offset(Cnt, Cnt1 + 2)).Copy()
                        xlHost.Range("c6").Offset(Cnt2, 0).PasteSpecial(XlPasteType.xlPasteAll, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                        Cnt2 = Cnt2 + Cnt + 1

                    End If
                End If
                Cnt1 = Cnt1 + 3
            Loop

            xlHost.Range("b6").Select
            With xlHost.Selection
                ' This number format shows positives with separators and negatives in brackets,
                ' and hides zero.
                .NumberFormat = "#,##0_);(#,##0);;"
                .Formula = 1
            End With

            ' B6 starts at 1 and is filled as a series over the rows Select_Range_Rows selects.
            ' The fill runs only when that selection spans more than one row.
            Call Select_Range_Rows()
            If xlHost.Selection.Height > 0 Then
                If xlHost.Selection.Rows.Count > 1 Then
                    xlHost.ActiveCell.AutoFill(xlHost.Selection, XlAutoFillType.xlFillSeries)
                End If
            End If

            xlHost.Range("b5:e5").Select
            Header_formating()

            xlHost.Range("b5").Select
            Call Select_Range_Rows()
            Column_formating()
            ' The stacked list region is drawn with a thick outer edge and dashed hairline inner
            ' verticals.
            xlHost.Range("b5").CurrentRegion.Select
            MakeBorder(Nothing, Nothing, Excel.XlBordersIndex.xlEdgeTop, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Excel.XlBordersIndex.xlEdgeBottom, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Excel.XlBordersIndex.xlEdgeLeft, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Excel.XlBordersIndex.xlEdgeRight, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)
            MakeBorder(Nothing, Nothing, Excel.XlBordersIndex.xlInsideVertical, XlLineStyle.xlDash, Excel.Constants.xlAutomatic, XlBorderWeight.xlHairline)
            xlHost.Selection.Columns.AutoFit()

            ' Range names are set over the selections that Select_Range_Rows makes from the C, C:D
            ' and C:E headers.
            xlHost.Range("c5").Select
            Call Select_Range_Rows()
            xlHost.Selection.Name = "_Saifim"
            xlHost.Range("c5:d5").Select
            Call Select_Range_Rows()
            xlHost.Selection.Name = "_SaifimNumNam"

            xlHost.Range("b5:e5").Select
            Header_formating()

            xlHost.Range("h4:AK4").Select
            Header_formating()
            xlHost.Range("g5:AK5").Select
            Header_formating()

            xlHost.Range("c5:e5").Select
            Call Select_Range_Rows()
            xlHost.Selection.Name = "SaifimNumNamQid"

            xlHost.Range("b5:c5").Select
            Call Select_Range_Rows()
            Align("m")

            xlHost.Range("d5:e5").Select
            Call Select_Range_Rows()
            Align("C")

            ' AN6 joins the column C and column D values with a space. AN is 37 columns right of
            ' C, so pasting over _Saifim offset by 37 covers the same rows in AN, named
            ' SaifNumNamCombina_.
            xlHost.Range("AN6").CurrentRegion.Clear()
            xlHost.Range("AN6").Formula = "=C6&"" ""&d6"
            xlHost.Range("AN6").Copy()
            xlHost.Range("_Saifim").Offset(0, 37).Select
            xlHost.Selection.Name = "SaifNumNamCombina_"
            xlHost.ActiveSheet.Paste
            Call Copy_formula_to_columns_replace_with_values()

            ' The first group H4:J125 gets borders, alignment and header styling. Its formats are
            ' then copied onto K4:AK125 so all ten groups match, and AL gets a medium left edge to
            ' close the block.
            xlHost.Range("H4:J4").Select
            MakeBorder(Nothing, Nothing, Excel.Constants.xlTop, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)

            xlHost.Range("H4:H125").Select
            MakeBorder(Nothing, Nothing, Excel.Constants.xlLeft, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThin)

            xlHost.Range("H5:h125").Select
            Align("m")



            xlHost.Range("I5:I125").Select
            MakeBorder(Nothing, Nothing, Excel.Constants.xlLeft, XlLineStyle.xlDot, Excel.Constants.xlAutomatic, XlBorderWeight.xlHairline)
            MakeBorder(Nothing, Nothing, Excel.Constants.xlRight, XlLineStyle.xlDot, Excel.Constants.xlAutomatic, XlBorderWeight.xlHairline)
            Align("C")

            xlHost.Range("J4:J125").Select
            MakeBorder(Nothing, Nothing, Excel.Constants.xlRight, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThin)

            Align("m")
            xlHost.Range("H125:J125").Select
            MakeBorder(Nothing, Nothing, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlThick)

            xlHost.Range("H5:J5").Select
            With xlHost.Selection
                .Font.Bold = True
                .Font.Underline = XlUnderlineStyle.xlUnderlineStyleSingle
            End With
            Align("M")

            xlHost.Range("H4:J4").Select
            xlHost.Range("H4").Activate()
            xlHost.Selection.Font.Underline = XlUnderlineStyle.xlUnderlineStyleSingle
            CellFormatting(Nothing, True, Nothing, Nothing, Nothing, Nothing, "Bold", False, Nothing, Excel.Constants.xlContext, Excel.Constants.xlColor1, Excel.Constants.xlBottom, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            xlHost.Range("H4:J125").Select
            xlHost.Selection.Copy
            xlHost.Range("K4:AK125").Select
            xlHost.Selection.PasteSpecial(Paste:=Excel.Constants.xlFormats, Operation:=Excel.Constants.xlNone, SkipBlanks:=False,
                                          Transpose:=False)

            xlHost.Range("AL4:AL125").Select()
            MakeBorder(Nothing, Nothing, Excel.Constants.xlLeft, Excel.XlLineStyle.xlContinuous, Excel.Constants.xlAutomatic, XlBorderWeight.xlMedium)

            xlHost.ActiveWindow.DisplayHeadings = False

            ' Every cell is marked locked except the entry block H4:AK125. Lock flags only take
            ' effect when the sheet is protected.
            With xlHost.Cells
                .Locked = True
                .FormulaHidden = False
            End With
            With xlHost.Range("h4:AK125")
                .Locked = False
                .FormulaHidden = False
            End With
            ' Sheets with the larger grid limits (XFD, 1048576) are cleared to those limits.
            ' Sheets with the older grid use IV and 65536.
            If xlHost.ActiveSheet.Rows.Count = 65536 Then
                xlHost.Columns("aO:IV").Clear
                xlHost.Columns("aM:IV").Hidden = True
            Else
                xlHost.Columns("aO:XFD").Clear
                xlHost.Columns("aM:XFD").Hidden = True
            End If

            ' Cnt2 now equals the number of stacked list rows. Clearing starts at row 128 when the
            ' list is shorter than 121 rows, otherwise 8 rows past it. For example, with 200 rows
            ' the list ends on row 205 and clearing starts at row 208.
            If Cnt2 < 121 Then
                Cnt2 = 128
            Else
                Cnt2 = Cnt2 + 8
            End If

            If xlHost.ActiveSheet.Rows.Count = 65536 Then
                xlHost.Rows("1:65536").Hidden = False
                xlHost.Rows(Cnt2 & ":65536").Clear
            Else
                xlHost.Rows("1:1048576").Hidden = False
                xlHost.Rows(Cnt2 & ":1048576").Clear
            End If

            DisplaySheetRtL()
            xlHost.EnableCancelKey = XlEnableCancelKey.xlInterrupt
            ' Once the arrays are loaded, pairs of numbers are compared. The first repeated number
            ' is located in the entry block with Find_value and shown at Foundcell, and the run
            ' stops.
            Read_saifim_to_saifim_arrays()
            xlHost.StatusBar = StringTablesTiK.Tx(57)
            For Cnt = 1 To Cnt_of_saifim
                For Cnt2 = Cnt + 1 To Cnt_of_saifim
                    If Cnt2 >= Cnt_of_saifim Then Exit For
                    If Saifim_nUm_array(Cnt) = Saifim_nUm_array(Cnt2) Then
                        Msg = Format000(Saifim_nUm_array(Cnt), "000") & " " & Saifim_nAm_array(Cnt) & " found more then once !!"
                        xlHost.Range("H6:AK125").Select
                        Find_value(Saifim_nUm_array(Cnt), xlHost.Selection, Nothing, Nothing)
                        Fini(False, True)
                        Foundcell.Select : Foundcell.Show
                        MsgBox(Msg, Styl, Title)
                        GoTo en
                    End If
                Next
            Next
            xlHost.Range("h6").Select
            ' Find_update_new_saifnumbers_obs is started with H6 selected.
            Call Find_update_new_saifnumbers_obs()
            Ini(Nothing)
            xlHost.Sheets("Summary Groupings").Activate()
            xlHost.Range("H6").Select
        Catch ex As Exception
            ' On any exception, Fini runs before the message is shown. The Finally block then
            ' calls Fini again, as it does on the normal path and after each GoTo en abort.
            Fini(False, True)
            MsgBox(ex, False)
        Finally
            Fini(False, True)
        End Try
en:
    End Sub


End Module
