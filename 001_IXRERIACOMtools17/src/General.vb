Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Windows and workbooks for the Power Pivot automation of Helper.SortByKeys: the Win32 window calls,
''' a mouse click, and the workbook of a path (020's GetExcelWorkbook).
''' </summary>
Public Module General

    <DllImport("user32.dll")>
    Public Function SetForegroundWindow(hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Function IsIconic(hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Function ShowWindow(hWnd As IntPtr, nCmdShow As Integer) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Sub mouse_event(dwFlags As Integer, dx As Integer, dy As Integer, cButtons As Integer, dwExtraInfo As IntPtr)
    End Sub

    Private Const MOUSEEVENTF_LEFTDOWN As Integer = &H2, MOUSEEVENTF_LEFTUP As Integer = &H4

    Public Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
        Return ComToolsPPConnection.Helper.FindWindow(lpClassName, lpWindowName)
    End Function

    ''' <summary>The workbook of strWkbName, open in the running Excel or opened there.</summary>
    Public Function GetSourceExcel(strWkbName As String, isReadOnly As Boolean) As Excel.Workbook
        Return ComToolsPPConnection.Helper.GetExcelWorkbook(strWkbName, Nothing, isReadOnly)
    End Function

    ''' <summary>"LClick": a left click at the cursor moved by (dx, dy).</summary>
    Public Sub PerformMouseClick(dx As Integer, dy As Integer, button As String)
        If button = "LClick" Then mouse_event(MOUSEEVENTF_LEFTDOWN Or MOUSEEVENTF_LEFTUP, dx, dy, 0, IntPtr.Zero)
    End Sub

End Module
