' Stand-in for Excel's interop assembly: the Application, what it holds (workbooks, windows, add-ins,
' command bars) and the application events that the add-ins handle. There is no Excel here: this is a
' plain in-memory Excel; it raises its events when its own methods act, and what Excel would compute
' (recalculation, macros, printing) is only recorded in Requests.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>Binds the TypeIdentifier attribute of 019's declarations (built here) to a plain marker:
    ''' the real one would make the compiler hide them as embedded COM types, and there is no COM here.</summary>
    <AttributeUsage(AttributeTargets.All)>
    Friend NotInheritable Class TypeIdentifierAttribute
        Inherits Attribute
    End Class

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>What was asked of Excel that the stand-in doesn't compute (calculations, macros, refreshes).</summary>
        Public ReadOnly Property Requests As New List(Of String)
        Friend Sub Record(what As String)
            Requests.Add(what)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Parent As Application
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Name As String = "Microsoft Excel"
        Public Property Version As String = "16.0"
        Public Property CalculationVersion As Integer = 191029
        Public Property Caption As String = "Excel"
        Public ReadOnly Property Hwnd As Integer
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property EnableEvents As Boolean = True
        Public Property Interactive As Boolean = True
        Public Property UserControl As Boolean
        Public Property WindowState As XlWindowState = XlWindowState.xlNormal
        Public Property Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic
        Public ReadOnly Property CalculationState As XlCalculationState = XlCalculationState.xlDone
        Public Property MultiThreadedCalculation As New MultiThreadedCalculation
        Public Property PrintCommunication As Boolean = True
        Public Property StatusBar As Object = False
        Public Property Cursor As XlMousePointer = XlMousePointer.xlDefault
        Public Property CutCopyMode As Object = False
        Public Property EnableCancelKey As XlEnableCancelKey = XlEnableCancelKey.xlInterrupt
        Public Property AutoRecover As New AutoRecover
        Public Property UserName As String = Environment.UserName
        Public Property DefaultFilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Public Property StandardFont As String = "Calibri"
        Public ReadOnly Property Path As String = AppDomain.CurrentDomain.BaseDirectory
        Public ReadOnly Property StartupPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XLSTART")
        Public ReadOnly Property CommandBars As New CommandBars
        Public ReadOnly Property COMAddIns As New COMAddIns
        Public ReadOnly Property AddIns As New AddIns
        Public ReadOnly Property LanguageSettings As New LanguageSettings(Globalization.CultureInfo.CurrentUICulture.LCID)
        Public ReadOnly Property WorksheetFunction As New WorksheetFunction

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property
        Public ReadOnly Property ThisWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWorkbook?.ActiveSheet
            End Get
        End Property
        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveWorkbook?.Windows(1)
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveWindow?.ActiveCell
            End Get
        End Property
        Public ReadOnly Property Selection As Object
            Get
                Return ActiveWindow?.Selection
            End Get
        End Property
        Public ReadOnly Property ActiveChart As Object
            Get
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook?.Sheets
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook?.Worksheets
            End Get
        End Property
        Public ReadOnly Property Windows As Windows
            Get
                Dim all As New List(Of Window)
                For Each wb As Workbook In Workbooks
                    all.AddRange(wb.Windows.Items)
                Next
                Return New Windows(all)
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return CType(ActiveSheet, Worksheet).Range(Cell1, Cell2)
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return CType(ActiveSheet, Worksheet).Cells
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return CType(ActiveSheet, Worksheet).Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return CType(ActiveSheet, Worksheet).Columns
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return IO.Path.Combine(Path, "EXCEL.EXE")
            End Get
        End Property

        Public Function Intersect(Arg1 As Range, Arg2 As Range, ParamArray more() As Object) As Range
            Dim r = Arg1.IntersectWith(Arg2)
            For Each o In more
                If r Is Nothing OrElse o Is Nothing Then Exit For
                r = r.IntersectWith(CType(o, Range))
            Next
            Return r
        End Function

        Public Function Union(Arg1 As Range, Arg2 As Range, ParamArray more() As Object) As Range
            Dim parts As New List(Of Range)(Arg1.Areas.All)
            parts.AddRange(Arg2.Areas.All)
            For Each o In more
                If o IsNot Nothing Then parts.AddRange(CType(o, Range).Areas.All)
            Next
            Return Global.Microsoft.Office.Interop.Excel.Range.FromAreas(parts)
        End Function

        Public Function Evaluate(Name As Object) As Object
            Dim s = CStr(Name)
            Try
                Return Range(s)
            Catch ex As Exception
                Record("Evaluate " & s)
                Return Nothing
            End Try
        End Function

        ''' <summary>Runs a macro in Excel: there is no VBA here, so it is recorded.</summary>
        Public Function Run(Macro As Object, ParamArray Args() As Object) As Object
            Record("Run " & CStr(Macro))
            Return Nothing
        End Function

        ''' <summary>Excel's save dialog: the file name given by the environment variable
        ''' EXCEL_SAVEAS_FILENAME, or False (cancelled) as when the user closes the dialog.</summary>
        Public Function GetSaveAsFilename(Optional InitialFilename As Object = Nothing, Optional FileFilter As Object = Nothing,
                                          Optional FilterIndex As Object = Nothing, Optional Title As Object = Nothing,
                                          Optional ButtonText As Object = Nothing) As Object
            Dim f = Environment.GetEnvironmentVariable("EXCEL_SAVEAS_FILENAME")
            If String.IsNullOrEmpty(f) Then Return False
            Return f
        End Function

        Public Sub Calculate()
            Record("Calculate")
        End Sub
        Public Sub CalculateFull()
            Record("CalculateFull")
        End Sub
        Public Sub CalculateFullRebuild()
            Record("CalculateFullRebuild")
        End Sub
        Public Sub DoEvents()
            System.Windows.Forms.Application.DoEvents()
        End Sub
        Public Function Wait(Time As Object) As Boolean
            Return True
        End Function
        Public Sub LoadComponent(ByRef c As Object)
        End Sub

        Public Sub Quit()
            For Each wb In Workbooks.ToArray()
                wb.Close(False)
            Next
            RaiseEvent Quitting()
        End Sub
        ''' <summary>Raised by Quit, for the host.</summary>
        Public Event Quitting()

        ' Application events, raised where the stand-in's own methods act.
        Public Event NewWorkbook(Wb As Workbook)
        Public Event WorkbookOpen(Wb As Workbook)
        Public Event WorkbookActivate(Wb As Workbook)
        Public Event WorkbookDeactivate(Wb As Workbook)
        Public Event WorkbookBeforeClose(Wb As Workbook, ByRef Cancel As Boolean)
        Public Event WorkbookBeforeSave(Wb As Workbook, SaveAsUI As Boolean, ByRef Cancel As Boolean)
        Public Event WorkbookBeforePrint(Wb As Workbook, ByRef Cancel As Boolean)
        Public Event WorkbookNewSheet(Wb As Workbook, Sh As Object)
        Public Event WorkbookAddinInstall(Wb As Workbook)
        Public Event WorkbookAddinUninstall(Wb As Workbook)
        Public Event SheetActivate(Sh As Object)
        Public Event SheetDeactivate(Sh As Object)
        Public Event SheetChange(Sh As Object, Target As Range)
        Public Event SheetCalculate(Sh As Object)
        Public Event SheetSelectionChange(Sh As Object, Target As Range)
        Public Event SheetBeforeDoubleClick(Sh As Object, Target As Range, ByRef Cancel As Boolean)
        Public Event SheetBeforeRightClick(Sh As Object, Target As Range, ByRef Cancel As Boolean)
        Public Event SheetFollowHyperlink(Sh As Object, Target As Hyperlink)
        Public Event WindowActivate(Wb As Workbook, Wn As Window)
        Public Event WindowDeactivate(Wb As Workbook, Wn As Window)
        Public Event WindowResize(Wb As Workbook, Wn As Window)

        Friend Sub OnNewWorkbook(wb As Workbook)
            If EnableEvents Then RaiseEvent NewWorkbook(wb)
        End Sub
        Friend Sub OnWorkbookOpen(wb As Workbook)
            If EnableEvents Then RaiseEvent WorkbookOpen(wb)
        End Sub
        Friend Sub OnActivate(wb As Workbook, previous As Workbook)
            If Not EnableEvents Then Return
            If previous IsNot Nothing AndAlso previous IsNot wb Then
                RaiseEvent WindowDeactivate(previous, previous.Windows(1))
                RaiseEvent WorkbookDeactivate(previous)
            End If
            RaiseEvent WorkbookActivate(wb)
            RaiseEvent WindowActivate(wb, wb.Windows(1))
        End Sub
        Friend Function OnBeforeClose(wb As Workbook) As Boolean
            Dim cancel As Boolean
            If EnableEvents Then RaiseEvent WorkbookBeforeClose(wb, cancel)
            Return cancel
        End Function
        Friend Function OnBeforeSave(wb As Workbook, saveAsUI As Boolean) As Boolean
            Dim cancel As Boolean
            If EnableEvents Then RaiseEvent WorkbookBeforeSave(wb, saveAsUI, cancel)
            Return cancel
        End Function
        Friend Sub OnNewSheet(wb As Workbook, sh As Worksheet)
            If EnableEvents Then RaiseEvent WorkbookNewSheet(wb, sh)
        End Sub
        Friend Sub OnSheetActivate(sh As Worksheet, previous As Worksheet)
            If Not EnableEvents Then Return
            If previous Is sh Then Return
            If previous IsNot Nothing Then RaiseEvent SheetDeactivate(previous)
            RaiseEvent SheetActivate(sh)
        End Sub
        Friend Sub OnSheetChange(sh As Worksheet, target As Range)
            If EnableEvents Then RaiseEvent SheetChange(sh, target)
        End Sub
        Friend Sub OnSelectionChange(sh As Worksheet, target As Range)
            If EnableEvents Then RaiseEvent SheetSelectionChange(sh, target)
        End Sub
    End Class

    Public Class MultiThreadedCalculation
        Public Property Enabled As Boolean = True
    End Class

    Public Class AutoRecover
        Public Property Enabled As Boolean = True
        ' Excel's own folder for recovered workbooks, as Excel keeps it in the user's application data (its files may be deleted).
        Public Property Path As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft", "Excel")
    End Class

    ''' <summary>An Excel add-in (.xla/.xlam) known to the application.</summary>
    Public Class AddIn
        Public Sub New(fileName As String)
            FullName = fileName
        End Sub
        Public ReadOnly Property FullName As String
        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(FullName)
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return IO.Path.GetDirectoryName(FullName)
            End Get
        End Property
        Public Property Installed As Boolean
        Public Property progID As String = ""
        Public ReadOnly Property Title As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(FullName)
            End Get
        End Property
    End Class

    Public Class AddIns
        Implements IEnumerable
        Private ReadOnly items As New List(Of AddIn)
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        ''' <summary>By 1-based number, or by name (with or without extension).</summary>
        Default Public ReadOnly Property Item(Index As Object) As AddIn
            Get
                If TypeOf Index Is String Then
                    Dim s = CStr(Index)
                    For Each a In items
                        If String.Equals(a.Name, s, StringComparison.OrdinalIgnoreCase) OrElse
                           String.Equals(IO.Path.GetFileNameWithoutExtension(a.Name), s, StringComparison.OrdinalIgnoreCase) Then Return a
                    Next
                    Throw New ArgumentException("No add-in " & s)
                End If
                Return items(Convert.ToInt32(Index) - 1)
            End Get
        End Property
        Public Function Add(Filename As String, Optional CopyFile As Object = Nothing) As AddIn
            Dim a As New AddIn(Filename)
            items.Add(a)
            Return a
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>The worksheet functions that the code calls, worked out on the stand-in's cells.</summary>
    Public Class WorksheetFunction
        Public Function CountA(Arg1 As Object, ParamArray more() As Object) As Double
            Return CountWhere(Arg1, more, Function(v) v IsNot Nothing)
        End Function
        Public Function CountBlank(Arg1 As Range) As Double
            Return CountWhere(Arg1, New Object() {}, Function(v) v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = ""))
        End Function
        Public Function IsErr(Arg1 As Object) As Boolean
            Return TypeOf Arg1 Is Integer AndAlso CInt(Arg1) < -2146820000
        End Function
        Private Shared Function CountWhere(first As Object, more() As Object, test As Func(Of Object, Boolean)) As Double
            Dim n As Double
            For Each a In {first}.Concat(more)
                Dim r = TryCast(a, Range)
                If r Is Nothing Then
                    If test(a) Then n += 1
                    Continue For
                End If
                For Each c As Range In r.CellList()
                    If test(c.Value) Then n += 1
                Next
            Next
            Return n
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>Excel's global object (its members are the running Application's); the code only creates it.</summary>
    Public Class [Global]
    End Class
End Namespace
