Imports System.IO.Packaging
Imports ClosedXML.Excel

''' <summary>
''' 011's ZipXls and PDFToXls tasks (024's ZipActions), the scheduled form of 003's "Remove Power Pivot DB and
''' Slicers" and Excel to PDF, on workbooks that the tests write and sets that they put in the stand-in's database.
''' </summary>
Public Class ZipXlsTests
    Inherits StandInTest

    ''' <summary>
    ''' Rel is used twice: as the namespace of the r:id attribute written into ext entries, and,
    ''' with "/model" appended, as the data model's relationship type.
    ''' </summary>
    Private Const Rel As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
    ''' <summary>
    ''' X14 holds the list and item elements that AddPart writes into an ext entry, and the root
    ''' element written into each new XML part.
    ''' </summary>
    Private Shared ReadOnly X14 As XNamespace = "http://schemas.microsoft.com/office/spreadsheetml/2009/9/main"
    ''' <summary>
    ''' Each test instance makes its own folder with a new GUID under the temp path, so workbooks of
    ''' different tests never share a path.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "zipxls-" & Guid.NewGuid.ToString("N"))).FullName

    Private Shared Function RunTask(ByVal name As String, ByVal setName As String) As String
        ' Reflection calls the private shared task method by name, with the set name as its only
        ' argument; the tests expect the string "OK" back when a run succeeds.
        Return CStr(GetType(RunOperationThread).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {setName}))
    End Function

    ''' <summary>A workbook with a sheet "Data".</summary>
    Private Function Book(ByVal name As String) As String
        Dim file = IO.Path.Combine(Dir, name)
        Using wb As New XLWorkbook()
            ' ClosedXML writes a one-sheet workbook, so the package holds /xl/workbook.xml and
            ' /xl/worksheets/sheet1.xml, which PowerPivotBook relates its parts from.
            wb.AddWorksheet("Data").Cell(1, 1).Value = "Region"
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    ''' <summary>Adds a part of this content type, related from the given part (its r:id named in an ext element of its XML).</summary>
    Private Shared Sub AddPart(ByVal pkg As Package, ByVal from As String, ByVal uri As String, ByVal type As String, ByVal relType As String, ByVal element As String)
        ' CreatePart also records the content type in [Content_Types].xml, which the slicer test
        ' reads back.
        Dim part = pkg.CreatePart(New Uri(uri, UriKind.Relative), type)
        Using s = part.GetStream(), w As New IO.StreamWriter(s)
            ' An XML part gets an empty root named after element in the X14 namespace; any other
            ' part, such as item.data, just gets the text "model".
            w.Write(If(uri.EndsWith(".xml"), "<" & element & " xmlns=""" & X14.NamespaceName & """/>", "model"))
        End Using
        Dim owner = pkg.GetPart(New Uri(from, UriKind.Relative))
        ' The generated relationship id is the one the ext entry below points at, so the owner's
        ' XML and its .rels file agree.
        Dim id = owner.CreateRelationship(New Uri(uri, UriKind.Relative), TargetMode.Internal, relType).Id
        ' The data model passes Nothing, so it is tied to the workbook only by the relationship
        ' and its content type, with no entry in workbook.xml.
        If element Is Nothing Then Return
        Dim doc As XDocument
        ' The owner's XML is read in full first, because reopening the stream with FileMode.Create
        ' below empties the part.
        Using s = owner.GetStream()
            doc = XDocument.Load(s)
        End Using
        ' For "slicerCache" this appends extLst/ext uri="{slicerCache}" holding
        ' x14:slicerCaches/x14:slicerCache with the r:id of the new part.
        doc.Root.Add(New XElement(doc.Root.Name.Namespace + "extLst", New XElement(doc.Root.Name.Namespace + "ext", New XAttribute("uri", "{" & element & "}"),
                     New XElement(X14 + (element & "s"), New XElement(X14 + element, New XAttribute(XName.Get("id", Rel), id))))))
        Using s = owner.GetStream(IO.FileMode.Create)
            doc.Save(s)
        End Using
    End Sub

    ''' <summary>A workbook with Power Pivot's parts: a slicer on its sheet, a slicer cache and a data model.</summary>
    Private Function PowerPivotBook(ByVal name As String) As String
        Dim file = Book(name)
        Using pkg = Package.Open(file, IO.FileMode.Open)
            ' The slicer hangs off the sheet, while the slicer cache and the model hang off the
            ' workbook, so the removal has to touch both owners.
            AddPart(pkg, "/xl/worksheets/sheet1.xml", "/xl/slicers/slicer1.xml", "application/vnd.ms-excel.slicer+xml", "http://schemas.microsoft.com/office/2007/relationships/slicer", "slicer")
            AddPart(pkg, "/xl/workbook.xml", "/xl/slicerCaches/slicerCache1.xml", "application/vnd.ms-excel.slicerCache+xml", "http://schemas.microsoft.com/office/2007/relationships/slicerCache", "slicerCache")
            AddPart(pkg, "/xl/workbook.xml", "/xl/model/item.data", "application/vnd.openxmlformats-officedocument.model+data", Rel & "/model", Nothing)
        End Using
        Return file
    End Function

    ''' <summary>Each file of the workbook's zip (parts, relationships, [Content_Types].xml) with its text.</summary>
    Private Shared Function Parts(ByVal file As String) As Dictionary(Of String, String)
        ' The file is read as a plain zip rather than as a Package, so the .rels files and
        ' [Content_Types].xml show up as entries too; the leading "/" makes the keys match part
        ' URIs such as "/xl/workbook.xml".
        Using zip = IO.Compression.ZipFile.OpenRead(file)
            Return zip.Entries.ToDictionary(Function(e) "/" & e.FullName, Function(e)
                                                                             Using r As New IO.StreamReader(e.Open())
                                                                                 Return r.ReadToEnd()
                                                                             End Using
                                                                         End Function)
        End Using
    End Function

    <Fact>
    Public Sub ZipXlsRemovesFromEachWorkbookThePartsThatItsRowFlags()
        Dim all = PowerPivotBook("all.xlsx"), slicers = PowerPivotBook("slicers.xlsx")
        Insert("tblZipXlsHeader", "SetName", {"Monthly"})
        ' The first row flags all three parts and the second only Slicers, so "all" should lose
        ' everything and "slicers" should lose only the slicer.
        Insert("tblZipXlsDetails", "SetName, FileName, Slicers, SlicersCash, Model", {"Monthly", all, True, True, True}, {"Monthly", slicers, True, False, False})

        Assert.Equal("OK", RunTask("runZipxls", "Monthly"))

        Dim left = Parts(all)
        ' No name or text may still mention slicer or model, including content types and
        ' relationships, yet the sheet data and the workbook's link to its sheet must survive.
        Assert.DoesNotContain(left.Keys, Function(k) k.Contains("slicer") OrElse k.Contains("model"))
        Assert.DoesNotContain(left.Values, Function(v) v.Contains("slicer") OrElse v.Contains("model"))
        Assert.Contains("sheetData", left("/xl/worksheets/sheet1.xml"))
        Assert.Contains("worksheets/sheet1.xml", left("/xl/_rels/workbook.xml.rels"))
        left = Parts(slicers)
        Assert.DoesNotContain(left.Keys, Function(k) k.Contains("/slicers/"))
        Assert.DoesNotContain("slicerList", left("/xl/worksheets/sheet1.xml"))
        ' The unflagged cache and model parts, their content type and the workbook's r:id
        ' reference all stay.
        Assert.Contains("/xl/slicerCaches/slicerCache1.xml", left.Keys)
        Assert.Contains("/xl/model/item.data", left.Keys)
        Assert.Contains("slicerCache+xml", left("/[Content_Types].xml"))
        Assert.Contains("slicerCache r:id", left("/xl/workbook.xml"))
    End Sub

    <Fact>
    Public Sub PdfToXlsExportsThePagesAndThePartOfTheWorkbookThatItsRowGives()
        Dim file = Book("report.xlsx")
        Insert("tblConvertToPDFHeader", "SetName", {"Print"})
        Insert("tblConvertToPDFDetails", "SetName, FileName, RangeAll, PageRange, PublishWhat, DocumentProperties, PDFacompliant, Optimizefor, DocumentStruct",
               {"Print", file, False, "2-3", 1, False, False, 0, False})
        Dim asked As New IO.StringWriter
        Using listener As New TextWriterTraceListener(asked)
            ' The export call is observed through Trace output; the listener is removed in Finally
            ' so that a failing run doesn't leave it attached for later tests.
            Trace.Listeners.Add(listener)
            Try
                Assert.Equal("OK", RunTask("runPDFToXls", "Print"))
            Finally
                Trace.Listeners.Remove(listener)
            End Try
        End Using
        ' For report.xlsx the PDF is expected beside it as report.pdf, with the sheet name and the
        ' row's page range in the traced call.
        Assert.Contains("ExportAsFixedFormat 0 " & IO.Path.ChangeExtension(file, ".pdf") & " sheet Data pages 2-3", asked.ToString)
    End Sub
End Class
