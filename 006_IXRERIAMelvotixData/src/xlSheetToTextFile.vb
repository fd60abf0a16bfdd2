' Exports worksheets of an Excel workbook to tab-separated UTF-16 text files by driving a hidden
' Excel instance through COM. GetSheetNames opens the book, lists its visible sheets and calls
' ReadxlBookProperties, which sets IndexesFound when the book has the Accounts, Activities,
' Summary Groupings and Super Summary Groupings sheets plus a sheet whose name starts with OBS.
' xlSheetToFile then uses that flag to choose between SaveIDXtoText, which reads named ranges with
' fixed column sets, and SaveSelectedSheetsToText, which dumps each visible sheet's whole used
' block. Both routes end in ArrToText, which writes one text line per row of an Excel array. Each
' Excel-driving method switches the thread culture to Registration.LocaleXlApp, restores it in
' Finally, and closes the workbooks, quits Excel and releases COM references before forcing
' garbage collection.
Imports IXRERIA.Logs.Msg

Public Class xlSheetToTextFile
#Region "Declarations"
    ''' <summary>
    ''' Raised with progress text before and after each Excel step and file export, ending with
    ''' "Ready" in GetSheetNames.
    ''' </summary>
    Public Event Statusbar(ByVal Status As String)
    ''' <summary>
    ''' Raised by ArrToText with a value from 1 to 100, and only when the rounded-up percentage
    ''' changes.
    ''' </summary>
    Public Event ProgressBarPercent(ByVal Percent As Byte)
    ''' <summary>
    ''' Holds what ReadxlBookProperties learns about the last workbook read: whether it is an index
    ''' book, and the values taken from its custom document properties.
    ''' </summary>
    Public Structure xlBookProps
        Private m_LegalIndesFile As Boolean
        Private m_C4ExportedIndesFile As Boolean
        Private m_ActsIncluded As Boolean
        Private m_OBSincluded As Boolean
        Private m_AccsIncluded As Boolean
        Private m_SSGIncluded As Boolean
        Private m_ActX As Short
        Private m_AccX As Short
        Private m_FilePath As String
        Private m_DataBase As String
        Private m_OBSname As String
        Public Property LegalIndesFile() As Boolean
            Get
                Return m_LegalIndesFile
            End Get
            Set(ByVal value As Boolean)
                m_LegalIndesFile = value
            End Set
        End Property
        Public Property C4ExportedIndesFile() As Boolean
            Get
                Return m_C4ExportedIndesFile
            End Get
            Set(ByVal value As Boolean)
                m_C4ExportedIndesFile = value
            End Set
        End Property
        Public Property ActsIncluded() As Boolean
            Get
                Return m_ActsIncluded
            End Get
            Set(ByVal value As Boolean)
                m_ActsIncluded = value
            End Set
        End Property
        Public Property OBSincluded() As Boolean
            Get
                Return m_OBSincluded
            End Get
            Set(ByVal value As Boolean)
                m_OBSincluded = value
            End Set
        End Property
        Public Property AccsIncluded() As Boolean
            Get
                Return m_AccsIncluded
            End Get
            Set(ByVal value As Boolean)
                m_AccsIncluded = value
            End Set
        End Property
        Public Property SSGIncluded() As Boolean
            Get
                Return m_SSGIncluded
            End Get
            Set(ByVal value As Boolean)
                m_SSGIncluded = value
            End Set
        End Property
        Public Property ActX() As Short
            Get
                Return m_ActX
            End Get
            Set(ByVal value As Short)
                m_ActX = value
            End Set
        End Property
        Public Property AccX() As Short
            Get
                Return m_AccX
            End Get
            Set(ByVal value As Short)
                m_AccX = value
            End Set
        End Property
        Public Property FilePath() As String
            Get
                Return m_FilePath
            End Get
            Set(ByVal value As String)
                m_FilePath = value
            End Set
        End Property
        Public Property DataBase() As String
            Get
                Return m_DataBase
            End Get
            Set(ByVal value As String)
                m_DataBase = value
            End Set
        End Property
        Public Property OBSname() As String
            Get
                Return m_OBSname
            End Get
            Set(ByVal value As String)
                m_OBSname = value
            End Set
        End Property
    End Structure
    ''' <summary>
    ''' The structure is a value-type field, so the methods write to it through
    ''' Me.m_xlBookProperties directly. A field that a later workbook does not set keeps the value
    ''' from an earlier call.
    ''' </summary>
    Private m_xlBookProperties As New xlBookProps
    Private m_IndexesFound As Boolean
#End Region
#Region "Properties"
    ''' <summary>
    ''' Returns a copy of the structure, so setting properties on the returned value does not change
    ''' the stored one.
    ''' </summary>
    Friend ReadOnly Property xlBookProperties() As xlBookProps
        Get
            Return Me.m_xlBookProperties
        End Get
    End Property
    ''' <summary>
    ''' Written by ReadxlBookProperties and read by xlSheetToFile to pick the export route. It is
    ''' public and settable, so a caller can override the detected value.
    ''' </summary>
    Public Property IndexesFound() As Boolean
        Get
            Return Me.m_IndexesFound
        End Get
        Set(ByVal Value As Boolean)
            Me.m_IndexesFound = Value
        End Set
    End Property
#End Region
#Region "GetSheetNames"
    ''' <summary>
    ''' Opens the workbook read-only in practice (nothing is saved) and returns the names of its
    ''' visible sheets in workbook order. It also records FilePath and refreshes IndexesFound, so it
    ''' must run before xlSheetToFile for the flag to match this file. It returns Nothing when no
    ''' sheet is visible or when opening fails before any name is collected.
    ''' </summary>
    Friend Function GetSheetNames(ByVal FileName As String) As Array
        Me.m_xlBookProperties.FilePath = FileName
        Dim thread As Threading.Thread = Threading.Thread.CurrentThread
        Dim cinfo As System.Globalization.CultureInfo = thread.CurrentCulture
        Dim sheetNames() As String = Nothing
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            RaiseEvent Statusbar("Finding Excel...")
            ' Excel runs under the culture from Registration.LocaleXlApp. The Finally block below
            ' puts the caller's culture back on every path.
            thread.CurrentCulture = New Globalization.CultureInfo(Registration.LocaleXlApp)
            Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Dim xlWS As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            xlApp = New Microsoft.Office.Interop.Excel.Application
            With xlApp
                ' A hidden, non-interactive instance, so no window or dialog waits for the user
                ' during the export.
                .Interactive = False
                .Visible = False
                .UserControl = False
                Try
                    ' A failure here is reported as a clash between the regional settings and the
                    ' Office language, then rethrown to the outer Catch, which logs it and quits
                    ' Excel.
                    .DisplayAlerts = False
                Catch ex As Exception
                    MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("Probably conflict found between Regional settings and installed Office Language") & vbCrLf _
                                  & "For details see > http://support.microsoft.com/default.aspx?scid=kb;en-us;320369" & vbCrLf _
                                   )
                    Throw ex
                End Try
                RaiseEvent Statusbar("Finding " & FileName & "...")
                xlWB = .Workbooks.Open(FileName)
                ' The sheet classification runs before the names are listed, so IndexesFound is
                ' set even if the caller ignores the returned names.
                ReadxlBookProperties(xlWB)
                RaiseEvent Statusbar("Finding Sheets...")
                Dim idx As Integer
                For Each xlWS In xlWB.Worksheets
                    Try
                        If xlWS.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                            With xlWS
                                Dim nm As String = xlWS.Name
                                ' The array grows by one slot per visible sheet. For example, with
                                ' three visible sheets and one hidden sheet, it ends with indexes
                                ' 0 to 2.
                                ReDim Preserve sheetNames(idx)
                                sheetNames.SetValue(nm, idx)
                                idx += 1
                            End With
                        End If
                    Catch ex As Exception
                        MsgLogBox.MsgBox(ex, False)
                    End Try
                Next
            End With
            Try
                If xlWS IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWS)
                xlWS = Nothing
                If Not IsNothing(xlApp) Then
                    If xlWB IsNot Nothing Then
                        ' Every workbook open in this instance is closed without saving, not only
                        ' the one opened above.
                        For Each xlWB In xlApp.Workbooks
                            xlWB.Close(False)
                        Next
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWB)
                    End If
                    xlWB = Nothing
                    xlApp.Quit()
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                    xlApp = Nothing
                    ' Forcing collection and waiting for finalizers drops the remaining runtime
                    ' wrappers, so the Excel process can exit after Quit.
                    System.GC.Collect()
                    System.GC.WaitForPendingFinalizers()
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            If xlApp IsNot Nothing Then
                Try
                    xlApp.Quit()
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                Catch exQuit As Exception
                    MsgLogBox.LogWrite(exQuit)
                End Try
                xlApp = Nothing
            End If
        Finally
            thread.CurrentCulture = cinfo
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            RaiseEvent Statusbar("Ready")
        End Try
        Return sheetNames
    End Function
#End Region
#Region "xlSheetToFiles"
    ''' <summary>
    ''' Routes on IndexesFound as left by the last ReadxlBookProperties call. Index books go to
    ''' SaveIDXtoText and other books to SaveSelectedSheetsToText.
    ''' </summary>
    Friend Sub xlSheetToFile(ByVal FilePath As String, ByVal SheetNames As Array)
        If Me.IndexesFound Then
            SaveIDXtoText(FilePath, SheetNames)
        Else
            SaveSelectedSheetsToText(FilePath, SheetNames)
        End If
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
    End Sub
    ''' <summary>
    ''' Exports each requested sheet that is visible to "&lt;folder&gt;\&lt;book
    ''' name&gt;.&lt;sheet&gt;.txt" through SaveXLWStoText, using a late-bound Excel instance.
    ''' </summary>
    Private Sub SaveSelectedSheetsToText(ByVal FilePath As String, ByVal SheetNames As Array)
        Dim thread As Threading.Thread = Threading.Thread.CurrentThread
        Dim cinfo As System.Globalization.CultureInfo = thread.CurrentCulture
        thread.CurrentCulture = New Globalization.CultureInfo(Registration.LocaleXlApp)
        RaiseEvent Statusbar("Finding Excel...")
        Dim xlApp = Nothing
        Dim xlWB = Nothing
        Dim xlWS = Nothing
        xlApp = CreateObject("Excel.Application")
        Try
            With xlApp
                .Visible = False
                .UserControl = False
                .DisplayAlerts = False
                RaiseEvent Statusbar("Finding " & FilePath & "...")
                ' The second argument of Workbooks.Open is UpdateLinks, so external links are not
                ' refreshed on open.
                xlWB = .Workbooks.Open(FilePath, False)
                ' Val turns a version string such as "16.0" into 16, so this branch runs only for
                ' Excel versions above 14.
                If Val(.Version) > 14 Then
                    .ActiveCell.Show()
                    .ActiveWindow.Activate()
                End If
                ' Classifies the book again, so IndexesFound reflects this file once the export
                ' finishes.
                ReadxlBookProperties(xlWB)
                Dim CurrentFolder As String = IO.Path.GetDirectoryName(FilePath) & "\" & IO.Path.GetFileNameWithoutExtension(FilePath)
                For Each SheetName In SheetNames
                    Try
                        ' A name the workbook lacks raises a wrapped exception. The outer Catch
                        ' then shows it and closes Excel, so no sheet after it is exported.
                        xlWS = xlWB.Sheets(SheetName.ToString)
                    Catch ex As Exception
                        Throw New Exception(LANG.Language.ModLang.TXT("Error while opening sheet: ") & SheetName.ToString & vbCrLf & LANG.Language.ModLang.TXT(" in ") & FilePath, ex)
                    End Try
                    Try
                        ' Hidden sheets are skipped without notice, and export errors here are
                        ' dropped because SaveXLWStoText reports its own.
                        If xlWS.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                            SaveXLWStoText(xlWB, xlWS)
                        End If
                    Catch
                    End Try
                Next
            End With
            Try
                If Not IsNothing(xlApp) Then
                    For Each xlWB In xlApp.Workbooks
                        xlWB.Close(False)
                    Next
                    If xlWS IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWS)
                    xlWS = Nothing
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWB)
                    xlWB = Nothing
                    xlApp.Quit()
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                    xlApp = Nothing
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                If Not IsNothing(xlApp) Then
                    For Each xlWB In xlApp.Workbooks
                        xlWB.Close(False)
                    Next
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWS)
                    xlWS = Nothing
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWB)
                    xlWB = Nothing
                    xlApp.Quit()
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                    xlApp = Nothing
                End If
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            If Not IsNothing(xlApp) Then
                If xlWS IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWS)
                xlWS = Nothing
                For Each xlWB In xlApp.Workbooks
                    xlWB.Close(False)
                Next
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWB)
                xlWB = Nothing
                xlApp.Quit()
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                xlApp = Nothing
            End If
        Finally
            thread.CurrentCulture = cinfo
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End Try
    End Sub
    ''' <summary>
    ''' Classifies the workbook by the names of its visible sheets. If all five required kinds are
    ''' present, it marks the book as an index book and copies the recognized custom document
    ''' properties into m_xlBookProperties.
    ''' </summary>
    Private Sub ReadxlBookProperties(ByRef xlWb As Object)
        ' The flag is cleared first, so a failure part-way through leaves the book treated as a
        ' plain workbook.
        Me.IndexesFound = False
        Dim LegalIndexesFile As Boolean
        Dim Acts As Boolean = False
        Dim Accs As Boolean = False
        Dim OBSexists As Boolean = False
        Dim SummG As Boolean = False
        Dim SuperSummG As Boolean = False
        Dim nSheets As Integer
        RaiseEvent Statusbar("Finding Sheets...")
        Dim xlWS = Nothing
        For Each xlWS In xlWb.Worksheets
            Try
                ' Hidden and very hidden sheets are skipped.
                If xlWS.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                    Dim nm As String = xlWS.Name
                    nSheets += 1
                    Select Case nm
                        Case "Accounts"
                            Accs = True
                        Case "Activities"
                            Acts = True
                        Case "Summary Groupings"
                            SummG = True
                        Case "Super Summary Groupings"
                            SuperSummG = True
                        Case Else
                            Try
                                ' The prefix test ignores case, so "obs list" also counts. Names
                                ' shorter than three characters make Substring throw, and the
                                ' empty Catch simply ignores that sheet.
                                If StrComp(nm.Substring(0, 3), "OBS", CompareMethod.Text) = 0 Then OBSexists = True
                            Catch ex As Exception
                            End Try
                    End Select
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
            End Try
        Next
        If Not xlWS Is Nothing Then
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWS)
            xlWS = Nothing
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End If
        ' Pauses the calling thread for one second after the sheet wrappers are released.
        System.Threading.Thread.Sleep(1000)
        ' All five must hold. A book with Accounts, Activities, Summary Groupings, Super Summary
        ' Groupings and "OBS Units" qualifies. Dropping any one of them gives False.
        LegalIndexesFile = (SummG AndAlso SuperSummG AndAlso Accs AndAlso Acts AndAlso OBSexists)
        If LegalIndexesFile = True Then
            Me.IndexesFound = True
            Me.m_xlBookProperties.LegalIndesFile = True
            ' C4ExportedIndesFile starts False and becomes True as soon as any one of the listed
            ' custom properties is found.
            Me.m_xlBookProperties.C4ExportedIndesFile = False
            ' Each value is converted by late binding to the field's type. A value that cannot
            ' convert, such as text for ActX, is reported, and the loop goes on to the next
            ' property.
            For Each Prop In xlWb.CustomDocumentProperties
                Try
                    Select Case Prop.Name
                        Case "DataBase"
                            Me.m_xlBookProperties.DataBase = Prop.Value
                            Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "OBSincluded" : Me.m_xlBookProperties.OBSincluded = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "OBSname" : Me.m_xlBookProperties.OBSname = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "ActsIncluded" : Me.m_xlBookProperties.ActsIncluded = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "ActX" : Me.m_xlBookProperties.ActX = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "SSGIncluded" : Me.m_xlBookProperties.SSGIncluded = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "AccsIncluded" : Me.m_xlBookProperties.AccsIncluded = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                        Case "AccX" : Me.m_xlBookProperties.AccX = Prop.Value : Me.m_xlBookProperties.C4ExportedIndesFile = True
                    End Select
                Catch ex As Exception
                    MsgLogBox.MsgBox(ex, False)
                End Try
            Next
        Else
            Me.m_xlBookProperties.LegalIndesFile = False
            Me.IndexesFound = False
        End If
    End Sub
    ''' <summary>
    ''' Writes the sheet's block from A1 to its last used cell to "&lt;folder&gt;\&lt;book
    ''' name&gt;.&lt;sheet&gt;.txt", next to the workbook. For example, sheet Costs in
    ''' Data\Book.xlsx gives Data\Book.Costs.txt.
    ''' </summary>
    Private Sub SaveXLWStoText(ByVal xlWB As Object, ByVal xlWS As Object)
        Try
            xlWB.Activate()
            Dim A As Object
            Dim Out As String
            ' With manual calculation nothing is recalculated, and the values are exported as
            ' Excel last stored them.
            If CType(xlWB, Microsoft.Office.Interop.Excel.Workbook).Application.Calculation <> Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationManual Then
                Dim Changed As Boolean = False
                If xlWB.Application.CalculationState <> Microsoft.Office.Interop.Excel.XlCalculationState.xlDone Then
                    RaiseEvent Statusbar(LANG.Language.ModLang.TXT("Waiting for Excel formula Calculations to finish..."))
                    Changed = True
                    xlWB.Application.Calculate()
                End If
                ' When calculation is automatic, values are read only after Excel reports
                ' xlDone, so Value2 holds recalculated results.
                Do While xlWB.Application.CalculationState <> Microsoft.Office.Interop.Excel.XlCalculationState.xlDone
                    ' Spins without sleeping until Excel reports xlDone.
                    Changed = True
                Loop
                If Changed = True Then RaiseEvent Statusbar(LANG.Language.ModLang.TXT("Excel formula Calculations finished..."))
            End If
            Out = System.IO.Path.GetDirectoryName(xlWB.FullName) & "\" & System.IO.Path.GetFileNameWithoutExtension(xlWB.FullName)
            ' The block runs to the last cell, so it always starts at A1 and keeps
            ' leading blank rows and columns. If A1 is also the last cell, Value2 is a single
            ' value, not an array, and ArrToText writes no file.
            Dim rng As Object = xlWS.Range(xlWS.Range("a1"), xlWS.Cells.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell))
            A = rng.Value2
            RaiseEvent Statusbar(LANG.Language.ModLang.TXT("Converting sheet data..."))
            ' Uses the overload that exports every column of the array.
            Me.ArrToText(Out & "." & xlWS.Name & ".txt", A)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Exports an index book. FixNames runs on the workbook first. Then each known sheet is read
    ''' through a named range with a fixed column selection, OBS-prefixed sheets through a block
    ''' starting at B6, and any other sheet through SaveXLWStoText. Each sheet has its own Try, so
    ''' one failing sheet does not stop the others.
    ''' </summary>
    Friend Sub SaveIDXtoText(ByVal FilePath As String, ByVal SheetNames As Array)
        Dim thread As Threading.Thread = Threading.Thread.CurrentThread
        Dim cinfo As System.Globalization.CultureInfo = thread.CurrentCulture
        Try
            Dim xlApp As Object
            Dim xlWB As Object
            Dim xlWS As Object
            Dim CurrentFolder As String
            RaiseEvent Statusbar(LANG.Language.ModLang.TXT("Open Excel..."))
            thread.CurrentCulture = New Globalization.CultureInfo(Registration.LocaleXlApp)
            xlApp = Nothing
            xlWB = Nothing
            xlWS = Nothing
            xlApp = CreateObject("Excel.Application")
            CurrentFolder = ""
            Try
                CurrentFolder = IO.Path.GetDirectoryName(FilePath) & "\" & IO.Path.GetFileNameWithoutExtension(FilePath)
                RaiseEvent Statusbar("Finding " & FilePath & "...")
                ' When OpenxlBook.OpenBook returns a workbook, that workbook's own Application
                ' replaces the instance created above.
                xlWB = OpenxlBook.OpenBook(FilePath)
                If xlWB IsNot Nothing Then xlApp = xlWB.Application
                With xlApp
                    .Visible = False
                    .UserControl = False
                    .DisplayAlerts = False
                    If Not IsNothing(xlWB) = False Then xlWB = CType(xlApp.Workbooks.Open(FilePath), Microsoft.Office.Interop.Excel.Workbook)
                    If Val(xlApp.Version) > 14 Then RaiseEvent Statusbar("Opened " & xlWB.FullName)
                End With
                RaiseEvent Statusbar("FixNames " & xlWB.FullName & "...")
                ' Failures while opening or fixing are only logged, and the export below still
                ' runs.
                Me.FixNames(xlWB)
                RaiseEvent Statusbar("FixNames " & FilePath & " completed...")
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
            End Try
            RaiseEvent Statusbar("Open " & FilePath & "...")
            ' The book is fetched again after FixNames, and the workbook from the first step is no
            ' longer used.
            xlWB = OpenxlBook.OpenBook(FilePath)
            If xlWB IsNot Nothing Then xlApp = xlWB.Application
            Dim SheetName As String
            For Each SheetName1 In SheetNames
                SheetName = SheetName1.ToString
                RaiseEvent Statusbar("Open " & FilePath & "...")
                ' Falls back to opening the file through the current Excel instance when OpenBook
                ' returned nothing.
                If IsNothing(xlWB) Then
                    RaiseEvent Statusbar("Create " & FilePath & "...")
                    xlWB = CType(xlApp.Workbooks.Open(FilePath), Microsoft.Office.Interop.Excel.Workbook)
                End If
                If Val(xlApp.Version) > 14 Then RaiseEvent Statusbar("Export to " & xlWB.FullName)
                RaiseEvent Statusbar("Export " & xlWB.FullName & " sheet " & SheetName)
                Select Case SheetName
                    Case "Accounts"
                        Try
                            xlWS = xlWB.Sheets(SheetName)
                            ' Column 8 of the ACCS1 range is left out of the file.
                            Dim Col() As Short = {1, 2, 3, 4, 5, 6, 7, 9}
                            Dim A = xlWS.Range("ACCS1").Value2
                            ArrToText(CurrentFolder & "." & SheetName & ".txt", A, Col)
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case "Activities"
                        Try
                            xlWS = xlWB.Sheets(SheetName)
                            Dim Col() As Short = {1, 2, 3, 4}
                            Dim A = xlWS.Range("ACTS1").Value2
                            ArrToText(CurrentFolder & "." & SheetName & ".txt", A, Col)
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case "Summary Groupings"
                        Try
                            xlWS = xlWB.Sheets(SheetName)
                            Dim Col() As Short = {1, 2, 3}
                            Dim A = xlWS.Range("SaifimNumNamQid").Value2
                            ArrToText(CurrentFolder & "." & SheetName & ".txt", A, Col)
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case "Super Summary Groupings"
                        Try
                            xlWS = xlWB.Sheets(SheetName)
                            Dim Col() As Short = {1, 2, 3, 4, 5}
                            ' This range is read with Value rather than Value2, so date and
                            ' currency cells arrive as Date and Decimal values and are written in
                            ' their culture-formatted text.
                            Dim A = xlWS.Range("SSRNG1").Value
                            ' Two files come from this sheet, with "1" and "2" added after the
                            ' sheet name, for example "Book.Super Summary Groupings1.txt".
                            ArrToText(CurrentFolder & "." & SheetName & "1.txt", A, Col)
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        End Try
                        Try
                            Dim Col() As Short = {1, 2, 3}
                            Dim A = xlWS.Range("SSRNG2").Value2
                            ArrToText(CurrentFolder & "." & SheetName & "2.txt", A, Col)
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        End Try
                    Case Else
                        Try
                            ' A name shorter than three characters makes Substring throw, and the
                            ' outer Catch reports it.
                            If StrComp(SheetName.Substring(0, 3), "OBS", CompareMethod.Text) = 0 Then
                                Try
                                    xlWS = xlWB.Sheets(SheetName)
                                    Dim Col() As Short = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                                    ' The block runs from B6 across eleven columns, with its
                                    ' height taken from B6's current region. With a 20-row region
                                    ' it is B6:L24, and Col writes its first ten columns, B to K.
                                    Dim rng As Object = xlWS.Range(xlWS.Range("B6"), xlWS.Range("B5").Offset(xlWS.Range("B6").CurrentRegion.Rows.Count - 1, 10))
                                    Dim A = rng.Value2
                                    ArrToText(CurrentFolder & "." & SheetName & ".txt", A, Col)
                                Catch ex As Exception
                                    MsgLogBox.MsgBox(ex, False)
                                End Try
                            Else
                                Try
                                    xlWS = xlWB.Sheets(SheetName)
                                    ' Other sheets are exported whole here, with no visibility
                                    ' check.
                                    SaveXLWStoText(xlWB, xlWS)
                                Catch ex As Exception
                                    MsgLogBox.MsgBox(ex, False)
                                End Try
                            End If
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        End Try
                End Select
            Next
            Try
                If Not IsNothing(xlApp) Then
                    For Each xlWB In xlApp.Workbooks
                        xlWB.Close(False)
                    Next
                    If xlWS IsNot Nothing Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWS)
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWB)
                    xlWS = Nothing
                    xlWB = Nothing
                    xlApp.Quit()
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                    xlApp = Nothing
                    System.GC.Collect()
                    System.GC.WaitForPendingFinalizers()
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            thread.CurrentCulture = cinfo
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End Try
    End Sub
#End Region
#Region "Fix Excel file"
    ''' <summary>
    ''' Passes the workbook to xlTIKaddin12.MivibexIndexes.FixNames. Errors from creating the object
    ''' or from the call are reported and not rethrown, so the export continues.
    ''' </summary>
    Private Sub FixNames(ByVal xlWB As Microsoft.Office.Interop.Excel.Workbook)
        Try
            Dim MivibexIdx As xlTIKaddin12.MivibexIndexes = Nothing
            Try
                MivibexIdx = New xlTIKaddin12.MivibexIndexes
                MivibexIdx.FixNames(xlWB)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                MivibexIdx = Nothing
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Export Array to Text File"
    ''' <summary>
    ''' Exports every column of the array by building a 1-based column list and handing it to the
    ''' other overload.
    ''' </summary>
    Private Sub ArrToText(ByVal FileName As String, ByVal xlArr As Object)
        ' A single-cell range gives a scalar rather than an array, so no file is created.
        If xlArr Is Nothing = True OrElse IsArray(xlArr) = False Then Exit Sub
        Try
            ' The column count is derived from a 1-based Value2 array. With 5 columns UBound is 5,
            ' NumOfColumns is 4, and ColArr becomes {1,2,3,4,5}.
            Dim NumOfColumns As Short = CShort(UBound(xlArr, 2) - 1)
            Dim ColArr(NumOfColumns) As Short
            Dim i As Short
            For i = 0 To NumOfColumns
                ColArr(i) = i + 1
            Next
            ArrToText(FileName, xlArr, ColArr)
        Catch ex As Exception : MsgLogBox.MsgBox(ex, False) : End Try
    End Sub
    ''' <summary>
    ''' Writes rows 1 to UBound of the first dimension. For each row it writes the listed columns in
    ''' the order given in ColArr, each followed by a tab, then CRLF. The file is overwritten and
    ''' encoded as UTF-16, with a byte-order mark from the StreamWriter.
    ''' </summary>
    Private Sub ArrToText(ByVal FileName As String, ByVal xlArr As Object, ByVal ColArr() As Short)
        If xlArr Is Nothing = True OrElse IsArray(xlArr) = False Then Exit Sub
        Dim trow As System.IO.StreamWriter = Nothing
        Dim UnicodeEncoding As System.Text.Encoding = System.Text.Encoding.Unicode
        Try
            trow = New System.IO.StreamWriter(FileName, False, UnicodeEncoding, 512)
            Dim rCount As Long
            Dim rMax As Long
            Dim cIndx As Short
            Try : rMax = UBound(xlArr, 1)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex.ToString & vbCrLf _
                                 & "FileName = " & FileName & vbCrLf _
                                 & "UBound(xlArr) = " & UBound(xlArr, 1).ToString _
                                 )
            End Try

            RaiseEvent Statusbar(LANG.Language.ModLang.TXT("Processing ") & FileName & "...")
            Dim LastPercent As Byte
            Dim Percent As Byte
            For rCount = 1 To rMax
                ' cIndx is a Short, the same type as the column indices in ColArr.
                For Each cIndx In ColArr
                    Try
                        ' An empty cell writes nothing but still gets its tab, so the columns stay
                        ' aligned. Every line also ends with a tab before CRLF.
                        If Not IsNothing(xlArr(rCount, cIndx)) = True Then
                            If xlArr(rCount, cIndx).ToString.IndexOf("""") > -1 Then
                                ' Each double quote becomes two single quotes. For example, 12" is
                                ' written as 12''.
                                trow.Write(xlArr(rCount, cIndx).ToString.Replace(Chr(34), "''"))
                            Else
                                trow.Write(xlArr(rCount, cIndx).ToString)
                            End If
                        End If
                    Catch ex As Exception
                        ' A bad cell sounds a beep and is logged. Its column is left empty and the
                        ' row goes on.
                        Beep()
                        MsgLogBox.LogWrite(ex)
                    End Try
                    trow.Write(vbTab)
                Next
                trow.Write(vbCrLf)
                ' Rounded up, so the first row always gives at least 1 and the last gives exactly
                ' 100. With 300 rows, rows 1 to 3 all give 1, and the event is raised once for
                ' them.
                Percent = Math.Ceiling((rCount / rMax) * 100)
                If LastPercent <> Percent Then
                    LastPercent = Percent
                    RaiseEvent ProgressBarPercent(Percent)
                End If
            Next
            RaiseEvent Statusbar(LANG.Language.ModLang.TXT("Processed ") & rMax & LANG.Language.ModLang.TXT(" lines"))
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Closing in Finally flushes the 512-character buffer and releases the file even after
            ' an error.
            If trow IsNot Nothing Then trow.Close()
        End Try
    End Sub
#End Region
End Class
