''' <summary>
''' The Helper module that OpenExcel (and 046's ViewModel) call, which stands in pieces: the
''' window and Excel-process members are 014's Helper (IXRERIA.SendMailList), called through; PP_TXT and
''' WindowFromAccessibleObject, which 001 and 020 use too, stand here, the lowest part of the three; GetExcelWorkbook
''' is OpenExcel's.
''' </summary>
Public Module Helper

    ''' <summary>
    ''' Passes the class-name handle and window title straight to
    ''' IXRERIA.SendMailList.Helper.FindWindow, so a caller gets whatever handle that helper finds.
    ''' </summary>
    Public Function FindWindow(ByVal zero As IntPtr, ByVal lpWindowName As String) As IntPtr
        Return Global.IXRERIA.SendMailList.Helper.FindWindow(zero, lpWindowName)
    End Function

    Public Function FindWindowByClass(ByVal lpClassName As String, ByVal lpWindowName As IntPtr) As IntPtr
        Return Global.IXRERIA.SendMailList.Helper.FindWindowByClass(lpClassName, lpWindowName)
    End Function

    Public Function SendMessageA(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As UInt32, ByVal lParam As UInt32) As Integer
        Return Global.IXRERIA.SendMailList.Helper.SendMessageA(hWnd, wMsg, wParam, lParam)
    End Function

    Public Function DetectExcel() As Boolean
        Return Global.IXRERIA.SendMailList.Helper.DetectExcel()
    End Function

    Public Sub KillExcel()
        Global.IXRERIA.SendMailList.Helper.KillExcel()
    End Sub

    ''' <summary>
    ''' A new OpenExcel is made on each call, and the path and read-only flag are handed to it
    ''' unchanged.
    ''' </summary>
    Public Function GetExcelWorkbook(ByVal wbPath As String, Optional ByVal isReadOnly As Boolean = False) As Microsoft.Office.Interop.Excel.Workbook
        Return New OpenExcel().GetExcelWorkbook(wbPath, isReadOnly)
    End Function

    ''' <summary>
    ''' Binds to oleacc.dll's WindowFromAccessibleObject: phwnd receives the window handle behind an
    ''' accessible object, and the return value is the call's HRESULT.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("oleacc.dll", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)>
    Public Function WindowFromAccessibleObject(pacc As Microsoft.Office.Core.IAccessible, ByRef phwnd As IntPtr) As Integer
    End Function

    Function PP_TXT(xlApp As Microsoft.Office.Interop.Excel.Application, key As String) As String
        ' The key is the default result, so any UI language other than Hebrew, any unlisted key,
        ' or any failure returns the key itself; for example "Save" under an English UI returns
        ' "Save".
        PP_TXT = key

        Try
            ' Uses the user-interface language of the Excel instance passed in, not the language
            ' of the workbook or of the add-in.
            Select Case xlApp.Application.LanguageSettings.LanguageID(Microsoft.Office.Core.MsoAppLanguageID.msoLanguageIDUI)

                Case Microsoft.Office.Core.MsoLanguageID.msoLanguageIDHebrew ' Hebrew
                    Select Case key

                        Case "Manage"
                            Return "נהל"
                        Case "Button"
                            Return "לחצן"
                        Case "Sort by Column"
                            Return "מיין לפי עמודה"
                        Case "Power Pivot for Excel"
                            Return "Power Pivot עבור Excel"
                        Case "Validate"
                            Return "אימות"
                        Case "Save"
                            Return "שמור"
                        Case "Edit Table Properties"
                            Return "עריכת מאפייני טבלה"

                    End Select

            End Select
        Catch ex As Exception
            ' A failure is only written to the debug output, and the function still returns the
            ' key.
            Debug.Print(ex.Message)
        End Try
    End Function
End Module
