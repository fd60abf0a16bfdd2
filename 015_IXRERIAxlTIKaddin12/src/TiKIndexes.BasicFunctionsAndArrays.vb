' Helpers for the add-in. A linear search returns the row index of a value in a one- or
' two-dimensional array, or -1 if it is not found. A routine sets the number format strings in
' Tik9Globals. A pair of routines gathers distinct values from column D of the "Activities" and
' "Accounts" sheets into the shared Tik9Globals.FirmaArr. FirmaArray must reset FirmaArr and Cnt1
' before each FirmaArray1 call, because FirmaArray1 only appends to that shared state.
Imports Microsoft.Office.Interop
Imports IXRERIA.CreateMeasure
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UI
Imports IXRERIA.ConClassLib

Partial Module TiKIndexes

#Region "..BasisFunktionen und Arrays"

    Private Function SearchMatchinXlRangeArray(ByVal Arr As Array, ByVal SearchValue As String, ByVal SearchColumn As Integer) As Integer
        Try
            Dim LowB As Integer = Arr.GetLowerBound(0)
            Dim UppB As Integer = Arr.GetUpperBound(0)
            Dim Cnt As Integer
            Dim isTwoDimensional As Boolean

            Try
                ' Asking for the bound of a second dimension throws on a one-dimensional array, so
                ' the catch below is how the array's shape is detected.
                Arr.GetLowerBound(1)
                isTwoDimensional = True
                ' Two-dimensional arrays are read with the column index shifted by one, so a
                ' caller's 0 reads column 1, as in 1-based Excel range arrays.
                SearchColumn += 1
            Catch ex As Exception
                isTwoDimensional = False
            End Try ' no 2dim array

            If isTwoDimensional Then
                For Cnt = LowB To UppB
                    If Arr(Cnt, SearchColumn) IsNot Nothing Then
                        ' Equals matches only a String element with exactly the same,
                        ' case-sensitive content. A numeric cell never equals the search text.
                        If Arr(Cnt, SearchColumn).Equals(SearchValue) Then
                            Return Cnt
                        End If
                    End If
                Next
            Else
                For Cnt = LowB To UppB
                    If Arr(Cnt) IsNot Nothing AndAlso Arr(Cnt).Equals(SearchValue) Then Return Cnt
                Next
            End If


            Return (-1)

        Catch ex As Exception : MsgLogBox.MsgBox(ex, False) : Return (-1)
        End Try

    End Function 'SearchMatchinXlRangeArray

    Public Sub Set_numformat_of_system()

        Dim con1 As Object = Globals_Renamed.Settings.ChesLen
        Dim pan1 As Object = Globals_Renamed.Settings.PalLen
        ' Con_type is set to 8 just before the Select, so the Case 8 branch runs and the lengths
        ' come from settings.
        Tik9Globals.Con_type = 8 'For Config1.INI
        Select Case Tik9Globals.Con_type
            Case 0 : Tik9Globals.Ches_format = "000000000" : Tik9Globals.Pal_format = "000000000"
            Case 1 : Tik9Globals.Ches_format = "0000000000" : Tik9Globals.Pal_format = "00000"
            Case 2, 7 : Tik9Globals.Ches_format = "0000000000" : Tik9Globals.Pal_format = "0000000"
            Case 3 : Tik9Globals.Ches_format = "0000000000" : Tik9Globals.Pal_format = "0000000"
            Case 4 : Tik9Globals.Ches_format = "00000000" : Tik9Globals.Pal_format = "00000"
            Case 5 : Tik9Globals.Ches_format = "00000000000" : Tik9Globals.Pal_format = "00000"
            Case 6 : Tik9Globals.Ches_format = "00000000" : Tik9Globals.Pal_format = "000"
            ' A length setting of 10 gives "0000000000".
            Case 8 : Tik9Globals.Ches_format = New String("0"c, CShort(con1)) : Tik9Globals.Pal_format = New String("0"c, CShort(pan1)) 'Artikelnummer
            Case 9 : Tik9Globals.Ches_format = "0000000" : Tik9Globals.Pal_format = "00000"

        End Select

    End Sub

    Public Function FirmaArray(Optional ByRef Everywhere As Object = Nothing) As Object
        On Error GoTo HandleErr
        Dim Wkb As Excel.Workbook

