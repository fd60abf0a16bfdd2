' Decides whether a workbook belongs to the Tik set, activating it before and after the checks.
' Its full name must contain one of four fixed workbook names, ignoring case. Failing that, the
' book must contain all six listed sheets.
Imports Excel = Microsoft.Office.Interop.Excel

Module TikID
    Public Function IsTikFile(ByVal Book As Excel.Workbook) As Boolean
        Book.Activate()

        Dim TikbookName() As String
        ReDim TikbookName(4)
        TikbookName(0) = ""
        TikbookName(1) = "Indexes.xlsx"
        TikbookName(2) = "OutPut.xlsx"
        TikbookName(3) = "DataBase.xlsx"
        TikbookName(4) = "AddData.xlsx"

        Dim i As Short
        For i = 1 To UBound(TikbookName)
            ' This is a substring test on the whole path, so a book named MyOutPut.xlsx also
            ' matches.
            If InStr(1, Book.FullName, TikbookName(i), vbTextCompare) > 0 Then
                IsTikFile = True
                Exit For
            End If
        Next

        If Not IsTikFile Then
            If ifXlSheetExcist.IfSheetExcists("OBS", Book) AndAlso
               ifXlSheetExcist.IfSheetExcists("Cost Centers", Book) AndAlso
               ifXlSheetExcist.IfSheetExcists("Summary Groupings", Book) AndAlso
               ifXlSheetExcist.IfSheetExcists("Super Summary Groupings", Book) AndAlso
               ifXlSheetExcist.IfSheetExcists("Activities", Book) AndAlso
               ifXlSheetExcist.IfSheetExcists("Accounts", Book) Then
                IsTikFile = True
            End If
        End If

        Book.Activate()
    End Function

End Module
