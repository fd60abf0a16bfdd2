' Reads the three-column block starting at C5 of the "Summary Groupings" sheet into three parallel
' module-level arrays, and builds named ranges on "Super Summary Groupings". Both routines work
' through the active cell and selection, so each Select sets up what the next step reads or names.
' The second routine creates its sheet if absent. It then names the block at B4 and the next block
' found below blank rows. It passes both names to OBS_names, clears the rows under the second
' block and saves the workbook.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports IXRERIA
Imports IXRERIA.xlTIKaddin12.RangeMethods
Imports IXRERIA.xlTIKaddin12.Tik9Globals
Partial Module TiKIndexes

    Public Sub Read_saifim_to_saifim_arrays()

        If xlHost.ActiveSheet.Name <> "Summary Groupings" Then
            xlHost.Sheets("Summary Groupings").Activate()
        End If

        ' Recalculating first means the arrays receive current formula results.
        xlHost.ActiveSheet.Calculate()
        xlHost.Range("c5").Select()
        ReDim Preserve Saifim_nUm_array(0)
        ReDim Preserve Saifim_nAm_array(0)
        ReDim Preserve Saifim_Qua_array(0)
        ' Element 0 always holds the C5 row (columns C, D, E), whether or not more rows follow.
        Saifim_nUm_array(0) = xlHost.ActiveCell.Value
        Saifim_nAm_array(0) = xlHost.ActiveCell.Offset(0, 1).Value
        Saifim_Qua_array(0) = xlHost.ActiveCell.Offset(0, 2).Value

        ' A CurrentRegion of one row means only C5 is present, and the Else branch applies.
        If xlHost.ActiveCell.CurrentRegion.Rows.Count > 1 Then
            xlHost.Range("c5:e5").Select()
            Select_Range_Rows(False)
            Cnt_of_saifim = xlHost.Selection.Rows.Count
            ' The arrays are sized to Cnt_of_saifim + 1 elements: a 4-row selection gives indices
            ' 0 to 4.
            ReDim Preserve Saifim_nUm_array(Cnt_of_saifim)
            ReDim Preserve Saifim_nAm_array(Cnt_of_saifim)
            ReDim Preserve Saifim_Qua_array(Cnt_of_saifim)
            Dim Saifim_nUm_array2 As Object = SelFormArr()
            Dim UBndSaifim_nUm_array2 As Integer = UBound(Saifim_nUm_array2)
            ' Source row Cnt goes to element Cnt; columns 1, 2 and 3 feed the three arrays in
            ' order.
            For Cnt = 1 To UBndSaifim_nUm_array2
                Saifim_nUm_array(Cnt) = Saifim_nUm_array2(Cnt, 1)
                Saifim_nAm_array(Cnt) = Saifim_nUm_array2(Cnt, 2)
                Saifim_Qua_array(Cnt) = Saifim_nUm_array2(Cnt, 3)
            Next
            xlHost.Range("c5").Select()
            Select_Range_Rows(False)
            xlHost.Selection.Name = "_Saifim"
        Else
            ' A count of 0 leaves just element 0 and names the single cell C5 as _Saifim.
            Cnt_of_saifim = 0
            xlHost.Range("c5").Select()
            xlHost.Selection.Name = "_Saifim"
        End If
        xlHost.Range("h6").Select()
    End Sub
    Public Sub Find_update_new_saifnumbers_obs()
        Dim activeWb As Workbook, s1 As Worksheet, sheetMissing As Boolean

        Ini(Tx(128))

        activeWb = xlHost.ActiveWorkbook
        s1 = activeWb.ActiveSheet

        sheetMissing = IfSheetExcists("Super Summary Groupings", activeWb) = 0
        If sheetMissing Then
            s1 = activeWb.Sheets.Add
            s1.Name = "Super Summary Groupings"

            'Remove the gridlines:
            xlHost.ActiveWindow.DisplayGridlines = False
        Else
            s1 = activeWb.Sheets("Super Summary Groupings")
        End If
        s1.Activate()
        s1.Range("b4").CurrentRegion.Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "SSRNG1"
        Txt(1) = "_Rama1_alsaif_num"
        Txt(2) = "_Rama2_alsaif_num"

        s1.Range("b4").Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = Txt(1)

        xlHost.ActiveCell.Offset(xlHost.Selection.Rows.Count, 0).Select()
        ' Cnt keeps the first row below the B4 block so the overflow branch can clear from there.
        Cnt = xlHost.ActiveCell.Row : Cnt1 = 0
        ' Walks down until a non-blank formula appears. After more than 200 blank cells it clears
        ' the rest of the sheet and writes Tx(131) in bold, which ends the loop when that text is
        ' not empty.
        While xlHost.ActiveCell.Formula = ""
            xlHost.ActiveCell.Offset(1, 0).Select()
            If Cnt1 > 200 Then
                ' Only the .xlsx format gets the 1048576-row range. Every other format is cleared
                ' to the sheet's last row.
                If activeWb.FileFormat <> XlFileFormat.xlOpenXMLWorkbook Then
                    s1.Rows(Cnt & ":" & s1.Rows.Count).Clear()
                Else
                    s1.Rows(Cnt & ":1048576").Clear()
                End If

                s1.Range("b4").Offset(s1.Range("b4").CurrentRegion.Rows.Count + 2, 0).Select()
                With s1.Range("b4").Offset(s1.Range("b4").CurrentRegion.Rows.Count + 2, 0)
                    .Formula = Tx(131)
                    .Font.Bold = True
                End With
            Else : Cnt1 += 1
            End If

        End While
        Select_Range_Rows(False)
        xlHost.Selection.Name = Txt(2)

        OBS_names(Txt(1), "--", 1)
        OBS_names(Txt(2), "-", 2)
        xlHost.Range(Txt(2)).Select()
        xlHost.ActiveCell.Offset(xlHost.Selection.Rows.Count, 0).Select()
        ' Clears every row below the second named block, using the same format rule as the loop
        ' above.
        If xlHost.ActiveWorkbook.FileFormat <> XlFileFormat.xlOpenXMLWorkbook Then
            xlHost.Rows(xlHost.ActiveCell.Row & ":" & xlHost.Rows.Count).Clear()
        Else
            xlHost.Rows(xlHost.ActiveCell.Row & ":1048576").Clear()
        End If

        ' SSRNG2 covers the whole region around the second block, not just its first column.
        s1.Range(Txt(2)).CurrentRegion.Select()
        Select_Range_Rows(False)
        xlHost.Selection.Name = "SSRNG2"
        DisplaySheetRtL()

        s1.Range("a1").Select()

        SaveMe()
        Fini(Nothing, False)

    End Sub


End Module