10:     Tik9Globals.FirmaArr = Nothing
        ' One slot is allocated and Cnt1 counts the filled entries, so the slot at index Cnt1
        ' stays free for the next value.
        ReDim Tik9Globals.FirmaArr(0)
        Tik9Globals.Txt(1) = ""
        ' At the end, if nothing was found, the single slot becomes "#". Otherwise the free slot
        ' is trimmed: three names give Cnt1 = 3, and the array goes from 0..3 to 0..2.
        Tik9Globals.Cnt1 = 0
20:     If (Not IsNothing(Everywhere)) Then

30:         Wkb = xlHost.ActiveWorkbook
            ' Each sheet is activated and D1 is selected first, because FirmaArray1 works on the
            ' current selection.
            If IfSheetExcists("Activities", Wkb) > 0 Then
                xlHost.Sheets("Activities").Select()
                xlHost.Range("d1").Select()
                Tik9Globals.Cel = xlHost.ActiveCell
                FirmaArray1()
            End If

40:         If IfSheetExcists("Accounts", Wkb) > 0 Then
                xlHost.Sheets("Accounts").Select()
                xlHost.Range("d1").Select()
                Tik9Globals.Cel = xlHost.ActiveCell
                FirmaArray1()
            End If
        End If
50:     If UBound(Tik9Globals.FirmaArr) = 0 Then Tik9Globals.FirmaArr(Tik9Globals.Cnt1) = "#" Else ReDim Preserve Tik9Globals.FirmaArr(Tik9Globals.Cnt1 - 1)
60:     Return Tik9Globals.FirmaArr.Clone()

' After ErrMsg the function ends without a Return, so the caller gets Nothing.
HandleErr:
        ErrMsg("", "FirmaArray", "TiKIndexes", 0, 0)

    End Function 'FirmaArray()

    Public Sub FirmaArray1()
        On Error GoTo HandleErr
        Dim Wsa As Object, ia As Boolean, Cnt2 As Integer
10:     RangeMethods.Select_Range_Rows(False)
20:     If xlHost.Selection.Rows.Count > 1 Then

            ' The loop reads column 1 from row 1 onward, which matches a 1-based two-dimensional
            ' array. A single-row selection is skipped entirely.
            Wsa = RangeMethods.SelFormArr()
30:         For Tik9Globals.Cnt = 1 To UBound(Wsa)
                ' ia stays True only if no earlier entry matches the current value.
                ia = True
40:             For Cnt2 = 0 To Tik9Globals.Cnt1 - 1
                    ' The comparison ignores case, so "Acme" and "ACME" are stored once, keeping
                    ' the first spelling seen.
                    If StrComp(Tik9Globals.FirmaArr(Cnt2), Wsa(Tik9Globals.Cnt, 1), CompareMethod.Text) = 0 Then
                        ia = False : Exit For
                    End If
                Next
50:             If ia Then Tik9Globals.FirmaArr(Tik9Globals.Cnt1) = Wsa(Tik9Globals.Cnt, 1) : Tik9Globals.Cnt1 += 1 : ReDim Preserve Tik9Globals.FirmaArr(Tik9Globals.Cnt1)
60:
            Next
70:
        End If
80:     xlHost.Range("B1").Select()
        Exit Sub
HandleErr:  ErrMsg("" & CStr(Cnt2) & " " & Tik9Globals.FirmaArr(Cnt2) & " # " & CStr(Tik9Globals.Cnt) & " " & Wsa(Tik9Globals.Cnt, 1), "FirmaArray1", "TiKIndexes", 0, 0)

    End Sub

#End Region

End Module
