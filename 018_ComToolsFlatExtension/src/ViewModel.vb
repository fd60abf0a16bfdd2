''' <summary>
''' The flat plan: the margin fields (TargetMarginFields), the consolidated page whose sources are
''' read, and the flat result built from them. The windows of this part, the add-in's ribbon and the
''' batch FlatPlan task work through it; the reading and writing of the sheets is in ModMakeDB.
''' </summary>
Public Class ViewModel
    Implements System.ComponentModel.INotifyPropertyChanged

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>Every status line, for a caller without a window.</summary>
    Public Event WriteStatus(ByVal strInfo As String)

    ''' <summary>The Excel application that every function of the part works in.</summary>
    Public Shared Property XLApp As Excel.Application
    ''' <summary>The instance GetInstance hands out; cleared to make a new one.</summary>
    Public Shared Property Instance As ViewModel

    ''' <summary>The window that shows it (a WPF Window, held as Object so that the part runs where WPF is missing).</summary>
    Public Property Owner As Object
    Public Property IsScriptMode As Boolean
    Public Property SILENTMODE As Boolean
    Public Property SILENTERR As String
    Public Property IsNextSource As Boolean
    Public Property IsRunSucceed As Boolean
    ''' <summary>Names of the temporary sheets of the flat output workbook.</summary>
    Public Property Tmp As String() = {"TmpFlat", "TmpFlat1"}
    ''' <summary>The margin fields in sheet order; the last one holds the unit (M, Th, Y, Yth).</summary>
    Public Property TargetMarginFields As New ObservableCollection(Of MarginMember)
    Public Property SelectedPlanSettings As New PlanSettings
    ''' <summary>Amounts by margin key (fields joined by "_D_"): money (M, Th) and quantity (Y, Yth).</summary>
    Public Property dicFlatResult As New Dictionary(Of String, Double)
    Public Property dicFlatResultQ As New Dictionary(Of String, Double)
    ''' <summary>Cell addresses of wrong data and of wrong margins, by source file and page.</summary>
    Public Property dicWrongDataAddresses As New Dictionary(Of String, List(Of String))
    Public Property dicWrongMarginForCellAddresses As New Dictionary(Of String, List(Of String))

    Private _operationStatus As String
    Public Property OperationStatus As String
        Get
            Return _operationStatus
        End Get
        Set(value As String)
            _operationStatus = value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(NameOf(OperationStatus)))
        End Set
    End Property

    Private _consolodatedPage As String
    ''' <summary>The page of ExcelConsolodate.xlsX that lists the sources; the flat output page has its name.</summary>
    Public Property ConsolodatedPage As String
        Get
            Return _consolodatedPage
        End Get
        Set(value As String)
            _consolodatedPage = value
            SelectedPlanSettings.PageName = value
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(NameOf(ConsolodatedPage)))
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(NameOf(SelectedPlanSettings)))
        End Set
    End Property

    Public Sub New()
        ResetMarginLanguage()
        LoadMarginFields()
    End Sub

    Public Shared Function GetInstance(xlApp As Excel.Application, owner As Object, isScriptMode As Boolean) As ViewModel
        If IsNothing(Instance) Then Instance = New ViewModel
        If Not IsNothing(xlApp) Then ViewModel.XLApp = xlApp
        If Not IsNothing(owner) Then Instance.Owner = owner
        Instance.IsScriptMode = isScriptMode
        Return Instance
    End Function

    Public Shared Function GetInstanceNonSingleton(xlApp As Excel.Application) As ViewModel
        If Not IsNothing(xlApp) Then ViewModel.XLApp = xlApp
        Return New ViewModel
    End Function

    ''' <summary>
    ''' The fields of MandatoryMarginFields.xml under WorkPath (one element per field, in order), or
    ''' the standard fields when there is no such file.
    ''' </summary>
    Private Sub LoadMarginFields()
        Dim xmlPath As String = IO.Path.Combine(WorkPath, MandatoryFieldsXMLpath)
        Dim names As IEnumerable(Of String)
        If IO.File.Exists(xmlPath) Then
            names = System.Xml.Linq.XDocument.Load(xmlPath).Root.Elements.Select(Function(e) e.Value.Trim)
        Else
            names = {"Firm", "Account Number", "Account Name", "Activity Number", "Activity Name", "Year", "Month", "Monetary value/Quantity"}.Select(Function(s) TXTA(s))
        End If
        For Each n As String In names
            TargetMarginFields.Add(New MarginMember(n))
        Next
    End Sub

    Public Sub UpdateOperationStatus(msg As String, isError As Boolean, xlApp As Excel.Application)
        OperationStatus = msg
        RaiseEvent WriteStatus(msg)
        If isError Then IXRERIA.Logs.Msg.MsgLogBox.LogWrite(msg)
        If Not IsNothing(xlApp) Then xlApp.StatusBar = msg
    End Sub

    ''' <summary>
    ''' Writes the margin fields on the diagonal of the active sheet (field N in row N, column N):
    ''' the layout TmkReadSheetSoon reads. Row headers go left of it, column headers above it.
    ''' </summary>
    Public Sub CreateMargin()
        Dim ws As Excel.Worksheet = XLApp.ActiveSheet
        For i As Integer = 1 To TargetMarginFields.Count
            ws.Cells(i, i).Value2 = TargetMarginFields(i - 1).ToString
            ws.Cells(i, i).Select()
            Header_formating(Me)
        Next
        UpdateOperationStatus(TXT("Margins created"), False, Nothing)
    End Sub

    ''' <summary>
    ''' Reads every source (file and page) that the consolidated page lists into dicFlatResult and
    ''' dicFlatResultQ, then writes them as rows of the flat output page. When a source holds wrong
    ''' cells they are colored in it and nothing is written. IsRunSucceed tells the outcome.
    ''' </summary>
    Public Sub RunSoonTransformToFlat(isShowResult As Boolean)
        IsRunSucceed = False
        dicFlatResult.Clear()
        dicFlatResultQ.Clear()
        dicWrongDataAddresses.Clear()
        dicWrongMarginForCellAddresses.Clear()
        Try
            Ini(Me, TXT("Reading sources..."))
            Dim sources As List(Of String()) = ReadSources()
            If sources.Count = 0 Then Throw New Exception(TXT("No sources.") & " " & ConsolodatedPage)
            Dim allRead As Boolean = True
            For i As Integer = 0 To sources.Count - 1
                IsNextSource = i > 0
                If Not TmkReadSheetSoon(Me, sources(i)(0), sources(i)(1)) Then allRead = False
            Next
            If Not allRead Then Throw New Exception(TXT("Failed."))
            WriteFlatResult(isShowResult)
            IsRunSucceed = True
            UpdateOperationStatus(TXT("Succeed"), False, Nothing)
        Catch ex As Exception
            UpdateOperationStatus(ex.Message, True, Nothing)
        Finally
            Fini(Me)
        End Try
    End Sub

    ''' <summary>The rows below the header of the consolidated page: source file in A, its page in B.</summary>
    Private Function ReadSources() As List(Of String())
        Dim sources As New List(Of String())
        Dim wb As Excel.Workbook = GetExcelWorkbook(Me, IO.Path.Combine(WorkPath, EXCELCONSOLODATE), False)
        Dim ws As Excel.Worksheet = wb.Worksheets(ConsolodatedPage)
        Dim rows As Integer = ws.Range("A1").CurrentRegion.Rows.Count
        For r As Integer = 2 To rows
            Dim file As String = CStr(ws.Cells(r, 1).Value2)
            If Not String.IsNullOrWhiteSpace(file) Then sources.Add({file.Trim, CStr(ws.Cells(r, 2).Value2).Trim})
        Next
        Return sources
    End Function

    ''' <summary>
    ''' One row per key: the margin values (all fields but the unit), the quantity and the money.
    ''' An existing output page is replaced unless the settings append to it.
    ''' </summary>
    Private Sub WriteFlatResult(isShowResult As Boolean)
        Dim wb As Excel.Workbook = GetExcelWorkbook(Me, SelectedPlanSettings.FlatOutputPath, False)
        Dim pageName As String = SelectedPlanSettings.PageName
        Dim ws As Excel.Worksheet = Nothing
        If ModRanges.WorksheetExists(wb, pageName) Then ws = wb.Worksheets(pageName)
        If Not IsNothing(ws) AndAlso Not SelectedPlanSettings.IsAppend Then
            ws.Delete()
            ws = Nothing
        End If
        Dim fields As Integer = TargetMarginFields.Count - 1
        If IsNothing(ws) Then
            ws = wb.Worksheets.Add()
            ws.Name = pageName
            For c As Integer = 1 To fields
                ws.Cells(1, c).Value2 = TargetMarginFields(c - 1).ToString
            Next
            ws.Cells(1, fields + 1).Value2 = TXTA("Quantity")
            ws.Cells(1, fields + 2).Value2 = TXTA("MoneyF")
        End If
        If dicFlatResult.Count > 0 Then
            Dim values(dicFlatResult.Count - 1, fields + 1) As Object
            Dim r As Integer = 0
            For Each key As String In dicFlatResult.Keys
                Dim margin As String() = key.Split({chrDelimeter}, StringSplitOptions.None)
                For c As Integer = 0 To fields - 1
                    values(r, c) = margin(c)
                Next
                values(r, fields) = dicFlatResultQ(key)
                values(r, fields + 1) = dicFlatResult(key)
                r += 1
            Next
            Dim firstRow As Integer = ws.Range("A1").CurrentRegion.Rows.Count + 1
            ws.Range(ws.Cells(firstRow, 1), ws.Cells(firstRow + r - 1, fields + 2)).Value2 = values
        End If
        wb.Save()
        If isShowResult Then
            wb.Activate()
            ws.Activate()
        End If
    End Sub

    Public Class PlanSettings
        Public Property PageName As String
        Public Property FlatOutputPath As String = IO.Path.Combine(WorkPath, sFlatOutput)
        Public Property IsAppend As Boolean
    End Class
End Class
