' Merges new names built from the _Saifim range on the Summary Groupings sheet into the named
' block Work_blok on the Super Summary Groupings sheet, then rebuilds the block's labels, headers
' and formatting. Each step selects a range and the next step reads Selection or ActiveCell, so
' the order of the selects carries the logic. Nmr sets both the prefix length of every built name
' and the block width: five columns for 1, three otherwise.
Imports System.Windows.Forms
Imports IXRERIA.CreateMeasure.Sheblon
Imports IXRERIA.TIK17.Classes
Imports IXRERIA.UI.Ranges
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module TiKIndexes

#Region "Архив"
    ''' <summary>
    ''' Tbl and Cnt are not declared here and are shared with the rest of the module; Cnt ends as
    ''' the number of names added.
    ''' </summary>
    Public Sub OBS_names(ByRef Work_blok As String, ByRef Lbl As String, ByRef Nmr As Short)
        Dim Savmas() As String = Nothing
        Dim End_row As Integer
        Dim Nm As Object
        Dim isNewName As Boolean

        xlHost.Sheets("Super Summary Groupings").Select()
        xlHost.Range(Work_blok).Select()
        Select_Range_Rows(False)
        Tbl = xlHost.Selection
        ' The sort width matches the header row written at the end, so the whole row moves
        ' together when sorting.
        If Nmr = 1 Then
            Tbl.Resize(xlHost.Range(Work_blok).Rows.Count, 5).Select()
        Else
            Tbl.Resize(xlHost.Range(Work_blok).Rows.Count, 3).Select()
        End If
        xlHost.Selection.Sort(Key1:=xlHost.ActiveCell, Order1:=Excel.XlSortOrder.xlAscending,
                              Header:=Excel.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
        Tbl.Select()
        xlHost.ActiveCell.Select() ' чтобы перестало ругаться при следующей селекции в другом диапазоне 14.02.06
        For Each Cel In Tbl
            ' The walk follows ActiveCell rather than Cel: after a row is deleted the next row
            ' moves up, so stepping back one before the usual step down re-checks that row.
            If IsNothing(xlHost.ActiveCell.Value) Then
                If Tbl.Count = 1 Then
                    xlHost.ActiveCell.Offset(1, 0).Select()
                    Exit For
                Else
                    xlHost.ActiveCell.EntireRow.Delete()
                    xlHost.ActiveCell.Offset(-1, 0).Select()
                End If
            End If
            xlHost.ActiveCell.Offset(1, 0).Select()
        Next
        Tbl.Select()
        Select_Range_Rows(False)
        ' After deletions the name Work_blok is re-pointed to the shrunk block, and End_row keeps
        ' its row count to place the inserted rows.
        xlHost.Selection.Name = Work_blok
        End_row = xlHost.Selection.Rows.Count
        xlHost.ActiveCell.Select()
        ' Columns B to D get the "@" number format, so values written there are kept as text.
        With xlHost.Sheets("Super Summary Groupings").Columns("b:d")
            .NumberFormat = "@"
        End With
        Cnt = 0
        For Each Cel In xlHost.Sheets("Summary Groupings").Range("_Saifim")
            isNewName = True
            ' Example: with Nmr = 2, a cell "AB12" and Lbl "X", Nm is "ABX".
            Nm = Left(Cel.Value, Nmr) & Lbl
            ' A name is compared only with the most recently saved one, so a repeat is skipped
            ' here only when it directly follows the same name.
            If Cnt > 0 Then
                If Nm = Savmas(Cnt) Then
                    isNewName = False
                Else : isNewName = True
                End If
            Else : isNewName = True
            End If
            If isNewName = True Then ' есть новое имя
                ' Names the block already holds are not added again.
                For Each cel2 In Tbl.Cells
                    If IsNothing(cel2) Then Exit For
                    If CStr(Nm) = CType(cel2, Excel.Range).Value Then
                        isNewName = False
                        Exit For
                    End If
                Next
            End If
            If isNewName Then
                Cnt += 1
                ' Savmas is used from index 1, with index 0 left empty; Savmas is Nothing until
                ' this first ReDim, which is why the lookup above needs Cnt > 0.
                ReDim Preserve Savmas(Cnt)
                Savmas(Cnt) = Nm
            End If
        Next
        If Cnt > 0 Then ' включаем новые имена в таблицу
            'вставляем строки
            Tbl.Select()
            ' Range on ActiveCell is relative to that cell, so the rows End_row + 1 to End_row +
            ' Cnt, counted from the block's top cell, are the rows just below the block.
            xlHost.ActiveCell.Range(xlHost.Cells(End_row + 1, 1), xlHost.Cells(End_row + Cnt, 1)).Select()
            xlHost.Selection.EntireRow.Insert()
            xlHost.Selection.Font.Bold = False
        End If
        ' The names are written down from the active cell, one per inserted row; with Cnt = 0
        ' nothing is written.
        For Cnt2 = 1 To Cnt
            xlHost.ActiveCell.Offset(Cnt2 - 1, 0).Value = Savmas(Cnt2)
        Next
        Select_Range_Rows(False)
        xlHost.Selection.Name = Work_blok
        Tbl = xlHost.Selection
        ' The first two columns are named Work_blok & "_nam", and the current region around them
        ' is sorted with B4 as the key.
        Tbl.Resize(xlHost.Range(Work_blok).Rows.Count, 2).Select()
        xlHost.Selection.Name = Work_blok & "_nam"
        xlHost.Selection.CurrentRegion.Sort(Key1:=xlHost.Range("B4"), Order1:=Excel.XlSortOrder.xlAscending,
                                            Header:=Excel.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False,
                                            Orientation:=Excel.Constants.xlBoth)
        Tbl.Select()
        xlHost.ActiveCell.Select() ' чтобы перестало ругаться при следующей селекции в другом диапазоне 14.02.06
        For Each Cel In Tbl
            ' An empty label takes the code's displayed text.
            If IsNothing(xlHost.ActiveCell.Offset(0, 1).Value) Then ' упарно подписываем
                Do While xlHost.ActiveCell.Offset(0, 1).Value = ""
                    xlHost.ActiveCell.Offset(0, 1).Value = xlHost.ActiveCell.Text
                    If xlHost.ActiveCell.Offset(0, 1).Value = "" Then
                        ' A code with no text leaves its label empty: the message shows once and the next row follows.
                        Fini(False, True)
                        MsgLogBox.MsgBox(String.Concat(Tx(138), vbCr, Tx(139)), MsgBoxStyle.Exclamation, Tx(0))
                        Exit Do
                    End If
                Loop
            End If
            xlHost.ActiveCell.Offset(1, 0).Select()
        Next
        ' Headers go in the row just above the block's top cell, with Nmr appended to the first
        ' two.
        xlHost.Range(Work_blok).Select()
        'вставляем в а8, 9 ОБС,
        With xlHost.ActiveCell.Offset(-1, 0)
            .Value = String.Concat(Tx(140), CStr(Nmr))
        End With
        With xlHost.ActiveCell.Offset(-1, 1)
            .Value = String.Concat(Tx(141), CStr(Nmr))
        End With

        ' The header row is selected before Header_formating because that routine works on the
        ' selection.
        If Nmr = 1 Then ' вставляем даты
            With xlHost.ActiveCell.Offset(-1, 2)
                .Value = Tx(142)
            End With
            xlHost.ActiveCell.Offset(-1, 3).Value = Tx(1021)
            xlHost.ActiveCell.Offset(-1, 4).Value = Tx(1022)
            'блокируем строку 8 ОБС-ов
            xlHost.Range(xlHost.ActiveCell.Offset(-1, 0), xlHost.ActiveCell.Offset(-1, 4)).Select()
        Else
            xlHost.ActiveCell.Offset(-1, 2).Value = Tx(1023)
            xlHost.Range(xlHost.ActiveCell.Offset(-1, 0), xlHost.ActiveCell.Offset(-1, 2)).Select()
        End If
        Header_formating()
        ' Each formatting call acts on the current selection: first the whole region, then Tbl,
        ' then the column to its right.
        xlHost.ActiveCell.CurrentRegion.Select() ' выделяем таблицу 'а9.ж9
        Out_line_only(Nothing)
        Tbl.Select()
        Column_formating()
        Align("M")
        xlHost.ActiveCell.Offset(0, 1).Select()
        Select_Range_Rows(False)
        Align("C")
        'задаём ширину столбцов в соответствии с их содержимым
        xlHost.Columns("b:f").AutoFit()
    End Sub
#End Region
End Module
