' Rebuilds the Activities sheet from its own rows. It writes the header, sorts the rows, and reads
' columns A to H into an array. It then fills derived key and label columns, looks up each column
' E value in the Cost Centers list, and flags adjacent rows with equal keys. Each FirmaArray(True)
' entry that no row with code Pal_format names is appended as a new row. Named ranges are laid
' over the result. If any nonblank E value is not found or any key repeats, it reports and returns
' False; otherwise it formats, sorts by column I, backs up the book and returns True.
Imports IXRERIA.ConClassLib
Imports IXRERIA.Logs.Msg
Imports Microsoft.Office.Interop

Partial Module TiKIndexes


    Public Function UpdateMivibexPailotSheet(Optional ByRef ButNotDb As Object = Nothing) As Boolean
'יבוא פלוסים /חד חצי תלת ......
'12/5/2006
'====================================================================
        Dim Agff As Object, FirmaArr As Object, Saf As Object, Tnai As Object
        ' Index into FirmaArr returned by the search, -1 when the value is not found.
        Dim FoundedBindic As Integer
        ' Counts rows whose nonblank column E value is missing from Tnai; any nonzero count ends
        ' the run with False.
        Dim Minus1 As Integer
        ' Counts adjacent pairs with equal column A keys, so three equal rows in a row count as 2.
        Dim MinusBind As Integer
'====================================================================
        Try

            Settings = New MelvoTixSettings
            ' Settings and string tables are initialised before the first Tx text is read.
            Settings.IniTiKIni()

            StringTablesTiK.IniStrings()


            Call IniFini.Ini(Tx(109))

'בנתיים
10:
            Call Set_numformat_of_system()
20:
            Call Put_agr_jdni()
30:
            xlHost.StatusBar = Tx(109)

'*************
            xlHost.Sheets("Activities").Activate()
            xlHost.Range("A1").Select()
            xlHost.Range("A1").CurrentRegion.Rows.Hidden = False
            xlHost.Range("a1").RowHeight = 60
'*************
            xlHost.Range("A1").FormulaR1C1 = Tx(110)
            xlHost.Range("B1").FormulaR1C1 = Tx(111)
            xlHost.Range("C1").FormulaR1C1 = Tx(112)
            xlHost.Range("D1").FormulaR1C1 = Tx(85)
            xlHost.Range("E1").FormulaR1C1 = Tx(113)
            xlHost.Range("F1").FormulaR1C1 = Tx(114)
            xlHost.Range("G1").FormulaR1C1 = Tx(105)
            xlHost.Range("H1").FormulaR1C1 = "IfDouble"
            xlHost.Range("I1").FormulaR1C1 = "Info"
            xlHost.Range("a1:i1").EntireColumn.ClearFormats()
'*************
            xlHost.Range("a1:i1").Select()
            Call Header_formating()
            xlHost.Selection.EntireColumn.NumberFormat = "@"
'*************

40:
            ' These checks run in sequence, so a header-only sheet gets both placeholder rows: the
            ' count is 1, row 2 is added, the region now counts 2, and row 3 is added.
            If xlHost.Range("a1").CurrentRegion.Rows.Count = 1 Then
                xlHost.Range("b2").Formula = Pal_format
                xlHost.Range("d2").Formula = "#"
                xlHost.Range("e2").Formula = Tx(62)
            End If
            If xlHost.Range("a1").CurrentRegion.Rows.Count = 2 Then
                xlHost.Range("b3").Formula = Pal_format
                xlHost.Range("d3").Formula = "##"
                xlHost.Range("e3").Formula = Tx(62)
            End If

50:
            xlHost.Range("a1:h1").EntireColumn.NumberFormat = "@"
51:
            xlHost.Range("b1").Select()
