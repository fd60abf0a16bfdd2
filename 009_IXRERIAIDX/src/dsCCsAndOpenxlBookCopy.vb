' Types that 009's code uses.

''' <summary>The cost-centre dataset that Globals declares (no member of it is used).</summary>
<Global.System.ComponentModel.DesignerCategory("code")>
Public Class dsCCs
    Inherits Global.System.Data.DataSet
End Class

''' <summary>
''' CreateTikIdx's own copy of the add-in's OpenxlBook: opens the workbook in Excel, or creates it there and
''' saves it under that name when no such file exists.
''' </summary>
Module OpenxlBookCopy
    Function OpenBook(ByVal FullName As String) As Microsoft.Office.Interop.Excel.Workbook
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = CreateObject("Excel.Application")
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        If IO.File.Exists(FullName) Then
            xlBook = xlApp.Workbooks.Open(FullName)
        Else
            xlBook = xlApp.Workbooks.Add(Microsoft.Office.Interop.Excel.XlSheetType.xlWorksheet)
            xlBook.SaveAs(FullName)
        End If
        Return xlBook
    End Function
End Module

