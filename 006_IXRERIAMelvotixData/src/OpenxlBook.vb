' Finds or starts Excel through COM automation and opens a workbook in it. A desktop-wide
' EnumChildWindows pass calls ListExcelChildWindows, which appends each window of class "EXCEL7"
' to the module-level _hWndList. Each handle is then turned into an Excel object with
' AccessibleObjectFromWindow and OBJID_NATIVEOM. OpenExcel2013App returns the first instance
' reached this way, or starts a new one. OpenBook uses the same scan to look for an open workbook
' before it opens or creates the file. Because _hWndList is shared and the callback only appends
' to it, each caller resets it to Nothing before enumerating.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports IXRERIA.Logs
Module OpenxlBook

#Region "API Calls to enumerate through child windows to find an instance of Excel 2013"

    ''' <summary>
    ''' Asks AccessibleObjectFromWindow for the application's native object model instead of an
    ''' accessibility object; as an Integer this value is -16.
    ''' </summary>
    Private Const OBJID_NATIVEOM As Integer = &HFFFFFFF0

    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As IntPtr) As IntPtr

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer


    Private Declare Function GetDesktopWindow Lib "user32" Alias "GetDesktopWindow" () As Integer

    Private Declare Function EnumChildWindows Lib "user32.dll" (WindowHandle As IntPtr, Callback As EnumWindowsProc, lParam As IntPtr) As Boolean
    Private Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Integer) As Integer
    Private Declare Function GetClassName Lib "user32.dll" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer

    Private Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As IntPtr) As Integer
    ''' <summary>
    ''' Signature of the callback that EnumChildWindows invokes once per window; returning True
    ''' keeps the enumeration going.
    ''' </summary>
    Private Delegate Function EnumWindowsProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean

    Private Declare Function AccessibleObjectFromWindow Lib "oleacc" (ByVal Hwnd As Integer, ByVal dwId As Integer, ByRef riid As Guid, <MarshalAs(UnmanagedType.IUnknown)> ByRef ppvObject As Object) As Integer

    ''' <summary>
    ''' Holds the Excel window handles collected during a single enumeration. If it is still Nothing
    ''' afterwards, no "EXCEL7" window was found.
    ''' </summary>
    Private _hWndList() As IntPtr = Nothing

    Private Declare Function BringWindowToTop Lib "user32" Alias "BringWindowToTop" (ByVal hwnd As IntPtr) As IntPtr