52:
            ' The later sort on B sets the main order and this earlier sort on D orders rows
            ' within equal B, so rows with the same B and D end up adjacent for the duplicate
            ' check below.
            xlHost.Selection.Sort(Key1:=xlHost.Range("d1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
53:
            xlHost.Selection.Sort(Key1:=xlHost.Range("b1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
54:
            FirmaArr = FirmaArray(True)
'================================================================================
60:
            xlHost.Sheets("Cost Centers").Activate()
            xlHost.Range("C5").Select()
            Call Select_Range_Rows()
            ' Tnai holds the Cost Centers rows from C5 down and serves as the lookup list for
            ' column E.
            Tnai = SelFormArr()
'>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
            xlHost.Sheets("Activities").Activate()
            xlHost.Range("e2").Select()
            Call Select_Range_Rows()
            ' Clears the red marks of a previous run before rows are flagged again.
            xlHost.Selection.Interior.ColorIndex = Excel.Constants.xlNone
'============================================================================================
            xlHost.Range("a1:h1").Select()
            Call Select_Range_Rows()

            ' Agff is the 1-based two-dimensional array of columns A to H (1 to 8) for all data
            ' rows; the loop edits it in place and it is written back to the same selection
            ' afterwards.
            Agff = SelFormArr()
            Minus1 = 0
            MinusBind = 0
70:
            For Cnt = 1 To UBound(Agff, 1)
                Agff(Cnt, 2) = Format000(Agff(Cnt, 2), Pal_format)
                Agff(Cnt, 3) = Trim(Agff(Cnt, 3))
                ' Column A becomes the key used for duplicate detection, for example B "X" and D
                ' "Y" give "X Y"; column G gets "X - Y - " followed by the trimmed C value.
                Agff(Cnt, 1) = Agff(Cnt, 2) & " " & Agff(Cnt, 4)
                Agff(Cnt, 7) = Agff(Cnt, 2) & " - " & Agff(Cnt, 4) & " - " & Agff(Cnt, 3)
                ' Blank E values are looked up too and always coloured red, but they are not
                ' counted in Minus1, so they do not stop the run.
                If Len(Trim(Agff(Cnt, 5))) > 0 Then
711:
                    Saf = SearchMatchinXlRangeArray(Tnai, Agff(Cnt, 5).ToString, 0)
733:
                    ' A nonblank E value that is not found stores index 0 in column F, is counted,
                    ' and its E cell turns red; Offset(Cnt, 0) from E1 is the sheet row of array
                    ' row Cnt, so Cnt = 1 gives E2.
                    If Saf = -1 Then
744:
                        Saf = 0
745:
                        Minus1 = Minus1 + 1
746:
                        With xlHost.Range("e1").Offset(Cnt, 0).Interior
747:
                            .ColorIndex = 3
748:
                            .Pattern = Excel.Constants.xlBoth
749:
                        End With
                    End If
                Else
750:
                    Saf = SearchMatchinXlRangeArray(Tnai, Agff(Cnt, 5).ToString, 0)
751:
                    With xlHost.Range("e1").Offset(Cnt, 0).Interior
752:
                        .ColorIndex = 3
753:
                        .Pattern = Excel.Constants.xlBoth
754:
                    End With
                End If
                Agff(Cnt, 6) = Saf
                ' Only the row directly above is compared, which is why the rows were sorted; the
                ' first data row's column H is left as read unless row 2 marks it.
                If Cnt > 1 Then
                    If Agff(Cnt, 1) = Agff(Cnt - 1, 1) Then
                        Agff(Cnt - 1, 8) = "Double"
                        Agff(Cnt, 8) = "Double"
                        MinusBind = MinusBind + 1
                    Else
                        Agff(Cnt, 8) = Nothing
                    End If
                End If
                ' Rows with code Pal_format blank their column D value out of FirmaArr, so only
                ' entries with no such row remain for appending.
                If Agff(Cnt, 2) = Pal_format Then
                    FoundedBindic = SearchMatchinXlRangeArray(FirmaArr, Agff(Cnt, 4).ToString, 0)
                    If FoundedBindic <> -1 Then
                        Cnt1 = FoundedBindic
                        FirmaArr(Cnt1) = ""
                    End If
                End If
            Next
'=======================================================================================================
80:
            xlHost.Selection.Columns.Hidden = False
            xlHost.Selection.Formula = Agff
            xlHost.Columns("A").Hidden = True
            xlHost.Columns("F:G").Hidden = True

            ' FirmaArr is indexed from 0, unlike Agff. The row count includes the header, so a
            ' header plus 5 data rows gives 6, and Offset(6, 0) from A1 is A7, the first empty
            ' row; column F is not filled here.
            For Cnt = 0 To UBound(FirmaArr, 1)
                If FirmaArr(Cnt) <> "" Then
                    Cnt1 = xlHost.Range("a1").CurrentRegion.Rows.Count
                    xlHost.Range("a1").Offset(Cnt1, 0).Formula = Pal_format & " " & FirmaArr(Cnt)
                    xlHost.Range("b1").Offset(Cnt1, 0).Formula = Pal_format
                    xlHost.Range("c1").Offset(Cnt1, 0).Formula = " "
                    xlHost.Range("d1").Offset(Cnt1, 0).Formula = FirmaArr(Cnt)
                    xlHost.Range("e1").Offset(Cnt1, 0).Formula = Tx(62)
                    xlHost.Range("g1").Offset(Cnt1, 0).Formula = Pal_format & " - " & FirmaArr(Cnt) & " - " & Tx(75)
                    xlHost.Range("h1").Offset(Cnt1, 0).Formula = ""
                End If
            Next

90:
            xlHost.Range("b1:e1").Select()
            Call Select_Range_Rows()
            ' These names cover the sheet's rows as extended by Select_Range_Rows, including the
            ' rows appended above.
            xlHost.Selection.Name = "ACTS1"

            xlHost.Range("a1:e1").Select()
            Call Select_Range_Rows()

            With xlHost.Selection
                .Name = "_All_pal_block"
            End With
            xlHost.Range("b1:e1").Select()
            Call Select_Range_Rows()
            Call Out_line_only(Nothing)

            xlHost.Range("a2").Select()
            Call Select_Range_Rows()
            xlHost.Selection.Name = "_Firma_palnum"
            xlHost.Range("e1").Select()
            Call Select_Range_Rows()
            xlHost.Selection.Name = "_Anaf_matrix"

            xlHost.Range("b2:d2").Select()
            Call Select_Range_Rows()
            Call Column_formating()
            Agff = Nothing
            FirmaArr = Nothing

'How many paliots found more one time?
100:
            If Minus1 > 0 Or MinusBind > 0 Then
                xlHost.Columns("A").Hidden = True
                xlHost.Columns("F:G").Hidden = True
                Call Fini(Nothing, False)
                xlHost.Range("e2").Select()
                If MinusBind > 0 Then
                    Call Fini(Nothing, True)
                    MsgLogBox.MsgBox("Found " & MinusBind & " Paliot more then once!!!" & _
                           vbCr & "They are marked in Column H", _
                           MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading, _
                           Tx(0))
                End If
                If Minus1 > 0 Then
                    ' Sorting on column F groups rows by their stored Tnai index, including the 0
                    ' given to unmatched rows.
                    xlHost.Selection.Sort(Key1:=xlHost.Range("F2"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
                    Call Fini(Nothing, True)
                    MsgLogBox.MsgBox(Tx(447) & Minus1 & Tx(448), MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading, Tx(96))
                End If
                UpdateMivibexPailotSheet = False
                Exit Function
            End If
'=======================================================================================================
110:
            xlHost.Range("G2").Select()
            Call Select_Range_Rows()
            Call Align("C")

            xlHost.Selection.ReadingOrder = Excel.Constants.xlContext
            xlHost.Selection.Name = "_3in1pal"
            xlHost.Columns("G:G").Hidden = True
            xlHost.Columns("F:F").Hidden = True

            xlHost.Range("B2").Select()
            Call Select_Range_Rows()
            Call Align("m")

            xlHost.Range("C2:E2").Select()
            Call Select_Range_Rows()
            Call Align("C")

            Call IniFini.Ini(Tx(109))
            xlHost.Sheets("Activities").Activate()
            xlHost.Range("I1").Select()
            ' The final order of the sheet follows column I, the Info column.
            xlHost.Selection.Sort(Key1:=xlHost.Range("I1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
'-------------------------------------------------
            xlHost.Range("b2").Select()
            Call Select_Range_Rows()
            xlHost.Selection.Name = "Pal_nums_"
            xlHost.StatusBar = Tx(108)

120:

            Call DisplaySheetRtL()

            Call Fini(Nothing, False)

            ' The book is backed up only on a successful run.
            Call BackUpActiveBook()

        Catch ex As Exception
            ' Any exception is shown, the environment is finalised, and the function returns
            ' False.
            MsgLogBox.MsgBox(ex, False)
            Call Fini(False, True)
            Return False
        End Try

        Call Fini(False, True)
        ' Success is reported only after the final Fini.
        UpdateMivibexPailotSheet = True

    End Function

End Module
