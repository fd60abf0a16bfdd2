' Moves freshly computed results from a temporary sheet of the flat output workbook into the sheet
' named by the selected plan settings. If that sheet is missing, or the run neither appends nor
' continues from a further source, the temporary sheet is simply renamed to take its place.
' Otherwise its data rows are appended below the existing block, reformatted, and the temporary
' sheet is deleted. Every path saves the workbook, and COM references are released at the end.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Module ModMakeDB

#Region "MOVE TMK RESULTS TO MAIN TMK - Formerly Part C"

#Region "Move Tmk results to tmk (Formerly Part C)"
    ''' <summary>
    ''' Returns 0 on success and 99999 when any step throws.
    ''' </summary>
    Public Function TmkMoveResultsToTmk(vm As ViewModel) As Long
        Dim PosX As Object
        Dim PosY As Object
        Dim mainWB As Excel.Workbook = Nothing
        Dim mainWS As Excel.Worksheet = Nothing
        Dim targetWB As Excel.Workbook = Nothing
        Dim targetWS As Excel.Worksheet = Nothing

        Dim RCode As String = ""

        Try

            Dim LogPath As String = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, "LOG")
            Dim xlApp As Excel.Application = ViewModel.XLApp
            Dim mySheet As String
            Dim sheetName As String = vm.SelectedPlanSettings.PageName
            Dim rCountTmk As String = Nothing
            Dim cCountTmk As String = Nothing
            targetWB = ModXLApp.GetExcelWorkbook(vm, vm.SelectedPlanSettings.FlatOutputPath, False)

            ' Picks the last row and last column of the sheet grid for the file format: 1048576
            ' and XFD for xlsx, 65536 and IV for older formats.
            If targetWB.FileFormat = Excel.XlFileFormat.xlOpenXMLWorkbook Then
                rCountTmk = "1048576"
                cCountTmk = "XFD"
            Else
                rCountTmk = "65536"
                cCountTmk = "IV"
            End If

            mySheet = ModPublics.ReturnPosition(vm.TargetMarginFields.Count)

            ' Debug-only snapshot of the active workbook in the LOG folder, named by the hour,
            ' minute and second, so two snapshots taken in the same second share one file name.
            If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.Begin." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If

            ' The temporary sheet named by Tmp(1) holds the new results, with the header in row 1.
            targetWS = targetWB.Sheets(vm.Tmp(1))
            Dim sheetExists = ModRanges.WorksheetExists(sheetName, targetWB.Name, targetWB.Application)
            ' Replace mode example: the sheet exists, IsAppend is False and IsNextSource is False,
            ' so the old sheet is deleted. With IsAppend True and the sheet present, the code
            ' falls through to the append path.
            If (sheetExists AndAlso (Not vm.SelectedPlanSettings.IsAppend AndAlso vm.IsNextSource <> True)) OrElse Not sheetExists Then
                Try
                    ' A failed delete is only logged; if the old sheet survives, the rename below
                    ' throws and the outer handler returns 99999.
                    If sheetExists Then targetWB.Worksheets(sheetName).Delete()
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

                ' Renaming carries the results over without copying, so SaveMe is the last step on
                ' this path.
                targetWS.Name = sheetName
                SaveMe(vm)
                Return 0
            End If

            ' The later xlApp.Range and Selection calls act on the active sheet, so activation
            ' order decides which sheet is changed.
            targetWB.Activate()
            Ini(vm, "Moving results to main sheet...[" & PosX & "-" & PosY & "]")

            targetWS.Activate()

1:
11:
2:
3:          xlApp.Range("A1").CurrentRegion.Columns.AutoFit()

            If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.AfterCellFormat11." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If

            ' If the result sheet cannot be selected, a new sheet is created and given the
            ' temporary sheet's header row, styled bold with colour indexes 6 on 5.
            Try
31:             xlApp.Sheets(sheetName).Select()
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Debug.Print(ex.Message)
                xlApp.Worksheets.Add()
                xlApp.ActiveSheet.Name = sheetName

                targetWS.Rows(1).Select()
                xlApp.Selection.Copy()

                xlApp.Sheets(sheetName).Range("a1").Select()
                xlApp.Selection.Paste()

                With xlApp.Selection
                    .Font.Bold = True
                    .Font.ColorIndex = 6
                    .Interior.ColorIndex = 5
                End With
            End Try

4:          If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.BeforeCopy." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If

            ' Offsetting CurrentRegion by one row skips the header but also takes one row past the
            ' bottom. For example, A1:K10 becomes A2:K11.
            xlApp.Sheets(vm.Tmp(1)).Select()
5:          xlApp.Range("A1").CurrentRegion.Offset(1, 0).Select()
            If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.SourceDataSelected." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If
6:          xlApp.Selection.Copy()
7:          xlApp.Sheets(sheetName).Activate()
            ' Pastes at the first row after the existing block. A 10-row region gives A11.
            xlApp.Range("A" & xlApp.Range("A1").CurrentRegion.Rows.Count + 1).Select()
            xlApp.ActiveSheet.Paste()
            If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.AfterPaste." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If
            ' Resets the data rows of the combined block to General before the amount columns get
            ' their own format.
            xlApp.Range("A1").CurrentRegion.Offset(1, 0).Select()
            xlApp.Selection.NumberFormat = "General"
            If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.AfterClearFormat." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If
            ' Formats from the column that ReturnPosition gives for the margin-field count plus
            ' one, through AS. Math.Max keeps at least one row when only the header is present.
            xlApp.Range(ModPublics.ReturnPosition(vm.TargetMarginFields.Count + 1) & "1:as1").Offset(1, 0).Resize(Math.Max(1, xlApp.Range("A1").CurrentRegion.Rows.Count - 1)).Select()
            ' Sets thousands separators and two decimals, shows negatives red in parentheses, and
            ' leaves zeros blank because the third section is empty.
            xlApp.Selection.NumberFormat = "#,##0.00_);[Red](#,##0.00);;"
            If DBG3 Then
                CType(xlApp.ActiveWorkbook, Excel._Workbook).
                    SaveCopyAs(LogPath & "\" & "TMKMove.AfterNumberFormat." & DateTime.Now.Hour & "." & DateTime.Now.Minute & "." & DateTime.Now.Second & ".xlsx")
            End If
8:          Try
9:              xlApp.Sheets(vm.Tmp(1)).Delete()
            Catch ex As Exception
                ' The log text carries the same prefix as the step label, and a failed delete of
                ' the temporary sheet does not stop the save.
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("9: " & ex.Message)
                Debug.Print(ex.Message)
            End Try
10:         xlApp.Range("a1:as1").Select()
            xlApp.Range("A1").CurrentRegion.Columns.AutoFit()

            ' The active workbook is the target workbook at this point, because it was activated
            ' earlier.
            xlApp.ActiveWorkbook.Save()

            Return 0 ' Erfolg
        Catch ex As Exception
            ' Erl() gives the last step label reached before the error, so the log shows which
            ' step failed.
            Dim errormesage = StrDup(60, "-") & vbNewLine & ex.Message & vbNewLine & Erl() & ":" & vbNewLine & Date.Now & vbNewLine & "TmkMoveResultsToTmk, modMakeDb"
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(errormesage)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Return 99999
        Finally
            If Not IsNothing(targetWS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(targetWS)
            If Not IsNothing(mainWS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(mainWS)
            If Not IsNothing(targetWB) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(targetWB)
            If Not IsNothing(mainWB) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(mainWB)
        End Try

    End Function

#End Region

#End Region

End Module
