' Stand-in for Excel's interop assembly: a worksheet, over a ClosedXML worksheet.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Interface _Worksheet
        ReadOnly Property Name As String
        Sub Activate()
        Function PivotTables(Optional Index As Object = Nothing) As Object
    End Interface

    ''' <summary>A sheet's tab.</summary>
    Public Class Tab
        Public Property Color As Object
    End Class

    Public Class Worksheet
        Implements _Worksheet
        Private ReadOnly wb As Workbook
        Friend ReadOnly Sheet As IXLWorksheet
        Friend Sub New(wb As Workbook, sheet As IXLWorksheet)
            Me.wb = wb : Me.Sheet = sheet
            PageSetup = New PageSetup(Me)
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return wb
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return wb.Application
            End Get
        End Property
        Public Property Name As String Implements _Worksheet.Name
            Get
                Return Sheet.Name
            End Get
            Set(value As String)
                Sheet.Name = value
                wb.Saved = False
            End Set
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return wb.SheetList.IndexOf(Me) + 1
            End Get
        End Property
        Public ReadOnly Property Type As XlSheetType = XlSheetType.xlWorksheet
        Public Property Visible As XlSheetVisibility
            Get
                Select Case Sheet.Visibility
                    Case XLWorksheetVisibility.Hidden : Return XlSheetVisibility.xlSheetHidden
                    Case XLWorksheetVisibility.VeryHidden : Return XlSheetVisibility.xlSheetVeryHidden
                End Select
                Return XlSheetVisibility.xlSheetVisible
            End Get
            Set(value As XlSheetVisibility)
                Select Case value
                    Case XlSheetVisibility.xlSheetHidden : Sheet.Visibility = XLWorksheetVisibility.Hidden
                    Case XlSheetVisibility.xlSheetVeryHidden : Sheet.Visibility = XLWorksheetVisibility.VeryHidden
                    Case Else : Sheet.Visibility = XLWorksheetVisibility.Visible
                End Select
            End Set
        End Property
        Public ReadOnly Property PageSetup As PageSetup
        ''' <summary>The first of the hidden rows (columns) that run to the end of the sheet (0: none).</summary>
        Friend RowsHiddenFrom, ColumnsHiddenFrom As Integer
        ''' <summary>The sheet shown from right to left (kept in the file's sheet view).</summary>
        Public Property DisplayRightToLeft As Boolean
            Get
                Return Sheet.RightToLeft
            End Get
            Set(value As Boolean)
                Sheet.RightToLeft = value
            End Set
        End Property
        Public ReadOnly Property Names As Names
            Get
                Return wb.Names
            End Get
        End Property
        Public ReadOnly Property Hyperlinks As New Hyperlinks
        Public ReadOnly Property Shapes As New Shapes
        ''' <summary>Form buttons on the sheet (ClosedXML reads none from a file).</summary>
        Public ReadOnly Property Buttons As New List(Of Button)
        Public ReadOnly Property QueryTables As New List(Of QueryTable)
        Private ReadOnly pivots As New List(Of PivotTable)
        Friend Sub AddPivot(pt As PivotTable)
            pivots.Add(pt)
        End Sub

        ''' <summary>PivotTables() is the collection; PivotTables(index) one table by number or name.</summary>
        Public ReadOnly Property Tab As New Tab
        Public Function PivotTables(Optional Index As Object = Nothing) As Object Implements _Worksheet.PivotTables
            If Index Is Nothing Then Return New PivotTables(pivots)
            Return New PivotTables(pivots).Item(Index)
        End Function

        Public Property AutoFilterMode As Boolean
            Get
                Return Sheet.AutoFilter IsNot Nothing AndAlso Sheet.AutoFilter.IsEnabled
            End Get
            Set(value As Boolean)
                If Not value AndAlso Sheet.AutoFilter IsNot Nothing Then Sheet.AutoFilter.Clear()
            End Set
        End Property
        ''' <summary>The sheet's filter, or Nothing when there is none.</summary>
        Public ReadOnly Property AutoFilter As AutoFilter
            Get
                If Not AutoFilterMode Then Return Nothing
                Dim r = Sheet.AutoFilter.Range.RangeAddress
                Return New AutoFilter(New Range(Me, r.FirstAddress.RowNumber, r.FirstAddress.ColumnNumber, r.LastAddress.RowNumber, r.LastAddress.ColumnNumber))
            End Get
        End Property
        Public ReadOnly Property FilterMode As Boolean
            Get
                ' In this stub this is the same as AutoFilterMode, unlike Excel, where FilterMode
                ' is True only while filter criteria are applied.
                Return AutoFilterMode
            End Get
        End Property
        Public Sub ShowAllData()
            If Sheet.AutoFilter IsNot Nothing AndAlso Sheet.AutoFilter.IsEnabled Then
                For Each row In Sheet.AutoFilter.Range.Rows()
                    row.WorksheetRow().Unhide()
                Next
            End If
        End Sub

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                If Global.Microsoft.Office.Interop.Excel.Range.Given(Cell2) Then
                    Dim a = ToRange(Cell1), b = ToRange(Cell2)
                    Return New Range(Me, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastColumn, b.LastColumn))
                End If
                Return ToRange(Cell1)
            End Get
        End Property
        Private Function ToRange(c As Object) As Range
            If TypeOf c Is Range Then Return CType(c, Range)
            Return Global.Microsoft.Office.Interop.Excel.Range.Resolve(wb, CStr(c), Me)
        End Function

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Global.Microsoft.Office.Interop.Excel.Range.MaxRows, Global.Microsoft.Office.Interop.Excel.Range.MaxColumns)
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return Cells.Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return Cells.Columns
            End Get
        End Property
        ''' <summary>From A1 to the last used cell (A1 alone on an empty sheet).</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim last = Sheet.LastCellUsed()
                If last Is Nothing Then Return New Range(Me, 1, 1, 1, 1)
                Dim first = Sheet.FirstCellUsed()
                Return New Range(Me, first.Address.RowNumber, first.Address.ColumnNumber, last.Address.RowNumber, last.Address.ColumnNumber)
            End Get
        End Property

        Public Sub Activate() Implements _Worksheet.Activate
            wb.Activate()
            wb.ActivateSheet(Me)
        End Sub
        Public Sub [Select](Optional Replace As Object = Nothing)
            Activate()
        End Sub
        Public Sub Delete()
            Application.Record("Delete sheet " & Name)
            wb.SheetList.Remove(Me)
            Sheet.Delete()
            If wb.ActiveSheetObj Is Me AndAlso wb.SheetList.Count > 0 Then wb.ActivateSheet(wb.SheetList(0))
            wb.Saved = False
        End Sub
        Public Sub Calculate()
            ' Only records the call in this stub; Excel recalculates the sheet's formulas.
            Application.Record("Calculate " & Name)
        End Sub
        Public Sub ExportAsFixedFormat(Type As Object, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing)
            ' Only records the export in this stub, ignoring Quality and the other flags; Excel
            ' writes the PDF or XPS file.
            Application.RecordExport("sheet " & Name, Type, Filename, From, [To])
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing)
            ' The password is ignored in this stub, unlike Excel, where a sheet protected with a
            ' password stays locked unless that password is given.
            Sheet.Unprotect()
        End Sub
        Public Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing)
            ' Password, DrawingObjects and Contents are not passed on in this stub, unlike Excel,
            ' which protects with the given password and options.
            Sheet.Protect()
        End Sub

        ''' <summary>Copies the sheet before or after a sheet (of this or another workbook), or into a new workbook.</summary>
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim anchor = CType(If(Before, After), Worksheet)
            Dim target = If(anchor Is Nothing, Application.Workbooks.Add(XlSheetType.xlWorksheet), anchor.Parent)
            Dim newName = Name
            Dim k = 2
            While target.SheetList.Any(Function(s) String.Equals(s.Name, newName, StringComparison.OrdinalIgnoreCase))
                newName = Name & " (" & k & ")" : k += 1
            End While
            Dim pos = If(anchor Is Nothing, 0, target.SheetList.IndexOf(anchor) + If(Before IsNot Nothing, 0, 1))
            Dim x = Sheet.CopyTo(target.Book, newName, pos + 1)
            Dim ws As New Worksheet(target, x)
            If anchor Is Nothing Then
                Dim blank = target.SheetList(0)
                target.SheetList.Clear()
                blank.Sheet.Delete()
            End If
            target.SheetList.Insert(Math.Min(pos, target.SheetList.Count), ws)
            target.Saved = False
            target.ActivateSheet(ws)
        End Sub
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim anchor = CType(If(Before, After), Worksheet)
            If anchor Is Nothing OrElse anchor.Parent IsNot wb Then
                Copy(Before, After) : Delete() : Return
            End If
            wb.SheetList.Remove(Me)
            Dim pos = wb.SheetList.IndexOf(anchor) + If(Before IsNot Nothing, 0, 1)
            wb.SheetList.Insert(pos, Me)
            Sheet.Position = pos + 1
            wb.Saved = False
        End Sub

        ''' <summary>Pastes what Range.Copy put on the stand-in's clipboard at the active cell.</summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            Dim dest = If(TryCast(Destination, Range), wb.Windows(1).ActiveCell)
            If Global.Microsoft.Office.Interop.Excel.Range.Clipboard IsNot Nothing Then Global.Microsoft.Office.Interop.Excel.Range.Clipboard.Copy(dest)
        End Sub

        Public Function Evaluate(Name As Object) As Object
            ' In this stub only a range reference is resolved, unlike Excel, which also evaluates
            ' formulas and other expressions.
            Return Range(Name)
        End Function
    End Class

    Public Class AutoFilter
        Friend Sub New(range As Range)
            Me.Range = range
        End Sub
        Public ReadOnly Property Range As Range
    End Class

    Public Class PageSetup
        Private ReadOnly ws As Worksheet
        Friend Sub New(ws As Worksheet)
            Me.ws = ws
        End Sub
        ''' <summary>Rows repeated on each printed page, as "$1:$3" (empty when none).</summary>
        Public Property PrintTitleRows As String
            Get
                Dim r = ws.Sheet.PageSetup.FirstRowToRepeatAtTop
                If r <= 0 Then Return ""
                Return "$" & r & ":$" & ws.Sheet.PageSetup.LastRowToRepeatAtTop
            End Get
            Set(value As String)
                Dim parts = If(value, "").Replace("$", "").Split(":"c)
                If parts.Length = 2 AndAlso IsNumeric(parts(0)) Then ws.Sheet.PageSetup.SetRowsToRepeatAtTop(CInt(parts(0)), CInt(parts(1)))
            End Set
        End Property
        ''' <summary>
        ''' These strings are only stored in this stub and never reach the sheet, unlike Excel,
        ''' where they set the printed title columns and print area.
        ''' </summary>
        Public Property PrintTitleColumns As String = ""
        Public Property PrintArea As String = ""
    End Class

    Public Class Hyperlink
        Public Property Address As String = ""
        Public Property SubAddress As String = ""
        Public Property Name As String = ""
        Public Property TextToDisplay As String = ""
        Public Property Range As Range
    End Class

    Public Class Hyperlinks
        Inherits List(Of Hyperlink)
        Public Overloads Function Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing,
                                      Optional ScreenTip As Object = Nothing, Optional TextToDisplay As Object = Nothing) As Hyperlink
            Dim h As New Hyperlink With {.Address = Address, .SubAddress = CStr(If(SubAddress, "")), .TextToDisplay = CStr(If(TextToDisplay, "")), .Range = TryCast(Anchor, Range)}
            MyBase.Add(h)
            Return h
        End Function
    End Class

    Public Class Button
        Friend Owner As List(Of Button)
        Public Property Caption As String = ""
        Public Property OnAction As String = ""
        Public Property Name As String = ""
        Public Sub Delete()
            Owner?.Remove(Me)
        End Sub
    End Class

    Public Class Shape
        Public Property Name As String = ""
        Public Property Placement As XlPlacement = XlPlacement.xlMoveAndSize
        Public Property LockAspectRatio As MsoTriState = MsoTriState.msoTrue
        Public Property Top As Double
        Public Property Left As Double
        Public Property Width As Double
        Public Property Height As Double
        Public ReadOnly Property GroupItems As New Shapes
        ''' <summary>The object behind the shape; here only whether it prints.</summary>
        Public ReadOnly Property DrawingObject As Object = New ShapeDrawingObject
        ''' <summary>
        ''' The body is empty, so the shape stays in its Shapes list, unlike Excel, which removes
        ''' it.
        ''' </summary>
        Public Sub Delete()
        End Sub
        Public Sub ScaleHeight(Factor As Single, RelativeToOriginalSize As MsoTriState)
            ' RelativeToOriginalSize is ignored in this stub, so the factor always applies to the
            ' current height; in Excel msoTrue scales from the original size.
            Height *= Factor
        End Sub
        Public Sub ScaleWidth(Factor As Single, RelativeToOriginalSize As MsoTriState)
            Width *= Factor
        End Sub
    End Class

    Public Class ShapeDrawingObject
        Public Property PrintObject As Boolean = True
    End Class

    Public Class TableStyle
        Public Property Name As String = ""
    End Class

    ''' <summary>Pictures, buttons and slicer shapes on a sheet: none are drawn here.</summary>
    Public Class Shapes
        Inherits List(Of Shape)
        Public Sub SelectAll()
        End Sub
        Public ReadOnly Property Range(Index As Object) As ShapeRange
            Get
                ' Index is ignored in this stub and every shape is returned, unlike Excel, which
                ' returns only the shapes named or numbered by Index.
                Return New ShapeRange(Me)
            End Get
        End Property
    End Class

    Public Class ShapeRange
        Private ReadOnly shapes As Shapes
        Friend Sub New(shapes As Shapes)
            Me.shapes = shapes
        End Sub
        Public Property Placement As XlPlacement
            Get
                Return If(shapes.Count > 0, shapes(0).Placement, XlPlacement.xlMoveAndSize)
            End Get
            Set(value As XlPlacement)
                For Each s In shapes
                    s.Placement = value
                Next
            End Set
        End Property
    End Class
End Namespace
