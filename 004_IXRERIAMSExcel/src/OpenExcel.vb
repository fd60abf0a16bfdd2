Imports Microsoft.Office.Interop
Imports mExcel = Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Globalization
Imports System.Windows.Automation

''' <summary>
''' The only instance state is _hWndList, which RestoreExcel2013 and OpenExcel2013 reset and
''' ListExcelChildWindows fills; every other method works on locals and on COM objects it opens or
''' attaches to itself. Progress and errors leave the class either through the StrInfo event or
''' through the MsgLogBox logger.
''' </summary>
Public Class OpenExcel

    ''' <summary>
    ''' Raised with plain progress and error text by GetSheetNames, GetSheetNamesPlanBack,
    ''' RefreshSheets and RefreshSQL. RaiseEvent calls handlers synchronously on the calling thread,
    ''' so a slow handler stalls the Excel work in progress; with no handler attached the raise does
    ''' nothing.
    ''' </summary>
    Public Event StrInfo(ByVal info As String)


#Region " Re-store Excel 2013 "
    ''' <summary>
    ''' Object id handed to AccessibleObjectFromWindow to ask for the window's native object model
    ''' instead of an accessibility object; for an EXCEL7 pane the result is an Excel Window object,
    ''' whose Application property leads to the owning instance.
    ''' </summary>
    Private Const OBJID_NATIVEOM As Integer = -16

    ''' <summary>
    ''' Declared to return Integer; callers widen the value to IntPtr, and it only serves as the
    ''' root window for EnumChildWindows.
    ''' </summary>
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer

    ''' <summary>
    ''' Walks every EXCEL7 pane found on the desktop, attaches to the instance behind it and
    ''' switches that instance back to a usable state: visible, screen updating on, status bar
    ''' returned to Excel's own text, all its windows shown, interactive, under user control and
    ''' with events enabled. A pane that fails is skipped silently; only errors outside the per-pane
    ''' block reach the message box. Several panes of one instance simply apply the same settings
    ''' again.
    ''' </summary>
    Public Sub RestoreExcel2013()
        Try
            'Early-binding the Application Object
            'these variable are out of scope unless early binding
            Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing   'Excel application
            Dim xlWin As Object = Nothing                        'Excel window
            Dim iidIDispatch As New Guid("{00020400-0000-0000-C000-000000000046}") 'IDispatch's GUID, required for message call
            Dim pXL As Object = Nothing             'Application object we need to assign
            Dim hWndXL As IntPtr            'hWnd of the Excel application
            Dim hWndDesk As IntPtr          'hWnd of the desktop window

            hWndDesk = CType(GetDesktopWindow(), IntPtr)    'Just getting a starting handle

            '-------------------------------------
            ' Get the UI window handle to
            ' the application
            '-------------------------------------
            _hWndList = Nothing
            ' The list is cleared first so only handles from this pass are seen. EnumChildWindows
            ' on the desktop visits all descendants recursively, not only top-level windows, which
            ' is how panes nested inside each Excel frame are reached; the callback runs
            ' synchronously, so _hWndList is complete when the call returns and stays Nothing if
            ' no pane exists.
            EnumChildWindows(hWndDesk, New EnumWindowsProc(AddressOf ListExcelChildWindows), CType(0, IntPtr))

            '-------------------------------------
            ' Get the Native Object Model from
            ' each window handle
            '-------------------------------------
            If _hWndList IsNot Nothing Then
                'Loop through the worksheet application object in each window until we get one now for that window
                For i As Integer = 0 To _hWndList.Count - 1
                    ' The HRESULT returned is discarded; whether the pane answered is judged only
                    ' by the ByRef xlWin becoming non-Nothing. The handle is narrowed to Integer
                    ' because the declaration takes Integer.
                    AccessibleObjectFromWindow(CType(_hWndList(i), Integer), OBJID_NATIVEOM, iidIDispatch, xlWin)
                    If Not xlWin Is Nothing Then
                        Try
                            ' Late-bound call on Object, resolved through IDispatch at run time;
                            ' panes that don't expose a real workbook window throw here and fall
                            ' into the empty Catch, leaving the remaining panes to be tried.
                            xlApp = xlWin.Application
                            xlApp.Visible = True
                            xlApp.StatusBar = False
                            xlApp.ScreenUpdating = True
                            ' Turns on every window of the instance, including workbook windows
                            ' that were hidden, not only the pane that was found.
                            For Each w As Microsoft.Office.Interop.Excel.Window In xlApp.Windows
                                w.Visible = True
                            Next
                            xlApp.Interactive = True
                            xlApp.UserControl = True
                            xlApp.EnableEvents = True
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
            'Release all nav objects
            xlApp = Nothing
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Open Excel 2013 "
    ''' <summary>
    ''' Gets an Excel instance for the user: the first one whose pane yields an object model is
    ''' reused, otherwise a new one is started. It then makes sure a workbook is open, shows the
    ''' instance in a normal window with input and events enabled, and empties its AutoRecover
    ''' folder. At the end only this method's COM reference is released, so the instance stays open
    ''' for the user. Errors outside the inner handlers appear in a message box.
    ''' </summary>
    Public Sub OpenExcel2013()
        Try
            'Early-binding the Application Object
            'these variable are out of scope unless early binding
            Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing   'Excel application
            Dim xlWin As Object = Nothing                        'Excel window
            Dim iidIDispatch As New Guid("{00020400-0000-0000-C000-000000000046}") 'IDispatch's GUID, required for message call
            Dim pXL As Object = Nothing             'Application object we need to assign
            Dim hWndXL As IntPtr            'hWnd of the Excel application
            Dim hWndDesk As IntPtr          'hWnd of the desktop window

            hWndDesk = CType(GetDesktopWindow(), IntPtr)    'Just getting a starting handle

            '-------------------------------------
            ' Get the UI window handle to
            ' the application
            '-------------------------------------
            _hWndList = Nothing
            ' Same enumeration as in RestoreExcel2013: reset the shared list, let
            ' ListExcelChildWindows collect every EXCEL7 pane, then probe each handle in order.
            EnumChildWindows(hWndDesk, New EnumWindowsProc(AddressOf ListExcelChildWindows), CType(0, IntPtr))

            '-------------------------------------
            ' Get the Native Object Model from
            ' each window handle
            '-------------------------------------
            If _hWndList IsNot Nothing Then
                'Loop through the worksheet application object in each window until we get one now for that window
                For i As Integer = 0 To _hWndList.Count - 1
                    AccessibleObjectFromWindow(CType(_hWndList(i), Integer), OBJID_NATIVEOM, iidIDispatch, xlWin)
                    If Not xlWin Is Nothing Then
                        'We should expect this to fail for any windows that our Enum gives us that aren't
                        'really Excel App windows.  For example when Excel has multiple windows open with
                        'a list of windows on the Windows menu, this API returns two handles for each
                        'window, one for the sheet and one for the list.
                        'The list handle fails at this point because it doesn't 'really' have an NOM
                        Try
                            ' The first pane that yields an Application wins, and Exit For stops
                            ' the search, so with several Excel processes running, the one picked
                            ' depends on the order in which the windows were enumerated.
                            xlApp = xlWin.Application
                            ' Application successfully opened.
                            Exit For
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
            ' Reached when no pane produced an Application, for example when no Excel window
            ' exists; CreateObject starts an instance through its ProgID.
            If xlApp Is Nothing Then
                'Late-bind Excel app 
                xlApp = CreateObject("Excel.Application")
                ' Guards the ProgID lookup; the NoNullAllowedException thrown next is caught by
                ' the outer handler, so the user sees the exclamation box followed by the
                ' exception box.
                If xlApp Is Nothing Then
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Excel Is Nothing", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                    Throw New NoNullAllowedException()
                End If
            End If
            With xlApp
                ' A freshly started instance has no workbooks; one blank worksheet workbook is
                ' added so the window shown below has content. An instance that already holds
                ' workbooks is left as it is.
                If xlApp.Workbooks.Count = 0 Then
                    xlApp.Workbooks.Add(Microsoft.Office.Interop.Excel.XlSheetType.xlWorksheet)
                End If
                Try
                    .Interactive = True
                    .UserControl = True
                    .EnableEvents = True
                    .UserControl = True
                    .Visible = True
                    .ScreenUpdating = True
                    .WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlNormal
                    ' AutoRecover is switched on just long enough to read its Path and delete
                    ' every file beneath it, subfolders included. The Finally switches it off
                    ' whether or not deletion succeeded, so the instance ends with AutoRecover
                    ' disabled. A locked file stops the loop at that file, and the error only
                    ' reaches the debug output.
                    Try
                        .AutoRecover.Enabled = True
                        For Each sFile As String In System.IO.Directory.GetFiles(.AutoRecover.Path, "*.*", System.IO.SearchOption.AllDirectories)
                            System.IO.File.Delete(sFile)
                        Next
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    Finally
                        .AutoRecover.Enabled = False
                    End Try
                Catch ex As Exception
                    ' Any failure while setting the window properties is logged and signalled with
                    ' a beep instead of aborting, so the release below still runs.
                    Logs.Msg.MsgLogBox.LogWrite(ex)
                    Beep()
                End Try
            End With

            'Release all nav objects
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            ' The wrapper is unusable after FinalReleaseComObject, and clearing the variable keeps
            ' it from being touched again. Excel keeps running afterwards because UserControl was
            ' set True, which leaves the instance in the user's hands once automation lets go.
            xlApp = Nothing
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region

#Region " Delegates "
    ''' <summary>
    ''' Definition of the delegate used by EnumWindows
    ''' </summary>
    Private Delegate Function EnumWindowsProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
#End Region '"Delegates"

#Region " System Functions "
    ''' <summary>
    ''' Enumerates all child windows of a given parent.
    ''' </summary>
    ''' <param name="WindowHandle">The handle of the parent</param>
    ''' <param name="Callback">A callback method cast to an delegate returning a bool</param>
    ''' <param name="lParam">A pointer to a class with more information than are available to lParam</param>
    ''' <returns>True on success, False otherwise</returns>
    Private Declare Function EnumChildWindows Lib "user32.dll" (ByVal WindowHandle As IntPtr, ByVal Callback As EnumWindowsProc, ByVal lParam As IntPtr) As Boolean
#End Region '"System Functions"

#Region " Member Variables "
    ' Buffer for string retrieval 
    Dim _hWndList() As IntPtr = Nothing
