' Stand-in for Excel's interop assembly: a range of cells over a ClosedXML worksheet. Values, formulas
' (as text: what Excel would compute stays the value last saved in the file), formats, sorting,
' copying, finding and the Excel navigation (Offset, Resize, End, CurrentRegion) act on real cells.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Range
        Implements IEnumerable
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384
        Private Enum Kind
            Cells
            Rows
            Columns
        End Enum

        Private ReadOnly ws As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        Private ReadOnly mode As Kind
        Private ReadOnly areaList As List(Of Range)
        ''' <summary>What Copy without a destination put on the stand-in's clipboard.</summary>
        Friend Shared Clipboard As Range

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.New(ws, r1, c1, r2, c2, Kind.Cells, Nothing)
        End Sub
        Private Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, mode As Kind, areas As List(Of Range))
            If r1 < 1 OrElse c1 < 1 OrElse r2 > MaxRows OrElse c2 > MaxColumns Then Throw New ArgumentException("Application-defined or object-defined error: range out of the sheet")
            Me.ws = ws : Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2 : Me.mode = mode : areaList = areas
        End Sub

        Friend Shared Function FromAreas(parts As List(Of Range)) As Range
            If parts.Count = 1 Then Return parts(0)
            Dim f = parts(0)
            Return New Range(f.ws, f.Row1, f.Col1, f.Row2, f.Col2, Kind.Cells, parts)
        End Function

        ''' <summary>An A1 address ("B2", "$A$1:$C$9", "A:C", "3:5", "Sheet1!A1", "'My sheet'!A1") or a workbook name.</summary>
        Friend Shared Function Resolve(wb As Workbook, address As String, Optional ws As Worksheet = Nothing) As Range
            Dim text = address.Trim()
            If text.Contains(",") AndAlso Not text.Contains("!") Then
                Return FromAreas(text.Split(","c).Select(Function(p) Resolve(wb, p, ws)).ToList())
            End If
            Dim bang = text.LastIndexOf("!"c)
            If bang > 0 Then
                Dim sheetName = text.Substring(0, bang).Trim("'"c)
                If sheetName.Contains("]") Then sheetName = sheetName.Substring(sheetName.IndexOf("]"c) + 1)
                ws = CType(wb.Sheets(sheetName), Worksheet)
                text = text.Substring(bang + 1)
            End If
            If ws Is Nothing Then ws = wb.ActiveSheetObj
            text = text.Replace("$", "")
            Dim m = System.Text.RegularExpressions.Regex.Match(text, "^([A-Za-z]{0,3})(\d*)(?::([A-Za-z]{0,3})(\d*))?$")
            If m.Success AndAlso text <> "" Then
                Dim ca = m.Groups(1).Value, ra = m.Groups(2).Value, cb = m.Groups(3).Value, rb = m.Groups(4).Value
                If Not m.Groups(3).Success Then cb = ca : rb = ra
                If (ca <> "" OrElse ra <> "") AndAlso (ca = "" OrElse ColumnNumber(ca) <= MaxColumns) Then
                    Dim r1 = If(ra = "", 1, CInt(ra)), r2 = If(rb = "", MaxRows, CInt(rb))
                    Dim c1 = If(ca = "", 1, ColumnNumber(ca)), c2 = If(cb = "", MaxColumns, ColumnNumber(cb))
                    If ra = "" AndAlso m.Groups(3).Success = False Then r2 = MaxRows
                    Return New Range(ws, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
                End If
            End If
            For Each n As Name In wb.Names
                If String.Equals(n.Name, address.Trim(), StringComparison.OrdinalIgnoreCase) Then Return n.RefersToRange
            Next
            Throw New ArgumentException("Method 'Range' failed: " & address)
        End Function


        Friend Shared Function ColumnNumber(letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n
        End Function
        Friend Shared Function ColumnLetters(n As Integer) As String
            Dim s = ""
            While n > 0
                Dim m = (n - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                n = (n - m - 1) \ 26
            End While
            Return s
        End Function

        Private ReadOnly Property XL As IXLRange
            Get
                Return ws.Sheet.Range(Row1, Col1, Row2, Col2)
            End Get
        End Property
        ''' <summary>The range's style; for the whole sheet the sheet's own, for whole columns (or rows, short of the end of
        ''' the sheet) theirs, which every cell takes (not cell by cell).</summary>
        Private ReadOnly Property WholeStyle As IXLStyle
            Get
                If Row1 = 1 AndAlso Col1 = 1 AndAlso Row2 = MaxRows AndAlso Col2 = MaxColumns Then Return ws.Sheet.Style
                If Row1 = 1 AndAlso Row2 = MaxRows Then Return ws.Sheet.Columns(Col1, Col2).Style
                If Col1 = 1 AndAlso Col2 = MaxColumns AndAlso Row2 < MaxRows Then Return ws.Sheet.Rows(Row1, Row2).Style
                Return XL.Style
            End Get
        End Property
        Friend ReadOnly Property LastRow As Integer
            Get
                Return Row2
            End Get
        End Property
        Friend ReadOnly Property LastColumn As Integer
            Get
                Return Col2
            End Get
        End Property
        Private Sub Changed()
            ws.Parent.Saved = False
            ws.Application.OnSheetChange(ws, Me)
        End Sub

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return ws
            End Get
        End Property
        Public ReadOnly Property Parent As Worksheet
            Get
                Return ws
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return ws.Application
            End Get
        End Property
        Public Sub ExportAsFixedFormat(Type As Object, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing)
            ' Only records the export through Application and writes no file, unlike Excel, which
            ' publishes the range as a PDF or XPS file.
            Application.RecordExport("range " & Address(), Type, Filename, From, [To])
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return Row1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return Col1
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                If areaList IsNot Nothing Then Return areaList.Sum(Function(a) a.Count)
                Select Case mode
                    Case Kind.Rows : Return Row2 - Row1 + 1
                    Case Kind.Columns : Return Col2 - Col1 + 1
                End Select
                Return (Row2 - Row1 + 1) * (Col2 - Col1 + 1)
            End Get
        End Property
        Public ReadOnly Property Areas As Areas
            Get
                Return New Areas(If(areaList, New List(Of Range) From {Me}))
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(ws, Row1, Col1, Row2, Col2, Kind.Cells, areaList)
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(ws, Row1, Col1, Row2, Col2, Kind.Rows, Nothing)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(ws, Row1, Col1, Row2, Col2, Kind.Columns, Nothing)
            End Get
        End Property
        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(ws, Row1, 1, Row2, MaxColumns, Kind.Rows, Nothing)
            End Get
        End Property
        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(ws, 1, Col1, MaxRows, Col2, Kind.Columns, Nothing)
            End Get
        End Property

        ''' <summary>Cells(row, column) relative to the range; one index counts cells (or rows/columns) in order.</summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                If mode = Kind.Rows AndAlso ColumnIndex Is Nothing Then
                    If TypeOf RowIndex Is String Then Return Resolve(ws.Parent, CStr(RowIndex), ws)
                    Dim r = Row1 + Convert.ToInt32(RowIndex) - 1
                    Return New Range(ws, r, Col1, r, Col2, Kind.Rows, Nothing)
                End If
                If mode = Kind.Columns AndAlso ColumnIndex Is Nothing Then
                    Dim c = If(TypeOf RowIndex Is String, ColumnNumber(CStr(RowIndex).Split(":"c)(0)), Col1 + Convert.ToInt32(RowIndex) - 1)
                    Dim c2 = If(TypeOf RowIndex Is String AndAlso CStr(RowIndex).Contains(":"), ColumnNumber(CStr(RowIndex).Split(":"c)(1)), c)
                    Return New Range(ws, Row1, c, Row2, c2, Kind.Columns, Nothing)
                End If
                If ColumnIndex Is Nothing Then
                    Dim i = Convert.ToInt32(RowIndex) - 1
                    Dim w = Col2 - Col1 + 1
                    Return New Range(ws, Row1 + i \ w, Col1 + i Mod w, Row1 + i \ w, Col1 + i Mod w)
                End If
                Dim col = If(TypeOf ColumnIndex Is String, ColumnNumber(CStr(ColumnIndex)), Convert.ToInt32(ColumnIndex))
                Dim rr = Row1 + Convert.ToInt32(RowIndex) - 1, cc = Col1 + col - 1
                Return New Range(ws, rr, cc, rr, cc)
            End Get
            Set(value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim r = ws.Range(Cell1, Cell2)
                Return New Range(ws, Row1 + r.Row1 - 1, Col1 + r.Col1 - 1, Row1 + r.Row2 - 1, Col1 + r.Col2 - 1)
            End Get
        End Property

        Public ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Get
                Dim dr = If(RowOffset Is Nothing, 0, Convert.ToInt32(RowOffset)), dc = If(ColumnOffset Is Nothing, 0, Convert.ToInt32(ColumnOffset))
                Return New Range(ws, Row1 + dr, Col1 + dc, Row2 + dr, Col2 + dc, mode, Nothing)
            End Get
        End Property

        Public ReadOnly Property Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Get
                Dim h = If(RowSize Is Nothing, Row2 - Row1 + 1, Convert.ToInt32(RowSize)), w = If(ColumnSize Is Nothing, Col2 - Col1 + 1, Convert.ToInt32(ColumnSize))
                Return New Range(ws, Row1, Col1, Row1 + h - 1, Col1 + w - 1)
            End Get
        End Property

        ''' <summary>The block of non-empty cells around the first cell, as Ctrl+* selects it.</summary>
        Public ReadOnly Property CurrentRegion As Range
            Get
                Dim r1 = Row1, c1 = Col1, r2 = Row1, c2 = Col1
                Dim grown = True
                While grown
                    grown = False
                    If r1 > 1 AndAlso AnyUsed(r1 - 1, Math.Max(c1 - 1, 1), r1 - 1, Math.Min(c2 + 1, MaxColumns)) Then r1 -= 1 : grown = True
                    If r2 < MaxRows AndAlso AnyUsed(r2 + 1, Math.Max(c1 - 1, 1), r2 + 1, Math.Min(c2 + 1, MaxColumns)) Then r2 += 1 : grown = True
                    If c1 > 1 AndAlso AnyUsed(Math.Max(r1 - 1, 1), c1 - 1, Math.Min(r2 + 1, MaxRows), c1 - 1) Then c1 -= 1 : grown = True
                    If c2 < MaxColumns AndAlso AnyUsed(Math.Max(r1 - 1, 1), c2 + 1, Math.Min(r2 + 1, MaxRows), c2 + 1) Then c2 += 1 : grown = True
                End While
                Return New Range(ws, r1, c1, r2, c2)
            End Get
        End Property
        Private Function AnyUsed(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Boolean
            Return ws.Sheet.Range(r1, c1, r2, c2).CellsUsed(XLCellsUsedOptions.Contents).Any()
        End Function
        Private Function Used(r As Integer, c As Integer) As Boolean
            Return Not ws.Sheet.Cell(r, c).IsEmpty()
        End Function

        ''' <summary>Ctrl+arrow from the first cell: to the edge of the block, or to the next filled cell.</summary>
        Public ReadOnly Property [End](Direction As XlDirection) As Range
            Get
                Dim dr = 0, dc = 0
                Select Case Direction
                    Case XlDirection.xlDown : dr = 1
                    Case XlDirection.xlUp : dr = -1
                    Case XlDirection.xlToRight : dc = 1
                    Case XlDirection.xlToLeft : dc = -1
                End Select
                Dim r = Row1, c = Col1
                Dim inside = Used(r, c) AndAlso InSheet(r + dr, c + dc) AndAlso Used(r + dr, c + dc)
                Dim lastUsedRow = If(ws.Sheet.LastRowUsed()?.RowNumber(), 0), lastUsedCol = If(ws.Sheet.LastColumnUsed()?.ColumnNumber(), 0)
                While InSheet(r + dr, c + dc)
                    If inside Then
                        If Not Used(r + dr, c + dc) Then Exit While
                    Else
                        If (dr > 0 AndAlso r + dr > lastUsedRow) OrElse (dc > 0 AndAlso c + dc > lastUsedCol) Then
                            r = If(dr > 0, MaxRows, r) : c = If(dc > 0, MaxColumns, c) : Exit While
                        End If
                        If Used(r + dr, c + dc) Then r += dr : c += dc : Exit While
                    End If
                    r += dr : c += dc
                End While
                Return New Range(ws, r, c, r, c)
            End Get
        End Property
        Private Shared Function InSheet(r As Integer, c As Integer) As Boolean
            Return r >= 1 AndAlso c >= 1 AndAlso r <= MaxRows AndAlso c <= MaxColumns
        End Function

        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing,
                                         Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing,
                                         Optional RelativeTo As Object = Nothing) As String
            Get
                ' ReferenceStyle and RelativeTo have no effect here: the address is always A1
                ' style, unlike Excel, which gives R1C1 text for xlR1C1. For a range of several
                ' areas, External is dropped.
                If areaList IsNot Nothing Then Return String.Join(",", areaList.Select(Function(a) a.Address(RowAbsolute, ColumnAbsolute, ReferenceStyle)))
                Dim ra = Not Given(RowAbsolute) OrElse CBool(RowAbsolute), ca = Not Given(ColumnAbsolute) OrElse CBool(ColumnAbsolute)
                Dim one = Function(r As Integer, c As Integer) If(ca, "$", "") & ColumnLetters(c) & If(ra, "$", "") & r
                Dim text As String
                If Row1 = 1 AndAlso Row2 = MaxRows AndAlso (mode = Kind.Columns OrElse Col1 <> 1 OrElse Col2 <> MaxColumns) Then
                    text = If(ca, "$", "") & ColumnLetters(Col1) & ":" & If(ca, "$", "") & ColumnLetters(Col2)
                ElseIf Col1 = 1 AndAlso Col2 = MaxColumns Then
                    text = If(ra, "$", "") & Row1 & ":" & If(ra, "$", "") & Row2
                ElseIf Row1 = Row2 AndAlso Col1 = Col2 Then
                    text = one(Row1, Col1)
                Else
                    text = one(Row1, Col1) & ":" & one(Row2, Col2)
                End If
                If Given(External) AndAlso CBool(External) Then text = "[" & ws.Parent.Name & "]" & ws.Name & "!" & text
                Return text
            End Get
        End Property
        ''' <summary>True when an optional argument was passed: not left out, nor Type.Missing as the interop callers pass it.</summary>
        Friend Shared Function Given(arg As Object) As Boolean
            Return arg IsNot Nothing AndAlso Not TypeOf arg Is System.Reflection.Missing
        End Function
        ''' <summary>
        ''' Gives the same text as Address, unlike Excel, which uses the user's locale for the
        ''' reference.
        ''' </summary>
        Public ReadOnly Property AddressLocal(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing,
                                              Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1) As String
            Get
                Return Address(RowAbsolute, ColumnAbsolute, ReferenceStyle)
            End Get
        End Property
        Friend Function FullAddress() As String
            Return "'" & ws.Name.Replace("'", "''") & "'!" & Address()
        End Function

        ' ----- values and formulas -----
        Private Shared Function ToObject(c As IXLCell) As Object
            Dim v = If(c.HasFormula, c.CachedValue, c.Value)
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Text : Return v.GetText()
                Case XLDataType.DateTime : Return v.GetDateTime()
                Case XLDataType.TimeSpan : Return v.GetTimeSpan().TotalDays
                Case XLDataType.Error : Return -2146826281 + v.GetError()
            End Select
            Return v.ToString()
        End Function
        Private Shared Sub SetObject(c As IXLCell, value As Object)
            If TypeOf value Is String AndAlso CStr(value).StartsWith("=") AndAlso CStr(value).Length > 1 Then
                c.FormulaA1 = CStr(value).Substring(1)
            ElseIf value Is Nothing OrElse TypeOf value Is DBNull Then
                c.Clear(XLClearOptions.Contents)
            Else
                If c.HasFormula Then c.FormulaA1 = ""
                c.Value = XLCellValue.FromObject(value)
            End If
        End Sub
        Private Function Grid(read As Func(Of IXLCell, Object)) As Object
            If Row1 = Row2 AndAlso Col1 = Col2 Then Return read(ws.Sheet.Cell(Row1, Col1))
            Dim h = Math.Min(Row2, LastRowNeeded()) - Row1 + 1, w = Math.Min(Col2, LastColNeeded()) - Col1 + 1
            h = Math.Max(h, 1) : w = Math.Max(w, 1)
            If Row2 - Row1 + 1 <= 100000 Then h = Row2 - Row1 + 1
            If Col2 - Col1 + 1 <= 1000 Then w = Col2 - Col1 + 1
            Dim a = Array.CreateInstance(GetType(Object), New Integer() {h, w}, New Integer() {1, 1})
            For i = 1 To h
                For j = 1 To w
                    a.SetValue(read(ws.Sheet.Cell(Row1 + i - 1, Col1 + j - 1)), i, j)
                Next
            Next
            Return a
        End Function
        Private Function LastRowNeeded() As Integer
            Return If(ws.Sheet.LastRowUsed()?.RowNumber(), Row1)
        End Function
        Private Function LastColNeeded() As Integer
            Return If(ws.Sheet.LastColumnUsed()?.ColumnNumber(), Col1)
        End Function
        Private Sub Fill(value As Object, write As Action(Of IXLCell, Object))
            Dim a = TryCast(value, Array)
            If a IsNot Nothing AndAlso a.Rank = 2 Then
                For i = 0 To Math.Min(a.GetLength(0), Row2 - Row1 + 1) - 1
                    For j = 0 To Math.Min(a.GetLength(1), Col2 - Col1 + 1) - 1
                        write(ws.Sheet.Cell(Row1 + i, Col1 + j), a.GetValue(a.GetLowerBound(0) + i, a.GetLowerBound(1) + j))
                    Next
                Next
            ElseIf a IsNot Nothing AndAlso a.Rank = 1 Then
                For j = 0 To Math.Min(a.Length, Col2 - Col1 + 1) - 1
                    write(ws.Sheet.Cell(Row1, Col1 + j), a.GetValue(a.GetLowerBound(0) + j))
                Next
            Else
                For Each c In CellsOf()
                    write(c, value)
                Next
            End If
            Changed()
        End Sub
        Private Function CellsOf() As IEnumerable(Of IXLCell)
            If areaList IsNot Nothing Then Return areaList.SelectMany(Function(a) a.CellsOf())
            If Row2 - Row1 + 1 > 100000 OrElse Col2 - Col1 + 1 > 1000 Then Return XL.CellsUsed(XLCellsUsedOptions.All)
            Return XL.Cells()
        End Function
        Friend Function CellList() As List(Of Range)
            Return CellsOf().Select(Function(c) New Range(ws, c.Address.RowNumber, c.Address.ColumnNumber, c.Address.RowNumber, c.Address.ColumnNumber)).ToList()
        End Function

        ''' <summary>
        ''' RangeValueDataType is ignored here, unlike Excel, which returns other forms of the data,
        ''' such as XML, for some values of it.
        ''' </summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                ' For ranges taller than 100000 rows or wider than 1000 columns, the array stops
                ' at the sheet's last used row or column. Excel returns an array of the full size.
                Return Grid(AddressOf ToObject)
            End Get
            Set(value As Object)
                Fill(value, AddressOf SetObject)
            End Set
        End Property
        ''' <summary>
        ''' Returns exactly what Value returns, so dates come back as DateTime. Excel's Value2 gives
        ''' dates as serial-number Doubles.
        ''' </summary>
        Public Property Value2 As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property
        Public Property Formula As Object
            Get
                Return Grid(Function(c) If(c.HasFormula, "=" & c.FormulaA1, If(ToObject(c) Is Nothing, "", CStr(ToObject(c)))))
            End Get
            Set(value As Object)
                Fill(value, Sub(c, v) SetObject(c, NumberIfNumeric(v)))
            End Set
        End Property
        Public Property FormulaR1C1 As Object
            Get
                Return Grid(Function(c) If(c.HasFormula, "=" & c.FormulaR1C1, If(ToObject(c) Is Nothing, "", CStr(ToObject(c)))))
            End Get
            Set(value As Object)
                Fill(value, Sub(c, v)
                                If TypeOf v Is String AndAlso CStr(v).StartsWith("=") Then c.FormulaR1C1 = CStr(v).Substring(1) Else SetObject(c, NumberIfNumeric(v))
                            End Sub)
            End Set
        End Property
        Private Shared Function NumberIfNumeric(v As Object) As Object
            Dim d As Double
            If TypeOf v Is String AndAlso Double.TryParse(CStr(v), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, d) Then Return d
            Return v
        End Function
        Public ReadOnly Property Text As Object
            Get
                ' Gives an array for a multi-cell range. Excel's Text returns a single string
                ' there, or Null when the cells' texts differ.
                Return Grid(Function(c) c.GetFormattedString())
            End Get
        End Property
        Public ReadOnly Property HasFormula As Object
            Get
                ' True as soon as any cell has a formula. Excel returns True only when all cells
                ' do, and Null when they are mixed.
                Return CellsOf().Any(Function(c) c.HasFormula)
            End Get
        End Property

        ' ----- formats -----
        Public Property NumberFormat As Object
            Get
                ' Reads only the first cell. Excel returns Null when the cells' formats differ,
                ' and the other format getters here work the same way.
                Return XL.FirstCell().Style.NumberFormat.Format
            End Get
            Set(value As Object)
                WholeStyle.NumberFormat.Format = CStr(value)
                ws.Parent.Saved = False
            End Set
        End Property
        Public Property HorizontalAlignment As Object
            Get
                Select Case XL.FirstCell().Style.Alignment.Horizontal
                    Case XLAlignmentHorizontalValues.Center : Return XlHAlign.xlHAlignCenter
                    Case XLAlignmentHorizontalValues.Right : Return XlHAlign.xlHAlignRight
                    Case XLAlignmentHorizontalValues.Left : Return XlHAlign.xlHAlignLeft
                End Select
                Return XlHAlign.xlHAlignGeneral
            End Get
            Set(value As Object)
                Select Case Convert.ToInt32(value)
                    Case XlHAlign.xlHAlignCenter : WholeStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    Case XlHAlign.xlHAlignRight : WholeStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                    Case XlHAlign.xlHAlignLeft : WholeStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                    Case Else : WholeStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.General
                End Select
            End Set
        End Property
        Public Property VerticalAlignment As Object
            Get
                Select Case XL.FirstCell().Style.Alignment.Vertical
                    Case XLAlignmentVerticalValues.Top : Return XlVAlign.xlVAlignTop
                    Case XLAlignmentVerticalValues.Center : Return XlVAlign.xlVAlignCenter
                End Select
                Return XlVAlign.xlVAlignBottom
            End Get
            Set(value As Object)
                Select Case Convert.ToInt32(value)
                    Case XlVAlign.xlVAlignTop : WholeStyle.Alignment.Vertical = XLAlignmentVerticalValues.Top
                    Case XlVAlign.xlVAlignCenter : WholeStyle.Alignment.Vertical = XLAlignmentVerticalValues.Center
                    Case Else : WholeStyle.Alignment.Vertical = XLAlignmentVerticalValues.Bottom
                End Select
            End Set
        End Property
        Public Property WrapText As Object
            Get
                Return XL.FirstCell().Style.Alignment.WrapText
            End Get
            Set(value As Object)
                WholeStyle.Alignment.WrapText = CBool(value)
            End Set
        End Property
        Public Property ShrinkToFit As Object
            Get
                Return XL.FirstCell().Style.Alignment.ShrinkToFit
            End Get
            Set(value As Object)
                WholeStyle.Alignment.ShrinkToFit = CBool(value)
            End Set
        End Property
        ''' <summary>
        ''' ReadingOrder and Orientation are stored on this Range object only and never reach the
        ''' cells. Another Range over the same cells does not see them, unlike Excel, which keeps
        ''' them in the cell format.
        ''' </summary>
        Public Property ReadingOrder As Integer = -5002
        Public Property Orientation As Object = XlOrientation.xlHorizontal
        Public Property Locked As Object
            Get
                Return XL.FirstCell().Style.Protection.Locked
            End Get
            Set(value As Object)
                WholeStyle.Protection.Locked = CBool(value)
            End Set
        End Property
        Public Property FormulaHidden As Object
            Get
                Return XL.FirstCell().Style.Protection.Hidden
            End Get
            Set(value As Object)
                WholeStyle.Protection.Hidden = CBool(value)
            End Set
        End Property
        Public Property ColumnWidth As Object
            Get
                Return ws.Sheet.Column(Col1).Width
            End Get
            Set(value As Object)
                ws.Sheet.Columns(Col1, Col2).Width = Convert.ToDouble(value)
            End Set
        End Property
        Public Property RowHeight As Object
            Get
                Return ws.Sheet.Row(Row1).Height
            End Get
            Set(value As Object)
                ws.Sheet.Rows(Row1, Row2).Height = Convert.ToDouble(value)
            End Set
        End Property
        Public Property Hidden As Object
            Get
                If mode = Kind.Columns Then Return (ws.ColumnsHiddenFrom > 0 AndAlso Col1 >= ws.ColumnsHiddenFrom) OrElse ws.Sheet.Column(Col1).IsHidden
                ' Reads only the first row or column. Excel returns Null when some lines are
                ' hidden and others are not.
                Return (ws.RowsHiddenFrom > 0 AndAlso Row1 >= ws.RowsHiddenFrom) OrElse ws.Sheet.Row(Row1).IsHidden
            End Get
            Set(value As Object)
                Dim cols = mode = Kind.Columns
                Dim first = If(cols, Col1, Row1), last = If(cols, Col2, Row2), sheetEnd = If(cols, MaxColumns, MaxRows)
                Dim hiddenFrom = If(cols, ws.ColumnsHiddenFrom, ws.RowsHiddenFrom)
                Dim hideLines As Action(Of Integer, Integer) = Sub(a, b)
                                                                   If cols Then ws.Sheet.Columns(a, b).Hide() Else ws.Sheet.Rows(a, b).Hide()
                                                               End Sub
                If CBool(value) AndAlso last = sheetEnd Then
                    ' Rows (or columns) to the end of the sheet stay one range: those in use are hidden and the sheet
                    ' keeps the rest as hidden from the one after them (ClosedXML would make each one; the saved file
                    ' doesn't hide those).
                    Dim used = If(cols, If(ws.Sheet.LastColumnUsed(XLCellsUsedOptions.All)?.ColumnNumber(), 0), If(ws.Sheet.LastRowUsed(XLCellsUsedOptions.All)?.RowNumber(), 0))
                    Dim inUse = Math.Max(used, first - 1)
                    If inUse >= first Then hideLines(first, inUse)
                    hiddenFrom = If(hiddenFrom > 0, Math.Min(hiddenFrom, inUse + 1), inUse + 1)
                ElseIf CBool(value) Then
                    hideLines(first, last)
                Else
                    If hiddenFrom > 0 AndAlso last >= hiddenFrom Then
                        ' Those of the hidden end before this range stay hidden, one by one.
                        If first > hiddenFrom Then hideLines(hiddenFrom, first - 1)
                        hiddenFrom = If(last = sheetEnd, 0, last + 1)
                    End If
                    ' Only rows and columns that exist can be hidden: unhiding the others changes nothing.
                    If cols Then
                        For Each c In ws.Sheet.Columns().Where(Function(x) x.ColumnNumber >= first AndAlso x.ColumnNumber <= last).ToList()
                            c.Unhide()
                        Next
                    Else
                        For Each r In ws.Sheet.Rows().Where(Function(x) x.RowNumber >= first AndAlso x.RowNumber <= last).ToList()
                            r.Unhide()
                        Next
                    End If
                End If
                If cols Then ws.ColumnsHiddenFrom = hiddenFrom Else ws.RowsHiddenFrom = hiddenFrom
            End Set
        End Property
        Public Function AutoFit() As Object
            Try
                If mode = Kind.Rows Then ws.Sheet.Rows(Row1, Row2).AdjustToContents() Else ws.Sheet.Columns(Col1, Col2).AdjustToContents()
            Catch ex As Exception
                ' Measuring text needs fonts; without them the widths stay as they are.
            End Try
            Return True
        End Function

        Public ReadOnly Property Font As Font
            Get
                Return New CellFont(ws, XL)
            End Get
        End Property
        ''' <summary>
        ''' Start and Length are ignored, so the font of the whole cell range is returned. Excel's
        ''' Characters covers only that run of characters.
        ''' </summary>
        Public ReadOnly Property Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
            Get
                Return New CellCharacters(New CellFont(ws, XL))
            End Get
        End Property
        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(XL)
            End Get
        End Property
        Public ReadOnly Property Borders(Optional Index As Object = Nothing) As Borders
            Get
                Return New Borders(XL, If(Index Is Nothing, 0, Convert.ToInt32(Index)))
            End Get
        End Property
        ''' <summary>
        ''' ColorIndex and Color are ignored here, while Excel colours the border with them.
        ''' </summary>
        Public Function BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As XlBorderWeight = XlBorderWeight.xlThin,
                                     Optional ColorIndex As XlColorIndex = XlColorIndex.xlColorIndexAutomatic, Optional Color As Object = Nothing) As Object
            For Each i In {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight}
                Dim b = New Borders(XL, i)
                b.LineStyle = If(LineStyle, XlLineStyle.xlContinuous)
                b.Weight = Weight
            Next
            Return True
        End Function

        ' ----- names -----
        Public Property Name As Object
            Get
                For Each n As Name In ws.Parent.Names
                    Try
                        Dim r = n.RefersToRange
                        If r.ws Is ws AndAlso r.Row1 = Row1 AndAlso r.Col1 = Col1 AndAlso r.Row2 = Row2 AndAlso r.Col2 = Col2 Then Return n
                    Catch ex As Exception
                    End Try
                Next
                Throw New InvalidOperationException("The range has no name")
            End Get
            Set(value As Object)
                ws.Parent.Names.Add(CStr(value), Me)
            End Set
        End Property

        ' ----- acting on cells -----
        Public Function [Select]() As Object
            ws.Activate()
            ws.Parent.Windows(1).SelectRange(Me)
            Return True
        End Function
        Public Function Activate() As Object
            Return [Select]()
        End Function
        Public Function ClearContents() As Object
            For Each c In CellsOf().ToList()
                c.Clear(XLClearOptions.Contents)
            Next
            Changed()
            Return True
        End Function
        Public Function Clear() As Object
            XL.Clear()
            Changed()
            Return True
        End Function
        Public Function ClearFormats() As Object
            XL.Clear(XLClearOptions.AllFormats)
            Return True
        End Function
        ''' <summary>
        ''' Without Shift, the cells always shift up here. Excel decides the direction from the
        ''' range's shape.
        ''' </summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            If mode = Kind.Rows OrElse (Col1 = 1 AndAlso Col2 = MaxColumns) Then
                ws.Sheet.Rows(Row1, Row2).Delete()
            ElseIf mode = Kind.Columns OrElse (Row1 = 1 AndAlso Row2 = MaxRows) Then
                ws.Sheet.Columns(Col1, Col2).Delete()
            ElseIf Shift IsNot Nothing AndAlso Convert.ToInt32(Shift) = XlDirection.xlToLeft Then
                XL.Delete(XLShiftDeletedCells.ShiftCellsLeft)
            Else
                XL.Delete(XLShiftDeletedCells.ShiftCellsUp)
            End If
            Changed()
            Return True
        End Function
        ''' <summary>
        ''' Without Shift, rows are always inserted above, and CopyOrigin is ignored. Excel picks
        ''' the direction from the range's shape.
        ''' </summary>
        Public Function Insert(Optional Shift As Object = Nothing, Optional CopyOrigin As Object = Nothing) As Object
            If mode = Kind.Rows OrElse (Col1 = 1 AndAlso Col2 = MaxColumns) Then
                ws.Sheet.Row(Row1).InsertRowsAbove(Row2 - Row1 + 1)
            ElseIf mode = Kind.Columns OrElse (Row1 = 1 AndAlso Row2 = MaxRows) Then
                ws.Sheet.Column(Col1).InsertColumnsBefore(Col2 - Col1 + 1)
            ElseIf Shift IsNot Nothing AndAlso Convert.ToInt32(Shift) = XlInsertShiftDirection.xlShiftToRight Then
                XL.InsertColumnsBefore(Col2 - Col1 + 1)
            Else
                XL.InsertRowsAbove(Row2 - Row1 + 1)
            End If
            Changed()
            Return True
        End Function

        ''' <summary>Copies values, formulas and formats to Destination, or onto the stand-in's clipboard.</summary>
        Public Function Copy(Optional Destination As Object = Nothing) As Object
            Dim dest = TryCast(Destination, Range)
            If dest Is Nothing Then
                Clipboard = Me
                ws.Application.CutCopyMode = XlCutCopyMode.xlCopy
                Return True
            End If
            XL.CopyTo(dest.ws.Sheet.Cell(dest.Row1, dest.Col1))
            dest.Resize(Row2 - Row1 + 1, Col2 - Col1 + 1).Changed()
            Return True
        End Function
        Public Function PasteSpecial(Optional Paste As XlPasteType = XlPasteType.xlPasteAll,
                                     Optional Operation As XlPasteSpecialOperation = XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                     Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing) As Object
            Dim src = Clipboard
            If src Is Nothing Then Throw New InvalidOperationException("PasteSpecial method of Range class failed: nothing copied")
            Dim h = src.Row2 - src.Row1 + 1, w = src.Col2 - src.Col1 + 1
            Dim flip = Transpose IsNot Nothing AndAlso CBool(Transpose)
            Dim skip = SkipBlanks IsNot Nothing AndAlso CBool(SkipBlanks)
            For i = 0 To h - 1
                For j = 0 To w - 1
                    Dim s = src.ws.Sheet.Cell(src.Row1 + i, src.Col1 + j)
                    Dim d = ws.Sheet.Cell(Row1 + If(flip, j, i), Col1 + If(flip, i, j))
                    If skip AndAlso s.IsEmpty() Then Continue For
                    ' Paste types other than all and formats write the source's values, so
                    ' formula-only or column-width pastes differ from Excel.
                    If Paste = XlPasteType.xlPasteFormats OrElse Paste = XlPasteType.xlPasteAll Then d.Style = s.Style
                    If Paste = XlPasteType.xlPasteFormats Then Continue For
                    Dim v = ToObject(s)
                    If Operation <> XlPasteSpecialOperation.xlPasteSpecialOperationNone AndAlso IsNumeric(v) AndAlso IsNumeric(ToObject(d)) Then
                        Dim a = CDbl(ToObject(d)), b = CDbl(v)
                        Select Case Operation
                            Case XlPasteSpecialOperation.xlPasteSpecialOperationAdd : v = a + b
                            Case XlPasteSpecialOperation.xlPasteSpecialOperationSubtract : v = a - b
                            Case XlPasteSpecialOperation.xlPasteSpecialOperationMultiply : v = a * b
                            ' Dividing by zero stores an infinite Double, unlike Excel, which puts
                            ' a #DIV/0! error in the cell.
                            Case XlPasteSpecialOperation.xlPasteSpecialOperationDivide : v = a / b
                        End Select
                    End If
                    If Paste = XlPasteType.xlPasteAll AndAlso s.HasFormula AndAlso Operation = XlPasteSpecialOperation.xlPasteSpecialOperationNone Then
                        s.CopyTo(d)
                    Else
                        SetObject(d, v)
                    End If
                Next
            Next
            Changed()
            Return True
        End Function

        ''' <summary>Fills Destination from this range: series step 1 for numbers with xlFillSeries, else copies.</summary>
        Public Function AutoFill(Destination As Range, Optional Type As XlAutoFillType = XlAutoFillType.xlFillDefault) As Object
            Dim h = Row2 - Row1 + 1, w = Col2 - Col1 + 1
            Dim down = Destination.Row2 - Destination.Row1 + 1 > h
            For Each c In Destination.CellList()
                Dim si = (c.Row1 - Destination.Row1) Mod h, sj = (c.Col1 - Destination.Col1) Mod w
                Dim s = ws.Sheet.Cell(Row1 + si, Col1 + sj)
                If c.Row1 < Row1 + h AndAlso c.Col1 < Col1 + w AndAlso c.Row1 >= Row1 AndAlso c.Col1 >= Col1 Then Continue For
                Dim steps = If(down, (c.Row1 - Destination.Row1) \ h, (c.Col1 - Destination.Col1) \ w)
                If Type = XlAutoFillType.xlFillSeries AndAlso Not s.HasFormula AndAlso IsNumeric(ToObject(s)) Then
                    SetObject(ws.Sheet.Cell(c.Row1, c.Col1), CDbl(ToObject(s)) + steps)
                Else
                    s.CopyTo(ws.Sheet.Cell(c.Row1, c.Col1))
                End If
            Next
            Destination.Changed()
            Return True
        End Function

        ''' <summary>Sorts the rows (or columns) of the range by up to three keys.</summary>
        Public Function Sort(Optional Key1 As Object = Nothing, Optional Order1 As XlSortOrder = XlSortOrder.xlAscending, Optional Key2 As Object = Nothing,
                             Optional Type As Object = Nothing, Optional Order2 As XlSortOrder = XlSortOrder.xlAscending, Optional Key3 As Object = Nothing,
                             Optional Order3 As XlSortOrder = XlSortOrder.xlAscending, Optional Header As XlYesNoGuess = XlYesNoGuess.xlNo,
                             Optional OrderCustom As Object = Nothing, Optional MatchCase As Object = Nothing,
                             Optional Orientation As XlSortOrientation = XlSortOrientation.xlSortColumns, Optional SortMethod As XlSortMethod = XlSortMethod.xlPinYin,
                             Optional DataOption1 As XlSortDataOption = XlSortDataOption.xlSortNormal, Optional DataOption2 As XlSortDataOption = XlSortDataOption.xlSortNormal,
                             Optional DataOption3 As XlSortDataOption = XlSortDataOption.xlSortNormal) As Object
            ' xlGuess is treated as no header, unlike Excel, which guesses from the first row.
            Dim first = If(Header = XlYesNoGuess.xlYes, Row1 + 1, Row1)
            ' Type, OrderCustom, MatchCase, Orientation, SortMethod and the DataOptions are
            ' ignored, so rows are always sorted by column keys. Excel honours these, including
            ' sorting columns with xlSortRows.
            If first > Row2 Then Return True
            Dim body = ws.Sheet.Range(first, Col1, Row2, Col2)
            Dim keys = {Key1, Key2, Key3}, orders = {Order1, Order2, Order3}
            For k = 0 To 2
                If keys(k) Is Nothing Then Continue For
                Dim kr = If(TryCast(keys(k), Range), ws.Range(keys(k)))
                body.SortColumns.Add(kr.Col1 - Col1 + 1, If(orders(k) = XlSortOrder.xlDescending, ClosedXML.Excel.XLSortOrder.Descending, ClosedXML.Excel.XLSortOrder.Ascending))
            Next
            If body.SortColumns.Count() > 0 Then body.Sort()
            Changed()
            Return True
        End Function

        ''' <summary>Filters the rows of the range on one column: rows whose value doesn't fit are hidden.</summary>
        Public Function AutoFilter(Optional Field As Object = Nothing, Optional Criteria1 As Object = Nothing, Optional [Operator] As XlAutoFilterOperator = XlAutoFilterOperator.xlAnd,
                                   Optional Criteria2 As Object = Nothing, Optional VisibleDropDown As Object = Nothing) As Object
            If Field Is Nothing Then
                If ws.AutoFilterMode Then ws.AutoFilterMode = False Else XL.SetAutoFilter()
                Return True
            End If
            XL.SetAutoFilter()
            Dim col = Col1 + Convert.ToInt32(Field) - 1
            Dim tests = {Criteria1, Criteria2}.Where(Function(c) c IsNot Nothing).Select(Function(c) CStr(c)).ToList()
            For r = Row1 + 1 To Math.Min(Row2, LastRowNeeded())
                Dim text = ws.Sheet.Cell(r, col).GetFormattedString()
                Dim results = tests.Select(Function(t) Matches(text, t)).ToList()
                Dim keep = If([Operator] = XlAutoFilterOperator.xlOr, results.Any(Function(b) b), results.All(Function(b) b))
                If Not keep Then ws.Sheet.Row(r).Hide()
            Next
            Return True
        End Function
        ''' <summary>
        ''' Criteria are matched only as equal, not equal or a wildcard pattern. Excel also takes
        ''' comparisons such as "&gt;5", and operators such as xlTop10Items here fall back to And.
        ''' </summary>
        Private Shared Function Matches(text As String, criterion As String) As Boolean
            If criterion.StartsWith("<>") Then Return Not Matches(text, "=" & criterion.Substring(2))
            Dim want = If(criterion.StartsWith("="), criterion.Substring(1), criterion)
            Return text Like want.Replace("[", "[[]") OrElse String.Equals(text, want, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Advanced filter with Unique: copies the distinct rows to CopyToRange, or hides repeats in place.
        ''' A criteria range is only recorded.</summary>
        Public Function AdvancedFilter(Action As XlFilterAction, Optional CriteriaRange As Object = Nothing, Optional CopyToRange As Object = Nothing,
                                       Optional Unique As Object = Nothing) As Object
            If CriteriaRange IsNot Nothing Then ws.Application.Record("AdvancedFilter criteria " & CType(CriteriaRange, Range).Address())
            Dim seen As New HashSet(Of String)
            Dim outRow = 0
            Dim dest = TryCast(CopyToRange, Range)
            For r = Row1 To Math.Min(Row2, LastRowNeeded())
                Dim key = String.Join(ChrW(1), Enumerable.Range(Col1, Col2 - Col1 + 1).Select(Function(c) ws.Sheet.Cell(r, c).GetFormattedString()))
                Dim isNew = seen.Add(key) OrElse Unique Is Nothing OrElse Not CBool(Unique)
                If Action = XlFilterAction.xlFilterCopy AndAlso dest IsNot Nothing Then
                    If isNew Then
                        ws.Sheet.Range(r, Col1, r, Col2).CopyTo(dest.ws.Sheet.Cell(dest.Row1 + outRow, dest.Col1))
                        outRow += 1
                    End If
                ElseIf Not isNew Then
                    ws.Sheet.Row(r).Hide()
                End If
            Next
            Return True
        End Function

        ''' <summary>The first cell (after After, row by row) whose text is What, or contains it with xlPart.</summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing, Optional LookAt As Object = Nothing,
                             Optional SearchOrder As Object = Nothing, Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext,
                             Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As Range
            ' LookIn, SearchOrder, SearchDirection, MatchByte and SearchFormat are ignored, so the
            ' search always runs forward, row by row. Excel honours them and remembers LookAt and
            ' MatchCase between calls.
            Dim whole = LookAt IsNot Nothing AndAlso Convert.ToInt32(LookAt) = XlLookAt.xlWhole
            Dim cmp = If(MatchCase IsNot Nothing AndAlso CBool(MatchCase), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim want = CStr(What)
            Dim cells = CellsOf().Where(Function(c) Not c.IsEmpty()).ToList()
            Dim start = TryCast(After, Range)
            If start IsNot Nothing Then
                Dim idx = cells.FindIndex(Function(c) c.Address.RowNumber > start.Row1 OrElse (c.Address.RowNumber = start.Row1 AndAlso c.Address.ColumnNumber > start.Col1))
                If idx > 0 Then cells = cells.Skip(idx).Concat(cells.Take(idx)).ToList()
            End If
            For Each c In cells
                Dim t = If(c.HasFormula, "=" & c.FormulaA1, c.GetFormattedString())
                Dim hit = If(whole, String.Equals(t, want, cmp) OrElse String.Equals(c.GetFormattedString(), want, cmp), t.IndexOf(want, cmp) >= 0)
                If hit Then Return New Range(ws, c.Address.RowNumber, c.Address.ColumnNumber, c.Address.RowNumber, c.Address.ColumnNumber)
            Next
            Return Nothing
        End Function

        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                                Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing) As Boolean
            ' MatchCase is ignored, so matching is always case-insensitive, unlike Excel.
            Dim whole = LookAt IsNot Nothing AndAlso Convert.ToInt32(LookAt) = XlLookAt.xlWhole
            For Each c In CellsOf().Where(Function(x) Not x.IsEmpty()).ToList()
                If c.HasFormula Then
                    If Not whole Then c.FormulaA1 = c.FormulaA1.Replace(CStr(What), CStr(Replacement))
                ElseIf c.Value.IsText Then
                    Dim t = c.Value.GetText()
                    If whole Then
                        If String.Equals(t, CStr(What), StringComparison.OrdinalIgnoreCase) Then SetObject(c, Replacement)
                    ElseIf t.IndexOf(CStr(What), StringComparison.OrdinalIgnoreCase) >= 0 Then
                        SetObject(c, Text_RegularExpressions_Replace(t, CStr(What), CStr(Replacement)))
                    End If
                End If
            Next
            Changed()
            Return True
        End Function
        Private Shared Function Text_RegularExpressions_Replace(t As String, what As String, repl As String) As String
            Return System.Text.RegularExpressions.Regex.Replace(t, System.Text.RegularExpressions.Regex.Escape(what), repl.Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

        ''' <summary>Cells of a kind: constants, formulas, blanks, the last cell, or the visible cells.</summary>
        Public Function SpecialCells(Type As XlCellType, Optional Value As Object = Nothing) As Range
            ' The Value argument is ignored. Cell types other than the last cell, visible cells,
            ' formulas, constants and blanks find nothing and raise "No cells were found",
            ' although Excel supports them.
            If Type = XlCellType.xlCellTypeLastCell Then
                Dim r = If(ws.Sheet.LastRowUsed()?.RowNumber(), 1), c = If(ws.Sheet.LastColumnUsed()?.ColumnNumber(), 1)
                Return New Range(ws, r, c, r, c)
            End If
            Dim bounded = New Range(ws, Row1, Col1, Math.Min(Row2, LastRowNeeded()), Math.Min(Col2, LastColNeeded()))
            If Type = XlCellType.xlCellTypeVisible Then
                Dim rowsShown = Enumerable.Range(bounded.Row1, bounded.Row2 - bounded.Row1 + 1).Where(Function(r) Not ws.Sheet.Row(r).IsHidden).ToList()
                If rowsShown.Count = 0 Then Throw New InvalidOperationException("No cells were found.")
                Return FromAreas(rowsShown.Select(Function(r) New Range(ws, r, Col1, r, Col2)).ToList())
            End If
            Dim picked = bounded.XL.Cells().Where(Function(c)
                                                       Select Case Type
                                                           Case XlCellType.xlCellTypeFormulas : Return c.HasFormula
                                                           Case XlCellType.xlCellTypeConstants : Return Not c.HasFormula AndAlso Not c.IsEmpty()
                                                           Case XlCellType.xlCellTypeBlanks : Return c.IsEmpty()
                                                       End Select
                                                       Return False
                                                   End Function).ToList()
            If picked.Count = 0 Then Throw New InvalidOperationException("No cells were found.")
            Return FromAreas(picked.Select(Function(c) New Range(ws, c.Address.RowNumber, c.Address.ColumnNumber, c.Address.RowNumber, c.Address.ColumnNumber)).ToList())
        End Function

        Friend Function IntersectWith(other As Range) As Range
            If other Is Nothing OrElse other.ws IsNot ws Then Return Nothing
            Dim r1 = Math.Max(Row1, other.Row1), c1 = Math.Max(Col1, other.Col1), r2 = Math.Min(Row2, other.Row2), c2 = Math.Min(Col2, other.Col2)
            If r1 > r2 OrElse c1 > c2 Then Return Nothing
            Return New Range(ws, r1, c1, r2, c2)
        End Function

        ''' <summary>The pivot table whose range holds the first cell; raises when there is none, as Excel does.</summary>
        Public ReadOnly Property PivotTable As PivotTable
            Get
                For Each pt As PivotTable In CType(ws.PivotTables(), PivotTables)
                    If pt.TableRange1 IsNot Nothing AndAlso pt.TableRange1.IntersectWith(Me) IsNot Nothing Then Return pt
                Next
                Throw New InvalidOperationException("Unable to get the PivotTable property of the Range class")
            End Get
        End Property
        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return ws.Hyperlinks
            End Get
        End Property
        ''' <summary>The first cell's note: Text, when given, replaces it from character Start on.</summary>
        Public Function NoteText(Optional Text As Object = Nothing, Optional Start As Object = Nothing, Optional Length As Object = Nothing) As String
            Dim c = XL.FirstCell()
            Dim note As String = If(c.HasComment, c.GetComment().Text, "")
            If Text IsNot Nothing Then
                Dim from As Integer = If(Start Is Nothing, 1, Convert.ToInt32(Start))
                note = note.Substring(0, Math.Min(Math.Max(from - 1, 0), note.Length)) & CStr(Text)
                c.Clear(XLClearOptions.Comments)
                c.CreateComment().AddText(note)
            End If
            If Length IsNot Nothing Then Return Strings.Left(note, Convert.ToInt32(Length))
            Return note
        End Function

        ''' <summary>The first cell's comment, or Nothing.</summary>
        Public ReadOnly Property Comment As Comment
            Get
                Dim c = ws.Sheet.Cell(Row1, Col1)
                If Not c.HasComment Then Return Nothing
                Return New Comment(c)
            End Get
        End Property
        Public Function AddComment(Optional Text As Object = Nothing) As Comment
            Dim c = ws.Sheet.Cell(Row1, Col1)
            ' Adds text to an existing comment too. Excel raises an error when the cell already
            ' has a comment.
            c.GetComment().AddText(CStr(If(Text, "")))
            Return New Comment(c)
        End Function
        ''' <summary>Scrolls the window to the range: nothing to scroll here.</summary>
        Public Function Show() As Object
            Return True
        End Function

        ' Position and size in points: column widths are in characters of about 7 pixels (3/4 point each).
        Private Function ColumnPoints(c1 As Integer, c2 As Integer) As Double
            Dim total As Double
            For c = c1 To c2
                total += (ws.Sheet.Column(c).Width * 7 + 5) * 0.75
            Next
            Return total
        End Function
        Private Function RowPoints(r1 As Integer, r2 As Integer) As Double
            Dim total As Double
            For r = r1 To r2
                total += ws.Sheet.Row(r).Height
            Next
            Return total
        End Function
        Public ReadOnly Property Left As Double
            Get
                Return ColumnPoints(1, Col1 - 1)
            End Get
        End Property
        Public ReadOnly Property Top As Double
            Get
                Return RowPoints(1, Row1 - 1)
            End Get
        End Property
        Public ReadOnly Property Width As Double
            Get
                Return ColumnPoints(Col1, Col2)
            End Get
        End Property
        Public ReadOnly Property Height As Double
            Get
                Return RowPoints(Row1, Row2)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Select Case mode
                Case Kind.Rows : Return Enumerable.Range(1, Count).Select(Function(i) Item(i)).ToArray().GetEnumerator()
                Case Kind.Columns : Return Enumerable.Range(1, Count).Select(Function(i) Item(i)).ToArray().GetEnumerator()
            End Select
            ' For ranges taller than 100000 rows or wider than 1000 columns, only the used cells
            ' are visited. Excel enumerates every cell.
            Return CellList().ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Comment
        Private ReadOnly cell As IXLCell
        Friend Sub New(cell As IXLCell)
            Me.cell = cell
        End Sub
        Public Function Text() As String
            Return cell.GetComment().Text
        End Function
        Public Property Visible As Boolean
            Get
                Return cell.GetComment().Visible
            End Get
            Set(value As Boolean)
                cell.GetComment().Visible = value
            End Set
        End Property
        ''' <summary>
        ''' A new Shape that is not tied to the comment's cell. Excel's Comment.Shape reflects the
        ''' comment's own shape.
        ''' </summary>
        Public ReadOnly Property Shape As New Shape
        Public Sub Delete()
            cell.Clear(XLClearOptions.Comments)
        End Sub
    End Class

    Public Class Areas
        Implements IEnumerable
        Friend ReadOnly All As List(Of Range)
        Friend Sub New(all As List(Of Range))
            Me.All = all
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return All.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Range
            Get
                Return All(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return All.ToArray().GetEnumerator()
        End Function
    End Class
End Namespace