#End Region



    Private Declare Function GetWindowThreadProcessId Lib "user32" Alias "GetWindowThreadProcessId" (ByVal hWnd As Integer, ByRef lpdwProcessId As IntPtr) As IntPtr

    ''' <summary>
    ''' Opens an existing instance of Excel 2013 if one is available
    ''' </summary>
    Public Function OpenExcel2013App() As Excel.Application
        Dim iid As New Guid("{00020400-0000-0000-C000-000000000046}")
        Dim xlApp As Excel.Application = Nothing
        Dim oObj As Object = Nothing
        Dim hWndParent As IntPtr
        Try
            xlApp = Nothing
            oObj = Nothing
            ' EnumChildWindows visits descendants recursively, so starting from the desktop
            ' reaches the "EXCEL7" windows nested inside every Excel main window.
            hWndParent = GetDesktopWindow()
            _hWndList = Nothing
            EnumChildWindows(hWndParent, New EnumWindowsProc(AddressOf ListExcelChildWindows), 0)
            If _hWndList IsNot Nothing Then
                For i As Integer = 0 To _hWndList.Count - 1
                    ' Writes into oObj only when the call succeeds, so oObj stays Nothing for
                    ' windows that do not expose an object model.
                    AccessibleObjectFromWindow(_hWndList(i), OBJID_NATIVEOM, iid, oObj)
                    If oObj IsNot Nothing Then
                        Try
                            ' This is a late-bound call on an Object. If it fails for this window,
                            ' the empty Catch moves on to the next handle.
                            xlApp = oObj.Application
                            xlApp.ScreenUpdating = True
                            ' The first instance that responds wins; when several Excel processes
                            ' run, the enumeration order decides which one is returned.
                            Return xlApp
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
            If xlApp Is Nothing Then
                ' Runs only when no running instance could be reached, and starts a new Excel
                ' process through its ProgID.
                xlApp = CType(CreateObject("Excel.Application"), Excel.Application)

                If xlApp Is Nothing Then
                    Msg.MsgLogBox.MsgBox("Excel Is Nothing", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                    Throw New NoNullAllowedException()
                End If
            End If
        Catch ex As Exception
            ' Any failure is shown to the user and the function returns Nothing.
            Msg.MsgLogBox.MsgBox(ex)
            xlApp = Nothing
        Finally
            ' Forces a collection so that COM wrappers left unreferenced by failed attempts can be
            ' released.
            GC.Collect()
        End Try
        Return xlApp
    End Function



    ''' <summary>
    ''' Opens thsa file in an instance of XL if one already exists, 
    ''' otherwise, creates a new instance of XL and opens it
    ''' </summary>
    Public Function OpenBook(ByVal FullName As String) As Excel.Workbook
        ' Static, so the count survives between calls, including the recursive retry below. It is
        ' reset to 0 whenever a workbook is obtained.
        Static retries As Integer = 0
        Dim iWB As Excel.Workbook
        Try
            iWB = Nothing
            Dim iApp As Excel.Application = Nothing
            Dim iid As New Guid("{00020400-0000-0000-C000-000000000046}")
            Dim oObj As Object = Nothing
            Dim AddIn_tmp As Object = Nothing
            Dim hWndParent As IntPtr
            _hWndList = Nothing
            hWndParent = GetDesktopWindow()
            EnumChildWindows(hWndParent, New EnumWindowsProc(AddressOf ListExcelChildWindows), 0)
            '' Holds a value indicating that book was found and activated
            Dim WorkBookFound As Boolean = False
            If Not _hWndList Is Nothing Then
                For i As Integer = 0 To _hWndList.Count - 1
                    oObj = Nothing
                    AccessibleObjectFromWindow(_hWndList(i), OBJID_NATIVEOM, iid, oObj)
                    If Not oObj Is Nothing Then
                        Try
                            iApp = oObj.Application
                            For Each wb As Excel.Workbook In iApp.Workbooks
                                ' Matches either the full path or just the file name, both
                                ' ignoring case, so "Book1.xlsx" finds an open book whatever its
                                ' folder.
                                If String.Compare(wb.FullName, FullName, True) = 0 OrElse StrComp(wb.Name, FullName, vbTextCompare) = 0 Then
                                    WorkBookFound = True
                                    wb.Activate()
                                    With iApp
                                        .ScreenUpdating = True
                                    End With
                                    ' Setting Installed to False and then True unloads and reloads
                                    ' each installed add-in in this instance.
                                    For Each AdInData In iApp.AddIns
                                        AddIn_tmp = AdInData
                                        If AddIn_tmp.Installed Then
                                            AddIn_tmp.Installed = False
                                            AddIn_tmp.Installed = True
                                        End If
                                    Next
                                    If AddIn_tmp IsNot Nothing Then
                                        FinalReleaseComObject(AddIn_tmp)
                                    End If
                                    AddIn_tmp = Nothing
                                    retries = 0
                                    OpenBook = wb

                                    ' The result is already assigned to OpenBook, so exiting here
                                    ' skips the open, add-in reload and release steps below.
                                    Exit Function
                                End If
                            Next
                        Catch ex As Exception
                            ' An instance that throws is logged, and the loop goes on to the next
                            ' handle.
                            Msg.MsgLogBox.LogWrite(ex)
                            Beep()
                        Finally
                        End Try
                    End If
                    If WorkBookFound Then
                        Exit For
                    End If
                Next
            End If

            ' iApp is still Nothing only when no handle produced an object; otherwise the last
            ' instance inspected is used to open the file.
            If IsNothing(iApp) Then
                iApp = OpenExcel2013App()
            End If
            If Not WorkBookFound Then

                ' An existing file is opened; a missing path gets a new one-worksheet workbook
                ' saved under FullName.
                If System.IO.File.Exists(FullName) Then
                    With iApp
                        .UserControl = True
                        .ScreenUpdating = True
                    End With
                    Try
                        iWB = iApp.Workbooks.Open(FullName)
                    Catch ex As Exception
                        Try
                            Msg.MsgLogBox.LogWrite(ex)
                            ' If the chosen instance cannot open the file, one attempt is made in
                            ' a newly started Excel process; its failure goes to the outer
                            ' handler.
                            iWB = CType(CreateObject("Excel.Application"), Excel.Application).Workbooks.Open(FullName)
                        Catch exx As Exception
                            Throw exx
                        End Try
                    End Try

                Else
                    iWB = iApp.Workbooks.Add(XlSheetType.xlWorksheet)
                    iWB.SaveAs(FullName)
                End If
            End If
            If Not IsNothing(iWB) Then
                ' Takes the application from the workbook, because the fallback above can leave
                ' the book in a different instance from iApp.
                iApp = iWB.Application
                With iApp
                    .EnableEvents = True
                    .UserControl = True
                    .ScreenUpdating = True
                    iWB.Activate()
                    .Interactive = True
                End With
            Else
                Try
                    ' GetObject with no path attaches to a running Excel instance and tries the
                    ' open there.
                    iWB = CType(GetObject(, "Excel.Application"), Excel.Application).Workbooks.Open(FullName)
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex)
                End Try

            End If

            Try
                If Not IsNothing(iApp) Then
                    For Each AdInData In iApp.AddIns
                        AddIn_tmp = AdInData
                        If AddIn_tmp.Installed Then
                            AddIn_tmp.Installed = False
                            AddIn_tmp.Installed = True
                        End If
                    Next
                    If AddIn_tmp IsNot Nothing Then
                        FinalReleaseComObject(AddIn_tmp)
                    End If
                    AddIn_tmp = Nothing
                End If
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex)
            Finally
                ' Always runs: it restores screen updating and releases the application wrapper,
                ' while iWB is kept for the caller.
                With iApp
                    .ScreenUpdating = True
                    FinalReleaseComObject(iApp)
                    iApp = Nothing
                End With
            End Try
            ' With no workbook, Excel processes in this session are ended and the whole open is
            ' attempted again.
            If IsNothing(iWB) Then
                Try
                    retries += 1

                    Try
                        ' Compares lowercase process names, so a process named "EXCEL" matches
                        ' through the EndsWith test.
                        Dim proc As Object = System.Diagnostics.Process.GetProcesses().Where(Function(p) p.ProcessName.ToLower().StartsWith("microsoft excel") OrElse p.ProcessName.ToLower().EndsWith("excel")).ToList()
                        For i As UInteger = 0 To proc.Count - 1
                            Try
                                ' Limits the kill to processes in the same session as this
                                ' program, leaving other logged-on sessions untouched.
                                If proc(i).SessionId = System.Diagnostics.Process.GetCurrentProcess().SessionId Then


                                    ' taskkill /f ends the process forcibly, and Shell waits for
                                    ' it to finish before the loop continues.
                                    Shell("taskkill /f /pid " & proc(i).Id, vbHide, True)
                                End If

                            Catch ex As Exception
                                Debug.Write(ex.Message)
                            End Try
                        Next
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try

                    ' This recursive call runs with retries already incremented, and the static
                    ' counter is shared across all levels.
                    iWB = OpenBook(FullName)
                    ' Checked only after the nested call returns. The exception is caught just
                    ' below and shown to the user.
                    If retries > 3 AndAlso IsNothing(iWB) Then
                        Throw New System.Data.ObjectNotFoundException("Excel returns nothing trying to access workbook " & FullName)
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex)
                End Try
            Else
                ' A successful open clears the retry count for later calls.
                retries = 0
            End If
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex)
            iWB = Nothing
        Finally
        End Try
        Return iWB
    End Function

    ''' <summary>
    ''' Receives each window from EnumChildWindows. It reads the class name into a 255-character
    ''' buffer and trims it to the length returned.
    ''' </summary>
    Private Function ListExcelChildWindows(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
        Dim sCaption As String
        Dim sClass As String = Space(255)
        Dim lenCaption As Integer
        Dim lenClass As Integer

        lenClass = GetClassName(hwnd, sClass, 255)
        sClass = sClass.Substring(0, lenClass)

        If sClass = "EXCEL7" Then
            If _hWndList Is Nothing Then
                ReDim _hWndList(0)
            Else
                ' Grows the array by one slot. For example, with 2 elements the new upper bound is
                ' 2, giving 3 elements, and the handle goes into the last index.
                ReDim Preserve _hWndList(_hWndList.Length)
            End If

            lenCaption = GetWindowTextLength(hwnd)
            sCaption = Space(lenCaption)
            ' Passes lenCaption + 1 so the buffer size includes the terminator; the caption is
            ' used only for debug output.
            GetWindowText(hwnd, sCaption, lenCaption + 1)

            Debug.Print(sCaption)
            _hWndList(_hWndList.Length - 1) = hwnd
        End If

        ' Always True, so enumeration continues and every Excel window is collected.
        Return True
    End Function


    'Detecting running EXCEL instances

    Friend Function DetectExcel2013() As IntPtr
        Dim excelWindow As IntPtr
        Const conClassName As String = "XLMAIN"
        ' Searches by class name only, with a null window name, and returns the first top-level
        ' "XLMAIN" window or zero.
        excelWindow = FindWindow(conClassName, 0)
        ' The handle becomes the return value before any message is sent; zero tells the caller
        ' that no Excel window exists.
        DetectExcel2013 = excelWindow          ' saves value to real function
        If excelWindow = 0 Then
            Exit Function
        Else
            SendMessage(excelWindow, 1042, CType(0, System.IntPtr), CType(0, System.IntPtr))
        End If
    End Function

End Module
