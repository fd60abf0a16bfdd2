' Excel interop helpers that act on the running application, most of them through its current
' Selection: trimming a selection to a block of rows, copying cell values by row, searching a
' range, filling formulas down and turning them into values, recalculating, and testing whether a
' sheet exists. Select_range_rows and Copy_formula_to_columns_replace_with_values change the
' selection and then call ResizeR or SelectionCalculate, which read that new selection, so the
' order of their steps matters. Each routine catches its own exceptions and logs or prints them
' without rethrowing. Range objects taken from Excel are released in Finally blocks.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix

Public Module ModRanges
	''' <summary>
	''' Select range cells in formatting rows
	''' </summary>
	''' <param name="vm"></param>
	Public Sub Select_range_rows(ByVal vm As ViewModel)
		Dim curRow As Long
		Dim curCol As Long
		Dim ColumnsCount As Long
		Dim RowsCount As Long
		' Despite their names, ColsCount and VRowsCount hold the first column and first row of the
		' current region, not counts.
		Dim ColsCount As Long
		Dim VRowsCount As Long
		Dim VColumnsCount As Long
		Dim VSubRowsCount As Long

		Try
			' Example: a selection at C5 spanning two columns, inside a region that starts at row
			' 3 and has 10 rows, is reselected as C3:D12. Each formatting mismatch between the
			' first two rows then drops the top row. Every check re-reads .Selection, so later
			' checks compare the already shortened block.
			With vm.XLApp
1:				curCol = .Selection.Column
2:				curRow = .Selection.Row
3:				ColumnsCount = .Selection.Columns.Count
4:				RowsCount = .Selection.Rows.Count
5:				ColsCount = .Selection.CurrentRegion.Column
6:				VRowsCount = .Selection.CurrentRegion.Row
7:				VColumnsCount = .Selection.CurrentRegion.Columns.Count
8:				VSubRowsCount = .Selection.CurrentRegion.Rows.Count
9:				.Range(.Cells(VRowsCount, curCol), .Cells(VRowsCount + VSubRowsCount - 1, curCol + ColumnsCount - 1)).Select()
10:				If (.Selection.Rows.Count > 1 And .Selection.Row = VRowsCount) Then
					' With more than one column selected, the comparison uses the second column of
					' the block.
					Dim ColNum As Long = 1
11:					If .Selection.Columns.Count > 1 Then ColNum = 2
12:					If .Selection.Cells(1, ColNum).Font.Bold <> .Selection.Cells(2, ColNum).Font.Bold Then ResizeR(vm.XLApp)
13:					If .Selection.Cells(1, ColNum).Font.Name <> .Selection.Cells(2, ColNum).Font.Name Then ResizeR(vm.XLApp)
14:					If .Selection.Cells(1, ColNum).Font.Size <> .Selection.Cells(2, ColNum).Font.Size Then ResizeR(vm.XLApp)
15:					If .Selection.Cells(1, ColNum).Font.Italic <> .Selection.Cells(2, ColNum).Font.Italic Then ResizeR(vm.XLApp)
16:					If .Selection.Cells(1, ColNum).Font.FontStyle <> .Selection.Cells(2, ColNum).Font.FontStyle Then ResizeR(vm.XLApp)
17:					If .Selection.Cells(1, ColNum).Font.Shadow <> .Selection.Cells(2, ColNum).Font.Shadow Then ResizeR(vm.XLApp)
18:					If .Selection.Cells(1, ColNum).Font.Strikethrough <> .Selection.Cells(2, ColNum).Font.Strikethrough Then ResizeR(vm.XLApp)
					If .Selection.Cells(1, ColNum).Font.Name <> .Selection.Cells(2, ColNum).Font.Name Then ResizeR(vm.XLApp)
