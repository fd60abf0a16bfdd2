' Missing from the first commit: written from its callers, 011 RunOperationThread (runZip and
' runPDfToXLs with a set name) and frmExcelToPDFDetails (ExportXlsToPD). The sets are the rows of
' tblZipXlsDetails and tblConvertToPDFDetails. Zipping hands on to DotNetZip; the PDF is Excel's
' own export of the workbook.
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Public Class ZipActions
    ''' <summary>Zips every workbook of the set into "&lt;workbook&gt;.zip" beside it. "OK", or the first error's message.</summary>
    Public Function runZip(ByVal SetName As String) As String
        Try
            Dim dc As New DcZipXls(Registration.ConnectionString(Registration.TimeOut.Normal))
            For Each d In (From p In dc.tblZipXlsDetails Where p.SetName = SetName Select p).ToList
                Using zip As New Ionic.Zip.ZipFile
                    zip.CompressionLevel = Ionic.Zlib.CompressionLevel.BestCompression
                    zip.AddFile(d.FileName, "")
                    zip.Save(d.FileName & ".zip")
                End Using
                MsgLogBox.LogWrite("Zip " & d.FileName)
            Next
            Return "OK"
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Return ex.Message
        End Try
    End Function

    ''' <summary>Exports every workbook of the set to a PDF of the same name. "OK", or the first error's message.</summary>
    Public Function runPDfToXLs(ByVal SetName As String) As String
        Try
            Dim dc As New DcExcelToPDF(Registration.ConnectionString(Registration.TimeOut.Normal))
            For Each d In (From p In dc.tblConvertToPDFDetails Where p.SetName = SetName Select p).ToList
                Dim pdf As String = IO.Path.ChangeExtension(d.FileName, ".pdf")
                If IO.File.Exists(pdf) Then IO.File.Delete(pdf)
                ExportXlsToPD(d.FileName, pdf, d.Optimizefor, d.DocumentProperties)
            Next
            Return "OK"
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Return ex.Message
        End Try
    End Function

    ''' <summary>Opens the workbook in a new Excel and saves it as PDF (Excel's XlFixedFormatType 0).</summary>
    Public Sub ExportXlsToPD(ByVal xlsFile As String, ByVal pdfFile As String, ByVal Optimizefor As Short, ByVal DocumentProperties As Boolean)
        Dim xlApp As Object = CreateObject("Excel.Application")
        Try
            xlApp.DisplayAlerts = False
            Dim wb As Object = xlApp.Workbooks.Open(xlsFile)
            wb.ExportAsFixedFormat(0, pdfFile, Optimizefor, DocumentProperties)
            wb.Close(False)
        Finally
            xlApp.Quit()
        End Try
    End Sub
End Class
