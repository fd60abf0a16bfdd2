' Collapses the FlatData sheet of the plan's flat output workbook so that rows sharing the same
' leading label values become one row with summed figures. The data rows below the header are read
' into an array in one call. They are grouped in a dictionary keyed by the joined labels, and each
' group's PeriodValues accumulates 36 numeric columns, with quarter and year amounts also spread
' into the monthly pairs. The grouped rows are written back from row 2 after the old data is
' cleared, and the workbook is saved. Excel COM objects are released in Finally whether or not the
' work succeeded.
Imports System.Data.OleDb
Imports System.IO
Imports Ionic.Zip
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports IXRERIA.Melvotix
Imports IXRERIA.ConClassLib
Imports IXRERIA.ConEngine
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Lang
Imports IXRERIA.CalcMath
Imports IXRERIA.WpfView

Partial Public Module ModMakeDB
    ''' <summary>
    ''' Returns True after the compressed sheet is saved and False after any exception, which is
    ''' logged. The layout it reads is label columns first, then 36 value columns, so the region
    ''' must reach at least column lastColumn + 36.
    ''' </summary>
    Friend Function TmkCompressDataNet(ByVal vm As ViewModel, ByVal tmkFileName As String, ByVal tmkSheetName As String) As Boolean
        Dim RetVal As Boolean
        Dim pv As Dictionary(Of String, PeriodValues) = Nothing
        Dim xlFlatBook As Workbook = Nothing
        Dim xlFlatSheet As Worksheet = Nothing
        Dim xlRange As Range = Nothing

        Dim iRow As Integer
        ' Goes between the label values of one row to build the dictionary key; the same character
        ' is what TrimEnd removes below.
        Dim cSeparator As Char = ChrW(&H200F)
        Dim lgPath As String = Path.Combine(Registration.WorkPath, "LOG")

        Try
            ' Number of leading label columns per row, one less than TargetMarginFields.Count; the
            ' value block starts right after them. With 4 margin fields, labels sit in columns 1
            ' to 3 and ob1 in column 4.
            Dim lastColumn As Integer = vm.TargetMarginFields.Count - 1
            pv = New Dictionary(Of String, PeriodValues)
            xlFlatBook = GetExcelWorkbook(vm, vm.SelectedPlanSettings.FlatOutputPath, False)
            ' The sheet is matched by trimmed name; if none matches, FirstOrDefault gives Nothing,
            ' the next line throws, and the Catch returns False.
            xlFlatSheet = xlFlatBook.Worksheets.Cast(Of Worksheet)().Where(Function(w) w.Name.Trim = "FlatData").FirstOrDefault()
            xlRange = xlFlatSheet.Range("a1").CurrentRegion

            If DBG4 Then
                ' Debug snapshot of the active workbook before compression, saved in the LOG
                ' folder under the work path and named by the current hour, minute and second.
                xlFlatBook.Application.ActiveWorkbook.SaveCopyAs(lgPath & "\TmkCompressDataNET.1." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
            End If

            ' Row count excludes the header row of the current region.
            Dim rowCount As Integer = xlRange.Rows.Count - 1
            Dim colCount As Integer = xlRange.Columns.Count
            Dim upArArr(rowCount, colCount) As Object

            ' Shifting down one row and resizing to rowCount leaves only the data rows, so the
            ' header survives the ClearContents below. Range.Value returns a 1-based array that
            ' replaces the one declared above, which is why both loops start at 1.
            xlRange = xlRange.Offset(1).Resize(rowCount)
            upArArr = xlRange.Value()
            For iRow = 1 To rowCount
                Dim dLabel As String = ""
                Dim dCaption As PeriodValues = Nothing
                Dim marginLabels As New List(Of String)

                For jCol = 1 To lastColumn
                    ' Cells are taken as they are; an empty cell adds Nothing to the list and an
                    ' empty string to the key.
                    marginLabels.Add(upArArr(iRow, jCol))
                    dLabel &= upArArr(iRow, jCol) & cSeparator
                Next
                ' TrimEnd strips the separator from the end only, so empty labels at the start of
                ' a row still keep their place in the key.
                dLabel = dLabel.TrimEnd(cSeparator)

                ' When the key exists, the stored PeriodValues is accumulated into directly and
                ' not added again; marginValues is overwritten by each matching row's labels.
                Dim itemExists As Boolean = pv.TryGetValue(dLabel, dCaption)
                If IsNothing(dCaption) Then dCaption = New PeriodValues
                dCaption.marginValues = marginLabels

                ' CDbl turns empty cells (Nothing) into 0, while text that is not numeric throws
                ' and makes the whole call return False.
                dCaption.ob1 += CDbl(upArArr(iRow, lastColumn + 1))
                dCaption.ob2 += CDbl(upArArr(iRow, lastColumn + 2))
                ' Each month adds its own column plus a third of its quarter column and a twelfth
                ' of its year column; the "1" months use qtrNq and year1, the "2" months use qtrNm
                ' and year2. Example: jan1 10, qtr1q 30 and year1 120 add 10 + 10 + 10 = 30 to
                ' jan1.
                dCaption.jan1 += CDbl(upArArr(iRow, lastColumn + 3)) + CDbl(upArArr(iRow, lastColumn + 27)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.jan2 += CDbl(upArArr(iRow, lastColumn + 4)) + CDbl(upArArr(iRow, lastColumn + 28)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.feb1 += CDbl(upArArr(iRow, lastColumn + 5)) + CDbl(upArArr(iRow, lastColumn + 27)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.feb2 += CDbl(upArArr(iRow, lastColumn + 6)) + CDbl(upArArr(iRow, lastColumn + 28)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.mar1 += CDbl(upArArr(iRow, lastColumn + 7)) + CDbl(upArArr(iRow, lastColumn + 27)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.mar2 += CDbl(upArArr(iRow, lastColumn + 8)) + CDbl(upArArr(iRow, lastColumn + 28)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.apr1 += CDbl(upArArr(iRow, lastColumn + 9)) + CDbl(upArArr(iRow, lastColumn + 29)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.apr2 += CDbl(upArArr(iRow, lastColumn + 10)) + CDbl(upArArr(iRow, lastColumn + 30)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.may1 += CDbl(upArArr(iRow, lastColumn + 11)) + CDbl(upArArr(iRow, lastColumn + 29)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.may2 += CDbl(upArArr(iRow, lastColumn + 12)) + CDbl(upArArr(iRow, lastColumn + 30)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.jun1 += CDbl(upArArr(iRow, lastColumn + 13)) + CDbl(upArArr(iRow, lastColumn + 29)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.jun2 += CDbl(upArArr(iRow, lastColumn + 14)) + CDbl(upArArr(iRow, lastColumn + 30)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.jul1 += CDbl(upArArr(iRow, lastColumn + 15)) + CDbl(upArArr(iRow, lastColumn + 31)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.jul2 += CDbl(upArArr(iRow, lastColumn + 16)) + CDbl(upArArr(iRow, lastColumn + 32)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.aug1 += CDbl(upArArr(iRow, lastColumn + 17)) + CDbl(upArArr(iRow, lastColumn + 31)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.aug2 += CDbl(upArArr(iRow, lastColumn + 18)) + CDbl(upArArr(iRow, lastColumn + 32)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.sep1 += CDbl(upArArr(iRow, lastColumn + 19)) + CDbl(upArArr(iRow, lastColumn + 31)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.sep2 += CDbl(upArArr(iRow, lastColumn + 20)) + CDbl(upArArr(iRow, lastColumn + 32)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.oct1 += CDbl(upArArr(iRow, lastColumn + 21)) + CDbl(upArArr(iRow, lastColumn + 33)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.oct2 += CDbl(upArArr(iRow, lastColumn + 22)) + CDbl(upArArr(iRow, lastColumn + 34)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.nov1 += CDbl(upArArr(iRow, lastColumn + 23)) + CDbl(upArArr(iRow, lastColumn + 33)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.nov2 += CDbl(upArArr(iRow, lastColumn + 24)) + CDbl(upArArr(iRow, lastColumn + 34)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12
                dCaption.dec1 += CDbl(upArArr(iRow, lastColumn + 25)) + CDbl(upArArr(iRow, lastColumn + 33)) / 3 + CDbl(upArArr(iRow, lastColumn + 35)) / 12
                dCaption.dec2 += CDbl(upArArr(iRow, lastColumn + 26)) + CDbl(upArArr(iRow, lastColumn + 34)) / 3 + CDbl(upArArr(iRow, lastColumn + 36)) / 12

                ' Quarter and year columns are also summed unchanged, so their amounts appear both
                ' here and spread across the months.
                dCaption.qtr1q += CDbl(upArArr(iRow, lastColumn + 27))
                dCaption.qtr1m += CDbl(upArArr(iRow, lastColumn + 28))
                dCaption.qtr2q += CDbl(upArArr(iRow, lastColumn + 29))
                dCaption.qtr2m += CDbl(upArArr(iRow, lastColumn + 30))
                dCaption.qtr3q += CDbl(upArArr(iRow, lastColumn + 31))
                dCaption.qtr3m += CDbl(upArArr(iRow, lastColumn + 32))
                dCaption.qtr4q += CDbl(upArArr(iRow, lastColumn + 33))
                dCaption.qtr4m += CDbl(upArArr(iRow, lastColumn + 34))

                dCaption.year1 += CDbl(upArArr(iRow, lastColumn + 35))
                dCaption.year2 += CDbl(upArArr(iRow, lastColumn + 36))

                ' Only new keys are added; existing entries were already updated through dCaption
                ' above.
                If Not itemExists Then pv.Add(dLabel, dCaption)
            Next
            ' The output array is 0-based, with one row per group and the same width as the
            ' region. lastColumn drops by one so that lastColumn + k still maps to the same sheet
            ' column. With 4 margin fields, ob1 moves from index 4 to index 3, and both are column
            ' D.
            ReDim upArArr(pv.Count - 1, colCount - 1)
            lastColumn -= 1

            iRow = 0
            For Each kvp As KeyValuePair(Of String, PeriodValues) In pv
                Dim jCol As Integer = 0
                ' Labels go to indices 0 onward in the order they were read.
                For Each itm As String In kvp.Value.marginValues
                    upArArr(iRow, jCol) = itm
                    jCol += 1
                Next

                With kvp.Value
                    ' Zero totals are skipped and the element stays Nothing, so they come out as
                    ' blank cells rather than 0.
                    If .ob1 <> 0 Then upArArr(iRow, lastColumn + 1) = .ob1
                    If .ob2 <> 0 Then upArArr(iRow, lastColumn + 2) = .ob2
                    If .jan1 <> 0 Then upArArr(iRow, lastColumn + 3) = .jan1
                    If .jan2 <> 0 Then upArArr(iRow, lastColumn + 4) = .jan2
                    If .feb1 <> 0 Then upArArr(iRow, lastColumn + 5) = .feb1
                    If .feb2 <> 0 Then upArArr(iRow, lastColumn + 6) = .feb2
                    If .mar1 <> 0 Then upArArr(iRow, lastColumn + 7) = .mar1
                    If .mar2 <> 0 Then upArArr(iRow, lastColumn + 8) = .mar2
                    If .apr1 <> 0 Then upArArr(iRow, lastColumn + 9) = .apr1
                    If .apr2 <> 0 Then upArArr(iRow, lastColumn + 10) = .apr2
                    If .may1 <> 0 Then upArArr(iRow, lastColumn + 11) = .may1
                    If .may2 <> 0 Then upArArr(iRow, lastColumn + 12) = .may2
                    If .jun1 <> 0 Then upArArr(iRow, lastColumn + 13) = .jun1
                    If .jun2 <> 0 Then upArArr(iRow, lastColumn + 14) = .jun2
                    If .jul1 <> 0 Then upArArr(iRow, lastColumn + 15) = .jul1
                    If .jul2 <> 0 Then upArArr(iRow, lastColumn + 16) = .jul2
                    If .aug1 <> 0 Then upArArr(iRow, lastColumn + 17) = .aug1
                    If .aug2 <> 0 Then upArArr(iRow, lastColumn + 18) = .aug2
                    If .sep1 <> 0 Then upArArr(iRow, lastColumn + 19) = .sep1
                    If .sep2 <> 0 Then upArArr(iRow, lastColumn + 20) = .sep2
                    If .oct1 <> 0 Then upArArr(iRow, lastColumn + 21) = .oct1
                    If .oct2 <> 0 Then upArArr(iRow, lastColumn + 22) = .oct2
                    If .nov1 <> 0 Then upArArr(iRow, lastColumn + 23) = .nov1
                    If .nov2 <> 0 Then upArArr(iRow, lastColumn + 24) = .nov2
                    If .dec1 <> 0 Then upArArr(iRow, lastColumn + 25) = .dec1
                    If .dec2 <> 0 Then upArArr(iRow, lastColumn + 26) = .dec2
                    If .qtr1q <> 0 Then upArArr(iRow, lastColumn + 27) = .qtr1q
                    If .qtr1m <> 0 Then upArArr(iRow, lastColumn + 28) = .qtr1m
                    If .qtr2q <> 0 Then upArArr(iRow, lastColumn + 29) = .qtr2q
                    If .qtr2m <> 0 Then upArArr(iRow, lastColumn + 30) = .qtr2m
                    If .qtr3q <> 0 Then upArArr(iRow, lastColumn + 31) = .qtr3q
                    If .qtr3m <> 0 Then upArArr(iRow, lastColumn + 32) = .qtr3m
                    If .qtr4q <> 0 Then upArArr(iRow, lastColumn + 33) = .qtr4q
                    If .qtr4m <> 0 Then upArArr(iRow, lastColumn + 34) = .qtr4m
                    If .year1 <> 0 Then upArArr(iRow, lastColumn + 35) = .year1
                    If .year2 <> 0 Then upArArr(iRow, lastColumn + 36) = .year2
                End With
                iRow += 1
            Next

            ' Clears only the data rows; since pv.Count never exceeds rowCount, rows past the
            ' compressed block stay empty after the write.
            xlRange.ClearContents()
            ' Writes the whole array in one call to the block starting at row 2, column 1, sized
            ' pv.Count by colCount to match the array.
            xlFlatSheet.Range(xlFlatSheet.Cells(2, 1), xlFlatSheet.Cells(pv.Count + 1, colCount)).Value() = upArArr

            If DBG4 Then
                ' Debug snapshot after the write and before the save.
                xlFlatBook.Application.ActiveWorkbook.SaveCopyAs(lgPath & "\TmkCompressDataNET.End." & Date.Now.Hour & "." & Date.Now.Minute & "." & Date.Now.Second & ".xlsx")
            End If
            ' The save happens only on success; a failure after ClearContents leaves the cleared
            ' sheet unsaved in the open workbook.
            xlFlatBook.Save()
            RetVal = True
        Catch ex As Exception
            ' The exception is logged and not rethrown, so callers learn of a failure only through
            ' the False result.
            MsgLogBox.LogWrite(ex)
            RetVal = False
        Finally
            ' Each COM wrapper is released only if it was assigned, so a failure partway through
            ' still frees whatever was obtained.
            If Not IsNothing(xlRange) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlRange)
            If Not IsNothing(xlFlatSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlFlatSheet)
            If Not IsNothing(xlFlatBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlFlatBook)
            ReleaseMemory()
        End Try
        Return RetVal
    End Function

End Module
