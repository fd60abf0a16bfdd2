''' <summary>
''' Provides helpers that drive the shared Excel instance in ViewModel.XLApp, plus small text and
''' number-formatting utilities. Ini and Fini bracket a batch operation. Ini forces garbage
''' collection, switches to manual calculation and, unless one of DBG1–DBG4 is set, turns off user
''' input, events, alerts and redraw. Fini turns those back on unless Dont_fini is set. TXTA and
''' ToTrimmedString strip the right-to-left mark (8207), and TXTA translates only while the shared
''' lang field, refreshed by ResetMarginLanguage, is "he".
''' </summary>
Public Module ModGeneral
    Public Const VersionShortID As String = "0.0"
    ''' <summary>
    ''' Assigned only in Ini, and only when a workbook is open and Excel is maximized; nothing here
    ''' resets it.
    ''' </summary>
    Private wState As Long
    ''' <summary>
    ''' If any of DBG1–DBG4 is True, Ini leaves Excel interactive and redrawing; DBG1 alone also
    ''' keeps ScrUpd's redraw on.
    ''' </summary>
    Public DBG1 As Boolean = False
    Public DBG2 As Boolean = False
    Public DBG3 As Boolean = False
    Public DBG4 As Boolean = False
    Public DBG5 As Boolean = True
    Public DBG6 As Boolean = False
    ''' <summary>
    ''' When truthy, Fini returns without restoring anything. Ini sets it back to False at its end,
    ''' so a caller must set it after Ini to keep Excel locked through the next Fini.
    ''' </summary>
    Public Dont_fini As Object = False
    ''' <summary>
    ''' Stays "he" until ResetMarginLanguage reads Tik.ini; TXTA translates only while this equals
    ''' "he".
    ''' </summary>
    Private lang As Object = "he"


    ''' <summary>
    ''' Call after the TikUILanguage setting changes; setting 0 gives "he" and any other number
    ''' gives "en".
    ''' </summary>
    Public Sub ResetMarginLanguage()
        lang = ModPublics.GetMarginLanguage()
    End Sub


    ''' <summary>
    ''' Must run before a batch and be paired with Fini, which undoes the input, event and redraw
    ''' changes but not the manual calculation.
    ''' </summary>
    Sub Ini(vm As ViewModel, Optional Status_bar_txt As String = "")
        Try
            Dim xlApp As Microsoft.Office.Interop.Excel.Application
            xlApp = ViewModel.XLApp
            ' Two GC passes run first, so objects left from an earlier operation are finalized
            ' before Excel settings change.
            ReleaseMemory()

            ' Redraw is turned on briefly so the status text and the window-state change are drawn
            ' before redraw is switched off again below.
            xlApp.ScreenUpdating = True
            If Not String.IsNullOrEmpty(Status_bar_txt) Then vm.UpdateOperationStatus(Status_bar_txt, False, xlApp)
            If xlApp.Workbooks.Count > 0 Then
                If xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized Then wState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
            End If
            xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlNormal
            ' Manual calculation keeps every cell write from triggering a recalculation for the
            ' rest of the batch.
            Calc_man(vm)
            xlApp.ScreenUpdating = False


            ' In both branches DisplayAlerts stays False, so the debug path still suppresses
            ' prompts.
            If DBG1 = False AndAlso DBG2 = False AndAlso DBG3 = False AndAlso DBG4 = False Then
                xlApp.Interactive = False
                xlApp.EnableEvents = False
                xlApp.UserControl = False
                xlApp.DisplayAlerts = False
                xlApp.ScreenUpdating = False
            Else
                xlApp.Interactive = True
                xlApp.EnableEvents = True
                xlApp.UserControl = True
                xlApp.DisplayAlerts = False
                xlApp.ScreenUpdating = True
            End If
            Dont_fini = False
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Restores what Ini changed, but not the calculation mode; call Calc_auto separately to resume
    ''' recalculation.
    ''' </summary>
    Sub Fini(vm As ViewModel, Optional UserControl As Boolean = False)
        Try
            If Dont_fini Then Exit Sub
            Dim xlApp As Microsoft.Office.Interop.Excel.Application
            xlApp = ViewModel.XLApp
            If xlApp Is Nothing Then Exit Sub
            ' Setting StatusBar to False hands the status bar back to Excel, which clears any text
            ' from UpdateOperationStatus.
            xlApp.StatusBar = False
            xlApp.CutCopyMode = False
            xlApp.ScreenUpdating = True
            xlApp.DisplayAlerts = True
            xlApp.UserControl = True
            xlApp.EnableEvents = True
            xlApp.Interactive = True
            ReleaseMemory()

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Semiautomatic recalculates everything except data tables; multithreaded calculation is kept
    ''' off, as in Calc_man.
    ''' </summary>
    Sub Calc_auto(vm As ViewModel)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        xlApp = ViewModel.XLApp
        With xlApp
            .MultiThreadedCalculation.Enabled = False
            .Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationSemiautomatic
        End With
    End Sub

    ''' <summary>
    ''' For Excel versions below 15, redraw is switched on so that WindowTopZ's window change is
    ''' drawn; afterwards redraw stays on only when DBG1 is set.
    ''' </summary>
    Sub ScrUpd(vm As ViewModel)
        'Refresh Window if needed
        ' True means Screen updating is turned ON
        Try
            Dim xlApp As Microsoft.Office.Interop.Excel.Application
            xlApp = ViewModel.XLApp

            If xlApp.ScreenUpdating = False Then
                ' Val reads the leading number, so "14.0" gives 14 and turns redraw on, while
                ' "16.0" gives 16 and leaves it off.
                If Val(xlApp.Version) < 15 Then xlApp.ScreenUpdating = True
            End If

            WindowTopZ(vm, Nothing)

            If DBG1 = True Then
                xlApp.ScreenUpdating = True
            Else
                xlApp.ScreenUpdating = False
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Needs an active workbook, because nothing catches the call. The prior status bar value is
    ''' restored as a string once the save ends.
    ''' </summary>
    Public Sub SaveMe(vm As ViewModel)
        Dim lsave As Object
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        xlApp = ViewModel.XLApp
        lsave = xlApp.StatusBar
        If Not xlApp.ActiveWorkbook.Saved Then
            vm.UpdateOperationStatus("Saving " & xlApp.ActiveWorkbook.Name & "...", False, xlApp)
            xlApp.ActiveWorkbook.Save()
        End If
        vm.UpdateOperationStatus(CStr(lsave), False, xlApp)
    End Sub
    Sub Calc_man(vm As ViewModel)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        xlApp = ViewModel.XLApp
        With xlApp
            .Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationManual
            .MultiThreadedCalculation.Enabled = False

        End With
    End Sub
    ''' <summary>
    ''' Uppercases str and left-pads it to the length of SForm, with zeros if numeric and spaces
    ''' otherwise: ("123","000000") gives "000123" and ("ab","0000") gives "  AB"; empty or longer
    ''' input comes back only uppercased.
    ''' </summary>
    Function Format000(str As String, SForm As String) As Object
        ' Converts 123     to 000123
        Dim uStr As Object
        Dim len_1 As Integer
        Dim len_2 As Integer
        uStr = UCase(str)
        len_1 = Len(uStr)
        len_2 = Len(SForm)
        If len_1 = 0 Then
        ElseIf len_1 < len_2 Then
            If IsNumeric(str) Then
                uStr = StrDup(len_2 - len_1, "0") & uStr
            ElseIf len_1 < Len(SForm) Then
                uStr = StrDup(len_2 - len_1, " ") & uStr
            End If
        End If
        Return uStr

    End Function

    ''' <summary>
    ''' Writes only v1 to debug output; the log name and flag play no part.
    ''' </summary>
    Sub PrintToLog(v1 As Object, pLANLOG As String, v2 As Boolean)
        Debug.Print(v1.ToString)
    End Sub

    ''' <summary>
    ''' Output is errS and v1 joined by " - "; v2 is not included.
    ''' </summary>
    Sub ErrMsg(errS As String, v1 As String, v2 As String)
        Debug.Print(errS & " - " & v1.ToString)
    End Sub

    Sub NewLog(frmlogRTF As Object, number As Integer)
        Debug.Print(frmlogRTF.ToString)
    End Sub

    ''' <summary>
    ''' Trims the input, then keeps only characters that are not control codes below 32, not in
    ''' 127–255 and not the right-to-left mark; Hebrew and other code points of 256 and up are kept.
    ''' For example " Ab\tc " gives "Abc".
    ''' </summary>
    Public Function TrimALL(TextIN As String) As String
        Dim retVal As String = Nothing
        Try
            If Not String.IsNullOrEmpty(TextIN) Then
                retVal = ""
                For Each c As Char In Trim(TextIN)
                    ' never include the right-to-left mark (8207)
                    If AscW(c) = 8207 Then
                        ' skip
                    ElseIf c = vbCrLf _
                            OrElse c = vbTab _
                            OrElse AscW(c) < 32 _
                            OrElse (AscW(c) > 126 AndAlso AscW(c) < 256) Then
                        'skip
                    Else
                        retVal = retVal & c
                    End If
                Next c
            End If
            ' Null, empty or fully stripped input yields Nothing rather than "", so callers must
            ' test for Nothing.
            If String.IsNullOrEmpty(retVal.Trim) Then retVal = Nothing
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return retVal
    End Function

    Structure MonetaryAndQuantity
        Dim Money As Double
        Dim Quantity As Double
    End Structure

    Enum ValueType
        Money
        Quantity
    End Enum

    ''' <summary>
    ''' Months 1–12 match calendar month numbers, but the quarter and year members are not
    ''' contiguous, so don't iterate this enum as a range.
    ''' </summary>
    Enum PeriodNamesForSummary
        Jan = 1
        Feb = 2
        Mar = 3
        Apr = 4
        May = 5
        Jun = 6
        Jul = 7
        Aug = 8
        Sep = 9
        Oct = 10
        Nov = 11
        Dec = 12
        Qtr1 = 13
        Qtr2 = 46
        Qtr3 = 79
        Qtr4 = 1012
        Year = 112
    End Enum

    ''' <summary>
    ''' Returns s unchanged unless lang is "he" and the lookup succeeds. The translation has every
    ''' right-to-left mark removed, and one fixed translated word is swapped for another whenever
    ''' the source text was not that word itself.
    ''' </summary>
    Function TXTA(s As String) As String
        Dim ret As String = s
        Try
            If lang = "he" Then
                ret = IXRERIA.LANG.Language.ModLang.TXT(ret, CStr(lang)).Replace(CStr(ChrW(8207)), "")
                If ret = "חברה" AndAlso s <> "חברה" Then ret = "פירמה"
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Removes right-to-left marks anywhere in the text, then trims the ends: " 12" plus a mark
    ''' gives "12"; a Nothing argument yields "".
    ''' </summary>
    Function ToTrimmedString(s As Object) As String
        Dim ret As String = ""
        Try
            ret = s.ToString.Replace(CStr(ChrW(8207)), "").Trim
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' The second collect reclaims objects whose finalizers ran during the first wait.
    ''' </summary>
    Sub ReleaseMemory()
        Try

            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

End Module
