' Rebuilds and validates the Accounts sheet of the Excel host: it rewrites the header, normalizes
' each account row, flags rows whose column A key repeats or whose column J value is missing from
' the Cost Centers list, and appends a Ches_format row for every Firma entry that lacks one. It
' then fills column H with names looked up from the Saifim arrays by the column G number and marks
' numbers that are not found. The work selects ranges, reads them into arrays with SelFormArr,
' edits the arrays and writes them back to the same Selection, so each Select_Range_Rows call must
' come before the matching read and write. If any duplicate, unknown or not-found row exists, the
' markers are written to column K, messages are shown and False is returned. Otherwise workbook
' names and formatting are applied, the book is backed up and True is returned.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop.Excel
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UI
Imports IXRERIA.dates
Imports IXRERIA.FSO

Partial Module TiKIndexes

#Region "UpdateSaifNamesMivibexChesbon"
    ''' <summary>
    ''' Returns False after reporting problems and leaving markers in column K, and True only after
    ''' the sheet has been fully named and formatted.
    ''' </summary>
    Function UpdateSaifNamesMivibexChesbon(Optional ByRef ButNotDb = Nothing) As Boolean
        ' Settings are rebuilt and reloaded on every call before any sheet work.
        Settings = New MelvoTixSettings()
        Settings.IniTiKIni()
        IniStrings(False)
        ' Firma holds the list from FirmaArray, with entries blanked as they are matched.
        ' SelectedArr and Selected are 2-D arrays read from the sheet, and SL collects the names
        ' for column H.
        Dim Firma, Firma_rngs, SelectedArr, Selected, SL
        Dim CountDouble As Integer, CountUnknown As Integer
        Dim Found As Object = Nothing
        '*********** Update/Create saifim tables DB *********************
        Update_saif_tables()
        '********************************************************************
        'Prepare the Accounts sheet header
        xlHost.Sheets("Accounts").Activate
        xlHost.ActiveWindow.DisplayGridlines = False
        xlHost.Range("A1").Select()
        xlHost.Range("A1").CurrentRegion.Rows.Hidden = False
        Ini(Tx(81))
        xlHost.Range("A1").Formula = Tx(82) 'ChesNum
        xlHost.Range("B1").Formula = Tx(83) 'Firma_num
        xlHost.Range("C1").Formula = Tx(84)  'Name_
        xlHost.Range("D1").Formula = Tx(85)  'Anaf_num
        xlHost.Range("E1").Formula = Tx(86) 'Type
        xlHost.Range("F1").Formula = Tx(87)  'RH
        xlHost.Range("G1").Formula = Tx(88) 'Unit_num
        xlHost.Range("H1").Formula = Tx(89)  'Saif_num
        xlHost.Range("j1").Formula = Tx(30)  'Saifim_name
        xlHost.Range("k1").Formula = "IfDouble"  'IfDouble
        xlHost.Range("l1").Formula = "Info"
        xlHost.Range("a1:l1").Select()
        Header_formating()
        Ini(Tx(90))
        Set_numformat_of_system()
        xlHost.StatusBar = Tx(90) 'Sorting...
        ' The text format "@" keeps values such as "000" and padded numbers from losing their
        ' leading zeros when written.
        xlHost.Columns("a:k").NumberFormat = "@"
        xlHost.Range("B1").Select()
        Select_Range_Rows(True)
        ' With fewer than 4 selected rows, row 2 is seeded with a template row (B = Ches_format, D
        ' "#", G "000", H Tx(75)). If B3 is empty, that row is copied to row 3 with D "##", so the
        ' block has data rows before sorting.
        If xlHost.Selection.Rows.Count < 4 Then
            xlHost.Rows("2:5").Clear
            xlHost.Range("b2").NumberFormat = "@"
            xlHost.Range("b2").Formula = Ches_format
            xlHost.Range("c2").NumberFormat = "@"
            xlHost.Range("c2").Formula = " "
            xlHost.Range("D2").NumberFormat = "@"
            xlHost.Range("D2").Formula = "#"
            xlHost.Range("e2").NumberFormat = "@"
            xlHost.Range("e2").Formula = "1"
            xlHost.Range("g2").NumberFormat = "@"
            xlHost.Range("g2").Formula = "000"
            xlHost.Range("h2").NumberFormat = "@"
            xlHost.Range("h2").Formula = Tx(75)
            xlHost.Range("j2").NumberFormat = "@"
            xlHost.Range("j2").Formula = ""
            If xlHost.Range("B3").Formula = "" Then
                xlHost.Range("A2:J2").Copy(xlHost.Range("A3"))
                xlHost.Range("D3").Formula = "##"
            End If
        End If
        xlHost.Range("b1").Select()
        ' Sorting by D and then by B leaves rows grouped by B. The duplicate check below compares
        ' only adjacent rows, so it relies on equal keys sitting next to each other.
        xlHost.Selection.Sort(Key1:=xlHost.Range("d1"), Order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Constants.xlBoth)
        xlHost.Selection.Sort(Key1:=xlHost.Range("b1"), Order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Constants.xlBoth)
        'Read the Firma array
        Firma = FirmaArray(True)
        xlHost.Sheets("Cost Centers").Activate
        xlHost.Range("C5").Select()
        Select_Range_Rows(False)
        Firma_rngs = SelFormArr()
        xlHost.Sheets("Accounts").Activate
        xlHost.Range("a1:k1").Select()
        Select_Range_Rows(False)
        SelectedArr = SelFormArr()
        '************ Ches format 3*3
        CountDouble = 0
        CountUnknown = 0
        For Cnt = 1 To UBound(SelectedArr)
            SelectedArr(Cnt, 2) = Format000(SelectedArr(Cnt, 2), Ches_format)
            If IsNumeric(SelectedArr(Cnt, 7)) Then SelectedArr(Cnt, 7) = Format000(SelectedArr(Cnt, 7), "000")
            SelectedArr(Cnt, 3) = Trim(SelectedArr(Cnt, 3))
            SelectedArr(Cnt, 1) = SelectedArr(Cnt, 2) & " " & SelectedArr(Cnt, 4)
            SelectedArr(Cnt, 9) = SelectedArr(Cnt, 2) & " - " & SelectedArr(Cnt, 4) & " - " & SelectedArr(Cnt, 3)
            If Cnt > 1 Then
                ' A key equal to the previous row's key marks both rows "-Double-" and keeps an
                ' earlier "-Unknown-" mark on the previous row. CountDouble rises once per
                ' adjacent pair, so three equal rows count 2.
                If SelectedArr(Cnt, 1) = SelectedArr(Cnt - 1, 1) Then
                    SelectedArr(Cnt - 1, 11) = If(InStr(SelectedArr(Cnt - 1, 11) & "", "-Unknown-") > 0, "-Double--Unknown-", "-Double-")
                    SelectedArr(Cnt, 11) = "-Double-"
                    CountDouble += 1
                Else
                    ' Clearing column K here drops a marker left from an earlier run; the first
                    ' row is never cleared by this branch.
                    SelectedArr(Cnt, 11) = Nothing
                End If
            End If
            ' A non-empty column J must appear in the Cost Centers ranges read into Firma_rngs. A
            ' result of -1 from the search means it is absent, so "-Unknown-" is added to column K
            ' and the J cell is colored red.
            If SelectedArr(Cnt, 10) <> "" Then
                Found = SearchMatchinXlRangeArray(Firma_rngs, SelectedArr(Cnt, 10).ToString, 0)
                If Found = -1 Then
                    If IsNothing(SelectedArr(Cnt, 11)) Then
                        SelectedArr(Cnt, 11) = "-Unknown-"
                    Else
                        SelectedArr(Cnt, 11) = SelectedArr(Cnt, 11) & "-Unknown-"
                    End If
                    Found = 0
                    CountUnknown = CountUnknown + 1
                    With xlHost.Range("j1").Offset(Cnt, 0).Interior
                        .ColorIndex = 3
                        .Pattern = Constants.xlBoth
                    End With
                End If
            End If
            ' A row whose B equals Ches_format blanks its D value's entry in Firma, so only Firma
            ' entries without such a row stay non-empty for the append loop below.
            If SelectedArr(Cnt, 2) = Ches_format Then
                Dim FirmaIdx As Integer = SearchMatchinXlRangeArray(Firma, SelectedArr(Cnt, 4).ToString, 0)
                If FirmaIdx <> -1 Then
                    Cnt1 = FirmaIdx
                    Firma(Cnt1) = ""
                End If
            End If
        Next
        ' Writing the array back to the same Selection that SelFormArr read stores the normalized
        ' values and markers in one step.
        xlHost.Selection.Formula = SelectedArr 'write back to sheet
        For Cnt = 0 To UBound(Firma)
            If Firma(Cnt) <> "" Then
                ' The CurrentRegion row count gives the first empty row. A header plus 10 rows
                ' returns 11, and Offset(11) from A1 lands on row 12.
                Cnt1 = xlHost.Range("a1").CurrentRegion.Rows.Count
                xlHost.Range("a1").Offset(Cnt1, 0).Formula = Ches_format & " " & Firma(Cnt)
                xlHost.Range("b1").Offset(Cnt1, 0).Formula = Ches_format
                xlHost.Range("c1").Offset(Cnt1, 0).Formula = " "
                xlHost.Range("d1").Offset(Cnt1, 0).Formula = Firma(Cnt)
                xlHost.Range("e1").Offset(Cnt1, 0).Formula = "1"
                xlHost.Range("g1").Offset(Cnt1, 0).Formula = "000"
                xlHost.Range("h1").Offset(Cnt1, 0).Formula = Tx(75)
                xlHost.Range("i1").Offset(Cnt1, 0).Formula = Ches_format & " - " & Firma(Cnt) & " - " & Tx(75)
                xlHost.Range("j1").Offset(Cnt1, 0).Formula = ""
                xlHost.Range("k1").Offset(Cnt1, 0).Formula = ""
            End If
        Next
        SelectedArr = Nothing
        Firma = Nothing

        xlHost.StatusBar = Tx(90) 'Sorting...rng_D_ChesNames
        xlHost.Range("G1").Select()
        ' Sorting by G puts equal numbers on consecutive rows. The lookup loop below needs this
        ' because it searches only when the value changes.
        xlHost.Selection.Sort(Key1:=xlHost.Range("g1"), Order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Constants.xlBoth)
        'Write Saifim 3*3  (2 and 3 cols) to col G
        xlHost.Range("G1").Select()
        Select_Range_Rows(False)
        Intgr(1) = xlHost.Selection.Rows.Count
        Selected = SelFormArr()
        ' SL is zero-based with one column, so Selected row Cnt3 maps to SL row Cnt3 - 1.
        ReDim SL(Intgr(1), 0)
        For Cnt = 1 To UBound(Selected)
            Selected(Cnt, 1) = Format000(Selected(Cnt, 1), "000")
        Next
        xlHost.Selection.Formula = Selected
        ' This runs before the loop that searches Saifim_nUm_array and reads Saifim_nAm_array, and
        ' after column G has been rewritten in "000" form.
        Read_saifim_to_saifim_arrays()
        'Write back the checkes yahchesbon
        xlHost.Sheets("Accounts").Select()
        xlHost.Range("k1").Select()
        Select_Range_Rows(False)
        ' This SelectedArr holds column K only, so its column 1 is where the not-found text is
        ' appended.
        SelectedArr = SelFormArr()
        Cnt = 0
        Cnt2 = 0 ' conunt iteration
        Cel = xlHost.Range("g1")
        Cel.Select()
        ' Starting from the G1 header text makes the first data row differ, which triggers a
        ' lookup.
        Txt(1) = Cel.Formula
        xlHost.StatusBar = Tx(326) 'Updating Ches-Saif table..."
        For Cnt3 = 1 To UBound(Selected)
            If Txt(1) <> Selected(Cnt3, 1) Then
                Txt(1) = Selected(Cnt3, 1)
                Found = SearchMatchinXlRangeArray(Saifim_nUm_array, Txt(1), 0)
                If Found = -1 Then
                    Cnt2 = -1
                    ' Cnt2 starts at -1, so the first test is row Cnt3 itself. Each row of the run
                    ' gets Tx(446) in SL and in column K and adds one to Cnt. For a run of three
                    ' at rows 4 to 6, Cnt2 ends at 2, Offset(4) to Offset(6) from G1 are colored
                    ' red, and Cnt3 jumps to 6 before Next makes it 7.
                    While Selected(Cnt3 + Cnt2 + 1, 1) = Txt(1)
                        SL(Cnt3 + Cnt2, 0) = Tx(446) 'Not Found!...
                        SelectedArr(Cnt3 + Cnt2 + 1, 1) = SelectedArr(Cnt3 + Cnt2 + 1, 1) & " " & Tx(446) 'Not Found!...
                        Cnt += 1
                        Cnt2 += 1 '                 inc whiles iteration
                        ' Stops before reading past the last row of Selected.
                        If Cnt3 + Cnt2 + 1 > UBound(Selected) Then Exit While
                    End While
                    With xlHost.Range(Cel.Offset(Cnt3, 0), Cel.Offset(Cnt3 + Cnt2, 0)).Interior
                        .ColorIndex = 3
                        .Pattern = Constants.xlBoth
                    End With
                    Cnt3 = Cnt3 + Cnt2 ' inc i int for loop
                Else
                    SL(Cnt3 - 1, 0) = Saifim_nAm_array(Found)
                End If
            Else
                ' An unchanged value reuses Found from the last lookup. That is a valid index here
                ' because runs of a not-found value are skipped whole.
                SL(Cnt3 - 1, 0) = Saifim_nAm_array(Found)
            End If
        Next
        xlHost.Range("h1").Select()
        Select_Range_Rows(False)
        ' SL is written over the Selection from H1, row for row with the sorted column G.
        xlHost.Selection.Formula = SL
        Align("r")
        Selected = Nothing
        SL = Nothing
        ' Cnt counts not-found rows. Any non-zero count writes column K back and sorts it
        ' descending to bring marked rows to the top. The function then returns False before any
        ' names or formats are applied.
        If Cnt > 0 Or CountDouble > 0 Or CountUnknown > 0 Then
            xlHost.Range("k1").Select()
            Select_Range_Rows(False)
            xlHost.Selection.Formula = SelectedArr
            xlHost.Range("k1").Select()
            xlHost.Selection.Sort(Key1:=xlHost.Range("k1"), Order1:=XlSortOrder.xlDescending, Header:=XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Constants.xlBoth)
            Fini(Nothing, False)
            xlHost.Range("b1").Select()
            If CountDouble > 0 Then
                Fini(False, True)
                MsgBox("Found " & CountDouble & " Accounts more then once!!!" & vbCr &
                       "They are marked in Column K", vbCritical + vbMsgBoxRtlReading, Tx(0))
            End If
            If CountUnknown > 0 Then
                Fini(False, True)
                MsgBox("Found " & CountUnknown & " unknown Cost Center(s)!!!" & vbCr &
                       "They are marked in Column K", vbCritical + vbMsgBoxRtlReading, Tx(0))
            End If
            If Cnt > 0 Then
                Fini(False, True)
                MsgBox(Tx(91), vbCritical, Tx(92))
            End If
            UpdateSaifNamesMivibexChesbon = False ' we r done
            Exit Function
        End If

        'Name the saifim, Anaf and Chesbon ranges
        SelectedArr = Nothing
        xlHost.Range("a1").Select()
        Select_Range_Rows(False)
        ' Column A, the B & D key, is named and then hidden. The names set below each span a
        ' column downward as far as Select_Range_Rows extends the selection.
        xlHost.Selection.Name = "_Firma_chesnum"
        xlHost.Selection.EntireColumn.Hidden = True

        xlHost.Range("b1:j1").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "ACCS1"

        ' format A2:h2
        xlHost.Range("A2:h2").Select()
        Select_Range_Rows(False)
        With xlHost.Selection
            .ClearFormats
            .Name = "_All_ches_block"
        End With
        xlHost.Columns("a:k").NumberFormat = "@"
        xlHost.Range("a1").Select()
        xlHost.Selection.EntireColumn.Hidden = True
        xlHost.CutCopyMode = 0
        xlHost.Range("C2").Select()
        Select_Range_Rows(False)
        Align("C")
        xlHost.Range("B2:j2").Select()
        Select_Range_Rows(False)
        Out_line_only(Nothing)

        xlHost.Range("D2:G2").Select()
        Select_Range_Rows(False)
        Align("m")

        xlHost.Range("H2").Select()
        Select_Range_Rows(False)
        With xlHost.Selection
            .Name = "_Saifname_to_ches_matrix"
        End With

        Align("C")

        xlHost.Range("A2").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "_Chesnum_and_firma"
        xlHost.Range("b2").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "Ches_nums_"

        xlHost.Range("E2").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "_R_H_matrix"

        xlHost.Range("f2").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "_Unit_matrix"


        xlHost.Range("g2").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "_Saifnum_to_ches_matrix"

        xlHost.Range("i1").Value = Tx(105) '"REPORT MATRIX"

        SelectedArr = Nothing
        Firma = Nothing
        Selected = Nothing
        SL = Nothing
        'Format Report MATRIX
        xlHost.Range("i2").Select()
        Select_Range_Rows(False)
        Align("C")
        With xlHost.Selection
            .ReadingOrder = Constants.xlContext
            .Name = "_3in1_ches"
        End With
        xlHost.Columns("i:i").EntireColumn.Hidden = True
        'Format H:J
        xlHost.Range("H2:j2").Select()
        Select_Range_Rows(False)
        Column_formating()
        xlHost.Range("j1").Select()
        Select_Range_Rows(False)
        With xlHost.Selection
            .ReadingOrder = Constants.xlContext
            .Name = "default_anaf_"
        End With
        Column_formating()
        xlHost.StatusBar = Tx(106) 'Formatting...
        xlHost.Range("E2:G2").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Interior.ColorIndex = Constants.xlNone
        xlHost.Range("a2:d2").Select()
        Select_Range_Rows(False)
        Column_formating()
        xlHost.Rows("1:1").RowHeight = 54

        Ini(Tx(107)) 'Support data was added to cost center sheet ... please verify"
        xlHost.Sheets("Accounts").Activate
        xlHost.Range("L1").Select()
        ' The final sort is by column L, whose header was set to "Info".
        xlHost.Selection.Sort(Key1:=xlHost.Range("L1"), Order1:=XlSortOrder.xlAscending, Header:=XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Constants.xlBoth)
        xlHost.StatusBar = Tx(108) 'Done...
        DisplaySheetRtL()
        ScrUpd(True)
        ' The backup runs only on this success path, after all names and formats are in place.
        BackUpActiveBook()
        Fini(False, True)
        UpdateSaifNamesMivibexChesbon = True
    End Function
#End Region


End Module