#End Region '"Member Variables"

    Private Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Integer) As Integer

    ''' <summary>
    ''' The ANSI variants write into the String buffer passed in and return the count of characters
    ''' written; callers pre-size that buffer with Space so the API has room to write.
    ''' </summary>
    Private Declare Function GetClassName Lib "user32.dll" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer

    Private Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As IntPtr) As Integer

    ''' <summary>
    ''' Hwnd is declared Integer, so callers convert their IntPtr handles; ppvObject comes back as
    ''' an IUnknown-marshalled Object that VB then late-binds, and riid is passed ByRef because the
    ''' API takes a pointer to the interface id.
    ''' </summary>
    Private Declare Function AccessibleObjectFromWindow Lib "oleacc" ( _
            ByVal Hwnd As Integer, _
            ByVal dwId As Integer, _
            ByRef riid As Guid, _
            <MarshalAs(UnmanagedType.IUnknown)> ByRef ppvObject As Object) _
            As Integer

    Private Declare Function BringWindowToTop Lib "user32" (ByVal hwnd As IntPtr) As IntPtr

    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As Integer, ByRef lpdwProcessId As IntPtr) As IntPtr

    ''' <summary>
    ''' Callback handed to EnumChildWindows, called once per descendant window. Windows whose class
    ''' name is EXCEL7 are appended to _hWndList, growing the array by one each time: the first
    ''' match does ReDim (0), giving length 1, and stores at index 0; the second grows it to length
    ''' 2 and stores at index 1. It always returns True, so the enumeration is never cut short.
    ''' </summary>
    Public Function ListExcelChildWindows(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
        'This function doesn't actually list them, it just gets the list together for us.
        Dim WindowTitle As String
        Dim WindowTitleLength As Integer
        Dim className As String = Space(255)
        ' GetClassName fills at most 254 characters plus a terminator into the 255-character
        ' buffer and returns how many it wrote; the Substring keeps exactly those, dropping the
        ' padding. A failed call returns 0, which yields no name and so no match.
        Dim classNameLength As Integer = GetClassName(hwnd, className, 255)

        className = className.Substring(0, classNameLength)
        If className = "EXCEL7" Then
            'Manage the array for handles
            If _hWndList Is Nothing Then
                'Start things off
                ReDim _hWndList(0)
            Else
                'Preserve all previous values in the array
                ReDim Preserve _hWndList(_hWndList.Length)  'Make space for this new element
            End If

            ' The title is read only for the debug trace below; it plays no part in which handles
            ' are kept.
            WindowTitleLength = GetWindowTextLength(hwnd)   'Get length of text of current window
            WindowTitle = Space(WindowTitleLength)          'Pass to Space to initialize WindowTitle with spaces
            'Note that ...LengthTitle + 1 here because the API sets and expects a trailing Null in this string
            GetWindowText(hwnd, WindowTitle, WindowTitleLength + 1)     'Fill our string with the title txt
            Debug.Print(WindowTitle)

            'Add handle to array
            _hWndList(_hWndList.Length - 1) = hwnd
        End If
        'Tell the OS to keep enumerating children
        Return True
    End Function

    ''' <summary>
    ''' Looks for a window of class XLMAIN through Helper.FindWindowByClass. When none exists it
    ''' returns Nothing, which for an IntPtr result is IntPtr.Zero; otherwise it sends message 1042
    ''' with zero parameters to that window and returns its handle.
    ''' </summary>
    Private Function DetectExcel2013() As IntPtr

        Dim hWnd As IntPtr = IntPtr.Zero
        '------------------------------------
        'detect Excel
        '------------------------------------
        hWnd = Helper.FindWindowByClass("XLMAIN", IntPtr.Zero)
        If hWnd = IntPtr.Zero Then
            Return Nothing
        End If
        '-------------------------------------
        'by sending this message,
        'existing ExcelProcess will be closing.
        '-------------------------------------
        Helper.SendMessageA(hWnd, 1042, 0, 0)
        Return hWnd
    End Function

    ''' <summary>
    ''' Default property, so callers can write instance(path, state). It starts a new Excel
    ''' instance, sets the window state, then either opens WorkBookPath, retrying while it cannot,
    ''' or creates a new workbook saved under that path. The Workbook is returned with DisplayAlerts
    ''' off, or Nothing on failure; only the Application wrapper is released before returning, and
    ''' the instance itself is not closed here.
    ''' </summary>
    Default Public ReadOnly Property OpenBook(ByVal WorkBookPath As String, ByVal WindowState As Long, Optional ByVal CreateObj As Boolean = False) As Object

        Get
            Dim myWorkBook As Object = Nothing
            Dim myExcel As Microsoft.Office.Interop.Excel.Application = Nothing

            ' The current culture is captured and the thread switched to LocaleXlApp before
            ' touching Excel, which avoids the failures Excel's COM calls can raise when the
            ' thread culture differs from the installed Office language.
            Dim currenCulture As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)
            Dim mustCloseExcel As Boolean
            Try
                If CreateObj = True Then
                    myExcel = CreateObject("Excel.Application")
                    myExcel.Visible = False
                Else
                    ' myExcel was declared Nothing a few lines above, so this test always passes
                    ' and a new instance is always created in this branch.
                    If IsNothing(myExcel) Then
                        Try
                            mustCloseExcel = True
                            myExcel = CreateObject("Excel.Application")
                        Catch ex As Exception
                            ' The rethrown error lands in the Catch below, which logs it, releases
                            ' whatever was created and makes the property return Nothing.
                            Throw ex
                        End Try
                    End If
                    If IXRERIA.Logs.Msg.MsgLogBox.LogSilent Then
                        myExcel.Visible = False
                    Else
                        myExcel.Visible = True
                    End If
                End If
            Catch exx As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(New Exception(LANG.Language.ModLang.TXT("Error trying to open Excel!"), exx))
                Try
                    ' On this path myExcel may still be Nothing, in which case
                    ' FinalReleaseComObject throws ArgumentNullException; the inner Catch only
                    ' logs it.
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                Catch iex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(iex)
                End Try
                myExcel = Nothing
                Return Nothing
            End Try
            Try
                ' This overrides the Visible choice made above, CreateObj included: from here the
                ' instance is hidden only when LogSilent is set. The rule is applied again after
                ' WindowState so the window state change leaves visibility as chosen.
                With myExcel
                    If IXRERIA.Logs.Msg.MsgLogBox.LogSilent Then
                        .Visible = False
                    Else
                        .Visible = True
                    End If
                    .ScreenUpdating = True
                    .UserControl = True
                    ' WindowState arrives as Long and is assigned to the XlWindowState property by
                    ' implicit conversion, so only values of that enumeration are meaningful;
                    ' GetSheetNames passes xlNormal.
                    .WindowState = WindowState
                    If IXRERIA.Logs.Msg.MsgLogBox.LogSilent Then
                        .Visible = False
                    Else
                        .Visible = True
                    End If
                    Dim myXLWb As Microsoft.Office.Interop.Excel.Workbook = Nothing
                    ' An existing file is opened; a path whose file does not exist goes to the
                    ' Else branch, which creates a workbook and saves it there. Because And does
                    ' not short-circuit, File.Exists runs in every case.
                    If Not WorkBookPath = "" And IO.File.Exists(WorkBookPath) Then
                        ' Retry budget: one try plus up to three retries, one minute apart. With a
                        ' file that never opens: try, attempts 3 to 2, wait; try, 2 to 1, wait;
                        ' try, 1 to 0, wait; try, attempts is 0, give up, so four tries and three
                        ' minutes of waiting before the loop exits with myXLWb Nothing.
                        Dim attempts As Int16 = 3
                        Dim dt As TimeSpan = New TimeSpan(0, 1, 0)

                        Do While True
                            Dim sFile As String = IO.Path.GetFileName(WorkBookPath)
                            Dim found As Boolean
                            ' Matching is by file name only, case-insensitively through
                            ' CompareMethod.Text, so an open workbook with the same name from
                            ' another folder counts as found and is activated instead of
                            ' WorkBookPath.
                            For Each myXLWb In myExcel.Workbooks
                                If StrComp(sFile, myXLWb.Name, CompareMethod.Text) = 0 Then
                                    myXLWb.Activate()
                                    found = True
                                    ' Val reads the leading number of the version string, for
                                    ' example "16.0" gives 16; only versions above 14 also
                                    ' activate the instance's active window.
                                    If Val(myExcel.Version) > 14 Then
                                        myExcel.ActiveWindow.Activate()
                                    End If
                                    Exit For
                                End If
                            Next
                            If found = False Then
                                Try
                                    ' A failed open is logged and leaves myXLWb Nothing, which
                                    ' sends the loop into its retry logic below.
                                    myXLWb = myExcel.Workbooks.Open(WorkBookPath)
                                    myXLWb.Activate()
                                Catch exx As Exception
                                    myXLWb = Nothing
                                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(exx)
                                End Try
                            End If
                            If Not myXLWb Is Nothing Then Exit Do
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(LANG.Language.ModLang.TXT("Error trying to open workbook: ") & WorkBookPath)
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(LANG.Language.ModLang.TXT("Workbook seems to exists but the Excel Application retrieved a null pointer (=nothing)") & WorkBookPath)
                            If attempts <= 0 Then Exit Do
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(IXRERIA.LANG.Language.ModLang.TXT("Waiting for workbook to be available to the system: ") & dt.ToString())
                            attempts -= CType(1, Int16)
                            Threading.Thread.Sleep(dt)
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(IXRERIA.LANG.Language.ModLang.TXT("Trying again to open workbook: ") & WorkBookPath)
                        Loop
                    Else
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite(IXRERIA.LANG.Language.ModLang.TXT("Create new workbook: ") & WorkBookPath)
                        ' New workbook with a single worksheet; the running version is also stored
                        ' in the shared xlAppUsedVersion setting.
                        myXLWb = .Workbooks.Add(Microsoft.Office.Interop.Excel.XlWBATemplate.xlWBATWorksheet)

                        IXRERIA.Melvotix.Registration.xlAppUsedVersion = myExcel.Version

                        ' The save format follows the version number: "16.0" gives 16, matches
                        ' Case Is > 13 and saves as Open XML; "12.0" saves in the xlWorkbookNormal
                        ' format; "11.0" lets SaveAs use its default; "10.0" saves under the path
                        ' without its extension. A version of 13 falls to Case Else.
                        Select Case Val(myExcel.Version)
                            Case 10
                                myXLWb.SaveAs(IO.Path.GetDirectoryName(WorkBookPath) & IO.Path.DirectorySeparatorChar & IO.Path.GetFileNameWithoutExtension(WorkBookPath))
                            Case 11
                                myXLWb.SaveAs(WorkBookPath)
                            Case 12
                                myXLWb.SaveAs(WorkBookPath, Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal)
                            Case Is > 13
                                myXLWb.SaveAs(WorkBookPath, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)
                            Case Else
                                myXLWb.SaveAs(WorkBookPath, Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal)
                        End Select

                    End If
                    ' Alerts are turned off only after the open or save, so prompts raised by
                    ' those steps can still appear, while later work by callers on the returned
                    ' workbook runs without them.
                    .DisplayAlerts = False
                    ' In VB, assigning to the property name inside Get sets the value returned
                    ' when Get ends.
                    OpenBook = myXLWb
                End With
            Catch ex As Exception
                OpenBook = Nothing
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(New Exception(LANG.Language.ModLang.TXT("Error trying to open workbook: ") & WorkBookPath, ex))
                OpenBook = Nothing
            Finally
                Try
                    ' DoEvents lets pending window messages run first. Only the Application
                    ' wrapper is released; the Workbook handed back is a separate COM reference
                    ' and remains usable by the caller.
                    System.Windows.Forms.Application.DoEvents()
                    If Not myExcel Is Nothing Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                        myExcel = Nothing
                    End If
                    myExcel = Nothing
                Catch iex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(iex)
                End Try

            End Try
        End Get

    End Property


    Friend Function GetSheetNames(ByVal FileName As String) As Array

        Dim sSheetNames As String() = Nothing
        Dim currenCulture As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)

            Dim myExcel As Microsoft.Office.Interop.Excel.Application = Nothing
            Dim myWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim mySheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            Dim MainSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            Try

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf)
                Throw ex
            End Try
            ' CreateObj True requests a new instance; if OpenBook returns Nothing, the ActiveSheet
            ' read below throws, the outer handler shows it and the method returns Nothing.
            myWorkBook = Me.OpenBook(FileName, Microsoft.Office.Interop.Excel.XlWindowState.xlNormal, True)
            ' The sheet that was active on open is remembered so it can be re-activated after the
            ' model sheet has been added or edited.
            MainSheet = myWorkBook.ActiveSheet

            Dim ModelExists As Boolean = False
            Try
                ' Create sheet if neccessary
                mySheet = Nothing
                ' Any failure in this block, reading the data model included, ends in the Catch at
                ' its bottom, which only reports through StrInfo that the model was not found; the
                ' sheet listing below still runs.
                Dim WsheetName As String = myWorkBook.Model.Name
                For Each mySheet In myWorkBook.Worksheets
                    If mySheet.Name = WsheetName Then
                        ModelExists = True
                        Exit For
                    End If
                Next
                ' Holds the model sheet's previous table as read from Range.Formula: a 2-D array
                ' whose indexes start at 1, with column 1 the name, 2 the flag, 3 the timestamp
                ' and 4 the status text; row 1 is the header row.
                Dim sInfo(,) As Object = Nothing
                If ModelExists = False Then
                    With myWorkBook
                        ' The model sheet is appended after the last sheet and given a bold header
                        ' row; column B documents the flag values 1 and 0.
                        mySheet = CType(.Sheets.Add(After:=.Sheets(.Sheets.Count)), Excel.Worksheet)
                        With mySheet
                            .Name = WsheetName
                            .Tab.Color = System.ConsoleColor.Green
                            .Range("A1").Formula = "Name"
                            .Range("B1").Formula = "Use=1;Skip=0"
                            .Range("C1").Formula = "Created by Melvotix: " & Now.ToString("yyyy-MM-dd HH:mm:ss")
                            .Range("D1").Formula = "Info"
                            With .Range("A1:D1")
                                .Font.Bold = True
                                .Interior.ColorIndex = 24
                                .EntireColumn.AutoFit()
                            End With
                            sInfo = .Range("A1:D1").CurrentRegion.Formula
                        End With
                    End With
                Else
                    'Save info
                    sInfo = mySheet.Range("A1:D1").CurrentRegion.Formula
                    With mySheet
                        ' Before rebuilding, the current table is copied below whatever the F
                        ' block already holds: offsetting F1 by its region's row count lands on
                        ' the first free row. With F empty the region is F1 alone, so the first
                        ' copy starts at F2; if that copy took four rows (F2:F5), F1's region is
                        ' five rows next time and the copy starts at F6.
                        .Range("A1:D1").CurrentRegion.Copy(.Range("F1").Offset(.Range("F1").CurrentRegion.Rows.Count))
                        .Range("A1:D1").EntireColumn.AutoFit()
                        .Range("F1:I1").EntireColumn.AutoFit()
                        ' Offsetting the region by one row and clearing it wipes every data row,
                        ' plus one blank row below, while the header row in A1:D1 stays.
                        .Range("A1").CurrentRegion.Offset(1, 0).Clear()
                    End With
                End If

                Dim rgWBCol As Microsoft.Office.Interop.Excel.Range
                rgWBCol = mySheet.Range("A1")
                Dim counter As Integer = 0
                Dim found As Boolean = False
                Try
                    ' Row 2 (counter 1) always describes the model itself; model tables follow
                    ' from row 3.
                    mySheet.Range("C1").Formula = "Last check: " & Now.ToString("yyyy-MM-dd HH:mm:ss")
                    counter = 1
                    rgWBCol.Offset(counter, 0).Formula = myWorkBook.Model.Name
                    rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")

                    If ModelExists Then
                        found = False
                        ' Earlier flags carry over: a previous "1" or "2" is kept with a fresh
                        ' timestamp, any other value is written back as "0" with the earlier
                        ' timestamp kept, and both are marked Found. A model missing from the old
                        ' table is flagged "1" and marked New.
                        For i As Integer = 1 To sInfo.GetUpperBound(0)
                            If StrComp(sInfo(i, 1), myWorkBook.Model.Name, CompareMethod.Text) = 0 Then
                                found = True
                                If sInfo(i, 2) = "1" OrElse sInfo(i, 2) = "2" Then
                                    rgWBCol.Offset(counter, 1).Formula = sInfo(i, 2)
                                    rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")
                                    rgWBCol.Offset(counter, 3).Formula = "Found"
                                Else
                                    rgWBCol.Offset(counter, 1).Formula = "0"
                                    rgWBCol.Offset(counter, 2).Formula = sInfo(i, 3)
                                    rgWBCol.Offset(counter, 3).Formula = "Found"
                                End If
                                Exit For
                            End If
                        Next
                    End If
                    If found = False Then
                        rgWBCol.Offset(counter, 1).Formula = "1"
                        rgWBCol.Offset(counter, 3).Formula = "New"
                    End If
                Catch ex As Exception
                    Try
                        RaiseEvent StrInfo(ex.ToString)
                        rgWBCol.Offset(counter, 3).Formula = ex.ToString
                    Catch eex As Exception

                    End Try
                Finally
                    ' Incremented in the Finally so the first model table goes to the next row
                    ' even when writing the model row failed.
                    counter += 1
                End Try
                Dim tableName As String
                ' One row per model table, prefilled with flag "1" and the current time; unlike
                ' the model row, a table missing from the old list ends with flag "0" and status
                ' New.
                For Each model As Microsoft.Office.Interop.Excel.ModelTable In myWorkBook.Model.ModelTables
                    Try
                        tableName = model.Name
                        rgWBCol.Offset(counter, 0).Formula = tableName
                        rgWBCol.Offset(counter, 1).Formula = "1"
                        rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")
                        found = False
                        If ModelExists Then
                            For i As Integer = 1 To sInfo.GetUpperBound(0)
                                If StrComp(sInfo(i, 1), model.Name, CompareMethod.Text) = 0 Then
                                    found = True
                                    If sInfo(i, 2) = "1" OrElse sInfo(i, 2) = "2" Then
                                        rgWBCol.Offset(counter, 1).Formula = sInfo(i, 2)
                                        rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")
                                        rgWBCol.Offset(counter, 3).Formula = "Found"
                                    Else
                                        RaiseEvent StrInfo("Refresh ModelTable; " & tableName & " skipped.")
                                        rgWBCol.Offset(counter, 1).Formula = "0"
                                        rgWBCol.Offset(counter, 2).Formula = sInfo(i, 3)
                                        rgWBCol.Offset(counter, 3).Formula = "Found"
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        If found = False Then
                            rgWBCol.Offset(counter, 1).Formula = "0"
                            rgWBCol.Offset(counter, 3).Formula = "New" 'Creates a column of model tables
                        End If

                    Catch ex As Exception
                        RaiseEvent StrInfo(ex.ToString)
                        ' The exception text goes to the status column of that table's row and the
                        ' loop continues with the next table.
                        rgWBCol.Offset(counter, 3).Formula = ex.ToString
                    Finally
                        counter += 1
                    End Try

                    Threading.Thread.SpinWait(10)
                Next
                With mySheet.Range("A1:D1")
                    .EntireColumn.AutoFit()
                End With
                ' Excel normalizes the reversed address to F1:I1, so this autofits the archive
                ' columns.
                With mySheet.Range("I1:F1")
                    .EntireColumn.AutoFit()
                End With

                ' Reset to show MainSheet
                MainSheet.Activate()
                ' Saving persists the rebuilt flag table; RefreshSheets and RefreshSQL later read
                ' those flags from the same sheet.
                myWorkBook.Save()
                System.Threading.Thread.SpinWait(100)

                Try
                    If Not rgWBCol Is Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(rgWBCol)
                Catch ex As Exception
                End Try
                rgWBCol = Nothing
                Try
                    If Not mySheet Is Nothing Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)
                    End If
                Catch ex As Exception
                End Try
                mySheet = Nothing
                Try
                    If Not MainSheet Is Nothing Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(MainSheet)
                    End If
                Catch ex As Exception
                End Try
                MainSheet = Nothing

                RaiseEvent StrInfo("Refresh Model List updated")
            Catch ex As Exception
                RaiseEvent StrInfo("PowerPivot Model of File: " & FileName & " not found")
            End Try

            'Create list of avaiable sheets in workbook
            Dim counter2 As Integer = 0
            ' Only worksheets are listed, not chart sheets, and only those whose Visible is
            ' xlSheetVisible. The array grows by one per visible sheet. When the model sheet
            ' arrives after the first slot it swaps with slot 0: for Sheet1, Sheet2, then the
            ' model sheet, the array becomes model sheet, Sheet2, Sheet1.
            For Each mySheet In myWorkBook.Worksheets
                Try
                    If mySheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                        Dim sheetName As String = mySheet.Name
                        ReDim Preserve sSheetNames(counter2)
                        'Take the model sheet out of the first place in the array (if that's where it came in) so it looks pretty when displayed
                        If sSheetNames.Length > 1 AndAlso sheetName = myWorkBook.Model.Name Then
                            Dim firstSheetName As Object = sSheetNames(0)
                            sSheetNames.SetValue(sheetName, 0)
                            sSheetNames.SetValue(firstSheetName, counter2)
                        Else
                            sSheetNames.SetValue(sheetName, counter2)
                        End If
                        counter2 += 1
                    End If
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

            Next
            Try
                If Not IsNothing(myWorkBook) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                    Catch ex As Exception
                    End Try
                End If
                If Not IsNothing(mySheet) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)
                    Catch ex As Exception
                    End Try
                End If
                mySheet = Nothing
                myWorkBook = Nothing
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' Runs on every exit path: the culture is put back, and a full collection followed by
            ' waiting for finalizers lets wrappers for COM objects that were never explicitly
            ' released be finalized.
            System.Threading.Thread.CurrentThread.CurrentCulture = currenCulture
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try

        Return sSheetNames

    End Function

    ''' <summary>
    ''' Opens FileName in a hidden, late-bound Excel instance, collects the names of visible
    ''' worksheets, closes the workbook, quits the instance and releases its wrappers, then hands a
    ''' non-empty name list to a new RefreshPlan through AddRows before disposing the plan. Returns
    ''' the names, or Nothing when none are visible or something failed.
    ''' </summary>
    Public Function GetSheetNamesPlan(ByVal FileName As String) As Array

        Dim sSheetNames As String() = Nothing
        Dim myRefreshPlan As RefreshPlan = Nothing
        Try
            Dim myExcel As Object = Nothing
            Dim myWorkBook As Object = Nothing
            Dim mySheet As Object = Nothing
            Try

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf)
                Throw ex
            End Try
            myExcel = CreateObject("Excel.Application")
            myExcel.Visible = False
            myExcel.ScreenUpdating = False
            myExcel.UserControl = False


            myWorkBook = myExcel.Workbooks.Open(FileName)
            Dim counter2 As Integer = 0
            For Each mySheet In myWorkBook.Worksheets
                Try
                    ' -1 is the value of XlSheetVisibility.xlSheetVisible; with late binding the
                    ' number is compared directly, so hidden and very hidden sheets are left out.
                    If mySheet.Visible = -1 Then
                        Dim sheetName As String = mySheet.Name
                        ReDim Preserve sSheetNames(counter2)
                        sSheetNames.SetValue(sheetName, counter2)
                        counter2 += 1
                    End If
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

            Next
            Try
                myWorkBook.Close()
                myExcel.Quit()
                If Not IsNothing(mySheet) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)
                        mySheet = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If Not IsNothing(myWorkBook) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                        myWorkBook = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If Not IsNothing(myExcel) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                        myExcel = Nothing
                    Catch ex As Exception
                    End Try
                End If
                mySheet = Nothing
                myWorkBook = Nothing
                myExcel = Nothing
                ' A RefreshPlan is always created; it is filled and disposed only when names were
                ' found.
                myRefreshPlan = New RefreshPlan()
                If Not IsNothing(sSheetNames) Then
                    If sSheetNames.Length > 0 Then
                        myRefreshPlan.AddRows(sSheetNames)
                        myRefreshPlan.Dispose()
                        myRefreshPlan = Nothing
                    End If
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()

        End Try
        Return sSheetNames
    End Function

    ''' <summary>
    ''' Opens FileName in a hidden, late-bound instance, saves it, closes it and quits, then
    ''' releases the wrappers; the effect is a save round trip of the file through Excel. Errors are
    ''' shown in message boxes.
    ''' </summary>
    Public Function OpenAndCloseXls(ByVal FileName As String) As Array
        Dim sSheetNames As String() = Nothing
        Dim myRefreshPlan As RefreshPlan = Nothing
        Try
            Dim myExcel As Object = Nothing
            Dim myWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim mySheet As Object = Nothing
            Try

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf)
                Throw ex
            End Try
            myExcel = CreateObject("Excel.Application")
            myExcel.Visible = False
            myExcel.ScreenUpdating = False
            myExcel.UserControl = False


            myWorkBook = myExcel.Workbooks.Open(FileName)
            Try
                myWorkBook.Save()
                myWorkBook.Close()
                myExcel.Quit()
                If Not IsNothing(mySheet) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)
                        mySheet = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If Not IsNothing(myWorkBook) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                        myWorkBook = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If Not IsNothing(myExcel) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                        myExcel = Nothing
                    Catch ex As Exception
                    End Try
                End If
                mySheet = Nothing
                myWorkBook = Nothing
                myExcel = Nothing
                myRefreshPlan = New RefreshPlan()
                If Not IsNothing(sSheetNames) Then
                    If sSheetNames.Length > 0 Then
                        myRefreshPlan.AddRows(sSheetNames)
                        myRefreshPlan.Dispose()
                        myRefreshPlan = Nothing
                    End If
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()

        End Try
        Return sSheetNames

    End Function


    ''' <summary>
    ''' Opens FileName in a new instance, checks whether a sheet named after the data model exists,
    ''' then lists the visible worksheets, quits the instance and passes the list to a new
    ''' RefreshPlan. The culture switch and restore follow the same pattern as GetSheetNames.
    ''' </summary>
    Public Function GetSheetNamesPlanBack(ByVal FileName As String) As Array
        Dim currenCulture As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Dim sSheetNames As String() = Nothing
        Dim myRefreshPlan As RefreshPlan = Nothing

        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)

            Dim myExcel As Microsoft.Office.Interop.Excel.Application = Nothing
            Dim myWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim mySheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            Dim MainSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            Try

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf)
                Throw ex
            End Try
            myExcel = New Microsoft.Office.Interop.Excel.Application
            myWorkBook = myExcel.Workbooks.Open(FileName)
            MainSheet = myWorkBook.ActiveSheet
            Dim ModelExists As Boolean = False
            Try
                ' Create sheet if neccessary
                Dim modelSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
                ' Reading the model or looping the sheets may throw; the Catch below then only
                ' reports through StrInfo that no model was found, and the listing continues.
                Dim WsheetName As String = myWorkBook.Model.Name
                For Each modelSheet In myWorkBook.Worksheets
                    If modelSheet.Name = WsheetName Then
                        ModelExists = True
                        Exit For
                    End If
                Next
                Try
                    If Not modelSheet Is Nothing Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(modelSheet)
                    End If
                Catch ex As Exception

                End Try
                modelSheet = Nothing
                Try
                    If Not MainSheet Is Nothing Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(MainSheet)
                    End If
                Catch ex As Exception

                End Try
                MainSheet = Nothing
                RaiseEvent StrInfo("Refresh Model List updated")
            Catch ex As Exception
                RaiseEvent StrInfo("PowerPivot Model of File: " & FileName & " not found")
            End Try

            'Create list of avaiable sheets in workbook
            Dim counter2 As Integer = 0
            For Each mySheet In myWorkBook.Worksheets
                Try
                    If mySheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                        Dim sheetName As String = mySheet.Name
                        ReDim Preserve sSheetNames(counter2)
                        sSheetNames.SetValue(sheetName, counter2)
                        counter2 += 1
                    End If
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try

            Next
            Try
                ' Quits through the workbook's own Application before the wrappers are released.
                myWorkBook.Application.Quit()
                If Not IsNothing(myWorkBook) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                    Catch ex As Exception
                    End Try
                End If
                If Not IsNothing(mySheet) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)
                    Catch ex As Exception
                    End Try
                End If
                If Not IsNothing(myWorkBook) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                    Catch ex As Exception
                    End Try
                End If
                If Not IsNothing(myExcel) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                    Catch ex As Exception
                    End Try
                End If
                mySheet = Nothing
                myWorkBook = Nothing

                myRefreshPlan = New RefreshPlan
                ' AddRows receives the list even when it is Nothing, and the plan is not disposed
                ' here.
                myRefreshPlan.AddRows(sSheetNames)
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = currenCulture

            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
        Return sSheetNames
    End Function


    ''' <summary>
    ''' Opens FileName in a hidden instance with alerts off and, for the visible worksheet whose
    ''' name equals WSheet exactly, returns one PivotData per pivot table holding its TableRange2
    ''' address in local notation, its name and its cache's CommandText. The result is Nothing when
    ''' that sheet is absent, hidden or has no pivot tables. Afterwards every workbook of the
    ''' instance is closed without saving and the instance quits.
    ''' </summary>
    Friend Function GetPivotTAbles(ByVal FileName As String, ByVal WSheet As String) As ArrayList
        Dim pivots As ArrayList = Nothing
        Dim currenCulture As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)
            Dim myExcel As Microsoft.Office.Interop.Excel.Application = Nothing
            Dim myWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim mySheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

            myExcel = New Microsoft.Office.Interop.Excel.Application
            With myExcel
                .Visible = False
                .UserControl = False
                Try
                    .DisplayAlerts = False
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf)
                    Throw ex
                End Try
                myWorkBook = .Workbooks.Open(FileName)
                ' Same version gate as OpenBook: "15.0" and later activate the active window and
                ' show the active cell before the pivot tables are read.
                If Val(myExcel.Version) > 14 Then

                    ' Force update pivot table
                    myExcel.ActiveWindow.Activate()
                    myExcel.ActiveCell.Show()


                End If
                For Each mySheet In myWorkBook.Worksheets
                    Try

                        If mySheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                            If WSheet = mySheet.Name Then
                                If mySheet.PivotTables.count > 0 Then
                                    ' The list is created only when the matching sheet holds at
                                    ' least one pivot table, which is how the Nothing result for
                                    ' no pivots comes about.
                                    pivots = New ArrayList
                                    For Each pc In CType(mySheet, Microsoft.Office.Interop.Excel._Worksheet).PivotTables()
                                        ' pc is late bound, so TableRange2, name and PivotCache
                                        ' are resolved at run time; TableRange2 covers the whole
                                        ' pivot table including its page fields.
                                        pivots.Add(New PivotData(True, pc.TableRange2.AddressLocal, pc.name, pc.PivotCache.CommandText))
                                    Next
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    End Try

                Next
            End With
            Try

                If Not IsNothing(myExcel) Then

                    ' Cleanup order: release the opened workbook, close every remaining workbook
                    ' without saving, release the last sheet and workbook wrappers, quit, wait a
                    ' second, then release the instance. Any failure skips the rest of the cleanup
                    ' and shows a message box.
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)

                    myWorkBook = Nothing
                    For Each myWorkBook In myExcel.Workbooks
                        myWorkBook.Close(False)
                    Next
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)

                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                    mySheet = Nothing
                    myWorkBook = Nothing

                    myExcel.Quit()
                    System.Threading.Thread.Sleep(1000)
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                    myExcel = Nothing
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally

            System.Threading.Thread.CurrentThread.CurrentCulture = currenCulture
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
        Return pivots
    End Function


    ''' <summary>
    ''' Returns the workbook at wbPath wherever it can be found. If Excel is running and a window
    ''' titled with the file name plus " - Excel" exists, GetObject binds to that open document; if
    ''' Excel is running without such a window, the file is opened in the running instance and
    ''' minimized; if no Excel is running, a new instance opens it. The Finally shows the instance
    ''' and minimizes all its windows. Nothing comes back when the file does not exist.
    ''' </summary>
    Public Function GetExcelWorkbook(ByVal wbPath As String, Optional ByVal isReadOnly As Boolean = False) As Microsoft.Office.Interop.Excel.Workbook

        Dim workBk As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing

        Try
            ' For a wbPath ending in Sales.xlsx the searched title is "Sales.xlsx - Excel".
            Dim sFileName As String = IO.Path.GetFileName(wbPath) & " - Excel"
            Dim hWndFound As Object = Helper.FindWindow(IntPtr.Zero, sFileName)

            If Helper.DetectExcel() Then
                ' CType of Nothing to IntPtr gives IntPtr.Zero, so the non-short-circuit And does
                ' not throw when no window was found.
                If Not IsNothing(hWndFound) And CType(hWndFound, IntPtr) <> IntPtr.Zero Then
                    workBk = CType(GetObject(wbPath), Microsoft.Office.Interop.Excel.Workbook)
                Else
                    xlApp = CType(Marshal.GetActiveObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
                    xlApp.Visible = True
                    If IO.File.Exists(wbPath) Then
                        workBk = xlApp.Workbooks.Open(wbPath, ReadOnly:=isReadOnly)
                    End If
                    ' If the file does not exist, workBk is still Nothing and this line throws;
                    ' the Catch logs it, and because File.Exists stays False its fallback opens
                    ' nothing, so Nothing is returned.
                    workBk.Windows(1).WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized

                End If
            Else
                xlApp = New Microsoft.Office.Interop.Excel.Application
                If System.IO.File.Exists(wbPath) Then
                    workBk = xlApp.Workbooks.Open(wbPath, ReadOnly:=isReadOnly)
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)

            ' Fallback after any failure above: a new instance is created if none was obtained,
            ' and the file is opened there if no workbook was obtained yet; errors here only reach
            ' the debug output.
            Try
                If IsNothing(xlApp) Then
                    xlApp = New Microsoft.Office.Interop.Excel.Application
                End If
                If IsNothing(workBk) AndAlso System.IO.File.Exists(wbPath) Then
                    workBk = xlApp.Workbooks.Open(wbPath, ReadOnly:=isReadOnly)

                End If
            Catch ex2 As Exception
                Debug.Print(ex2.Message)
            End Try


        Finally
            Try
                If Not IsNothing(xlApp) Then
                    xlApp.Visible = True

                End If

                ' On the GetObject path xlApp stays Nothing, so the instance is reached only
                ' through the workbook's Application; every window of that instance, not only this
                ' workbook's, is made visible and minimized.
                If Not IsNothing(workBk) Then
                    For Each wnd As Microsoft.Office.Interop.Excel.Window In workBk.Application.Windows
                        wnd.Visible = True
                        wnd.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                    Next
                End If
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try


        End Try

        Return workBk
    End Function

    ''' <summary>
    ''' Searches the slicer caches of the active workbook in xlApp for a slicer named sName and
    ''' returns the first match. Slicers(sName) throws for a cache without that slicer; the throw is
    ''' caught per cache, so the search continues. Nothing is returned when no cache holds it or the
    ''' active workbook cannot be read.
    ''' </summary>
    Friend Function GetSlicer(ByVal sName As String, ByVal xlApp As Microsoft.Office.Interop.Excel.Application) As Microsoft.Office.Interop.Excel.Slicer
        Dim xlSlicer As Microsoft.Office.Interop.Excel.Slicer = Nothing
        Try
            For Each sCache As Microsoft.Office.Interop.Excel.SlicerCache In xlApp.ActiveWorkbook.SlicerCaches
                Try
                    xlSlicer = sCache.Slicers(sName)
                    If Not IsNothing(xlSlicer) Then
                        Exit For

                    End If

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            Next
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
        Return xlSlicer
    End Function

    ''' <summary>
    ''' Refreshes one workbook described by drXls: row 0 supplies the file, the Name key and the
    ''' link flag, while each row supplies a sheet name and its pivot and recalculation flags. The
    ''' first phase optionally refreshes SQL-based model tables through RefreshSQL; the second
    ''' refreshes the data model and its tables per the model sheet's flags, updates links,
    ''' refreshes pivot tables, reruns calculation once when asked, and saves. Excel is closed in
    ''' the Finally on every path. The result is True unless some step recorded a failure.
    ''' </summary>
    Friend Function RefreshSheets(ByVal drXls As System.Data.DataRow()) As Boolean
        ' Three states: Nothing means no failure recorded yet, True a successful SQL refresh,
        ' False any recorded failure; the return at the end of the second Try treats Nothing and
        ' True alike.
        Dim isOK As Boolean? = Nothing
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim drWb As DataRow = Nothing
        Dim xlwb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim OriginalvisibleState As Boolean = True
        ' Cleared whenever a model or model-table refresh fails; the final save below runs only
        ' while it stays True.
        Dim reopen As Object = True
        Dim thisThread As Threading.Thread = Nothing
        Dim currenCulture As CultureInfo = Nothing
        Dim refreshXls As RefreshXls = Nothing
        Dim wbName As String = ""
        Dim sql As Object = False
        Dim listOfModelTablesRefreshed As Generic.List(Of String) = Nothing
        Dim trusted As Boolean = False
        Dim pc As Excel.PivotCache

        Try
            RaiseEvent StrInfo("Re-init Excel")
            If Helper.DetectExcel() = True Then
                Helper.KillExcel()
            End If
            ' All rows are taken to describe the same workbook, so the file comes from row 0 only.
            ' An empty drXls fails right here; isOK becomes False and the second phase also fails
            ' without a workbook, so the method returns False after its cleanup.
            wbName = drXls(0)("XlFile")

            refreshXls = New RefreshXls()
            xlwb = GetExcelWorkbook(wbName)
            ' isRefreshSQL may come back as Nothing or DBNull; both mean no SQL step.
            Dim isRefreshSQL = refreshXls.GetIsRefreshSQL(drXls(0)("Name"))
            If Not IsNothing(isRefreshSQL) AndAlso Not IsDBNull(isRefreshSQL) AndAlso isRefreshSQL = True Then
                'for each pivot table, if connected to power pivot - set refresh to false
                For Each pvc As Excel.PivotCache In xlwb.PivotCaches
                    Try
                        'get the connection behind the pivot, check if it is powerpivot connection
                        If pvc.WorkbookConnection IsNot Nothing And pvc.WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL Then
                            ' Caches fed by the data model stop refreshing from here; they are
                            ' switched back on only in the trusted branch at the end, or in the
                            ' untrusted branch before the model refresh.
                            pvc.EnableRefresh = False
                        End If
                    Catch ex As Exception
                        Debug.Print(ex.Message)

                    End Try
                Next
                ' isOK takes the SQL refresh outcome directly; a False here makes the method
                ' return False at the end even if everything else succeeds.
                isOK = RefreshSQL(xlwb)
                System.Threading.Thread.Sleep(1000)
                xlwb.Save()
            End If

        Catch ex As Exception
            isOK = False
            RaiseEvent StrInfo(" Exception : SQL Refresh failed - " & ex.Message)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
        Finally
            GC.Collect()
            ' sql becomes True only when RefreshSQL returned True; when the flag was not set, isOK
            ' is still Nothing and sql stays False.
            If isOK Then
                sql = True
            End If
        End Try
        Try

            Threading.Thread.SpinWait(10)

            thisThread = Threading.Thread.CurrentThread
            currenCulture = thisThread.CurrentCulture
            thisThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)
            RaiseEvent StrInfo("Open :" & wbName)
            ' The workbook from the first phase is reused; it is opened again only when the first
            ' phase failed before getting it.
            If IsNothing(xlwb) Then
                xlwb = GetExcelWorkbook(wbName)
            End If

            xlApp = xlwb.Application
            xlWs = xlwb.ActiveSheet
            ' Alerts and events stay off for the whole refresh; the Finally turns events back on
            ' before closing.
            xlApp.DisplayAlerts = False
            xlApp.EnableEvents = False
            xlApp.Visible = True
            Try
                ' The model sheet is shown for the refresh and its earlier state remembered. Only
                ' xlSheetVisible counts as visible, so a very hidden sheet is later restored as
                ' merely hidden. If the sheet does not exist, the empty Catch leaves
                ' OriginalvisibleState True and the restore step later fails silently too.
                Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = xlwb.Worksheets(xlwb.Model.Name)
                OriginalvisibleState = (sheet.Visible = Excel.XlSheetVisibility.xlSheetVisible)
                If Not IsNothing(sheet) Then
                    sheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible
                End If
            Catch
            End Try


            'Activate Model  worksheet 
            RaiseEvent StrInfo("Active sheet: " & xlWs.Name)

            xlwb.Activate()

            ' Val("15.0") is 15, so 15 and later get the model refresh; 14 and earlier go straight
            ' to the link refresh.
            If Val(xlwb.Application.Version) > 14 Then

                ' Force update pivot table
                xlwb.Application.ActiveWindow.Activate()
                xlwb.Application.ActiveCell.Show()


                'refresh all worksheets with pivots
                Threading.Thread.SpinWait(10)
                Try
                    For Each drWb In drXls
                        ' Only the first row with RefreshAllPivot set triggers the model refresh,
                        ' because of the Exit For at the end of this block. A DBNull in that
                        ' column throws, which the Catch below turns into a message box and a
                        ' False result.
                        If drWb("RefreshAllPivot") Then
                            Dim modelSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
                            Dim isAvailable As Boolean = False
                            Dim MdlName As String = xlwb.Model.Name
                            For Each modelSheet In xlwb.Worksheets
                                If modelSheet.Name = MdlName Then
                                    isAvailable = True
                                    Exit For
                                End If
                            Next
                            Dim sInfo(,) As Object = Nothing
                            If Not isAvailable Then
                                ' Same model-sheet creation and archiving as in GetSheetNames,
                                ' except the legend also lists 2 as use with SQL refresh.
                                modelSheet = xlwb.Sheets.Add(After:=xlwb.Sheets(xlwb.Sheets.Count))
                                With modelSheet
                                    .Name = MdlName
                                    .Tab.Color = System.ConsoleColor.Green
                                    .Range("A1").Formula = "Name"
                                    .Range("B1").Formula = "Use=1;Skip=0;Use with SQL refresh =2;"
                                    .Range("C1").Formula = "Created: " & Now.ToString("yyyy-MM-dd HH:mm:ss")
                                    .Range("D1").Formula = "Info"
                                    With .Range("A1:D1")
                                        .Font.Bold = True
                                        .Interior.ColorIndex = 24
                                        .EntireColumn.AutoFit()
                                    End With
                                    sInfo = .Range("A1:D1").CurrentRegion.Formula
                                End With
                            Else
                                'Save info
                                sInfo = modelSheet.Range("A1:D1").CurrentRegion.Formula
                                With modelSheet
                                    .Range("A1:D1").CurrentRegion.Copy(.Range("F1").Offset(.Range("F1").CurrentRegion.Rows.Count))
                                    .Range("A1:D1").EntireColumn.AutoFit()
                                    .Range("F1:I1").EntireColumn.AutoFit()
                                    .Range("A1").CurrentRegion.Offset(1, 0).Clear()
                                End With
                            End If

                            Dim rgWBCol As Microsoft.Office.Interop.Excel.Range
                            rgWBCol = modelSheet.Range("A1")
                            Dim counter As Integer = 0
                            RaiseEvent StrInfo("Refresh PowerPivot Model of File: " & wbName)
                            Dim found As Boolean = False
                            'Refresh Model
                            Try
                                RaiseEvent StrInfo("Refresh Model; " & xlwb.Model.Name)
                                ' In trusted mode caches fed by the model stay off during the
                                ' model refresh and are switched on again, with a dummy measure
                                ' step, after all sheets are done; otherwise they are switched on
                                ' now.
                                trusted = refreshXls.GetIsTrustedRefresh(drXls(0)("Name"))
                                If trusted = True Then

                                    For Each pc In xlwb.PivotCaches
                                        Try
                                            'get the connection behind the pivot, check if it is powerpivot connection
                                            If pc.WorkbookConnection IsNot Nothing And pc.WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL Then
                                                pc.EnableRefresh = False
                                            End If
                                        Catch ex As Exception
                                            Debug.Print(ex.Message)

                                        End Try
                                    Next

                                Else
                                    For Each pc In xlwb.PivotCaches
                                        Try
                                            'get the connection behind the pivot, check if it is powerpivot connection
                                            If pc.WorkbookConnection IsNot Nothing And pc.WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL Then
                                                pc.EnableRefresh = True
                                            End If
                                        Catch ex As Exception
                                            Debug.Print(ex.Message)

                                        End Try
                                    Next

                                End If
                                modelSheet.Range("C1").Formula = "Last refresh: " & Now.ToString("yyyy-MM-dd HH:mm:ss")
                                counter = 1
                                rgWBCol.Offset(counter, 0).Formula = xlwb.Model.Name
                                rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")
                                If isAvailable Then
                                    found = False
                                    ' The model row obeys only flag "1": an old row flagged "2" is
                                    ' written back as "0" with its old timestamp and marked
                                    ' Skipped, unlike model tables where "2" also refreshes. A
                                    ' model absent from the old table is refreshed and marked New.
                                    For i As Integer = 1 To sInfo.GetUpperBound(0)

                                        If StrComp(sInfo(i, 1), xlwb.Model.Name, CompareMethod.Text) = 0 Then
                                            found = True
                                            If sInfo(i, 2) = "1" Then
                                                rgWBCol.Offset(counter, 1).Formula = "1"
                                                rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")

                                                xlwb.Model.Refresh()
                                                System.Threading.Thread.SpinWait(10)
                                                RaiseEvent StrInfo("Refresh Model; " & xlwb.Model.Name & " finished.")
                                                rgWBCol.Offset(counter, 3).Formula = "OK"
                                            Else
                                                rgWBCol.Offset(counter, 1).Formula = "0"
                                                rgWBCol.Offset(counter, 2).Formula = sInfo(i, 3)
                                                rgWBCol.Offset(counter, 3).Formula = "Skipped"
                                                RaiseEvent StrInfo("Refresh Model; " & xlwb.Model.Name & " skipped.")
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                                If found = False Then
                                    rgWBCol.Offset(counter, 1).Formula = "1"
                                    rgWBCol.Offset(counter, 3).Formula = "New"


                                    xlwb.Model.Refresh()
                                    System.Threading.Thread.SpinWait(10)
                                    RaiseEvent StrInfo("Refresh Model; " & xlwb.Model.Name & " finished.")
                                End If
                            Catch ex As Exception

                                ' On a model refresh failure the error goes to StrInfo and the
                                ' status column and the final save is cancelled. In silent log
                                ' mode the method returns False at once, with the Finally still
                                ' closing Excel; otherwise Exit Try leaves only the inner Try and
                                ' the table loop still runs.
                                Try
                                    isOK = False
                                    RaiseEvent StrInfo(ex.ToString)
                                    rgWBCol.Offset(counter, 3).Formula = ex.ToString
                                    reopen = False
                                    If IXRERIA.Logs.Msg.MsgLogBox.LogSilent Then
                                        Return False
                                    Else
                                        Exit Try
                                    End If
                                Catch exx As Exception
                                End Try
                            Finally
                                counter += 1
                                refreshXls = Nothing
                            End Try

                            Dim tableName As String
                            ' Names of the tables that were refreshed, without duplicates; the
                            ' trusted post-step later adds and removes a dummy measure on each of
                            ' them.
                            listOfModelTablesRefreshed = New Generic.List(Of String)
                            'Refresh ModelTables
                            For Each model As Microsoft.Office.Interop.Excel.ModelTable In xlwb.Model.ModelTables
                                Try
                                    System.Threading.Thread.SpinWait(10)
                                    tableName = model.Name
                                    RaiseEvent StrInfo("Refresh ModelTable; " & tableName)
                                    rgWBCol.Offset(counter, 0).Formula = tableName
                                    rgWBCol.Offset(counter, 1).Formula = "1"
                                    rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")
                                    found = False
                                    If isAvailable Then
                                        For i As Integer = 1 To sInfo.GetUpperBound(0)
                                            If StrComp(sInfo(i, 1), model.Name, CompareMethod.Text) = 0 Then
                                                found = True
                                                Dim refreshFlag As String = sInfo(i, 2)
                                                ' Tables refresh on "1" or "2" and record that flag
                                                ' again. A table missing from the old list is
                                                ' refreshed and marked New, keeping the "1" written
                                                ' above; for example, a table added to the model
                                                ' since the last run is refreshed on its first pass.
                                                If refreshFlag = "1" OrElse refreshFlag = "2" Then
                                                    rgWBCol.Offset(counter, 1).Formula = refreshFlag
                                                    rgWBCol.Offset(counter, 2).Formula = Now.ToString("yyyy-MM-dd HH:mm:ss")
                                                    If Not listOfModelTablesRefreshed.Contains(model.Name) Then listOfModelTablesRefreshed.Add(model.Name)
                                                    model.Refresh()
                                                    System.Threading.Thread.SpinWait(10)
                                                    RaiseEvent StrInfo("Refresh ModelTable; " & tableName & " finished.")
                                                    rgWBCol.Offset(counter, 3).Formula = "OK"
                                                Else
                                                    RaiseEvent StrInfo("Refresh ModelTable; " & tableName & " skipped.")
                                                    rgWBCol.Offset(counter, 1).Formula = "0"
                                                    rgWBCol.Offset(counter, 2).Formula = sInfo(i, 3)
                                                    rgWBCol.Offset(counter, 3).Formula = "Skipped"
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If found = False Then
                                        If Not listOfModelTablesRefreshed.Contains(model.Name) Then listOfModelTablesRefreshed.Add(model.Name)
                                        model.Refresh()
                                        System.Threading.Thread.SpinWait(10)
                                        RaiseEvent StrInfo("Refresh ModelTable; " & tableName & " finished.")
                                        rgWBCol.Offset(counter, 3).Formula = "New" 'Creates a column of model tables
                                    End If
                                Catch ex As Exception
                                    ' Same failure rule as for the model: result False, no final
                                    ' save, return at once in silent mode, otherwise continue with
                                    ' the next table.
                                    isOK = False
                                    RaiseEvent StrInfo(" Exception:  refresh model failed in table " & model.Name & vbCrLf & ex.Message)
                                    reopen = False
                                    If IXRERIA.Logs.Msg.MsgLogBox.LogSilent Then
                                        Return False
                                    Else
                                        Exit Try
                                    End If

                                Finally
                                    counter += 1
                                End Try
                                Threading.Thread.SpinWait(10)

                            Next

                            With modelSheet.Range("A1:D1")
                                .EntireColumn.AutoFit()
                            End With
                            With modelSheet.Range("I1:F1")
                                .EntireColumn.AutoFit()
                            End With

                            Try
                                If Not rgWBCol Is Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(rgWBCol)
                            Catch ex As Exception
                            End Try
                            rgWBCol = Nothing

                            Try
                                If Not modelSheet Is Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(modelSheet)
                            Catch ex As Exception
                            End Try
                            modelSheet = Nothing
                            RaiseEvent StrInfo("Refresh Model Finished")

                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    isOK = False
                    reopen = False
                Finally
                End Try
            End If
            'Refresh rtlinks
            Try
                ' The link flag is read from row 0 only. LinkSources gives a 1-based array of link
                ' names, or Nothing when the workbook has no links; each link is updated on its
                ' own and a failing link is skipped silently.
                If drXls(0).Item("RefreshLiks") = True Then
                    Threading.Thread.SpinWait(10)
                    RaiseEvent StrInfo("Refresh links :" & xlwb.Name)
                    If Not xlwb.LinkSources() Is Nothing Then
                        For ii As Integer = 1 To UBound(xlwb.LinkSources())
                            Try
                                xlwb.UpdateLink(xlwb.LinkSources(ii))
                            Catch ex11 As Exception

                            End Try
                        Next
                    End If
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                isOK = False
            End Try
            Dim isRecalculated As Boolean = False
            ' Each row names one worksheet. The search loop checks every worksheet by exact name
            ' without stopping at the match; for a found sheet with RefreshAllPivot set, each
            ' pivot table is refreshed through ClRefresh and the workbook saved after each one, so
            ' earlier pivots stay saved if a later one fails. A name not found makes the result
            ' False.
            For Each drWb In drXls
                Dim sheetName As String = drWb("WSheet")
                Dim found As Boolean = False
                Try
                    Threading.Thread.SpinWait(10)
                    Dim count As Integer = xlwb.Worksheets.Count
                    For i As Integer = 1 To count
                        xlWs = xlwb.Worksheets(i)
                        Dim name As String = xlWs.Name
                        If sheetName = name Then
                            found = True

                            If drWb("RefreshAllPivot") Then
                                For Each pivotTable As Microsoft.Office.Interop.Excel.PivotTable In xlWs.PivotTables
                                    RaiseEvent StrInfo(IXRERIA.LANG.Language.ModLang.TXT("Refresh Pivot Table: '") & pivotTable.Name & IXRERIA.LANG.Language.ModLang.TXT("' in sheet: '") & name & "'")
                                    Try
                                        Dim refreshMeasures As Measures.CreateMeasures.ClRefresh = Nothing
                                        Try
                                            refreshMeasures = New Measures.CreateMeasures.ClRefresh()
                                            ' If the ClRefresh constructor throws, refreshMeasures
                                            ' stays Nothing and the Dispose in the Finally throws;
                                            ' the Catch around it records the failure in isOK.
                                            refreshMeasures.RefreshPivot(pivotTable.Name, xlwb.Application)
                                        Catch ex As Exception
                                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                                        Finally
                                            refreshMeasures.Dispose()
                                            refreshMeasures = Nothing
                                        End Try
                                        Threading.Thread.SpinWait(10)
                                        xlwb.Save()
                                    Catch ex As Exception
                                        isOK = False
                                        RaiseEvent StrInfo(ex.ToString)
                                    End Try
                                Next
                            End If
                        End If
                        Threading.Thread.SpinWait(10)
                    Next
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    isOK = False
                End Try

                thisThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)

                'Progress with the function Calculate Full
                If drWb("RefreshFunction") Then
                    Threading.Thread.SpinWait(10)
                    ' isRecalculated makes the add-in reload and the full recalculation run once per
                    ' call, for the first row with RefreshFunction set, even when several rows ask
                    ' for it.
                    If isRecalculated = False Then
                        Dim y As Integer = 0
                        Dim ai As Microsoft.Office.Interop.Excel.AddIn
                        ' Walks the add-ins with a 1-based index, incrementing y before each
                        ' lookup, so with 3 add-ins it reads 1, 2 and 3. The add-in whose progID
                        ' equals the literal is reinstalled by switching Installed off and on, or
                        ' installed if it was off; the walk stops at that add-in.
                        Do While y < xlwb.Application.AddIns.Count
                            y += 1
                            ai = xlwb.Application.AddIns(y)
                            System.Diagnostics.Debug.WriteLine("ai.progID(" & y.ToString & ")=" & ai.progID)
                            With ai
                                If ai.progID.Equals("MivibexFunctionTik4.MivibexTikFunction") Then
                                    RaiseEvent StrInfo("Activating; " & ai.progID)
                                    If ai.Installed = True Then
                                        ai.Installed = False
                                        ai.Installed = True
                                        System.Threading.Thread.SpinWait(10)
                                    Else
                                        ai.Installed = True
                                    End If
                                    System.Threading.Thread.SpinWait(10)
                                    RaiseEvent StrInfo("Activated; " & ai.progID)
                                    Exit Do
                                End If
                            End With
                        Loop

                        ' Activates whichever sheet xlWs last held: the search loop above runs to
                        ' the end of the workbook, so normally its last worksheet.
                        xlWs.Activate()

                        RaiseEvent StrInfo("Calculating; " & xlwb.FullName)
                        ' The calculation mode is saved, semiautomatic set during the
                        ' recalculation and the saved mode put back afterwards.
                        ' CalculateFullRebuild runs only when the workbook was last calculated by
                        ' a different calculation engine version than the running one;
                        ' CalculateFull always runs.
                        Dim savedCalculation As Integer = xlwb.Application.Calculation
                        xlwb.Application.Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationSemiautomatic
                        Try
                            If xlwb.Application.CalculationVersion <> xlwb.CalculationVersion Then
                                xlwb.Application.CalculateFullRebuild()
                            End If
                        Catch ex13 As Exception
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex13)
                        End Try
                        xlwb.Application.CalculateFull()

                        '...Do not change xlapp.calculation = xlManual
                        '   otherwise the messages "there are too many cell formats.........",shows up.
                        '   trying with semiautomatic.
                        xlwb.Application.Calculation = savedCalculation

                        xlwb.Save
                        isRecalculated = True
                        RaiseEvent StrInfo("Saved; " & xlwb.FullName)
                    End If
                End If

                If found = False Then
                    isOK = False
                    RaiseEvent StrInfo("Worksheet :" & sheetName & " Not Found")
                End If
            Next
            Threading.Thread.SpinWait(10)
            thisThread.CurrentCulture = New CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)
            Try
                ' The model sheet goes back to its remembered state: visible, or hidden when it
                ' was hidden or very hidden before.
                Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = xlwb.Worksheets(xlwb.Model.Name)
                If OriginalvisibleState Then
                    sheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible
                Else
                    sheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetHidden
                End If
            Catch

            End Try
            ' Trusted mode only: caches fed by the model are switched back on, then for each
            ' refreshed table a measure with the literal name is removed if left from earlier,
            ' added on that table with formula 1+1 and removed again. If adding fails, the outer
            ' Catch still tries the removal. A fixed 30-second pause follows.
            If trusted = True Then

                RaiseEvent StrInfo("Refreshing pivots...")
                For Each pc In xlwb.PivotCaches
                    Try
                        'get the connection behind the pivot, check if it is powerpivot connection
                        If pc.WorkbookConnection IsNot Nothing And pc.WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL Then
                            pc.EnableRefresh = True
                        End If
                    Catch ex As Exception
                        Debug.Print(ex.Message)

                    End Try
                Next

                For Each measureCubeName As String In listOfModelTablesRefreshed
                    Dim measureName As Object = "system_constant_true"
                    Dim measure As Object
                    Try
                        Try
                            measure = xlwb.Model.ModelMeasures(measureName)
                            If Not IsNothing(measure) Then measure.Delete()
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                        xlwb.Model.ModelMeasures.Add(measureName, xlwb.Model.ModelTables(measureCubeName), "1+1", xlwb.Model.ModelFormatWholeNumber(1), "dummy")
                        Try
                            xlwb.Model.ModelMeasures(measureName).Delete()
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                    Catch ex As Exception
                        Try
                            xlwb.Model.ModelMeasures(measureName).Delete()
                        Catch ex2 As Exception
                            Debug.Print(ex2.Message)
                        End Try
                    End Try
                    System.Threading.Thread.SpinWait(10)

                Next
                System.Threading.Thread.Sleep(30 * 1000)
            End If

            ' Saved only when no model or model-table refresh failed; the Finally closes all
            ' workbooks without saving, so unsaved changes are dropped there.
            If CBool(reopen) Then
                RaiseEvent StrInfo("Save and close: " & wbName)
                xlwb.Save
            End If
            ' Returning here still runs the Finally, which restores the culture and closes Excel;
            ' the assignment after the If is reached only when isOK is False.
            If IsNothing(isOK) OrElse isOK = True Then
                Return True
            End If
            thisThread.CurrentCulture = currenCulture
        Catch ex As Exception
            isOK = False
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            Try
                Try

                    Threading.Thread.SpinWait(10)

                    RaiseEvent StrInfo("Closing Excel (refresh finished)")
                    ' UI flags are restored before closing; workbooks then close without saving,
                    ' relying on the explicit saves above, and the wrappers are released before
                    ' Quit.
                    If Not xlApp Is Nothing Then
                        With xlApp

                            .EnableEvents = True
                            .Visible = True
                            .UserControl = True
                            .ScreenUpdating = True
                            .Interactive = True
                            .DisplayAlerts = False
                        End With

                        'Release the nav objects

                        For Each bkTo As Microsoft.Office.Interop.Excel.Workbook In xlApp.Workbooks
                            Try
                                bkTo.Close(False)
                                Threading.Thread.SpinWait(10)
                            Catch ex As Exception
                            End Try
                        Next
                        If Not xlWs Is Nothing Then
                            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWs)
                            xlWs = Nothing
                        End If
                        xlWs = Nothing
                        If Not xlwb Is Nothing Then
                            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlwb)
                            xlwb = Nothing
                        End If
                        xlwb = Nothing
                        xlApp.Quit()
                    End If
                Catch ex As Exception
                    Try
                        xlApp.Visible = True
                        xlApp.UserControl = True
                    Catch ex3 As Exception

                        Debug.Print(ex3.Message)

                    End Try
                    Debug.Print(ex.Message)
                Finally
                    ' Restoring here also covers the early returns in the model refresh and the
                    ' Return True above, which skip the restore in the Try.
                    thisThread.CurrentCulture = currenCulture
                End Try

                If Not IsNothing(xlApp) Then
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                End If
            Catch ex As Exception

                RaiseEvent StrInfo(ex.ToString)
            End Try

            ' After Quit and release, Helper.KillExcel runs again whenever Helper.DetectExcel
            ' still reports Excel.
            If Helper.DetectExcel() = True Then
                Helper.KillExcel()
            End If

            xlApp = Nothing
            ' Two collect-and-wait rounds: the first finalizes COM wrappers that were never
            ' released explicitly, the second collects whatever those finalizers freed.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
        ' Reached only after a recorded failure or the outer Catch, so isOK is False here.
        Return isOK
    End Function
    ''' <summary>
    ''' Drives the Power Pivot window through UI Automation to refresh SQL-based model tables, those
    ''' flagged "2" on the model sheet. If no such row exists it returns True at once. Otherwise it
    ''' brings the workbook's window forward, selects the Power Pivot ribbon tab, presses Manage,
    ''' waits for the Power Pivot window, and for each flagged table opens Edit Table Properties and
    ''' presses Save when the dialog offers Validate. It closes the Power Pivot window and returns
    ''' True; any exception is logged and makes it return False.
    ''' </summary>
    Private Function RefreshSQL(ByVal xlwb As Microsoft.Office.Interop.Excel.Workbook) As Boolean
        Dim sucess As Object = False
        Dim windowHandle As IntPtr = Nothing 'we need a temporary pointer to the window handle
        Dim refreshXls As RefreshXls = Nothing
        Dim xlwindow As Excel.Window = Nothing
        Dim WBname As String = String.Empty
        Dim xlws As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim mdlSheet(,) As Object = Nothing
        Dim windowElement As System.Windows.Automation.AutomationElement = Nothing
        Dim winPattern As System.Windows.Automation.WindowPattern = Nothing
        Dim doRefresh As Object = False

        Try
            WBname = xlwb.FullName
            ' The first window of the workbook whose caption contains the workbook name; Nothing
            ' when none matches, which throws later only if a refresh is actually needed.
            xlwindow = (From w As Microsoft.Office.Interop.Excel.Window In xlwb.Windows Where w.Caption.ToString.Contains(xlwb.Name)).FirstOrDefault
            ' A workbook without a model sheet throws here and the method returns False.
            xlws = xlwb.Worksheets(xlwb.Model.Name)
            ' Value2 gives a 2-D array with indexes from 1; row 1 is the header, so the scan
            ' starts at 2. A data row with an empty flag cell yields Nothing, throws on ToString
            ' and makes the method return False.
            mdlSheet = xlws.Range("A1:D1").CurrentRegion.Value2

            Dim iR As Integer
            For iR = 2 To mdlSheet.GetUpperBound(0)
                If mdlSheet(iR, 2).ToString.Trim = "2" Then
                    doRefresh = True
                End If
            Next

            If Not doRefresh Then
                Return True
            End If

            RaiseEvent StrInfo("Refreshing SQL for Power Pivot")
            ' A fixed three-second pause before the window is used; the later waits follow the
            ' same fixed-sleep pattern.
            System.Threading.Thread.Sleep(3000)

            windowHandle = xlwindow.Hwnd
            RaiseEvent StrInfo("Excel found for - " & xlwb.Name)

            ' UI Automation element of the Excel window; its WindowPattern is used to maximize it
            ' and wait until it is idle for up to 10 seconds.
            windowElement = AutomationElement.FromHandle(windowHandle)
            winPattern = windowElement.GetCurrentPattern(WindowPattern.Pattern)
            General.SetForegroundWindow(windowHandle)

            Try
                winPattern.SetWindowVisualState(WindowVisualState.Maximized)
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
            winPattern.WaitForInputIdle(10000)

            Dim xlMainMenu As mExcel.IAccessible = Nothing
            xlMainMenu = xlwb.Application.CommandBars("Ribbon")
            Dim ribbonElement As Object = Nothing
            Dim hWndRibbon As IntPtr = Nothing
            ' Helper.WindowFromAccessibleObject gives the ribbon's window handle so the tab search
            ' can be confined to the ribbon; the ribbon's COM reference is released right after.
            Helper.WindowFromAccessibleObject(xlMainMenu, hWndRibbon)
            ribbonElement = AutomationElement.FromHandle(hWndRibbon)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlMainMenu)
            Dim aeName As Object = New PropertyCondition(AutomationElement.NameProperty, "Power Pivot")
            Dim aeCondValue As Object = Nothing
            ' The tab is found by the literal name "Power Pivot"; the buttons and windows below
            ' use names returned by Helper.PP_TXT. A missing tab ends the method with False after
            ' a message box.
            Dim aeSrch As Object = ribbonElement.FindFirst(TreeScope.Descendants, aeName)
            Dim aeValue As Object = Nothing

            If Not IsNothing(aeSrch) Then
                RaiseEvent StrInfo("Power Pivot tab found")
                aeValue = aeSrch.GetCurrentPattern(SelectionItemPattern.Pattern)
                aeValue.Select()
                RaiseEvent StrInfo("Power Pivot tab selected")
            Else
                RaiseEvent StrInfo("Power Pivot tab not found, check if add-in installed and enabled.")
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Power Pivot tab not found, check if add-in installed and enabled.")
                Return False
            End If

            aeName = New PropertyCondition(AutomationElement.NameProperty, Helper.PP_TXT(xlwb.Application, "Manage"))
            aeCondValue = New PropertyCondition(AutomationElement.LocalizedControlTypeProperty, Helper.PP_TXT(xlwb.Application, "Button"))
            ' The Manage button is searched across the whole Excel window by name and localized
            ' control type; if not found, aeSrch is Nothing, the next call throws and the method
            ' returns False.
            aeSrch = windowElement.FindFirst(TreeScope.Descendants, New AndCondition(aeName, aeCondValue))
            RaiseEvent StrInfo("Power Pivot Manage button found")
            aeValue = aeSrch.GetCurrentPattern(InvokePattern.Pattern)
            aeValue.Invoke()

            ' Wait for the Power Pivot window: 14 seconds up front, then up to 100 one-second
            ' polls of its title, so roughly two minutes in the worst case. Once found, it waits
            ' up to 60 seconds for input idle.
            System.Threading.Thread.Sleep(14000)
            windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Power Pivot for Excel") & " - " & IO.Path.GetFileName(WBname))
            For i As Integer = 1 To 100
                If IsNothing(windowHandle) OrElse windowHandle.Equals(IntPtr.Zero) Then
                    System.Threading.Thread.Sleep(1000)
                    windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Power Pivot for Excel") & " - " & IO.Path.GetFileName(WBname))
                Else
                    'PowerPivot Window opened
                    RaiseEvent StrInfo("Power Pivot window opened.")
                    windowElement = AutomationElement.FromHandle(windowHandle)
                    winPattern = windowElement.GetCurrentPattern(WindowPattern.Pattern)
                    winPattern.WaitForInputIdle(60000)

                    System.Threading.Thread.Sleep(1000)
                    Exit For
                End If

            Next

            ' Flags are read again after the window opens; if the window never appeared the table
            ' loop is skipped and the method still goes on to its closing steps.
            mdlSheet = xlws.Range("A1:D1").CurrentRegion.Value2

            If Not IsNothing(windowHandle) AndAlso Not windowHandle.Equals(IntPtr.Zero) Then
                For iR = 2 To mdlSheet.GetUpperBound(0)

                    If mdlSheet(iR, 2).ToString.Trim = "2" Then
                        'refresh sql

                        RaiseEvent StrInfo("Processing model table - " & mdlSheet(iR, 1))
                        ' Each table starts by finding the Power Pivot window again by title and
                        ' bringing it to the foreground before its elements are searched.
                        windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Power Pivot for Excel") & " - " & IO.Path.GetFileName(WBname))
                        General.SetForegroundWindow(windowHandle)

                        windowElement = AutomationElement.FromHandle(windowHandle)

                        winPattern = windowElement.GetCurrentPattern(WindowPattern.Pattern)


                        'focus to sheetwindow - tab
                        Dim aeElementSheets As Object = windowElement.FindFirst(TreeScope.Descendants, New PropertyCondition(AutomationElement.AutomationIdProperty, "sheetTabsPanel"))
                        aeName = New PropertyCondition(AutomationElement.NameProperty, mdlSheet(iR, 1))
                        aeSrch = aeElementSheets.FindFirst(TreeScope.Descendants, aeName)
                        aeValue = aeSrch.GetCurrentPattern(InvokePattern.Pattern)
                        aeValue.Invoke()
                        System.Threading.Thread.Sleep(1000) ' wait
                        'open edit window for the table - 

                        General.SetForegroundWindow(windowHandle)
                        ' In SendKeys syntax % stands for Alt, so this sends Alt+D then P to the
                        ' foreground Power Pivot window, which the code expects to open the Edit
                        ' Table Properties dialog.
                        SendKeys.SendWait("%{D}")
                        SendKeys.SendWait("{P}")


                        ' From here on, windowHandle holds the dialog handle, not the Power
                        ' Pivot window.
                        windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Edit Table Properties"))
                        ' Up to 10 polls 5 seconds apart, about 50 seconds, for the dialog to
                        ' appear; if it never does the table is skipped.
                        For i As Integer = 1 To 10
                            If IsNothing(windowHandle) OrElse windowHandle.Equals(IntPtr.Zero) Then
                                System.Threading.Thread.Sleep(5000)
                                windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Edit Table Properties"))
                            Else
                                'edit table properties window opened - get SQL

                                RaiseEvent StrInfo("Power Pivot Table Properties Window opened")
                                windowElement = AutomationElement.FromHandle(windowHandle)
                                winPattern = windowElement.GetCurrentPattern(WindowPattern.Pattern)
                                winPattern.WaitForInputIdle(10000)
                                Exit For
                            End If

                        Next
                        'press the save button on editl table properties.
                        If Not IsNothing(windowHandle) AndAlso Not windowHandle.Equals(IntPtr.Zero) Then
                            ' Save is pressed only when the dialog shows a Validate button;
                            ' otherwise the table is left untouched and the next row is processed.
                            aeName = New PropertyCondition(AutomationElement.NameProperty, Helper.PP_TXT(xlwb.Application, "Validate"))
                            aeCondValue = New PropertyCondition(AutomationElement.LocalizedControlTypeProperty, "button")
                            aeSrch = windowElement.FindFirst(TreeScope.Descendants, New AndCondition(aeName, aeCondValue))
                            If Not IsNothing(aeSrch) Then
                                aeName = New PropertyCondition(AutomationElement.NameProperty, Helper.PP_TXT(xlwb.Application, "Save"))
                                aeCondValue = New PropertyCondition(AutomationElement.LocalizedControlTypeProperty, "button")
                                aeSrch = windowElement.FindFirst(TreeScope.Descendants, New AndCondition(aeName, aeCondValue))

                                ' Up to 100 checks 5 seconds apart, about 500 seconds, for Save to
                                ' become enabled; if it never does, the table is left without
                                ' pressing Save.
                                For i As Integer = 1 To 100
                                    If aeSrch.Current.IsEnabled Then
                                        aeValue = aeSrch.GetCurrentPattern(InvokePattern.Pattern)
                                        aeValue.Invoke()
                                        RaiseEvent StrInfo("Save button pushed to refresh SQL based view.")
                                        System.Threading.Thread.Sleep(30000)

                                        'check till Table edit window has closed.


                                        windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Edit Table Properties"))
                                        ' After pressing Save the code waits 30 seconds, then
                                        ' polls every 3 seconds up to 300 times for the dialog to
                                        ' close, so about 15 and a half minutes per table at most;
                                        ' it moves on whether or not the dialog closed.
                                        For j As Integer = 1 To 300
                                            If Not IsNothing(windowHandle) AndAlso Not windowHandle.Equals(IntPtr.Zero) Then
                                                'edit table properties still open sleep 
                                                System.Threading.Thread.Sleep(3000)
                                                windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Edit Table Properties"))
                                            Else
                                                'edit table properties windows closed - 
                                                RaiseEvent StrInfo("SQL Refreshed for " & mdlSheet(iR, 1))
                                                Exit For
                                            End If
                                        Next

                                        Exit For

                                    Else
                                        System.Threading.Thread.Sleep(5000)
                                    End If
                                Next
                            End If

                        End If

                    End If

                Next
            End If
            ' The Power Pivot window is closed through its WindowPattern, followed by a fixed
            ' 10-second pause before success is reported.
            windowHandle = Helper.FindWindow(IntPtr.Zero, Helper.PP_TXT(xlwb.Application, "Power Pivot for Excel") & " - " & IO.Path.GetFileName(WBname))
            If Not IsNothing(windowHandle) Then
                windowElement = AutomationElement.FromHandle(windowHandle)
                winPattern = windowElement.GetCurrentPattern(WindowPattern.Pattern)
                winPattern.Close()
            End If
            System.Threading.Thread.Sleep(10000)

            RaiseEvent StrInfo("SQL Refresh finished.")
            sucess = True
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            sucess = False
        Finally
            If Not IsNothing(xlws) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlws)
            End If
            GC.Collect()
        End Try
        Return sucess

    End Function


    ''' <summary>
    ''' Opens FileName in a hidden, late-bound instance, reads column B of the sheet named Reports
    ''' from row 7 down to the last filled cell, closes the workbook without saving, quits and
    ''' releases. Returns the values as a 2-D array from Range.Value, or Nothing on failure.
    ''' </summary>
    Public Function GetRtportList(ByVal FileName As String) As Array

        Dim sSheetNames As String() = Nothing
        Dim myRefreshPlan As RefreshPlan = Nothing
        Dim varArray As Array = Nothing

        Try
            Dim myExcel As Object = Nothing
            Dim myWorkBook As Object = Nothing
            Dim mySheet As Object = Nothing
            Dim rowCount As Long
            Dim rgStartList As Microsoft.Office.Interop.Excel.Range
            Try

            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf)
                Throw ex
            End Try
            myExcel = CreateObject("Excel.Application")
            myExcel.Visible = False
            myExcel.ScreenUpdating = False
            myExcel.UserControl = False


            myWorkBook = myExcel.Workbooks.Open(FileName)
            mySheet = myWorkBook.Sheets("Reports")

            ' Finds the last filled row of column B by starting at the sheet's bottom row and
            ' moving up with End(xlUp).
            rowCount = mySheet.Range("b" & mySheet.Rows.Count).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row()

            ' With the last filled cell at B20 the range is B7:B20 and the result a 14-by-1 array
            ' with indexes from 1. If the last filled row lies above 7, Excel reads the reversed
            ' address, so B7:B3 covers B3:B7. When the last filled row is 7 the range is one cell
            ' whose Value is not an array, the assignment to varArray fails and Nothing is
            ' returned.
            rgStartList = mySheet.Range("B7:B" & rowCount)
            varArray = rgStartList.Value

            Try
                myWorkBook.Close(False)
                myExcel.Quit()
                If Not IsNothing(mySheet) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(mySheet)
                        mySheet = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If Not IsNothing(myWorkBook) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myWorkBook)
                        myWorkBook = Nothing
                    Catch ex As Exception
                    End Try
                End If

                If Not IsNothing(myExcel) Then
                    Try
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(myExcel)
                        myExcel = Nothing
                    Catch ex As Exception
                    End Try
                End If
                mySheet = Nothing
                myWorkBook = Nothing
                myExcel = Nothing
                myRefreshPlan = New RefreshPlan()
                If Not IsNothing(sSheetNames) Then
                    If sSheetNames.Length > 0 Then
                        myRefreshPlan.AddRows(sSheetNames)
                        myRefreshPlan.Dispose()
                        myRefreshPlan = Nothing
                    End If
                End If
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()

        End Try
        Return varArray
    End Function

End Class
