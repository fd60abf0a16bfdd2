' Automates Excel's Power Pivot window to set a "Sort by Column" pairing for each key/value column
' pair, and holds small helpers for UNC path resolution and switching to an English input
' language. SortByKeys drives the whole run. It reaches the ribbon through accessibility and UI
' Automation and opens Power Pivot with the Manage button. For each table it then selects the
' sheet tab, clicks above the grid and opens the sort dialog through key tips. The dialog fields
' are filled with SendKeys. Control depends on fixed sleeps and polling of window titles, so focus
' must stay on the automated windows. ALT_TXT localizes the key-tip sequence. DoEvents and
' ExitFrame pump the WPF dispatcher for ChangeLanguageEnSendKey.
Imports System.Text
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Imports IXRERIA.Logs
Imports System.Runtime.InteropServices
Imports System.Globalization

Imports System.Windows.Automation
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.Integration


Public Module Helper


    ''' <summary>
    ''' Win32 WNetGetConnection: for a local device name such as "Z:" it writes the remote network
    ''' name into remoteName, with length as the buffer size in characters on input.
    ''' </summary>
    <DllImport("mpr.dll")>
    Public Function WNetGetConnection(
        <MarshalAs(UnmanagedType.LPTStr)> localName As String,
        remoteName As StringBuilder,
        ByRef length As Integer
    ) As Integer
    End Function

    ''' <summary>
    ''' Used only by ChangeLanguageEn to post the input-language change request; the Boolean result
    ''' is never checked.
    ''' </summary>
    <DllImport("User32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Private Function PostMessage(hWnd As IntPtr, Msg As UInt32, wParam As IntPtr, lParam As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Takes a keyboard layout identifier string and returns a layout handle, which becomes the
    ''' lParam of the posted language-change message.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Private Function LoadKeyboardLayout(pwszKLID As String, Flags As UInt32) As IntPtr
    End Function

    ''' <summary>
    ''' These are declared As Object, so they are converted by late binding at the PostMessage and
    ''' LoadKeyboardLayout calls. The values are the Win32 input-language-change message, the
    ''' broadcast window handle, the US and UK English layout IDs and the activate flag.
    ''' </summary>
    Private WM_INPUTLANGCHANGEREQUEST As Object = &H50
    Private HWND_BROADCAST As Object = &HFFFF
    Private en_US As Object = "00000409"
    Private en_GB As Object = "00000809"
    Private KLF_ACTIVATE As Object = &H1

    ''' <summary>
    ''' Resolves a mapped network drive to its UNC share. For example, "Z:\data\a.xlsx" with Z:
    ''' mapped to "\\srv\share" gives "\\srv\share\data\a.xlsx". Paths that are already UNC, are no
    ''' longer than two characters, or start with an unmapped drive come back unchanged.
    ''' </summary>
    Public Function UNCFilePath(ByVal strPath As String) As String
        ' Returning early for short paths keeps the Substring(0, 2) call below in range.
        If strPath.Length > 2 Then
            If strPath.Substring(0, 2) = "\\" Then
                Return strPath
            End If
        Else
            Return strPath
        End If

        Dim dictNetworkPaths As Hashtable = New Hashtable()

        ' DriveType 4 in Win32_LogicalDisk selects network drives only, so local disks never enter
        ' the lookup table.
        Dim query As New Management.WqlObjectQuery("select DriveType,DeviceID,ProviderName from Win32_LogicalDisk where DriveType=4")
        Dim scope As New Management.ManagementScope("\\.\root\CIMV2")
        scope.Options.Impersonation = Management.ImpersonationLevel.Impersonate
        scope.Options.EnablePrivileges = True
        Dim searcher As New Management.ManagementObjectSearcher(scope, query)

        For Each queryObj As Management.ManagementObject In searcher.Get
            ' Keys are DeviceID values such as "Z:", which match the first two characters taken
            ' from strPath below.
            dictNetworkPaths.Add(queryObj("DeviceID").ToString, queryObj("ProviderName").ToString)
        Next

        Dim driveLetter As String = strPath.Substring(0, 2)

        If dictNetworkPaths.Contains(driveLetter) Then
            Return strPath.Replace(driveLetter, dictNetworkPaths(driveLetter).ToString)

        Else
            Return strPath
        End If

    End Function


    ''' <summary>
    ''' sort columns using PP
    ''' </summary>
    Public Function SortByKeys(columnSet As ModelColumnSet, Optional xlWb As Excel.Workbook = Nothing, Optional lstSkip As Dictionary(Of String, String) = Nothing) As Boolean

        ' The result becomes True only when the whole run reaches the "Finished" message. It stays
        ' False if the Power Pivot window never appears, a sort dialog fails to open, or any other
        ' exception reaches the outer Catch.
        SortByKeys = False
        Dim PPhhwnd As IntPtr = Nothing
        Dim xlW As Microsoft.Office.Interop.Excel.Window = Nothing
        Dim strWkbName As String = String.Empty
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim pvtArray(,) As Object = Nothing
        Dim saveRqd As Boolean = False
        Dim DataTableName As String = "Data"
        Dim PointDoubleClick As Point
        Dim PointDoubleClick2 As Point
        Dim PointDoubleClick3 As Point
        Dim ppElement As AutomationElement = Nothing
        Dim ppElementPattern As WindowPattern = Nothing

        ' The current UI culture is captured here and put back in the Finally block, whichever way
        ' the method exits.
        Dim CurrUICulture As CultureInfo = Thread.CurrentThread.CurrentUICulture

        Try
            Dim I As Integer

            Thread.Sleep(1000)
            ' If no workbook is passed, it is obtained from General.GetSourceExcel by the column
            ' set's workbook name. The file name part of strWkbName later forms the Power Pivot
            ' window title.
            If IsNothing(xlWb) Then
                strWkbName = columnSet.Workbook
                xlWb = General.GetSourceExcel(strWkbName, False)
            Else
                strWkbName = xlWb.FullName
            End If

            Dim accExcel As Microsoft.Office.Core.IAccessible
            Dim hRibbon As IntPtr
            Dim RibbonAutoEl As AutomationElement

            ' The ribbon's IAccessible is converted to a window handle so UI Automation can search
            ' it. The COM object is released straight after the handle is taken.
            accExcel = xlWb.Application.CommandBars("Ribbon")
            WindowFromAccessibleObject(accExcel, hRibbon)
            RibbonAutoEl = AutomationElement.FromHandle(hRibbon)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(accExcel)

            xlW = xlWb.Application.ActiveWindow
            xlSheet = xlWb.Worksheets(xlWb.Model.Name)
            PPhhwnd = xlW.Hwnd
            ' A zero handle for Excel's active window skips all automation and goes to the "Power
            ' Pivot window not found" branch.
            If Not (IsNothing(PPhhwnd) OrElse PPhhwnd.Equals(IntPtr.Zero)) Then
                General.SetForegroundWindow(PPhhwnd)
                Dim ExcelAutoEl As AutomationElement
                Dim ExcelAutoElPattern As WindowPattern
                ExcelAutoEl = AutomationElement.FromHandle(PPhhwnd)
                ExcelAutoElPattern = ExcelAutoEl.GetCurrentPattern(WindowPattern.Pattern)
                Try
                    ' Maximizing is best effort, and a window that rejects the visual-state change
                    ' is left as it is.
                    ExcelAutoElPattern.SetWindowVisualState(WindowVisualState.Maximized)
                Catch

                End Try

                ' The Manage button is searched for only after the "Power Pivot" ribbon tab is
                ' selected. A missing tab gives Nothing, and the pattern call then throws into the
                ' outer Catch.
                Dim PPCond As New PropertyCondition(AutomationElement.NameProperty, "Power Pivot")

                Dim hPowerPivotTab As AutomationElement
                hPowerPivotTab = RibbonAutoEl.FindFirst(TreeScope.Descendants, PPCond)
                Dim TabPattern
                TabPattern = hPowerPivotTab.GetCurrentPattern(SelectionItemPattern.Pattern)
                TabPattern.Select()

                PPCond = New PropertyCondition(AutomationElement.NameProperty, PP_TXT(xlWb.Application, "Manage"))
                ' The localized name and control type are both matched, so only a button called
                ' Manage is invoked, not some other element with that name.
                Dim ButtonCond As New PropertyCondition(AutomationElement.LocalizedControlTypeProperty, PP_TXT(xlWb.Application, "Button"))
                Dim hManageButton As AutomationElement

                hManageButton = ExcelAutoEl.FindFirst(TreeScope.Descendants, New AndCondition(PPCond, ButtonCond))

                Dim tmpPattern
                tmpPattern = hManageButton.GetCurrentPattern(InvokePattern.Pattern)
                tmpPattern.Invoke()

                Thread.Sleep(3000)

                ' The window is found by exact title, for example the PP_TXT text + " -
                ' Sales.xlsx" for C:\x\Sales.xlsx. After the 3 s wait it is polled up to 10 more
                ' times at 1 s intervals.
                PPhhwnd = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Power Pivot for Excel") + " - " + IO.Path.GetFileName(strWkbName))
                For I = 1 To 10
                    If IsNothing(PPhhwnd) OrElse PPhhwnd.Equals(IntPtr.Zero) Then
                        Thread.Sleep(1000)
                        PPhhwnd = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Power Pivot for Excel") + " - " + IO.Path.GetFileName(strWkbName))
                    Else
                        Exit For
                    End If
                Next
                If Not (IsNothing(PPhhwnd) OrElse PPhhwnd.Equals(IntPtr.Zero)) Then

                    ppElement = AutomationElement.FromHandle(PPhhwnd)
                    ppElementPattern = ppElement.GetCurrentPattern(WindowPattern.Pattern)
                    General.SetForegroundWindow(PPhhwnd)

                    Try
                        ppElementPattern.SetWindowVisualState(WindowVisualState.Maximized)
                    Catch

                    End Try
                    ' Alt+H followed by "D2" is sent as key tips before any table is processed.
                    SendKeys.SendWait("%{H}")
                    SendKeys.SendWait("D2")
                    Thread.Sleep(100)
                    For Each tColumnSet In columnSet.ColumnsPerTable

                        DataTableName = tColumnSet.Table
                        Thread.Sleep(1000)

                        ' If the sheet tab strip is not in the automation tree, the same Alt+H,
                        ' "SM" key-tip sequence is sent once and the search retried. If it is
                        ' still missing, FindFirst on Nothing throws into the outer Catch.
                        Dim tabsCollection As AutomationElement = ppElement.FindFirst(TreeScope.Descendants, New PropertyCondition(AutomationElement.AutomationIdProperty, "sheetTabsPanel"))
                        If IsNothing(tabsCollection) Then
                            SendKeys.SendWait("%{H}")
                            SendKeys.SendWait("SM")
                            Thread.Sleep(1000)
                            tabsCollection = ppElement.FindFirst(TreeScope.Descendants, New PropertyCondition(AutomationElement.AutomationIdProperty, "sheetTabsPanel"))
                        End If

                        PPCond = New PropertyCondition(AutomationElement.NameProperty, DataTableName)


                        Dim TableTab As AutomationElement
                        TableTab = tabsCollection.FindFirst(TreeScope.Descendants, PPCond)

                        ' A table with no tab is reported and skipped without being added to
                        ' lstSkip, so it does not appear in the final list of bad columns.
                        If IsNothing(TableTab) Then
                            Msg.MsgLogBox.MsgBox("Can't find TAB for table " + DataTableName, MsgBoxStyle.Critical)
                        Else

                            tmpPattern = TableTab.GetCurrentPattern(InvokePattern.Pattern)
                            General.SetForegroundWindow(PPhhwnd)
                            Thread.Sleep(100)
                            tmpPattern.Invoke()
                            PPCond = New PropertyCondition(AutomationElement.NameProperty, "DataGridView")
                            ' The grid is looked up by the name "DataGridView", with the same
                            ' single key-tip retry when it is absent.
                            Dim gridView As AutomationElement = ppElement.FindFirst(TreeScope.Descendants, PPCond)
                            If IsNothing(gridView) Then
                                SendKeys.SendWait("%{H}")
                                SendKeys.SendWait("SM")
                                Thread.Sleep(100)
                                gridView = ppElement.FindFirst(TreeScope.Descendants, PPCond)
                            End If

                            ' Both click points sit at the grid's horizontal centre, 10 and 5
                            ' pixels above its top edge. For Left 100, Width 800, Top 300 this
                            ' gives (500, 290) and (500, 295). They are computed once per table
                            ' and reused for every column.
                            PointDoubleClick = New Point(gridView.Current.BoundingRectangle.Left + (gridView.Current.BoundingRectangle.Width / 2), gridView.Current.BoundingRectangle.Top - 10)

                            PointDoubleClick2 = New Point(gridView.Current.BoundingRectangle.Left + (gridView.Current.BoundingRectangle.Width / 2), gridView.Current.BoundingRectangle.Top - 5)

                            ' "Y3" here, or its Hebrew key-tip equivalent from ALT_TXT, is typed
                            ' after Alt+H to reach the sort command.
                            Dim keys As String = ALT_TXT("Y3")

                            ' for our convenience the keys are the same for PP columns and for Excel's
                            For Each col In tColumnSet.Columns
                                ' Pairs already in lstSkip are not processed. A dictionary passed
                                ' in by the caller therefore acts as an exclusion list and also
                                ' receives any pairs that fail here.
                                If Not IsNothing(lstSkip) AndAlso lstSkip.ContainsKey(col.Key) Then Continue For
                                Dim sortDialog As IntPtr

                                ' The Power Pivot window is brought forward before the clicks and
                                ' again before the keys, because SendKeys and the mouse clicks act
                                ' on whatever window has focus.
                                General.SetForegroundWindow(PPhhwnd)
                                If (General.IsIconic(PPhhwnd)) Then
                                    General.ShowWindow(PPhhwnd, 9)
                                Else
                                    General.ShowWindow(PPhhwnd, 5)
                                End If
                                Thread.Sleep(100)
                                Cursor.Position = PointDoubleClick
                                Thread.Sleep(100)
                                General.PerformMouseClick(0, 0, "LClick")
                                Thread.Sleep(100)
                                Cursor.Position = PointDoubleClick2
                                Thread.Sleep(100)
                                General.PerformMouseClick(0, 0, "LClick")
                                Thread.Sleep(1000)

                                General.SetForegroundWindow(PPhhwnd)
                                If (General.IsIconic(PPhhwnd)) Then
                                    General.ShowWindow(PPhhwnd, 9)
                                Else
                                    General.ShowWindow(PPhhwnd, 5)
                                End If

                                SendKeys.SendWait("%{H}")
                                SendKeys.SendWait(keys)
                                Thread.Sleep(1000)
                                SendKeys.SendWait("{ENTER}")
                                Thread.Sleep(3000)

                                ' After Enter and a 3 s wait, the "Sort by Column" dialog is
                                ' polled up to 10 times, 1 s apart. If it never appears, the
                                ' exception aborts every remaining column and table.
                                sortDialog = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Sort by Column"))
                                For I = 1 To 10
                                    If IsNothing(sortDialog) OrElse sortDialog.Equals(IntPtr.Zero) Then
                                        Thread.Sleep(1000)
                                        sortDialog = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Sort by Column"))
                                    Else
                                        Exit For
                                    End If
                                Next
                                If (IsNothing(sortDialog) OrElse sortDialog.Equals(IntPtr.Zero)) Then
                                    Throw New Exception("Can't open Sort dialog.")
                                End If

                                General.SetForegroundWindow(sortDialog)
                                Dim focusedControl As System.Windows.Automation.AutomationElement

                                ' After Shift+Tab, the class of the focused control shows which
                                ' field order the dialog has. Both branches type Key, Value, Key,
                                ' but the Tab and Shift+Tab moves are mirrored so each value
                                ' reaches the same field.
                                SendKeys.SendWait("+{TAB}")
                                'The trick is that NP puts False key first LP has True as first
                                focusedControl = AutomationElement.FocusedElement
                                If focusedControl.Current.ClassName = "Edit" Then
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait("{TAB}")
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait(col.Key)
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait("+{TAB}")
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait(col.Value)
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait("{TAB}")
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait(col.Key)
                                    Thread.Sleep(1000)

                                Else
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait("{TAB}")
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait(col.Key)
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait("{TAB}")
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait(col.Value)
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait("+{TAB}")
                                    Thread.Sleep(1000)
                                    SendKeys.SendWait(col.Key)
                                    Thread.Sleep(1000)
                                End If
                                ' Enter confirms the dialog. The method then waits up to about 13
                                ' s for it to close, and a dialog still open is treated as a
                                ' rejected pairing.
                                SendKeys.SendWait("{ENTER}")

                                Thread.Sleep(3000)

                                sortDialog = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Sort by Column"))
                                Dim retry As Integer = 0
                                For retry = 1 To 10
                                    If IsNothing(sortDialog) OrElse sortDialog.Equals(IntPtr.Zero) Then
                                        Exit For
                                    End If

                                    Thread.Sleep(1000)
                                    sortDialog = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Sort by Column"))

                                Next

                                ' On rejection, the pair is recorded and the Power Pivot window
                                ' and the dialog are closed through WindowPattern. Any error here
                                ' is only printed, so the loop goes on to the next column.
                                If Not (IsNothing(sortDialog) OrElse sortDialog.Equals(IntPtr.Zero)) Then
                                    Try
                                        Dim PPhhwnd2 As IntPtr
                                        Dim powerPivotElement As AutomationElement
                                        Dim powerPivotPattern As WindowPattern

                                        'closing window Power Pivot
                                        PPhhwnd2 = General.FindWindow(Nothing, PP_TXT(xlWb.Application, "Power Pivot for Excel") + " - " + IO.Path.GetFileName(strWkbName))
                                        If Not (IsNothing(PPhhwnd2) OrElse PPhhwnd2.Equals(IntPtr.Zero)) Then

                                            'storing column not sorted
                                            If IsNothing(lstSkip) Then
                                                lstSkip = New Dictionary(Of String, String)
                                            End If
                                            ' The pair is recorded only when the Power Pivot
                                            ' window is found by title.
                                            lstSkip.Add(col.Key, col.Value)
                                            powerPivotElement = AutomationElement.FromHandle(PPhhwnd2)
                                            powerPivotPattern = powerPivotElement.GetCurrentPattern(WindowPattern.Pattern)
                                            powerPivotPattern.Close()
                                        End If

                                        'closing window Sort By column
                                        Dim sortDialogElement As AutomationElement = AutomationElement.FromHandle(sortDialog)
                                        Dim sortDialogPattern As WindowPattern = sortDialogElement.GetCurrentPattern(WindowPattern.Pattern)
                                        sortDialogPattern.Close()
                                    Catch ex As Exception
                                        Debug.Print(ex.Message)
                                    End Try
                                End If

                            Next

                        End If

                    Next

                End If

                ' Every pivot cache gets EnableRefresh set to True after the tables are processed.
                ' A cache that refuses is printed and skipped.
                For Each tempPivot As Microsoft.Office.Interop.Excel.PivotCache In xlWb.PivotCaches
                    Try
                        tempPivot.EnableRefresh = True
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                Next

                ' The Power Pivot window is closed only if its WindowPattern was obtained earlier.
                If Not (IsNothing(ppElementPattern)) Then
                    ppElementPattern.Close()
                End If

                ' The report lists every lstSkip entry, including ones the caller passed in, one
                ' per line as "KeyCol <--> ValueCol".
                If Not IsNothing(lstSkip) AndAlso lstSkip.Count > 0 Then
                    Dim s As String = "These columns are not one-to-one with KEYs or have other errors: "
                    For Each item In lstSkip
                        s += ControlChars.NewLine & item.Key & " <--> " & item.Value
                    Next
                    Msg.MsgLogBox.MsgBox(s, MsgBoxStyle.Exclamation, "Wrong data found")
                End If

                ' Excel is brought forward again before the success message so the message box
                ' appears over it.
                General.SetForegroundWindow(xlW.Hwnd)
                Thread.Sleep(1000)
                Msg.MsgLogBox.MsgBox("Finished.", MsgBoxStyle.OkOnly, "Success")
                SortByKeys = True

            Else
                General.SetForegroundWindow(xlW.Hwnd)
                Msg.MsgLogBox.MsgBox("Power Pivot window not found", MsgBoxStyle.Critical, "Failed")

            End If

        Catch ex As Exception
            ' Excel gets focus back only if its window was already retrieved, since a failure
            ' before that leaves xlW as Nothing.
            If Not IsNothing(xlW) Then
                General.SetForegroundWindow(xlW.Hwnd)
            End If
            Msg.MsgLogBox.MsgBox(ex.Message, MsgBoxStyle.Critical, "Failed")

        Finally
            Thread.CurrentThread.CurrentUICulture = CurrUICulture
        End Try


    End Function

    ''' <summary>
    ''' The language is chosen by the first two letters of the current UI culture's English name,
    ''' lowercased, so "Hebrew" gives "he". Only "Y3" has a Hebrew mapping, and any other key or
    ''' culture returns the input unchanged. A name shorter than two characters throws inside the
    ''' Try, and the key is returned as is.
    ''' </summary>
    Function ALT_TXT(key As String) As String
        ALT_TXT = key

        Try
            Select Case CultureInfo.CurrentUICulture.EnglishName.ToLower().Substring(0, 2)
                Case "he" ' Hebrew
                    Select Case key
                        Case "Y3"
                            Return "א2"
                    End Select
            End Select
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' US English is preferred and UK English used only if US is missing. Other English cultures
    ''' are found by the "en-" filter but never activated, and with neither installed nothing is
    ''' sent.
    ''' </summary>
    Public Sub ChangeLanguageEn()
        Try
            Dim inlangs = InputLanguage.InstalledInputLanguages.Cast(Of InputLanguage)()
            Dim EnLangs = inlangs.Where(Function(l) l.Culture.Name.ToLower().StartsWith("en-")).ToList()
            Dim usLang As InputLanguage = EnLangs.Where(Function(lus) lus.Culture.Name.ToLower() = "en-us").FirstOrDefault()
            Dim gbLang As InputLanguage = EnLangs.Where(Function(lus) lus.Culture.Name.ToLower() = "en-gb").FirstOrDefault()
            If Not IsNothing(usLang) Then
                ' The request is posted, not sent, so it returns before any window has switched
                ' layout. Its result and the layout handle are not checked.
                PostMessage(New IntPtr(CInt(HWND_BROADCAST)), WM_INPUTLANGCHANGEREQUEST, IntPtr.Zero, LoadKeyboardLayout(en_US, KLF_ACTIVATE))
            ElseIf Not IsNothing(gbLang) Then
                PostMessage(New IntPtr(CInt(HWND_BROADCAST)), WM_INPUTLANGCHANGEREQUEST, IntPtr.Zero, LoadKeyboardLayout(en_GB, KLF_ACTIVATE))
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Alt+Shift is pressed repeatedly until the WPF input language name starts with "en-", with at
    ''' most 7 presses. DoEvents runs after each press so the current language can update before the
    ''' next check.
    ''' </summary>
    Public Sub ChangeLanguageEnSendKey()
        Dim cnt As Integer = 0
        Try
            While (Not System.Windows.Input.InputLanguageManager.Current.CurrentInputLanguage.Name.StartsWith("en-")) AndAlso cnt < 7
                cnt += 1
                SendKeys.Send("%+")
                DoEvents()
            End While
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ' This is the new "DoEvents" method which doesn't
    ' block the GUI like the one which ships with .NET
    Public Sub DoEvents()
        ' A Background-priority callback that ends the frame is queued, then a nested frame is
        ' pushed. PushFrame returns once the dispatcher has run all higher-priority pending work
        ' and reached that callback. Any exception is swallowed.
        Try
            Dim Frame As New System.Windows.Threading.DispatcherFrame()
            System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(
            System.Windows.Threading.DispatcherPriority.Background,
            New System.Windows.Threading.DispatcherOperationCallback(AddressOf ExitFrame), Frame)
            System.Windows.Threading.Dispatcher.PushFrame(Frame)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Setting Continue to False on the pushed frame makes Dispatcher.PushFrame return. Nothing is
    ''' returned because the callback delegate needs an Object result.
    ''' </summary>
    Public Function ExitFrame(
    ByVal f As Object) As Object

        CType(f, System.Windows.Threading.DispatcherFrame).Continue = False
        Return Nothing

    End Function

End Module
