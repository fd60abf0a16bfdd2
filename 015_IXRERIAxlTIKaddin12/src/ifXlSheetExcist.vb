' Finds a worksheet by name in a workbook and returns its 1-based position in Sheets, or 0 when no
' sheet matches or the lookup fails.
Option Strict Off
Option Explicit On

Imports IXRERIA.Logs.Msg

Module ifXlSheetExcist
    

    Public Function IfSheetExcists(ByRef SheetName As String, ByRef Wb As Microsoft.Office.Interop.Excel.Workbook) As Short
        '----------------------------------------------------
        '   Object   : Public Function
        '   Summary  : Checks if Excel worksheet excists in the workbook
        '----------------------------------------------------

        Dim i As Object
        Try
            ' Errors raised while walking the sheets are swallowed here and fall through to 0, so
            ' only failures outside the loop reach the logging handler.
            Try
                For i = 1 To Wb.Sheets.Count
                    ' Text comparison ignores case, e.g. "data" matches a sheet named "Data" in
                    ' third position and the function returns 3.
                    If StrComp(Wb.Sheets(i).Name, SheetName, CompareMethod.Text) = 0 Then
                        IfSheetExcists = CShort(i)
                        Exit Function
                    End If
                Next
            Catch ex As Exception
            End Try

            IfSheetExcists = 0
        Catch ex As Exception
            IfSheetExcists = 0
            Call MsgLogBox.MsgBox(ex, False)
        End Try
    End Function


End Module