19:					If .Selection.Cells(1, ColNum).NumberFormat <> .Selection.Cells(2, ColNum).NumberFormat Then ResizeR(vm.XLApp)
20:					If .Selection.Cells(1, ColNum).WrapText <> .Selection.Cells(2, ColNum).WrapText Then ResizeR(vm.XLApp)
21:					If .Selection.Cells(1, ColNum).Font.Underline <> .Selection.Cells(2, ColNum).Font.Underline Then ResizeR(vm.XLApp)
22:					If .Selection.Cells(1, ColNum).Font.Color <> .Selection.Cells(2, ColNum).Font.Color Then ResizeR(vm.XLApp)
23:					If .Selection.Cells(1, ColNum).Interior.Color <> .Selection.Cells(2, ColNum).Interior.Color Then ResizeR(vm.XLApp)
				End If
			End With
		Catch ex As Exception
			Call MsgLogBox.LogWrite(ex)
			Debug.Print("select_range_rows", ex.Message)
		End Try
	End Sub

	Private Sub ResizeR(ByVal xlHost As Excel.Application)
		Try
			With xlHost
				' Drops the first row and keeps the rest: C3:D12 becomes C4:D12, because the
				' offset moves down one row and the resize keeps Rows.Count - 1 rows.
				.Selection.Offset(1, 0).Resize(.Selection.Rows.Count - 1, .Selection.Columns.Count).Select()
			End With
		Catch ex As Exception
			Call MsgLogBox.LogWrite(ex)
			Debug.Print("ResizeR " & ex.Message)
		End Try
	End Sub

	Public Sub CopyRangesNotContinuesly(ByVal source As Excel.Range, ByVal target As Excel.Range)
		Try
			For Each rng As Excel.Range In source
				' Application.Cells addresses the active sheet, so a source cell on row 5 writes
				' to the target's column on row 5. Example: sources A2 and A5 with target D1 fill
				' D2 and D5, keeping any gaps between rows.
				With target.Application.Cells(rng.Row, target.Column)
					.Value = rng.Value
				End With
			Next
		Catch ex As Exception
			Call MsgLogBox.LogWrite(ex)
			Debug.Print("ResizeR " & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Find a value of cell(s) on a worksheet
	''' </summary>
	''' <param name="vm"></param>
	''' <param name="Lookfor">The value to find</param>
	''' <param name="Look_in">The range of searching</param>
	''' <param name="Partly">Compare values like this. Xl[Sek]Partly. If nothing/missing default value is the entire value: xlWhole</param>
	''' <param name="InFormulas">Look in as: Xl_InFormulas or in _values. If nothing/missing then the default is True</param>
	Public Sub Find_value(vm As ViewModel, Lookfor As Object, Look_in As Excel.Range, Optional ByVal Partly As XlLookAt = XlLookAt.xlWhole, _
	 Optional InFormulas As Boolean = True)
		Dim HCells As Excel.Range = Nothing
		Dim Result As Object
		Dim Found As Object
		Try
			With ViewModel.XLApp
				' Any look-at value other than xlPart is treated as xlWhole.
				If Partly <> XlLookAt.xlPart Then
					Partly = XlLookAt.xlWhole
				Else
					Partly = XlLookAt.xlPart
				End If
				If IsNothing(InFormulas) Then
					InFormulas = True
				Else
					InFormulas = True ' False not don ET
				End If
				Result = Nothing
				Found = False
				' The address is resolved again on the active sheet. The search goes by rows,
				' forward, and ignores case.
				HCells = .Range(Look_in.Address).Find(Lookfor, , If(InFormulas, XlFindLookIn.xlFormulas, XlFindLookIn.xlValues), Partly,
				 XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False)

				If HCells Is Nothing Then
					Found = False
				Else
					Found = True
					Result = HCells
				End If
			End With
		Catch ex As Exception
			Debug.Print(ex.Message)
			' On failure the operation is ended through Fini and the status line shows the
			' looked-for value.
			Call Fini(vm, False)
			vm.UpdateOperationStatus("error " & Lookfor & " Why ??", True, Nothing)
		Finally
			If Not IsNothing(HCells) Then Marshal.ReleaseComObject(HCells)
		End Try
	End Sub

	''' <summary>
	''' Make like right click: Itms_result_cell.Columns.Cut() + paste in next columns etc
	''' . Sometimes it is possible to paste much more. :-17.04.2016 11:39
	''' </summary>
	Friend Sub Copy_formula_to_columns_replace_with_values(ByVal vm As ViewModel,
	 Optional ByVal iRowsCount As Integer = 0,
	 Optional ByVal iColumnsCount As Integer = 0)
		Const me_name As String = NameOf(Copy_formula_to_columns_replace_with_values)
		Dim HSource As Excel.Range = Nothing
		Dim HTarget As Excel.Range = Nothing
		Try
			With ViewModel.XLApp
				Dim LogDir As String = IO.Path.Combine(Registration.WorkPath, "LOG")
				HSource = .Selection
				If iRowsCount = 0 AndAlso iColumnsCount = 0 Then
					' With no counts, the fill reaches CurrentRegion.Rows.Count - 1 rows. Example:
					' a source on row 2 of a 10-row region with a header fills rows 2 to 10.
					HTarget = .Range(HSource, HSource.Offset(HSource.CurrentRegion.Rows.Count - 2))
				ElseIf iColumnsCount = 0 Then
					HTarget = .Range(HSource, HSource.Offset(iRowsCount - 1))
				Else
					' Both counts given: a block of iRowsCount rows by iColumnsCount columns whose
					' top-left cell is the source.
					HTarget = .Range(HSource, HSource.Offset(iRowsCount - 1, iColumnsCount - 1))
				End If
				' Copying the source onto the whole target fills its formulas down, with relative
				' references adjusted.
				HSource.Copy(HTarget)
				HTarget.Select()
				' Calculation has to run before the values are pasted, or stale results would be
				' stored.
				Call SelectionCalculate(vm)
				' In debug mode, a snapshot of the workbook is saved to the LOG folder under a
				' name stamped with hour, minute and second.
				If DBG5 Then .ActiveWorkbook.SaveCopyAs($"{LogDir}\Copy_formulas.1.{Date.Now.Hour}.{Date.Now.Minute}.{Date.Now.Second}.xlsx")
				HTarget.Copy()
				' Pasting values over the same range replaces each formula with its computed
				' result.
				HTarget.PasteSpecial(Paste:=XlPasteType.xlPasteValues,
				 Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
				' Clears the copy marquee and the pending clipboard range.
				.CutCopyMode = 0
				If DBG5 Then .ActiveWorkbook.SaveCopyAs($"{LogDir}\Replace_formulas_values.2.{Date.Now.Hour}.{Date.Now.Minute}.{Date.Now.Second}.xlsx")
			End With
		Catch ex As Exception
			Dim Msg As String = $"{StrDup(60, "-")}{vbCrLf}" &
			 ex.Message &
			 vbCrLf & Erl() & ": code section" &
			 vbCrLf & Date.Now & vbCrLf & me_name & ", ModRanges"
			PrintToLog(Msg, "PlanErr", True)
			ErrMsg("", me_name, $"ModRanges {ex.Message} Section ")
		Finally
			If Not IsNothing(HSource) Then Marshal.ReleaseComObject(HSource)
			If Not IsNothing(HTarget) Then Marshal.ReleaseComObject(HTarget)
		End Try
	End Sub ' Copy_formula_to_columns_replace_with_values

	Public Sub SelectionCalculate(ByVal vm As ViewModel)
		With vm.XLApp
			Try
				.Selection.Calculate()
			Catch ex As Exception
				Debug.Print(ex.Message)
				Try
					' If the selection cannot be calculated, for example when it is not a range,
					' the whole active sheet is recalculated instead.
					.ActiveSheet.Calculate()
				Catch exx As Exception
					Debug.Print(exx.Message)
				End Try
			End Try
		End With
	End Sub

	''' <summary>
	''' True if the sheet exists in workbooks. If wName is nothing the search is done in the active wb
	''' </summary>
	Public Function WorksheetExists(ByVal sName As String,
	 Optional ByVal wName As String = Nothing,
	 Optional ByVal xlHost As Excel.Application = Nothing) As Boolean
		Dim s As String
		Try
			If IsNothing(xlHost) Then xlHost = ViewModel.XLApp
			s = "'"
			If Not IsNothing(wName) Then
				s = s & "[" & wName & "]"
			End If
			' Example: sName "Data" with wName "Book1.xlsx" gives "'[Book1.xlsx]Data'!A1".
			s = s & sName & "'!A1"
			' Evaluate returns an error value when the reference cannot be resolved, so IsErr
			' means the sheet is absent. A thrown exception also yields False.
			Return Not xlHost.WorksheetFunction.IsErr(xlHost.Evaluate(s))
		Catch ex As Exception
			Debug.Print(ex.Message)
			Return False
		End Try
	End Function

	''' <summary>
	''' Проверяет наличие листа в книге
	''' </summary>
	''' <param name="wb">Книга, в которой ведется поиск</param>
	''' <param name="SheetName">имя листа</param>
	''' <returns>== true, если лист найден</returns>
	Public Function WorksheetExists(ByVal wb As Excel.Workbook, ByVal SheetName As String) As Boolean
		Dim bResult As Boolean = False
		Dim sheetNameUCase As String
		Try
			' Names are compared case-insensitively, so "data" matches a sheet named "Data". The
			' loop stops at the first match.
			sheetNameUCase = UCase(SheetName)
			For Each Sheet As Object In wb.Worksheets
				If UCase(Sheet.Name) = sheetNameUCase Then
					bResult = True
					Exit For
				End If
			Next
		Catch ex As Exception
			Debug.Print(ex.Message)
		End Try
		' If enumeration fails, the result stays False.
		Return bResult
	End Function

End Module
