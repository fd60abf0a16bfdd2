' The zip and PDF sets' actions, called by 011 RunOperationThread (runZip and
' runPDfToXLs with a set name), frmExcelToPDFDetails (ExportXlsToPD) and the sets' windows. The sets are the
' rows of tblZipXlsDetails and tblConvertToPDFDetails. A zip set's row names the Power Pivot features to remove
' from its workbook (003's "Remove Power Pivot DB and Slicers", 021's "Remove PP Feature"); the workbook is an
' Open XML package, edited through System.IO.Packaging. The PDF is Excel's own export of the workbook.
Imports System.IO.Packaging
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Public Class ZipActions
    Private Const RelationshipsNs As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
    Private Const RelationshipsType As String = "application/vnd.openxmlformats-package.relationships+xml"

    ''' <summary>Removes from every workbook of the set the parts that its row's flags name: the slicers, the slicer
    ''' caches, the data model. "OK", or the first error's message.</summary>
    Public Function runZip(ByVal SetName As String) As String
        Try
            Dim dc As New DcZipXls(Registration.ConnectionString(Registration.TimeOut.Normal))
            For Each d In (From p In dc.tblZipXlsDetails Where p.SetName = SetName Select p).ToList
                Dim types As New List(Of String)
                If d.Slicers Then types.Add("application/vnd.ms-excel.slicer+xml")
                If d.SlicersCash Then types.Add("application/vnd.ms-excel.slicerCache+xml")
                If d.Model Then types.Add("application/vnd.openxmlformats-officedocument.model+data")
                RemoveParts(d.FileName, types)
                MsgLogBox.LogWrite("Removed " & String.Join(", ", types) & " from " & d.FileName)
            Next
            Return "OK"
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Return ex.Message
        End Try
    End Function

    ''' <summary>Deletes the workbook's parts of these content types with their content types, the relationships
    ''' to them, and the elements of the other parts that name those relationships (with what they leave empty).</summary>
    Private Shared Sub RemoveParts(ByVal xlsFile As String, ByVal types As List(Of String))
        Using pkg As Package = Package.Open(xlsFile, IO.FileMode.Open, IO.FileAccess.ReadWrite)
            Dim gone As New HashSet(Of String)((From p In pkg.GetParts() Where types.Contains(p.ContentType) Select p.Uri.OriginalString), StringComparer.OrdinalIgnoreCase)
            ' Relationship parts have none of their own (Mono's PackUriHelper.IsRelationshipPartUri doesn't know them).
            For Each part In pkg.GetParts().Where(Function(p) Not gone.Contains(p.Uri.OriginalString) AndAlso p.ContentType <> RelationshipsType).ToList
                Dim ids = (From r In part.GetRelationships() Where r.TargetMode = TargetMode.Internal AndAlso
                           gone.Contains(PackUriHelper.ResolvePartUri(part.Uri, r.TargetUri).OriginalString) Select r.Id).ToList
                If ids.Count = 0 Then Continue For
                For Each id In ids
                    part.DeleteRelationship(id)
                Next
                Dim doc As XDocument
                Using s = part.GetStream()
                    doc = XDocument.Load(s)
                End Using
                For Each el In doc.Descendants.Where(Function(e) e.Attributes.Any(Function(a) a.Name.NamespaceName = RelationshipsNs AndAlso ids.Contains(a.Value))).ToList
                    Dim parent = el.Parent
                    el.Remove()
                    While parent.Parent IsNot Nothing AndAlso Not parent.HasElements
                        el = parent : parent = parent.Parent : el.Remove()
                    End While
                Next
                Using s = part.GetStream(IO.FileMode.Create)
                    doc.Save(s)
                End Using
            Next
            For Each uri In gone
                pkg.DeletePart(New Uri(uri, UriKind.Relative))
            Next
        End Using
    End Sub

    ''' <summary>Exports every workbook of the set to a PDF of the same name, with the pages and the part of the
    ''' workbook that its row gives. "OK", or the first error's message.</summary>
    Public Function runPDfToXLs(ByVal SetName As String) As String
        Try
            Dim dc As New DcExcelToPDF(Registration.ConnectionString(Registration.TimeOut.Normal))
            For Each d In (From p In dc.tblConvertToPDFDetails Where p.SetName = SetName Select p).ToList
                Dim pdf As String = IO.Path.ChangeExtension(d.FileName, ".pdf")
                If IO.File.Exists(pdf) Then IO.File.Delete(pdf)
                ExportXlsToPD(d.FileName, pdf, d.Optimizefor, d.DocumentProperties, If(d.RangeAll, "", d.PageRange), d.PublishWhat)
            Next
            Return "OK"
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Return ex.Message
        End Try
    End Function

    ''' <summary>Opens the workbook in a new Excel and saves it as PDF (Excel's XlFixedFormatType 0). PageRange is
    ''' "from-to" or one page ("" all pages); PublishWhat is what Excel publishes (its XlSourceType): 0 the workbook,
    ''' 1 the active sheet, 2 its print area, 4 the selected range.</summary>
    Public Sub ExportXlsToPD(ByVal xlsFile As String, ByVal pdfFile As String, ByVal Optimizefor As Short, ByVal DocumentProperties As Boolean,
                             Optional ByVal PageRange As String = "", Optional ByVal PublishWhat As Short = 0)
        Dim xlApp As Object = CreateObject("Excel.Application")
        Try
            xlApp.DisplayAlerts = False
            Dim wb As Object = xlApp.Workbooks.Open(xlsFile)
            Dim what As Object = wb
            If PublishWhat = 1 OrElse PublishWhat = 2 Then what = wb.ActiveSheet
            If PublishWhat = 4 Then what = xlApp.Selection
            Dim pages() As String = If(PageRange, "").Split("-"c)
            If pages(0).Trim.Length = 0 Then
                what.ExportAsFixedFormat(0, pdfFile, Optimizefor, DocumentProperties)
            Else
                what.ExportAsFixedFormat(0, pdfFile, Optimizefor, DocumentProperties, False, CInt(pages(0)), CInt(pages(pages.Length - 1)))
            End If
            wb.Close(False)
        Finally
            xlApp.Quit()
        End Try
    End Sub
End Class
