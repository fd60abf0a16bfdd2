' Stand-in for Excel's interop assembly: workbooks, their sheets, windows and names. A workbook is a
' ClosedXML workbook, so opening and saving read and write real .xlsx files.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>The open workbooks (members as in 038's Workbooks declaration, plus Open and Close).</summary>
    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly app As Application
        Private ReadOnly items As New List(Of Workbook)
        Friend Active As Workbook
        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return app
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        ''' <summary>By 1-based number, or by name or full name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Dim s = CStr(Index)
                    For Each wb In items
                        If String.Equals(wb.Name, s, StringComparison.OrdinalIgnoreCase) OrElse
                           String.Equals(wb.FullName, s, StringComparison.OrdinalIgnoreCase) Then Return wb
                    Next
                    Throw New ArgumentException("Subscript out of range: no workbook " & s)
                End If
                Return items(Convert.ToInt32(Index) - 1)
            End Get
        End Property

        ''' <summary>A new workbook: one sheet for XlWBATemplate.xlWBATWorksheet, or a copy of a template file.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wb As Workbook
            ' A Template string that names no existing file falls through to a new blank workbook
            ' here, where Excel raises an error; with no template the blank book always gets three
            ' sheets, where Excel takes the count from Application.SheetsInNewWorkbook.
            If TypeOf Template Is String AndAlso IO.File.Exists(CStr(Template)) Then
                wb = New Workbook(app, New XLWorkbook(CStr(Template)), Nothing)
            Else
                Dim x As New XLWorkbook()
                Dim n = If(Template Is Nothing, 3, 1)
                For i = 1 To n
                    x.AddWorksheet("Sheet" & i)
                Next
                wb = New Workbook(app, x, Nothing)
            End If
            wb.Name = "Book" & NextBook()
            items.Add(wb)
            Activate(wb)
            app.OnNewWorkbook(wb)
            Return wb
        End Function

        Private bookCount As Integer
        Private Function NextBook() As Integer
            bookCount += 1
            Return bookCount
        End Function

        ''' <summary>Opens an XML data file as a list: one row a record, the field names in row 1.</summary>
        Public Function OpenXML(Filename As String, Optional Stylesheets As Object = Nothing, Optional LoadOption As Object = Nothing) As Workbook
            Dim doc = System.Xml.Linq.XDocument.Load(Filename)
            Dim x As New XLWorkbook()
            Dim sh = x.AddWorksheet("Sheet1")
            Dim names As New List(Of String)
            Dim r = 1
            For Each rec In doc.Root.Elements()
                r += 1
                For Each f In rec.Elements()
                    Dim c = names.IndexOf(f.Name.LocalName)
                    If c < 0 Then
                        names.Add(f.Name.LocalName)
                        c = names.Count - 1
                        sh.Cell(1, c + 1).Value = f.Name.LocalName
                    End If
                    sh.Cell(r, c + 1).Value = f.Value
                Next
            Next
            Dim wb As New Workbook(app, x, Nothing)
            wb.Name = IO.Path.GetFileName(Filename)
            items.Add(wb)
            Activate(wb)
            app.OnWorkbookOpen(wb)
            Return wb
        End Function

        ''' <summary>Opens an .xlsx/.xlsm file (an open one is only activated, as in Excel).</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                             Optional IgnoreReadOnlyRecommended As Object = Nothing, Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing, Optional Notify As Object = Nothing, Optional Converter As Object = Nothing,
                             Optional AddToMru As Object = Nothing, Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            Dim full = IO.Path.GetFullPath(Filename)
            For Each open In items
                If String.Equals(open.FullName, full, StringComparison.OrdinalIgnoreCase) Then
                    open.Activate()
                    Return open
                End If
            Next
            If Not IO.File.Exists(full) Then Throw New IO.FileNotFoundException("'" & Filename & "' could not be found.", Filename)
            ' ClosedXML reads its source stream again when it saves, so the stream stays open.
            Dim x As New XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(full)))
            Dim wb As New Workbook(app, x, full)
            Select Case IO.Path.GetExtension(full).ToLowerInvariant()
                Case ".xls" : wb.FileFormat = XlFileFormat.xlExcel8
                Case ".xlsm" : wb.FileFormat = XlFileFormat.xlOpenXMLWorkbookMacroEnabled
            End Select
            ' Of the optional arguments only ReadOnly has an effect; Password, UpdateLinks,
            ' Format, CorruptLoad and the rest are ignored in this stub, while Excel applies them
            ' when it opens the file.
            wb.ReadOnly = [ReadOnly] IsNot Nothing AndAlso CBool([ReadOnly])
            items.Add(wb)
            Activate(wb)
            app.OnWorkbookOpen(wb)
            Return wb
        End Function

        Public Sub Close()
            For Each wb In items.ToArray()
                wb.Close()
            Next
        End Sub

        Friend Sub Activate(wb As Workbook)
            Dim previous = Active
            Active = wb
            app.OnActivate(wb, previous)
        End Sub

        Friend Sub Remove(wb As Workbook)
            items.Remove(wb)
            If Active Is wb Then
                Active = If(items.Count > 0, items(items.Count - 1), Nothing)
                If Active IsNot Nothing Then app.OnActivate(Active, Nothing)
            End If
        End Sub

        Friend Function ToArray() As Workbook()
            Return items.ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Interface _Workbook
        ReadOnly Property Name As String
        ReadOnly Property FullName As String
        Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
        Sub Save()
        Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                   Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing,
                   Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, Optional ConflictResolution As Object = Nothing,
                   Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                   Optional Local As Object = Nothing)
        Sub Activate()
        Sub SaveCopyAs(Filename As Object)
        Sub ChangeFileAccess(Mode As XlFileAccess, Optional WritePassword As Object = Nothing, Optional Notify As Object = Nothing)
    End Interface

    Public Class Workbook
        Implements _Workbook
        Friend ReadOnly Book As XLWorkbook
        Private ReadOnly app As Application
        Private fileName As String
        Friend ReadOnly SheetList As New List(Of Worksheet)
        Friend ActiveSheetObj As Worksheet

        Friend Sub New(app As Application, book As XLWorkbook, fullName As String)
            Me.app = app : Me.Book = book : fileName = fullName
            If fullName IsNot Nothing Then Name = IO.Path.GetFileName(fullName)
            For Each x In book.Worksheets
                SheetList.Add(New Worksheet(Me, x))
            Next
            If SheetList.Count = 0 Then SheetList.Add(New Worksheet(Me, book.AddWorksheet("Sheet1")))
            ActiveSheetObj = SheetList(0)
            For Each dn In book.DefinedNames
                Try
                    Names.Load(dn.Name, "=" & dn.RefersTo)
                Catch ex As Exception
                End Try
            Next
            For Each p In book.CustomProperties
                CustomDocumentProperties.Add(p.Name, False, Nothing, p.Value)
            Next
            Windows = New Windows(New List(Of Window) From {New Window(Me)})
            Saved = True
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return app
            End Get
        End Property
        Public ReadOnly Property Parent As Application
            Get
                Return app
            End Get
        End Property
        Public Property Name As String Implements _Workbook.Name
        Public ReadOnly Property FullName As String Implements _Workbook.FullName
            Get
                Return If(fileName, Name)
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return If(fileName Is Nothing, "", IO.Path.GetDirectoryName(fileName))
            End Get
        End Property
        Public Property [ReadOnly] As Boolean
        Public Property Saved As Boolean
        Public Property FileFormat As XlFileFormat = XlFileFormat.xlOpenXMLWorkbook
        Public Property Excel8CompatibilityMode As Boolean
        Public Property CheckCompatibility As Boolean = True
        Public Property UpdateLinks As XlUpdateLinks = XlUpdateLinks.xlUpdateLinksUserSetting
        Public Property ForceFullCalculation As Boolean
        Public ReadOnly Property Names As New Names(Me)
        Public ReadOnly Property CommandBars As CommandBars
            Get
                Return app.CommandBars
            End Get
        End Property
        Public ReadOnly Property Windows As Windows
        Public ReadOnly Property CustomDocumentProperties As New DocumentProperties
        Public ReadOnly Property Connections As New Connections(Me)
        Public ReadOnly Property SlicerCaches As New SlicerCaches
        Public ReadOnly Property TableStyles As New List(Of TableStyle)
        Public Property CalculationVersion As Integer = 191029
        ''' <summary>The pivot tables of every sheet of the workbook.</summary>
        Public Function PivotTables() As PivotTables
            Dim all As New List(Of PivotTable)
            For Each ws As Worksheet In Worksheets
                all.AddRange(CType(ws.PivotTables(), PivotTables).Cast(Of PivotTable)())
            Next
            Return New PivotTables(all)
        End Function
        Public Property DefaultPivotTableLayoutOptions As Object
        Public ReadOnly Property ActiveSlicer As Slicer
        Private modelObj As ModelImpl
        ''' <summary>The workbook's data model (Power Pivot). Its content is not computed here.</summary>
        Public ReadOnly Property Model As Model
            Get
                If modelObj Is Nothing Then modelObj = New ModelImpl(Me)
                Return modelObj
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveSheetObj
            End Get
        End Property

        Private ReadOnly caches As New PivotCachesImpl(Me)
        Public Function PivotCaches() As PivotCaches
            Return caches
        End Function

        Public Sub Activate() Implements _Workbook.Activate
            app.Workbooks.Activate(Me)
        End Sub

        Public Sub Save() Implements _Workbook.Save
            If fileName Is Nothing Then
                SaveAs(IO.Path.Combine(app.DefaultFilePath, Name & ".xlsx"))
                Return
            End If
            If app.OnBeforeSave(Me, False) Then Return
            WriteTo(fileName)
            Saved = True
        End Sub

        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing,
                          Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, Optional ConflictResolution As Object = Nothing,
                          Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                          Optional Local As Object = Nothing) Implements _Workbook.SaveAs
            If app.OnBeforeSave(Me, True) Then Return
            Dim target = IO.Path.GetFullPath(CStr(Filename))
            ' The chosen format is only recorded in FileFormat: WriteTo always writes .xlsx. Excel
            ' writes the file in the requested format. Password, CreateBackup, AccessMode and the
            ' other options are ignored here.
            If FileFormat IsNot Nothing Then Me.FileFormat = CType(Convert.ToInt32(FileFormat), XlFileFormat)
            WriteTo(target)
            Me.fileName = target
            Name = IO.Path.GetFileName(target)
            Saved = True
        End Sub

        Public Sub SaveCopyAs(Filename As Object) Implements _Workbook.SaveCopyAs
            WriteTo(IO.Path.GetFullPath(CStr(Filename)))
        End Sub

        ''' <summary>Writes the workbook as .xlsx (the only format there is here; the extension is kept).</summary>
        Private Sub WriteTo(target As String)
            For Each dn In Book.DefinedNames.ToList()
                Book.DefinedNames.Delete(dn.Name)
            Next
            For Each n As Name In Names
                Try
                    Book.DefinedNames.Add(n.Name, n.RefersTo.TrimStart("="c))
                Catch ex As Exception
                End Try
            Next
            For Each p In Book.CustomProperties.ToList()
                Book.CustomProperties.Delete(p.Name)
            Next
            For Each p As DocumentProperty In CustomDocumentProperties
                Book.CustomProperties.Add(p.Name, p.Value)
            Next
            ' ClosedXML keeps the stream it saved to as the book's source, so it stays open for the next save.
            Dim ms As New IO.MemoryStream()
            Book.SaveAs(ms)
            IO.File.WriteAllBytes(target, ms.ToArray())
        End Sub

        Public Sub ExportAsFixedFormat(Type As Object, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing)
            ' No PDF or XPS file is written; the call is only recorded with the application. Excel
            ' writes the exported file to Filename.
            app.RecordExport("workbook " & Name, Type, Filename, From, [To])
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing) Implements _Workbook.Close
            If app.OnBeforeClose(Me) Then Return
            ' When SaveChanges is omitted, the workbook closes without saving and without any
            ' prompt. Excel asks the user about unsaved changes when alerts are shown.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then SaveAs(Filename) Else Save()
            End If
            app.Workbooks.Remove(Me)
        End Sub

        Public Sub ChangeFileAccess(Mode As XlFileAccess, Optional WritePassword As Object = Nothing, Optional Notify As Object = Nothing) Implements _Workbook.ChangeFileAccess
            ' Only the ReadOnly flag changes here. Excel reopens the file with the new access
            ' mode, and WritePassword and Notify are ignored in this stub.
            [ReadOnly] = (Mode = XlFileAccess.xlReadOnly)
        End Sub

        Public Sub RefreshAll()
            ' Nothing is refreshed; the call is only recorded. In Excel this refreshes every
            ' external data range and pivot table in the workbook.
            app.Record("RefreshAll " & Name)
        End Sub

        ''' <summary>External links: a ClosedXML workbook keeps none, so there are none.</summary>
        Public Function LinkSources(Optional Type As Object = Nothing) As Object
            Return Nothing
        End Function
        Public Sub UpdateLink(Optional Name As Object = Nothing, Optional Type As Object = Nothing)
            ' No link is updated; only the call is recorded.
            app.Record("UpdateLink " & CStr(Name))
        End Sub
        ''' <summary>
        ''' The body is empty, so nothing is unprotected and a wrong password is never rejected,
        ''' unlike Excel.
        ''' </summary>
        Public Sub Unprotect(Optional Password As Object = Nothing)
        End Sub

        Friend Sub ActivateSheet(sh As Worksheet)
            Dim previous = ActiveSheetObj
            ActiveSheetObj = sh
            app.OnSheetActivate(sh, previous)
        End Sub

        Friend Function AddSheet(before As Worksheet, after As Worksheet, name As String) As Worksheet
            Dim pos As Integer
            If before IsNot Nothing Then
                pos = SheetList.IndexOf(before)
            ElseIf after IsNot Nothing Then
                pos = SheetList.IndexOf(after) + 1
            Else
                pos = SheetList.IndexOf(ActiveSheetObj)
            End If
            If pos < 0 Then pos = SheetList.Count
            If name Is Nothing Then
                Dim i = SheetList.Count + 1
                While SheetList.Any(Function(s) String.Equals(s.Name, "Sheet" & i, StringComparison.OrdinalIgnoreCase))
                    i += 1
                End While
                name = "Sheet" & i
            End If
            Dim ws As New Worksheet(Me, Book.AddWorksheet(name, pos + 1))
            SheetList.Insert(pos, ws)
            Saved = False
            app.OnNewSheet(Me, ws)
            ActivateSheet(ws)
            Return ws
        End Function
    End Class

    ''' <summary>A workbook's sheets (Sheets and Worksheets are the same here: there are no chart sheets).</summary>
    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly wb As Workbook
        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub
        Public ReadOnly Property Parent As Workbook
            Get
                Return wb
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return wb.SheetList.Count
            End Get
        End Property
        ''' <summary>By 1-based number or by name; a missing sheet raises, as in Excel.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    For Each s In wb.SheetList
                        If String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return s
                    Next
                    Throw New ArgumentException("Subscript out of range: no sheet " & CStr(Index))
                End If
                Return wb.SheetList(Convert.ToInt32(Index) - 1)
            End Get
        End Property
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing,
                            Optional Type As Object = Nothing) As Object
            ' Type is ignored, so only worksheets are ever added. Excel can also add chart sheets
            ' and other sheet types.
            Dim n = If(Count Is Nothing, 1, Convert.ToInt32(Count))
            Dim ws As Worksheet = Nothing
            For i = 1 To n
                ws = wb.AddSheet(TryCast(Before, Worksheet), TryCast(After, Worksheet), Nothing)
            Next
            Return ws
        End Function
        ''' <summary>
        ''' The body is empty, so no sheet selection changes, unlike Excel.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return wb.SheetList.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Windows
        Inherits NamedItems(Of Window)
        Friend Sub New(all As List(Of Window))
            MyBase.New(Function(w) w.Caption, all)
        End Sub
    End Class

    ''' <summary>A workbook window: its state, frozen panes, display options, selection and active cell.</summary>
    Public Class Window
        Private ReadOnly wb As Workbook
        Private activeCellObj As Range
        Private selectionObj As Object
        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub
        Public ReadOnly Property Parent As Workbook
            Get
                Return wb
            End Get
        End Property
        Public ReadOnly Property Caption As String
            Get
                Return wb.Name
            End Get
        End Property
        ''' <summary>
        ''' This is always 0 here, where Excel returns the window's real handle.
        ''' </summary>
        Public ReadOnly Property Hwnd As Integer
        Public Property WindowState As XlWindowState = XlWindowState.xlNormal
        Public Property Visible As Boolean = True
        Public Property DisplayGridlines As Boolean = True
        Public Property DisplayHeadings As Boolean = True
        Public Property DisplayZeros As Boolean = True
        Public Property DisplayRightToLeft As Boolean
        Public Property Zoom As Object = 100
        Public Property ScrollRow As Integer = 1
        Public Property ScrollColumn As Integer = 1
        Public Property SplitRow As Integer
        Public Property SplitColumn As Integer
        Public Property WindowType As XlWindowType = XlWindowType.xlWorkbook

        ''' <summary>Freezing splits the window at the active cell (or at SplitRow/SplitColumn once set),
        ''' and is written to the sheet view of the active sheet.</summary>
        Public Property FreezePanes As Boolean
            Get
                Return frozen
            End Get
            Set(value As Boolean)
                frozen = value
                Dim ws = wb.ActiveSheetObj
                If value Then
                    Dim r = If(SplitRow > 0, SplitRow, ActiveCell.Row - 1)
                    Dim c = If(SplitColumn > 0, SplitColumn, ActiveCell.Column - 1)
                    ws.Sheet.SheetView.Freeze(Math.Max(r, 0), Math.Max(c, 0))
                Else
                    ws.Sheet.SheetView.Freeze(0, 0)
                    ws.Sheet.SheetView.SplitRow = 0 : ws.Sheet.SheetView.SplitColumn = 0
                End If
                wb.Saved = False
            End Set
        End Property
        Private frozen As Boolean

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return wb.ActiveSheetObj
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                If activeCellObj Is Nothing OrElse activeCellObj.Worksheet IsNot wb.ActiveSheetObj Then activeCellObj = wb.ActiveSheetObj.Range("A1")
                Return activeCellObj
            End Get
        End Property
        Public ReadOnly Property Selection As Object
            Get
                If selectionObj Is Nothing OrElse (TypeOf selectionObj Is Range AndAlso CType(selectionObj, Range).Worksheet IsNot wb.ActiveSheetObj) Then Return ActiveCell
                Return selectionObj
            End Get
        End Property
        Friend Sub SelectRange(r As Range)
            selectionObj = r
            activeCellObj = r.Cells(1, 1)
            wb.Application.OnSelectionChange(r.Worksheet, r)
        End Sub

        Public Sub Activate()
            wb.Activate()
        End Sub
        Public Function Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing) As Boolean
            wb.Close(SaveChanges, Filename)
            Return True
        End Function
    End Class

    Public Class Names
        Implements IEnumerable
        Private ReadOnly wb As Workbook
        Private ReadOnly items As New List(Of Name)
        Friend Sub New(wb As Workbook)
            Me.wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object, Optional IndexLocal As Object = Nothing, Optional RefersTo As Object = Nothing) As Name
            Get
                If TypeOf Index Is String Then
                    Dim s = CStr(Index)
                    For Each n In items
                        If String.Equals(n.Name, s, StringComparison.OrdinalIgnoreCase) Then Return n
                    Next
                    Throw New ArgumentException("No name " & s)
                End If
                Return items(Convert.ToInt32(Index) - 1)
            End Get
        End Property
        ''' <summary>Adds or replaces a name; RefersTo is a formula ("=Sheet1!$A$1") or a Range.</summary>
        Public Function Add(Optional Name As Object = Nothing, Optional RefersTo As Object = Nothing, Optional Visible As Object = Nothing,
                            Optional MacroType As Object = Nothing, Optional ShortcutKey As Object = Nothing, Optional Category As Object = Nothing,
                            Optional NameLocal As Object = Nothing, Optional RefersToLocal As Object = Nothing, Optional CategoryLocal As Object = Nothing,
                            Optional RefersToR1C1 As Object = Nothing, Optional RefersToR1C1Local As Object = Nothing) As Name
            Dim target = If(RefersTo, RefersToLocal)
            Dim r = TryCast(target, Range)
            Dim text = If(r IsNot Nothing, "=" & r.FullAddress(), CStr(target))
            Dim result = Load(CStr(If(Name, NameLocal)), text)
            wb.Saved = False
            Return result
        End Function
        Friend Function Load(name As String, refersTo As String) As Name
            items.RemoveAll(Function(n) String.Equals(n.Name, name, StringComparison.OrdinalIgnoreCase))
            Dim result As New Name(wb, Me, name, refersTo)
            items.Add(result)
            Return result
        End Function
        Friend Sub Remove(n As Name)
            items.Remove(n)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Name
        Private ReadOnly wb As Workbook
        Private ReadOnly owner As Names
        Friend Sub New(wb As Workbook, owner As Names, name As String, refersTo As String)
            Me.wb = wb : Me.owner = owner : Me.Name = name : Me.RefersTo = refersTo
        End Sub
        Public Property Name As String
        Public Property RefersTo As String
        Public Property Visible As Boolean = True
        Public ReadOnly Property Parent As Workbook
            Get
                Return wb
            End Get
        End Property
        Public ReadOnly Property RefersToRange As Range
            Get
                Return Range.Resolve(wb, RefersTo.TrimStart("="c))
            End Get
        End Property
        Public ReadOnly Property Value As String
            Get
                Return RefersTo
            End Get
        End Property
        Public Sub Delete()
            owner.Remove(Me)
            wb.Saved = False
        End Sub
    End Class
End Namespace
