' Helpers for finding, attaching to and closing Microsoft Excel from outside the process. Win32
' window lookups tell whether an Excel main window exists and whether a window titled after a
' given file is open. GetExcelByFileName uses both checks to choose between binding to the already
' open workbook, opening the file in the running Excel, or starting a new Excel instance, and it
' creates the file when it is absent. KillExcel force-ends Excel processes in the current session.
' Failures are logged or written to debug output rather than raised.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports Microsoft.Office.Interop.Excel

Public Module Helper

    ''' <summary>
    ''' Passes the class name as an IntPtr so that a zero pointer can be given and only the window
    ''' title is matched.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow")>
    Public Function FindWindow(ByVal zero As IntPtr, ByVal lpWindowName As String) As IntPtr

    End Function

    ''' <summary>
    ''' Uses the same Win32 FindWindow entry point, but here it matches by class name and takes a
    ''' zero pointer for the title.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function FindWindowByClass(ByVal lpClassName As String, ByVal lpWindowName As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Function SendMessageA(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As UInt32, ByVal lParam As UInt32) As Integer

    End Function

    ''' <summary>
    ''' Returns True when a top-level window of Excel's main class XLMAIN exists. Any exception is
    ''' logged and reported as False.
    ''' </summary>
    Public Function DetectExcel() As Boolean
        Try
            Dim m_xlMain As IntPtr = FindWindowByClass("XLMAIN", IntPtr.Zero)
            Dim lngHwnd As Long = m_xlMain

            If lngHwnd = 0 Then Return False

            Const WM_NULL As Integer = &H412
            SendMessageA(m_xlMain, WM_NULL, 0, 0)
            Return True
        Catch ex As Exception
            LogWrite(ex)
        End Try
        Return False
    End Function

    Public Sub KillExcel()
        Try
            ' The match is case-insensitive, and names that start with "microsoft excel" or end
            ' with "excel" both qualify.
            Dim listProc = Process.GetProcesses().Where(Function(p) p.ProcessName.ToLower().StartsWith("microsoft excel") OrElse p.ProcessName.ToLower().EndsWith("excel")).ToList()

            For i As Integer = 0 To listProc.Count - 1
                ' Errors for one process go to debug output, so the loop still reaches the
                ' remaining processes.
                Try

                    ' Only processes in this program's own session are ended. taskkill runs
                    ' hidden, and the call waits for it to finish.
                    If listProc(i).SessionId = Process.GetCurrentProcess().SessionId Then
                        Shell("taskkill /f /pid " & listProc(i).Id, AppWinStyle.Hide, True)
                    End If
                Catch ex As Exception
                    Debug.Write(ex.Message)
                End Try

            Next
        Catch ex As Exception
            LogWrite(ex)
        End Try


    End Sub

    Function GetExcelByFileName(ByVal fileName As String, Optional ByVal isReadOnly As Boolean = False) As Workbook

        Dim objApp As Application = Nothing
        Dim objBook As Workbook = Nothing
        Dim hndWindow As IntPtr
        Try
            hndWindow = FindWindow(Nothing, Path.GetFileName(fileName) & " - Excel")
            If DetectExcel() Then


                ' GetObject with the path binds to the workbook already open in Excel instead of
                ' opening a second copy.
                If Not IsNothing(hndWindow) And hndWindow <> IntPtr.Zero Then
                    'Excel is open and the requested file is open: Get a reference to the workbook and worksheet

                    objBook = DirectCast(GetObject(fileName), Microsoft.Office.Interop.Excel.Workbook)
                Else
                    If IsNothing(objApp) Then
                        ' Attaches to the Excel instance that is already running rather than
                        ' starting a new one.
                        objApp = DirectCast(Marshal.GetActiveObject("Excel.Application"), Application)
                    End If

                    'Excel is open but the requested file is not: Open file.
                    If File.Exists(fileName) Then
                        objBook = objApp.Workbooks.Open(fileName, Missing.Value, isReadOnly, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                    End If
                    ' If the file does not exist, objBook is still Nothing here, so this line
                    ' raises and the Catch block below creates the file in a new instance.
                    objBook.Windows(1).WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                End If
            Else
                If IsNothing(objApp) Then
                    objApp = New Application()
                End If
                'Excel is not open: Open Excel and the file
                If File.Exists(fileName) Then
                    objBook = objApp.Workbooks.Open(fileName, Missing.Value, isReadOnly, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                Else
                    ' A missing file is created as a new empty workbook and saved under the
                    ' requested path.
                    objBook = objApp.Workbooks.Add
                    objBook.SaveAs(fileName)
                End If
            End If

        Catch ex As Exception
            LogWrite(ex)

            ' Any failure above is retried once in a fresh Excel instance. A second failure only
            ' goes to debug output, so the returned value may be Nothing.
            Try
                If IsNothing(objApp) Then
                    objApp = New Application()
                End If
                'Excel is not open: Open Excel and the file
                If File.Exists(fileName) Then
                    objBook = objApp.Workbooks.Open(fileName, Missing.Value, isReadOnly, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                Else
                    objBook = objApp.Workbooks.Add
                    objBook.SaveAs(fileName)
                End If
            Catch exept As Exception
                Debug.Print(exept.Message)
            End Try

        Finally
            Try
                If Not (IsNothing(objBook)) Then

                    ' Minimizes every window of the owning Excel application, not only the windows
                    ' of this workbook.
                    For Each win As Object In objBook.Application.Windows
                        With win
                            .WindowState = XlWindowState.xlMinimized
                        End With
                    Next

                End If
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

        End Try

        Return objBook
    End Function


End Module
