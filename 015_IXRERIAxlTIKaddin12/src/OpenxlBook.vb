' Finds a workbook that is already open in any running Excel instance, and otherwise opens or
' creates it in xlHost. EnumChildWindows walks the desktop's descendant windows and calls
' ListExcelChildWindows, which fills the shared _hWndList with every EXCEL7 window. OpenBook then
' gets each window's native Excel object through AccessibleObjectFromWindow and compares that
' instance's workbooks by full path or name. OpenBookOLD is a simpler lookup that searches only
' xlHost, and SaveMe saves the active workbook while showing progress in the status bar.
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs.Msg
Imports EXCEL = Microsoft.Office.Interop.Excel

Module OpenxlBook
    ''' <summary>
    ''' IID of IDispatch, passed to AccessibleObjectFromWindow so it returns an object that supports
    ''' late-bound calls.
    ''' </summary>
    Const IID_IDispatch  As String = "{00020400-0000-0000-C000-000000000046}"
    ''' <summary>
    ''' Asks for the window's native object model rather than its accessibility object; as a 32-bit
    ''' Integer this literal is -16.
    ''' </summary>
    Const OBJID_NATIVEOM = &HFFFFFFF0
    ''' <summary>
    ''' Handles gathered by ListExcelChildWindows during one enumeration; Nothing means no EXCEL7
    ''' window was seen, and OpenBook resets it before each enumeration.
    ''' </summary>
    Dim _hWndList() As IntPtr
    '* Declarations
    Private Declare Function FindWindow Lib "user32" _
        Alias "FindWindowA" ( _
        ByVal lpClassName As String, _
        ByVal lpWindowName As IntPtr) As IntPtr

    Private Declare Function SendMessage Lib "user32" _
        Alias "SendMessageA" ( _
        ByVal hWnd As IntPtr, _
        ByVal wMsg As Int32, _
        ByVal wParam As IntPtr, _
        ByVal lParam As IntPtr) As Int32

    Private Declare Function GetDesktopWindow Lib "user32" () As Int32

    ''' <summary>
    ''' Calls the callback once for each descendant of the given parent window; here the parent is
    ''' the desktop, so windows of every Excel instance are reached.
    ''' </summary>
    Private Declare Function EnumChildWindows Lib "user32.dll" _
        (ByVal WindowHandle As IntPtr, _
        ByVal Callback As EnumWindowsProc, _
        ByVal lParam As IntPtr) As Boolean
    Private Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Integer) As Integer
    Private Declare Function GetClassName Lib "user32.dll" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer
    Private Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As IntPtr) As Integer


    Private Declare Function AccessibleObjectFromWindow Lib "oleacc" (ByVal Hwnd As Integer, ByVal dwId As Integer, ByRef riid As Guid, <MarshalAs(UnmanagedType.IUnknown)> ByRef ppvObject As Object) As Integer

    Private Declare Function BringWindowToTop Lib "user32" _
        (ByVal hwnd As IntPtr) As IntPtr
    ''' <summary>
    ''' Callback shape for EnumChildWindows; returning True keeps the enumeration going.
    ''' </summary>
    Private Delegate Function EnumWindowsProc(ByVal hwnd As IntPtr, ByVal lParam As Int32) As Boolean

    '*****************************************************************
    Function OpenBook(ByVal FullName As String) As EXCEL.Workbook
        Dim xlBook As EXCEL.Workbook

        ' These local constants shadow the module-level ones and hold the same values.
        Const IID_IDispatch As String = "{00020400-0000-0000-C000-000000000046}"
        Const OBJID_NATIVEOM = &HFFFFFFF0

        Try
            xlBook = Nothing
            Dim xlApp As EXCEL.Application = Nothing
            Dim oDispatch As Object = Nothing
            Dim xlAddin As Object = Nothing
            ' Cleared so that the list holds only the windows found by this call's enumeration.
            _hWndList = Nothing
            Dim g_hWnd As IntPtr = GetDesktopWindow()

            ' The enumeration runs synchronously, so _hWndList is complete when this returns.
            EnumChildWindows(g_hWnd, AddressOf ListExcelChildWindows, 0)

            Dim bFound As Boolean = False
            Dim IID As Guid = New Guid(IID_IDispatch)
            ' When no EXCEL7 window exists, the search is skipped and the book is opened or
            ' created in xlHost below.
            If _hWndList IsNot Nothing Then
                For i As Integer = 0 To _hWndList.Count - 1
                    ' For an EXCEL7 window the result is that workbook window's object; its
                    ' Application property leads to the Excel instance that owns it.
                    AccessibleObjectFromWindow(_hWndList(i), OBJID_NATIVEOM, IID, oDispatch)
                    If Not oDispatch Is Nothing Then
                        Try
                            'Excel >= 2007'
                            xlApp = oDispatch.Application
                            ' Every workbook of that instance is checked, not only the one shown
                            ' in this window.
                            For Each xlFound As EXCEL.Workbook In xlApp.Workbooks
                                ' Both comparisons ignore case, so a caller may pass either
                                ' "C:\Data\Book1.xlsx" or just "Book1.xlsx".
                                If String.Compare(xlFound.FullName, FullName, True) = 0 OrElse
                                        StrComp(xlFound.Name, FullName, vbTextCompare) = 0 Then
                                    bFound = True
                                    xlBook = xlFound
                                    ' xlHost is switched to the instance that holds the book, so
                                    ' the Finally block acts on that instance.
                                    xlHost = xlFound.Application
                                    If xlHost IsNot Nothing Then Ini("Open " & FullName)
                                    With xlApp
                                        .ScreenUpdating = True
                                    End With

                                    xlFound.Activate()
                                    With xlApp
                                        .ScreenUpdating = True
                                    End With

                                    ' Turning each installed add-in off and back on makes that
                                    ' instance reload it.
                                    For Each xlAddin In xlHost.AddIns
                                        If xlAddin.Installed Then
                                            xlAddin.Installed = False
                                            xlAddin.Installed = True
                                        End If
                                    Next
                                    ' After the loop xlAddin holds the last add-in enumerated, and
                                    ' that is the reference released here.
                                    Marshal.FinalReleaseComObject(xlAddin)
                                    xlAddin = Nothing
                                    xlBook = xlFound
                                    ' Returning here still runs the Finally block, which restores
                                    ' screen updating and calls Fini.
                                    Return xlBook
                                End If
                            Next
                        Catch ex As Exception
                            'XL97'
                            MsgLogBox.LogWrite(ex)
                        End Try
                    End If
                    If bFound Then Exit For
                Next
            End If
            ' Not found: an existing file is opened, while a missing one becomes a new
            ' single-worksheet workbook saved under FullName.
            If Not bFound Then
                If FileExists(FullName) Then
                    xlHost.ScreenUpdating = True
                    xlBook = xlHost.Workbooks.Open(FullName)

                Else
                    xlBook = xlHost.Workbooks.Add(EXCEL.XlSheetType.xlWorksheet)
                    xlBook.SaveAs(FullName)
                End If
            End If
            If Not IsNothing(xlBook) Then
                xlHost.EnableEvents = True
                xlHost.UserControl = True
                xlHost.ScreenUpdating = True
                xlBook.Activate()
                Dim xlSheet As EXCEL.Worksheet
                ' If there is no active sheet, each visible worksheet is activated in turn, so the
                ' last visible one ends up active.
                If Not IsNothing(xlBook.ActiveSheet) Then
                    xlSheet = xlBook.ActiveSheet
                    xlSheet.Activate()
                Else
                    For Each xlSheet In xlBook.Worksheets
                        If CBool(xlSheet.Visible) Then xlSheet.Activate()
                    Next
                End If
                ' AddData.xlsx, OutPut.xlsx and DataBase.xlsx are left unchanged. Indexes.xlsx
                ' gets color index 4 and other books get 33. If any of the named sheets is
                ' missing, the outer Catch shows the error and Nothing is returned.
                If IsTikFile(xlBook) Then
                    Select Case UCase(xlBook.Name)
                        Case UCase("AddData.xlsx")
                        Case UCase("OutPut.xlsx"), UCase("DataBase.xlsx")
                        Case Else
                            Dim colorIdx As Integer
                            If String.Compare(xlBook.Name, "Indexes.xlsx", True) = 0 Then
                                colorIdx = 4
                            Else
                                colorIdx = 33
                            End If
                            xlBook.Sheets("OBS").Range("B5").Interior.ColorIndex = colorIdx
                            xlBook.Sheets("Cost Centers").Range("B4").Interior.ColorIndex = colorIdx
                            xlBook.Sheets("Activities").Range("B1").Interior.ColorIndex = colorIdx
                            xlBook.Sheets("Super Summary Groupings").Range("B4").Interior.ColorIndex = colorIdx
                            xlBook.Sheets("Summary Groupings").Range("G4").Interior.ColorIndex = colorIdx
                            xlBook.Sheets("Accounts").Range("B1").Interior.ColorIndex = colorIdx
                    End Select
                End If
                xlHost.Interactive = True
            End If

            ' This is reached only when the book was not found already open, because the found
            ' path returns earlier; add-ins of xlHost are reloaded the same way.
            Try
                If Not IsNothing(xlHost) Then
                    For Each xlAddin In xlHost.AddIns
                        If xlAddin.Installed Then
                            xlAddin.Installed = False
                            xlAddin.Installed = True
                        End If
                    Next
                    Marshal.FinalReleaseComObject(xlAddin)
                    xlAddin = Nothing
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            xlBook = Nothing
            Return xlBook
        Finally
            If xlHost IsNot Nothing Then
                xlHost.ScreenUpdating = True
                Fini(False, True)
            End If
        End Try

        Return xlBook
    End Function
    '    ''**********'
    Private Function ListExcelChildWindows(ByVal hwnd As IntPtr, ByVal lParam As Int32) As Boolean
        'List the class names and window text of all
        'child windows of the current window.
        Dim sClass As String = Space(255)
        ' GetClassName returns the number of characters copied, which is used to trim the space
        ' padding of the 255-character buffer.
        Dim lClassLen As Integer = GetClassName(hwnd, sClass, 255)
        sClass = sClass.Substring(0, lClassLen)
        ' EXCEL7 is the class name of a workbook window inside Excel.
        If sClass = "EXCEL7" Then
            If _hWndList Is Nothing Then
                ReDim _hWndList(0)
            Else
                ' Adds one slot: for a list of length 2 the new upper bound is 2, and the handle
                ' goes into index 2.
                ReDim Preserve _hWndList(_hWndList.Length)
            End If
            ' The window text is read only for debug output and does not affect the list.
            Dim slen As Integer = GetWindowTextLength(hwnd)
            Dim sText As String = Space(slen)
            GetWindowText(hwnd, sText, slen + 1)
            Debug.Print(sText)
            _hWndList(_hWndList.Length - 1) = hwnd
        End If
        ' Always True, so every descendant window is visited.
        Return True
    End Function


    Friend Function DetectExcel2013() As IntPtr

        ' Finds an XLMAIN window and returns IntPtr.Zero when none exists; otherwise it sends
        ' message 1042 with zero arguments, ignores the result and returns the handle.
        Dim hWnd As IntPtr = FindWindow("XLMAIN", IntPtr.Zero)
        If hWnd = IntPtr.Zero Then Return hWnd
        SendMessage(hWnd, 1042, IntPtr.Zero, IntPtr.Zero)
        Return hWnd
    End Function
    Function OpenBookOLD(ByVal BookName As String) As EXCEL.Workbook
        ' Any error jumps to L0, which decides between creating the book and reporting the error.
        On Error GoTo L0
1:
        If xlHost Is Nothing Then
2:
            OpenBookOLD = Nothing
            MsgLogBox.MsgBox("Excel not activated", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            Exit Function
        End If
        Dim xlBook As EXCEL.Workbook
        ' The first pass matches on full path and the second on bare name, both ignoring case, so
        ' a path match is preferred.
        For Each xlBook In xlHost.Workbooks
            If StrComp(xlBook.FullName, BookName, vbTextCompare) = 0 Then
                xlBook.Activate()
                ' Val reads the leading number of the version string, so "15.0" gives 15 and takes
                ' this branch.
                If Val(xlHost.Version) > 14 Then
                    xlBook.Application.ActiveWindow.Activate()
                    xlBook.Application.ActiveCell.Show()
                End If
                OpenBookOLD = xlBook
                ScrUpd(True)
                Exit Function
            End If
        Next
        For Each xlBook In xlHost.Workbooks
            If StrComp(xlBook.Name, BookName, vbTextCompare) = 0 Then
                xlBook.Activate()
                If Val(xlHost.Version) > 14 Then
                    xlBook.Application.ActiveWindow.Activate()
                    xlBook.Application.ActiveCell.Show()
                End If
                OpenBookOLD = xlBook
                ScrUpd(True)
                Exit Function
            End If
        Next
        ScrUpd(False)
        OpenBookOLD = xlHost.Workbooks.Open(BookName)
        If Not OpenBookOLD.Application.ScreenUpdating Then OpenBookOLD.Application.ScreenUpdating = True
        OpenBookOLD.Application.ActiveWindow.Activate()
        OpenBookOLD.Application.ActiveCell.Show()
        ScrUpd(True)
        Exit Function
L0:
        ' Error 1004 from Open leads to creating a new single-worksheet workbook saved as
        ' BookName; other errors are reported through ErrMsg.
        If Err.Number = 1004 Then
            Err.Clear()
            OpenBookOLD = xlHost.Workbooks.Add(EXCEL.XlSheetType.xlWorksheet)
            OpenBookOLD.SaveAs(BookName)
        Else
            ErrMsg("Error opening " & BookName, "OpenBook", "OpenBook", 0, 0)
        End If
    End Function

    Public Sub SaveMe()
        Try
            ' The current status bar value is kept so that it can be restored after saving.
            Dim stbrSav As Object = xlHost.StatusBar

            ' The workbook is saved only when it has unsaved changes.
            If Not xlHost.ActiveWorkbook.Saved Then
                xlHost.StatusBar = "Saving " & xlHost.ActiveWorkbook.Name & "..."
                xlHost.ActiveWorkbook.Save()
            End If

            xlHost.StatusBar = stbrSav
        Catch ex As Exception
            ' On failure Fini runs before the message is shown, and the status bar is not
            ' restored.
            Fini(False, True)
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
End Module
