' Reads one Excel worksheet laid out as a cross table and adds its numeric cells to the view
' model's two flat result dictionaries. The top-left block of the used range holds the margins:
' the first columns of each row and the first rows of each column give values for
' vm.TargetMarginFields, and the diagonal cells of that block must carry the field names. Each
' data cell gets a key built from its row and column margins. The cell is scaled and signed by a
' trailing unit code, and it is spread over months when its period is a year or a quarter.
' Rejected cells are collected, stored on the view model and highlighted, and the COM references
' are released at the end.
Imports System.Windows
Imports System.Windows.Controls
Imports IXRERIA.CLC
Imports IXRERIA.LANG
Imports IXRERIA.LANG.Language
Imports IXRERIA.LOG
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Partial Public Module ModMakeDB

#Region "Create Tmk"

    ''' <summary>
    ''' Read values of the Excel sheet by its margins and add them to the flat results.
    ''' </summary>
    ''' <returns>True if success</returns>
    Friend Function TmkReadSheetSoon(vm As ViewModel, Optional ByVal sourceFileName As String = "", Optional ByVal sourceSheetName As String = "") As Boolean
        ' Position of the Month field inside the margin list, set when that field parses. The Year
        ' and quarter cases overwrite that position with each month number in turn.
        Dim PerNumIndex As UInteger
        ' Starts True; any rejected cell or setup failure clears it. A False value after the scan
        ' is turned into an exception so the catch block can highlight cells.
        Dim ret As Boolean = True
        Dim sourceWorsheet As Excel.Worksheet = Nothing
        Dim sourceWorkbook As Excel.Workbook = Nothing
        ' Addresses such as "D7", built from ColumnLetter and the row number. Non-numeric cells
        ' and cells with faulty margins go into separate lists and get separate highlight colours.
        Dim lstWrongDataAddresses As List(Of String) = New List(Of String)
        Dim lstWrongMarginForCellAddresses As List(Of String) = New List(Of String)

        Dim RowsCount As UInteger
        ' dicMagain maps a row number to the values in that row's first TargetMarginFieldsCount
        ' columns, which is its row margin. dicData maps a column number to the values in that
        ' column's first TargetMarginFieldsCount rows, which is its column margin. In both lists,
        ' index i belongs to margin field i.
        Dim dicMagain As Dictionary(Of UInteger, List(Of String)) = New Dictionary(Of UInteger, List(Of String))
        Dim dicData As Dictionary(Of UInteger, List(Of String)) = New Dictionary(Of UInteger, List(Of String))
        Dim SourceArrayValueRagment As Object(,) = Nothing
        Dim TargetMarginFieldsCount As UInteger
        Dim TargetSheetMaxRowsNumber As UInteger
        Dim TargetSheetMaxColsNumber As UInteger
        ' Key under which this sheet's error lists are stored on vm, so a later read of the same
        ' file and page replaces the earlier lists.
        Dim sourceLocalAddress As String = TXT("File") & " " + sourceFileName + " " + vbCrLf + TXT("Page") & " " + sourceSheetName
        Try
            If IsNothing(vm) Then
                ret = False
                Throw New Exception(TXT("Fatal error in data read."))
            End If
            ' A named file is obtained through GetExcelWorkbook. The Excel application is then set
            ' to interactive with alerts suppressed and a wait cursor shown. Without a name, the
            ' shared application's active workbook is used.
            If Not String.IsNullOrEmpty(sourceFileName) Then
                sourceWorkbook = GetExcelWorkbook(vm, sourceFileName, False)
                sourceWorkbook.Activate()
                sourceWorkbook.Application.Interactive = True
                sourceWorkbook.Application.DisplayAlerts = False
                sourceWorkbook.Application.Cursor = XlMousePointer.xlWait
            Else
                sourceWorkbook = ViewModel.XLApp.ActiveWorkbook
            End If
            If IsNothing(sourceWorkbook) Then
                ret = False
                Throw New Exception(TXT("Wrong source Excel file name.") & " " + sourceFileName)
            End If
            ' A sheet name is required. An empty or unknown name throws before anything is read,
            ' while ret is still True, so no cells are highlighted and only the status message
            ' reports it.
            If Not String.IsNullOrEmpty(sourceSheetName) AndAlso WorksheetExists(sourceWorkbook, sourceSheetName) Then
                sourceWorsheet = sourceWorkbook.Worksheets(sourceSheetName)
                sourceWorsheet.Activate()
            Else
                Throw New Exception(TXT("Can't find worksheet.") & " " & sourceSheetName)
            End If
            If IsNothing(sourceWorsheet) Then
                Return False
            End If
            ' Value2 is read once into a 1-based object array, so the scan works in memory instead
            ' of making a COM call per cell. The upper bounds of the two dimensions give the row
            ' and column counts.
            SourceArrayValueRagment = sourceWorsheet.UsedRange.Value2
            ' Lets the UI process pending messages during a long read; script mode skips it.
            If Not vm.IsScriptMode Then DoEvents()
            TargetMarginFieldsCount = vm.TargetMarginFields.Count
            TargetSheetMaxRowsNumber = SourceArrayValueRagment.GetUpperBound(0)
            TargetSheetMaxColsNumber = SourceArrayValueRagment.GetUpperBound(1)

            ' For each margin field col, the diagonal cell (col, col) must hold that field's name.
            ' A mismatch stops the read with a hint in the status and returns False through
            ' Finally, without any highlighting.
            For col As UInteger = 1 To TargetMarginFieldsCount
                If SourceArrayValueRagment(col, col) <> vm.TargetMarginFields(col - 1).ToString Then
                    ret = False
                    vm.UpdateOperationStatus(TXT("Create margins in active Sheet"), False, Nothing)
                    Return False
                End If

                ' Taking the larger bound lets one loop fill both the row margins (down column
                ' col) and the column margins (across row col); each bound check keeps the index
                ' inside the array. Example: with 10 rows, 6 columns and 2 fields, rows 1 to 10
                ' get 2 entries in dicMagain and columns 1 to 6 get 2 entries in dicData.
                RowsCount = Math.Max(TargetSheetMaxRowsNumber, TargetSheetMaxColsNumber)
                For iRowCol As UInteger = 1 To RowsCount
                    Try
                        If iRowCol <= TargetSheetMaxRowsNumber Then
                            Dim oValue As Object = Nothing
                            ' An empty cell still appends an entry, so each list index stays equal
                            ' to its field index.
                            If Not IsNothing(SourceArrayValueRagment(iRowCol, col)) Then oValue = SourceArrayValueRagment(iRowCol, col)
                            If Not dicMagain.ContainsKey(iRowCol) Then
                                dicMagain.Add(iRowCol, New List(Of String))
                            End If
                            dicMagain(iRowCol).Add(CStr(oValue))
                        End If
                        If iRowCol <= TargetSheetMaxColsNumber Then
                            Dim oValue As Object = Nothing
                            If Not IsNothing(SourceArrayValueRagment(col, iRowCol)) Then oValue = SourceArrayValueRagment(col, iRowCol)
                            If Not dicData.ContainsKey(iRowCol) Then
                                dicData.Add(iRowCol, New List(Of String))
                            End If
                            dicData(iRowCol).Add(CStr(oValue))
                        End If
                    Catch ex As Exception
                        ' A failing cell is only printed to debug output, and the scan goes on.
                        Debug.Print(ex.Message)
                    End Try
                Next
            Next
            ' Data cells lie below and right of the margin block. A cell is considered only when
            ' both its row margin and its column margin hold some non-blank text once joined and
            ' trimmed.
            For Row As UInteger = TargetMarginFieldsCount + 1 To TargetSheetMaxRowsNumber
                For col As UInteger = TargetMarginFieldsCount + 1 To TargetSheetMaxColsNumber
                    If dicMagain.ContainsKey(Row) AndAlso dicData.ContainsKey(col) Then
                        If Not String.IsNullOrEmpty(String.Join("", dicMagain(Row)).Trim()) AndAlso Not String.IsNullOrEmpty(String.Join("", dicData(col)).Trim()) Then
                            ' A non-empty, non-numeric value counts as wrong data. An empty cell
                            ' falls through, converts to 0 and is dropped by the zero check.
                            If Not IsNothing(SourceArrayValueRagment(Row, col)) AndAlso Not IsNumeric(SourceArrayValueRagment(Row, col)) Then
                                lstWrongDataAddresses.Add(ColumnLetter(col) & Row)
                                ret = False
                            Else
                                Dim value = CDbl(SourceArrayValueRagment(Row, col))
                                If value <> 0 Then
                                    ' Margin receives one value per field, in field order.
                                    ' CellPeriodType stays 0 unless the Month field sets it.
                                    Dim Margin As New List(Of Object)
                                    Dim CellPeriodType As PeriodNamesForSummary = 0
                                    For iCol As UInteger = 0 To vm.TargetMarginFields.Count - 1
                                        Dim sourceValue As String = Nothing
                                        ' Row-margin and column-margin values for this field are
                                        ' read by the same index, since both lists follow field
                                        ' order.
                                        If Not String.IsNullOrEmpty(dicMagain(Row)(iCol)) Then sourceValue = dicMagain(Row)(iCol)
                                        Dim targetValue As String = Nothing
                                        If Not String.IsNullOrEmpty(dicData(col)(iCol)) Then targetValue = dicData(col)(iCol)

                                        ' A field given a value by both the row and the column is
                                        ' a conflict, and the whole cell is rejected.
                                        If Not String.IsNullOrEmpty(dicMagain(Row)(iCol)) AndAlso Not String.IsNullOrEmpty(dicData(col)(iCol)) Then
                                            ret = False
                                            lstWrongMarginForCellAddresses.Add(ColumnLetter(col) & Row)
                                            Exit For
                                        ElseIf Not String.IsNullOrEmpty(sourceValue) Then
                                            ' The row margin wins when only it has a value.
                                            Margin.Add(sourceValue)
                                        ElseIf Not String.IsNullOrEmpty(targetValue) OrElse
                                            (Not vm.TargetMarginFields(iCol).ToString.ToLower.EndsWith("number") AndAlso
                                            Not vm.TargetMarginFields(iCol).ToString.StartsWith("מספר")) AndAlso
                                            vm.TargetMarginFields(iCol).ToString <> TXTA("Year") Then
                                            ' The column value is taken when present. If it is
                                            ' also empty, an empty entry is still accepted as long
                                            ' as the field is not a number field (name ending in
                                            ' "number" in any case, or starting with the fixed
                                            ' prefix in the condition) and is not the Year field.
                                            ' AndAlso binds tighter than OrElse, so the Year test
                                            ' applies only to this default path.
                                            Margin.Add(targetValue)
                                        Else
                                            ' Number fields and Year with no value on either side
                                            ' reject the cell, because they have no default.
                                            ret = False
                                            lstWrongMarginForCellAddresses.Add(ColumnLetter(col) & Row)
                                            Exit For ' no values and there is not default setting in Template
                                        End If
                                        ' The value just added for the Month field must parse as
                                        ' an integer defined in PeriodNamesForSummary, and it
                                        ' decides how the value is spread below. An empty or
                                        ' unparsable entry makes Integer.Parse throw, and the cell
                                        ' is rejected.
                                        If vm.TargetMarginFields(iCol).ToString = TXTA("Month") Then
                                            Try
                                                Dim mon As Integer = Integer.Parse(Margin.Last)
                                                If Not [Enum].IsDefined(GetType(PeriodNamesForSummary), mon) Then
                                                    Throw New Exception("Wrong period in margin.")
                                                End If
                                                CellPeriodType = CType(mon, PeriodNamesForSummary)
                                                PerNumIndex = iCol
                                            Catch ex As Exception
                                                ret = False
                                                lstWrongMarginForCellAddresses.Add(ColumnLetter(col) & Row)
                                                Exit For
                                            End Try
                                        End If
                                    Next
                                    ' A rejected field leaves Margin short: the cell is skipped.
                                    If Margin.Count < vm.TargetMarginFields.Count Then Continue For

                                    If IsNothing(CellPeriodType) Then
                                        ret = False
                                        lstWrongDataAddresses.Add(ColumnLetter(col) & Row)
                                        Continue For ' no period in this line
                                    End If
                                    ' check that last is period or normalized
                                    Dim Last As List(Of Object) = Margin.Select(Function(e) e).ToList
                                    ' The last margin field is the unit code: M, Th, Y or Yth,
                                    ' either plain or with a leading dash. Last is a copy of
                                    ' Margin; the period loops overwrite its month slot while
                                    ' Margin keeps the parsed values.
                                    If Last.Last <> TXTA("M") AndAlso
                                        Last.Last <> TXTA("Yth") AndAlso
                                        Last.Last <> TXTA("Y") AndAlso
                                        Last.Last <> TXTA("Th") AndAlso
                                        Last.Last <> TXTA("-M") AndAlso
                                        Last.Last <> TXTA("-Yth") AndAlso
                                        Last.Last <> TXTA("-Y") AndAlso
                                        Last.Last <> TXTA("-Th") Then
                                        ' Other dashed forms are accepted when the code with all
                                        ' dashes removed matches. For example, "--Th" passes as
                                        ' Th, while anything else is rejected as not a unit.
                                        If Not IsNothing(Last.Last) AndAlso Last.Last.ToString.Contains("-") Then
                                            Dim codeWithoutDashes = Last.Last.ToString.Replace("-", "")
                                            If Not codeWithoutDashes = TXTA("M") AndAlso
                                        Not codeWithoutDashes = TXTA("Yth") AndAlso
                                        Not codeWithoutDashes = TXTA("Y") AndAlso
                                        Not codeWithoutDashes = TXTA("Th") Then
                                                ret = False
                                                lstWrongMarginForCellAddresses.Add(ColumnLetter(col) & Row)
                                                Continue For 'is not period
                                            End If
                                        Else
                                            ret = False
                                            lstWrongMarginForCellAddresses.Add(ColumnLetter(col) & Row)
                                            Continue For 'is not period
                                        End If
                                    End If

                                    ' The key joins every field except the unit with "_D_", so the
                                    ' unit only steers scaling, sign and the target dictionary.
                                    Dim flatKEYw As String = ""
                                    ' Th and Yth values are multiplied by 1000, and any dash
                                    ' negates the value. For example, 2.5 with "-Th" becomes
                                    ' -2500.
                                    If Margin.Last.ToString.Replace("-", "") = TXTA("Th") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Yth") Then
                                        value = value * 1000
                                    End If
                                    If Margin.Last.ToString.Contains("-") Then
                                        value = value * -1
                                    End If
                                    ' M and Th values accumulate in dicFlatResult; Y and Yth
                                    ' values go to dicFlatResultQ. A new key is added to both
                                    ' dictionaries at once, with 0 in the other, and only
                                    ' dicFlatResult is checked for the key, so both must keep the
                                    ' same key set.
                                    Select Case CellPeriodType
                                        ' A Year period spreads the value evenly over months 1 to
                                        ' 12 by writing each month number into the month slot. For
                                        ' example, 1200 with unit M adds 100 to each of twelve
                                        ' keys.
                                        Case PeriodNamesForSummary.Year
                                            For imon As UInteger = 1 To 12
                                                Last(PerNumIndex) = imon
                                                flatKEYw = String.Join("_D_", Last.GetRange(0, Last.Count - 1))
                                                If Not vm.dicFlatResult.ContainsKey(flatKEYw) Then
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult.Add(flatKEYw, value / 12)
                                                        vm.dicFlatResultQ.Add(flatKEYw, 0)
                                                    Else
                                                        vm.dicFlatResult.Add(flatKEYw, 0)
                                                        vm.dicFlatResultQ.Add(flatKEYw, value / 12)
                                                    End If

                                                Else
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult(flatKEYw) += value / 12
                                                    Else : vm.dicFlatResultQ(flatKEYw) += value / 12
                                                    End If
                                                End If
                                            Next
                                        ' Quarters spread the value over their three months. For
                                        ' example, 300 in Qtr1 adds 100 each to months 1, 2 and 3;
                                        ' Qtr2, Qtr3 and Qtr4 do the same for 4 to 6, 7 to 9 and
                                        ' 10 to 12.
                                        Case PeriodNamesForSummary.Qtr1
                                            For imon As UInteger = 1 To 3
                                                Last(PerNumIndex) = imon
                                                flatKEYw = String.Join("_D_", Last.GetRange(0, Last.Count - 1))
                                                If Not vm.dicFlatResult.ContainsKey(flatKEYw) Then
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult.Add(flatKEYw, value / 3)
                                                        vm.dicFlatResultQ.Add(flatKEYw, 0)
                                                    Else
                                                        vm.dicFlatResult.Add(flatKEYw, 0)
                                                        vm.dicFlatResultQ.Add(flatKEYw, value / 3)
                                                    End If
                                                Else
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult(flatKEYw) += value / 3
                                                    Else : vm.dicFlatResultQ(flatKEYw) += value / 3
                                                    End If
                                                End If
                                            Next
                                        Case PeriodNamesForSummary.Qtr2
                                            For imon As UInteger = 4 To 6
                                                Last(PerNumIndex) = imon
                                                flatKEYw = String.Join("_D_", Last.GetRange(0, Last.Count - 1))
                                                If Not vm.dicFlatResult.ContainsKey(flatKEYw) Then
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult.Add(flatKEYw, value / 3)
                                                        vm.dicFlatResultQ.Add(flatKEYw, 0)
                                                    Else
                                                        vm.dicFlatResult.Add(flatKEYw, 0)
                                                        vm.dicFlatResultQ.Add(flatKEYw, value / 3)
                                                    End If
                                                Else
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult(flatKEYw) += value / 3
                                                    Else : vm.dicFlatResultQ(flatKEYw) += value / 3
                                                    End If
                                                End If
                                            Next
                                        Case PeriodNamesForSummary.Qtr3
                                            For imon As UInteger = 7 To 9
                                                Last(PerNumIndex) = imon
                                                flatKEYw = String.Join("_D_", Last.GetRange(0, Last.Count - 1))
                                                If Not vm.dicFlatResult.ContainsKey(flatKEYw) Then
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult.Add(flatKEYw, value / 3)
                                                        vm.dicFlatResultQ.Add(flatKEYw, 0)
                                                    Else
                                                        vm.dicFlatResult.Add(flatKEYw, 0)
                                                        vm.dicFlatResultQ.Add(flatKEYw, value / 3)
                                                    End If
                                                Else
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult(flatKEYw) += value / 3
                                                    Else : vm.dicFlatResultQ(flatKEYw) += value / 3
                                                    End If
                                                End If
                                            Next
                                        Case PeriodNamesForSummary.Qtr4
                                            For imon As UInteger = 10 To 12
                                                Last(PerNumIndex) = imon
                                                flatKEYw = String.Join("_D_", Last.GetRange(0, Last.Count - 1))
                                                If Not vm.dicFlatResult.ContainsKey(flatKEYw) Then
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult.Add(flatKEYw, value / 3)
                                                        vm.dicFlatResultQ.Add(flatKEYw, 0)
                                                    Else
                                                        vm.dicFlatResult.Add(flatKEYw, 0)
                                                        vm.dicFlatResultQ.Add(flatKEYw, value / 3)
                                                    End If
                                                Else
                                                    If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                        vm.dicFlatResult(flatKEYw) += value / 3
                                                    Else : vm.dicFlatResultQ(flatKEYw) += value / 3
                                                    End If
                                                End If
                                            Next
                                        ' Any other period keeps the month value as parsed and
                                        ' adds the whole value under a single key built from
                                        ' Margin.
                                        Case Else
                                            flatKEYw = String.Join("_D_", Margin.GetRange(0, Margin.Count - 1))
                                            If Not vm.dicFlatResult.ContainsKey(flatKEYw) Then
                                                If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                    vm.dicFlatResult.Add(flatKEYw, value)
                                                    vm.dicFlatResultQ.Add(flatKEYw, 0)
                                                Else
                                                    vm.dicFlatResult.Add(flatKEYw, 0)
                                                    vm.dicFlatResultQ.Add(flatKEYw, value)
                                                End If
                                            Else
                                                If Last.Last.ToString.Replace("-", "") = TXTA("M") OrElse Margin.Last.ToString.Replace("-", "") = TXTA("Th") Then
                                                    vm.dicFlatResult(flatKEYw) += value
                                                Else
                                                    vm.dicFlatResultQ(flatKEYw) += value
                                                End If
                                            End If

                                    End Select
                                End If
                            End If
                        End If
                    End If
                Next
            Next

            ' Throwing here routes a failed scan to the catch block, where the collected addresses
            ' are stored and highlighted. Values from good cells stay in the dictionaries either
            ' way.
            If Not ret Then Throw New Exception("Failed. ")
            vm.UpdateOperationStatus("Succeed", False, Nothing)
        Catch ex As Exception
            ' Highlighting needs the resolved worksheet and a False ret. Exceptions raised before
            ' the sheet was found only report their message.
            If Not IsNothing(sourceWorsheet) Then
                If Not ret Then
                    ' wrong signs
                    If lstWrongDataAddresses.Count > 0 Then
                        'wrong data
                        vm.dicWrongDataAddresses(sourceLocalAddress) = lstWrongDataAddresses
                        ' This list was stored on vm under sourceLocalAddress just above. Each
                        ' address is then coloured through Application.Range, which resolves it on
                        ' the active sheet, the source sheet activated earlier. A cell that cannot
                        ' be coloured is only printed.
                        For Each ra In lstWrongDataAddresses
                            Try
                                sourceWorsheet.Application.Range(ra).Interior.ColorIndex = 26
                            Catch ex_ As Exception
                                Debug.Print(ex_.Message)
                            End Try
                        Next
                    End If
                    ' Margin errors are stored and coloured the same way, with their own
                    ' ColorIndex, so the two kinds of fault stay distinguishable on the sheet.
                    If lstWrongMarginForCellAddresses.Count > 0 Then
                        vm.dicWrongMarginForCellAddresses(sourceLocalAddress) = lstWrongMarginForCellAddresses
                        For Each ra In lstWrongMarginForCellAddresses
                            Try
                                sourceWorsheet.Application.Range(ra).Interior.ColorIndex = 46
                            Catch ex_ As Exception
                                Debug.Print(ex_.Message)
                            End Try
                        Next
                    End If
                End If
            End If
            ' The status shows either the setup message or "Failed. " as an error. ret is forced
            ' False for exceptions thrown while it was still True.
            vm.UpdateOperationStatus(ex.Message, True, Nothing)
            ret = False
        Finally
            ' Runs on every exit, including the early Return False. It releases the sheet and
            ' workbook COM references and calls ReleaseMemory; the workbook itself is not closed
            ' here.
            If Not vm.IsScriptMode Then DoEvents()
            If Not IsNothing(sourceWorsheet) Then
                Marshal.ReleaseComObject(sourceWorsheet)
                sourceWorsheet = Nothing
            End If
            If Not IsNothing(sourceWorkbook) Then
                Marshal.ReleaseComObject(sourceWorkbook)
                sourceWorkbook = Nothing
            End If
            ReleaseMemory()
        End Try
        ' True only when every considered cell was accepted and added.
        Return ret
    End Function

#End Region 'Create Tmk

End Module
