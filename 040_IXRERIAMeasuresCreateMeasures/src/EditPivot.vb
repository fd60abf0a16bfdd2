' Lets the user pick calculated measures, from a cube's schema and from an XML template, and apply
' them to the active Excel pivot table or hand their names back for a cube. The constructor
' chooses the mode. Pivot mode loads through GetAllSettings and writes the choice through
' BtnToPivot. Cube mode loads through GetCubeSettings and returns names through BtnToCube and
' ArrMeas. Both loaders fill ListView1 first with schema measures from ReturnMeasInCube, then with
' template entries, and preselect into ListMeasure. clSet, XlsApp and Piv carry the connection and
' pivot from loading to applying, and the thread culture is switched to Excel's locale around the
' COM and ADO calls.
Imports Microsoft.Office.Interop
Imports ADODB
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports IXRERIA.Melvotix

Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UI

''' <summary>
''' ListView1 holds available measures and ListMeasure the chosen ones. ImageIndex marks an item's
''' kind: 0 and 2 are measures read from the cube schema, and 1 are template measures whose Tag
''' holds formula text. The move buttons only ever move kind-1 items.
''' </summary>
Public Class EditPivot
    Inherits IXRERIA.UI.Forms.frmGradient
    ''' <summary>
    ''' Connection settings shared by every method: catalog, cube name, source, type and the ADO
    ''' connection that ReturnMeasInCube queries. They are also handed to frm_Measure and dropped by
    ''' BtnToCube.
    ''' </summary>
    Private clSet As New ClDataSettings
    ''' <summary>
    ''' Captured by GetAllSettings from the running Excel instance and used again by BtnToPivot to
    ''' reach the workbook's pivot caches.
    ''' </summary>
    Private XlsApp As Excel.Application
    ''' <summary>
    ''' The pivot found at load time; BtnToPivot edits its calculated members and releases it, so it
    ''' is Nothing afterwards.
    ''' </summary>
    Private Piv As Excel.PivotTable
    ''' <summary>
    ''' True only in the cube-path constructor; it selects GetCubeSettings over GetAllSettings and
    ''' suppresses the kind-2 pass in ReturnMeasInCube.
    ''' </summary>
    Private CreateCube As Boolean
    ''' <summary>
    ''' Read only by PopulateCubeMeasures; locals of the same name in GetAllSettings and
    ''' PopulateTemplateMeasures shadow this field.
    ''' </summary>
    Private XmlPath As String 'ruta e nomi i xml nga i cili do te krijohet cub
    Private p_ArrMeas() As String

    ''' <summary>
    ''' Stays Nothing until BtnToCube fills it with the chosen measure texts in list order.
    ''' </summary>
    Public ReadOnly Property ArrMeas() As Array
        Get
            Return p_ArrMeas
        End Get
    End Property

    ''' <summary>
    ''' Pivot-mode constructor; CreateCube is False here, so the Try below always takes the
    ''' GetAllSettings branch.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        CreateCube = False

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Refreshes the local copy of the cube template before any settings are loaded.
        CubeTemplate()
        Me.Text = IXRERIA.LANG.Language.ModLang.TXT("Calculated Measures")
        Label1.Text = Label1.Text
        Label2.Text = Label2.Text
        ''Add any initialization after the InitializeComponent() call.
        Me.BtnToCube.Visible = False
        Me.BtnToPivot.Visible = True
        Try
            If CreateCube = True Then
                Me.GetCubeSettings()
            Else
                ' When the help file named by HelpProv exists in the startup folder, HelpNamespace
                ' is replaced with its full path; otherwise the name stays relative.
                If System.IO.File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) Then
                    HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace
                End If
                Me.GetAllSettings()
            End If
           
        Catch ex As Exception
            ' Load failures are logged without rethrowing, so the form still opens with whatever
            ' the lists received.
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Its parameters are not read; CreateCube keeps its default False, so this constructor also
    ''' loads from the active pivot.
    ''' </summary>
    Public Sub New(ByVal clpath As String, ByVal clCube As String, ByVal clCalcMeas() As String)
        MyBase.New()

        clSet = New ClDataSettings
        Me.CubeTemplate()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Try
            If CreateCube = True Then
                GetCubeSettings()
            Else
                If System.IO.File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) Then
                    HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace
                End If
                Me.GetAllSettings()
            End If
           
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Cube-mode constructor: clpath is the template XML read by PopulateCubeMeasures, clCube names
    ''' both catalog and cube, and clCubePath is the connection source. The connection is opened
    ''' before GetCubeSettings queries the schema.
    ''' </summary>
    Public Sub New(ByVal clpath As String, ByVal clCubePath As String, ByVal clCube As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CubeTemplate()
        CreateCube = True
        clSet = New ClDataSettings
        Me.XmlPath = clpath
        With clSet
            .ConnectionCatalog = clCube
            .ConnectionCube = clCube
            .ConnectionSource = clCubePath
            .OpenConnection()
        End With
        Label2.Text = "To cube"
        ' Only the cube return button is offered in this mode; the pivot apply path is hidden.
        Me.BtnToCube.Visible = True
        Me.BtnToPivot.Visible = False
        Try
            If CreateCube = True Then
                Me.GetCubeSettings()
            Else
                If System.IO.File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) Then
                    HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace
                End If
                Me.GetAllSettings()
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub EditPivot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Pivot-mode loader. It finds the pivot, takes connection data from its cache, lists schema
    ''' and template measures, and preselects template measures already on the pivot. It returns 1
    ''' only when no pivot is found; the other early exits leave the default 0, as normal completion
    ''' does, so callers can detect only the no-pivot case.
    ''' </summary>
    Public Function GetAllSettings() As Long
        ListMeasure.Clear()
        ListView1.Clear()

        Dim I As Integer
        Dim PivCache As Object = Nothing
        Dim Source As String
        Dim Meas() As String = Nothing
        Dim Del As Boolean
        Dim XmlPath As String
        ' The current culture name is saved here and the thread switched to Excel's locale; each
        ' exit path below restores it from this name.
        Dim CurLocale As String = CultureInfo.CurrentCulture.Name

        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Melvotix.Registration.LocaleXlApp)

        '========================================gjen path-it e cubit =============================
        Try
            'The following line will throw an exception if Excel isn't running.
            XlsApp = CType(GetObject(, "Excel.application"), Excel.Application)
            ' GetObject attaches to an already running Excel instance. When the active cell holds
            ' no pivot, the active chart's pivot layout is tried, and only if both fail does the
            ' function return 1.
            Try
                Piv = XlsApp.ActiveCell.PivotTable
            Catch Ex As Exception
                'For the case that pivottable is in chart
                Try
                    Piv = XlsApp.ActiveChart.PivotLayout.PivotTable
                Catch ex1 As Exception
                    MsgLogBox.MsgBox(ex1, False)
                    Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(CurLocale)
                    Return 1
                End Try
            End Try
            ' The cache is located by the pivot's CacheIndex and kept connected; MakeConnection
            ' runs only when the cache reports itself disconnected.
            PivCache = XlsApp.ActiveWorkbook.PivotCaches().Item(Piv.CacheIndex)
            PivCache.MaintainConnection = True
            If PivCache.IsConnected Then

            Else
                PivCache.MakeConnection()
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
        Try
            ' Reading the Properties count probes the ADO connection; if that throws, the cache
            ' reconnects before the real scan below.
            For I = 0 To (PivCache.ADOConnection.Properties.count - 1)
            Next
        Catch ex As Exception
            PivCache.MakeConnection()
        End Try
        Try
            ' The "Data Source Name" connection property, when present, becomes ConnectionSource.
            ' A COM error here restores the culture and exits with 0.
            For I = 0 To (PivCache.ADOConnection.Properties.count - 1)
                If PivCache.ADOConnection.Properties(I).Name = "Data Source Name" Then
                    clSet.ConnectionSource = PivCache.ADOConnection.Properties(I).Value
                End If
            Next
        Catch ex As COMException
            MsgLogBox.MsgBox(ex, False)
            Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(CurLocale)
            Exit Function
        End Try

        Source = clSet.ConnectionSource
        ' The default database becomes the catalog and the cache's CommandText the cube name; the
        ' equality test between the two decides the template location below.
        clSet.ConnectionCatalog = PivCache.ADOConnection.defaultdatabase
        clSet.ConnectionCube = PivCache.CommandText


        '===========================================gjen masat ne xml =============================
        Dim fileInfo As New System.IO.FileInfo(Source)
        ' ReturnMeasInCube fills ListView1 with the cube's schema measures; when it returns False
        ' the function stops after restoring the culture.
        Del = ReturnMeasInCube()
        If Del = False Then
            Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(CurLocale)
            Exit Function
        End If


        '===========================================gjen masat e krijuara =============================
        If clSet.ConnectionCatalog = clSet.ConnectionCube Then
            ' Equal catalog and cube names mark a file-based cube, whose template sits in a folder
            ' named after the source file without its last four characters. Example:
            ' C:\data\Sales.cub gives the name "Sales.cub" (9 chars), and Substring(0, 5) =
            ' "Sales", so the path is g_MelvotixPath\Sales\<cube>.xml.
            clSet.ConnectionsType = SourceTypeCube.XML
            XmlPath = ModPublic.g_MelvotixPath & "\" & fileInfo.Name.Substring(0, fileInfo.Name.Length - 4) & "\" & clSet.ConnectionCube & ".xml"
        Else
            ' Any other catalog is treated as a server cube, whose template is
            ' g_MelvotixPath\OlapMeasures\<cube>.xml.
            clSet.ConnectionsType = SourceTypeCube.Server
            XmlPath = ModPublic.g_MelvotixPath & "\OlapMeasures\" & clSet.ConnectionCube & ".xml"
        End If

        ' Pivot measure captions are gathered only when a template exists. ListView1 holds only
        ' schema measures here, and a caption is appended once for each item whose trimmed text
        ' differs from it case-insensitively, so one caption can be stored several times.
        If System.IO.File.Exists(XmlPath) Then
            ReDim Meas(0)
            For I = 1 To Piv.CubeFields.Count
                If Piv.CubeFields.Item(I).CubeFieldType = Excel.XlCubeFieldType.xlMeasure Then
                    For Each lvi As ListViewItem In ListView1.Items
                        If StrComp(Trim(Piv.CubeFields.Item(I).Caption), Trim(lvi.Text), CompareMethod.Text) <> 0 Then
                            ' Meas starts as one empty slot that the first caption fills; each
                            ' later caption grows the array by one. Example: X then Y give {"X"}
                            ' and then {"X","Y"}.
                            If UBound(Meas) = 0 Then
                                If Len(Meas(0)) > 0 Then
                                    ReDim Preserve Meas(UBound(Meas) + 1)
                                End If
                            Else
                                ReDim Preserve Meas(UBound(Meas) + 1)
                            End If
                            Meas(UBound(Meas)) = Piv.CubeFields.Item(I).Caption

                        End If

                    Next

                End If
            Next
        Else
        End If

        ' The culture is restored before PopulateTemplateMeasures appends kind-1 template entries
        ' that ListView1 does not already name.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(CurLocale)
        PopulateTemplateMeasures()


        '===========================================brenda xml kontrollo masat qe nuk jane krijuar ne pivot nese gjen te tjera i heq===============
        If Meas Is Nothing = False Then
            ' Template items whose text equals a gathered caption, case-insensitively, move to
            ' ListMeasure, so measures already on the pivot start out chosen.
            For I = 0 To UBound(Meas)
                For Each lvi As ListViewItem In ListView1.Items
                    Del = False
                    If StrComp(Meas(I), lvi.Text, CompareMethod.Text) = 0 Then
                        If lvi.ImageIndex = 1 Then
                            ListView1.Items.Remove(lvi)
                            ListMeasure.Items.Add(lvi)
                        End If
                    End If
                Next

            Next
        End If

        '===========================================i vendos masat qe jane krijuar ne radhen e pare ===============
        For Each lvi As ListViewItem In ListMeasure.Items
            ' Any kind-2 or kind-0 item in ListMeasure is moved to index 0, ahead of the template
            ' items.
            If lvi.ImageIndex = 2 Then
                ListMeasure.Items.Remove(lvi)
                ListMeasure.Items.Insert(0, lvi)
            Else

            End If
            If lvi.ImageIndex = 0 Then
                ListMeasure.Items.Remove(lvi)
                ListMeasure.Items.Insert(0, lvi)
            Else

            End If
        Next

        GetAllSettings = 0
        PivCache = Nothing
    End Function
    ''' <summary>
    ''' Lists the measures of clSet.ConnectionCube from the measures schema rowset into ListView1.
    ''' It returns False after a message when the connection does not open, when no row matches, or
    ''' on any error. Column 3 supplies both the text and the subitem, and column 7 decides the
    ''' kind.
    ''' </summary>
    Public Function ReturnMeasInCube() As Boolean
        If clSet.OpenConnection = False Then
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("cube") & " : " & clSet.ConnectionCube & vbCrLf & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("Not Found"), MsgBoxStyle.Critical)
            Return False
        End If
        Dim adoRs As ADODB.Recordset = clSet.adoCn.OpenSchema(ADODB.SchemaEnum.adSchemaMeasures)
        ' The cube name is used as the pattern of a LIKE filter on CUBE_NAME.
        adoRs.Filter = "CUBE_NAME LIKE '" & clSet.ConnectionCube & "'"

        Dim lvt As ListViewItem
        Try
            If adoRs.EOF = True Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Cube not found"), MsgBoxStyle.Critical, Me.Text)
                Return False
            End If
            adoRs.MoveFirst()
            Do While Not adoRs.EOF

                ' First pass: rows whose column-7 value is below 125 become kind 0.
                If adoRs.Fields.Item(7).Value < 125 Then
                    lvt = New ListViewItem(CStr(adoRs.Fields.Item(3).Value))
                    lvt.SubItems.Add(CStr(adoRs.Fields.Item(3).Value))
                    lvt.ImageIndex = 0
                    ListView1.Items.Add(lvt)
                End If

                adoRs.MoveNext()
            Loop
            ' Second pass, pivot mode only: rows above 125 become kind 2. A value of exactly 125
            ' is added by neither pass.
            If Me.CreateCube = False Then
                adoRs.MoveFirst()
                Do While Not adoRs.EOF

                    If adoRs.Fields.Item(7).Value > 125 Then
                        lvt = New ListViewItem(CStr(adoRs.Fields.Item(3).Value))
                        lvt.SubItems.Add(CStr(adoRs.Fields.Item(3).Value))
                        lvt.ImageIndex = 2
                        ListView1.Items.Add(lvt)
                    End If

                    adoRs.MoveNext()
                Loop
            End If
        Catch ex As COMException
            MsgLogBox.MsgBox(ex, False)
            Return False
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return False
        Finally
            ' The recordset is closed on every path out of the Try, including the early return
            ' when no row matches.
            adoRs.Close()
        End Try

        lvt = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Reads the pivot-mode template, building its path from ConnectionsType with the same rule as
    ''' GetAllSettings, and appends each template not already listed.
    ''' </summary>
    Private Sub PopulateTemplateMeasures()
        Dim fileInfo As New System.IO.FileInfo(clSet.ConnectionSource)
        Dim XmlPath As String

        If clSet.ConnectionsType = SourceTypeCube.XML Then
            XmlPath = ModPublic.g_MelvotixPath.ToString & "\" & fileInfo.Name.Substring(0, fileInfo.Name.Length - 4) & "\" & clSet.ConnectionCube & ".xml"
        Else
            XmlPath = ModPublic.g_MelvotixPath.ToString & "\OlapMeasures\" & clSet.ConnectionCube & ".xml"
        End If
        Dim fi As New FileInfo(XmlPath)
        ' With no template file, ListView1 keeps only the schema measures.
        If Not fi.Exists Then
            Exit Sub
        End If

        Dim lvi As New ListViewItem
        Dim xmlDoc As New Xml.XmlDocument

        Dim xmlElemList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode
        Dim iCount As Integer
        Dim ifind As Boolean

        Try
            ' Load errors are logged, and a missing file is ignored silently; processing
            ' continues, and an unloaded document has no Template elements, so nothing is added.
            xmlDoc.Load(XmlPath)
        Catch ex As System.IO.FileNotFoundException

        Catch ex As System.Xml.XmlException
            MsgLogBox.MsgBox(ex, False)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        ' Each Template element's first attribute is the measure name, and the inner text of its
        ' last child is the formula kept in Tag. Names are compared trimmed and case-sensitively
        ' with ListView1, so a schema measure of the same name suppresses the template.
        xmlElemList = xmlDoc.GetElementsByTagName("Template")
        For Each xmlNode In xmlElemList
            ifind = False
            For iCount = 0 To Me.ListView1.Items.Count - 1
                If Trim(ListView1.Items(iCount).Text) = Trim(xmlNode.Attributes(0).Value) Then
                    ifind = True
                End If
            Next
            If ifind = False Then
                lvi = New ListViewItem(xmlNode.Attributes(0).Value)
                lvi.SubItems.Add(xmlNode.Attributes(0).Value)
                lvi.ImageIndex = 1
                lvi.Tag = xmlNode.LastChild.InnerText
                ListView1.Items.Add(lvi)
            End If
        Next
        xmlDoc = Nothing
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ListView1.SelectedItems.Count > 0 Then
            ' Only template items show a tooltip, which is their formula text.
            If ListView1.SelectedItems(0).ImageIndex = 1 Then
                ToolTip1.SetToolTip(Me.ListView1, ListView1.SelectedItems(0).Tag)
            End If

        End If
    End Sub

    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
    End Sub

    Private Sub ListMeasure_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListMeasure.DragEnter
        ' Every drag over ListMeasure is accepted as a move, including drags that start in
        ' ListMeasure itself.
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub ListMeasure_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListMeasure.DragDrop
        ' Dropped data is text in the form "name|formula", as ListMeasure_ItemDrag builds it, and
        ' text without a pipe is ignored. The Tag gets only the part between the first and second
        ' pipe. The new kind-1 item is appended at the end.
        Dim listViewInfo As String = e.Data.GetData(DataFormats.Text)
        If listViewInfo Is Nothing OrElse listViewInfo.IndexOf("|"c) < 0 Then Exit Sub
        Dim arrSplit() As String = listViewInfo.Split(New Char() {"|"c})
        Dim lvi As New ListViewItem
        lvi.SubItems.Add(arrSplit(0))
        lvi.Text = arrSplit(0)
        lvi.Tag = arrSplit(1)
        lvi.ImageIndex = 1
        ListMeasure.Items.Add(lvi)
    End Sub

    Private Sub BtnOneToMeasure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOneToMeasure.Click
        Dim lviMeas As ListViewItem

        For Each lvi As ListViewItem In ListView1.SelectedItems
            ' Only template items move. Each one is rebuilt in ListMeasure with the same text,
            ' subitem and Tag, and the original is removed, so schema measures stay in ListView1.
            If lvi.ImageIndex = 1 Then
                lviMeas = New ListViewItem(lvi.Text)
                lviMeas.SubItems.Add(lvi.SubItems(0).Text)
                lviMeas.Tag = lvi.Tag
                lviMeas.ImageIndex = 1
                ListMeasure.Items.Add(lviMeas)
                lvi.Remove()
            End If
        Next
    End Sub

    Private Sub BtnReturnSelec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnReturnSelec.Click
        Dim lviMeas As ListViewItem

        For Each lvi As ListViewItem In Me.ListMeasure.SelectedItems
            ' Mirror of BtnOneToMeasure: selected template items go back to ListView1, and schema
            ' measures stay chosen.
            If lvi.ImageIndex = 1 Then
                lviMeas = New ListViewItem(lvi.Text)
                lviMeas.SubItems.Add(lvi.SubItems(0).Text)
                lviMeas.Tag = lvi.Tag
                lviMeas.ImageIndex = 1
                ListView1.Items.Add(lviMeas)
                lvi.Remove()
            End If
        Next
    End Sub

    Private Sub ListMeasure_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMeasure.SelectedIndexChanged
        If ListMeasure.SelectedItems.Count > 0 Then
            If ListMeasure.SelectedItems(0).ImageIndex = 1 Then
                ToolTip1.SetToolTip(Me.ListMeasure, ListMeasure.SelectedItems(0).Tag)
            End If
        End If
    End Sub

    Private Sub BtnAllToMeasure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAllToMeasure.Click
        Dim lviMeas As ListViewItem

        For Each lvi As ListViewItem In ListView1.Items
            ' Moves every template item at once; schema measures remain in ListView1.
            If lvi.ImageIndex = 1 Then
                lviMeas = New ListViewItem(lvi.Text)
                lviMeas.SubItems.Add(lvi.SubItems(0).Text)
                lviMeas.Tag = lvi.Tag
                lviMeas.ImageIndex = 1
                ListMeasure.Items.Add(lviMeas)
                lvi.Remove()
            End If
        Next
    End Sub

    Private Sub BtnReturnAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnReturnAll.Click
        Dim lviMeas As ListViewItem

        For Each lvi As ListViewItem In ListMeasure.Items
            ' Returns every chosen template item to ListView1; schema measures stay in
            ' ListMeasure.
            If lvi.ImageIndex = 1 Then
                lviMeas = New ListViewItem(lvi.Text)
                lviMeas.SubItems.Add(lvi.SubItems(0).Text)
                lviMeas.Tag = lvi.Tag
                lviMeas.ImageIndex = 1
                ListView1.Items.Add(lviMeas)
                lvi.Remove()
            End If
        Next
    End Sub

    Private Sub ListMeasure_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListMeasure.ItemDrag
        If ListMeasure.SelectedItems.Count > 0 Then
            ' Sends "text|Tag" and removes the item when the drop reports Move. A drop back onto
            ' ListMeasure therefore re-adds the item at the end, which reorders the list.
            If ListMeasure.DoDragDrop(ListMeasure.SelectedItems(0).Text & "|" & ListMeasure.SelectedItems(0).Tag, DragDropEffects.Move) = DragDropEffects.Move Then
                ListMeasure.SelectedItems(0).Remove()
            End If
        End If
    End Sub

    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'not allow drag inside control
    End Sub

    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'not allow drop inside control

    End Sub

    ''' <summary>
    ''' Makes the pivot's calculated members match ListMeasure. It adds chosen measures missing from
    ''' the pivot's measure fields, deletes calculated members no longer chosen, drops a helper
    ''' member and refreshes the pivot. It runs under Excel's locale, which the outer Finally
    ''' restores.
    ''' </summary>
    Private Sub BtnToPivot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToPivot.Click
        Dim CultureVbInfo As CultureInfo = Nothing
        Dim cache As Excel.PivotCache = Nothing
        Try
            Try
                CultureVbInfo = Thread.CurrentThread.CurrentCulture
                Thread.CurrentThread.CurrentCulture = New CultureInfo(Melvotix.Registration.LocaleXlApp)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)

            End Try
            cache = Nothing
            With Me
                Dim lvi As ListViewItem
                Try
                    Dim strfind As String
                    Dim strname As String
                    Dim found As Boolean
                    Dim cm As Excel.CalculatedMember
                    Dim ifind As Integer
                    Dim i As Integer
                    ' OK is set first, reset to None after any add, and set back to OK only once
                    ' cleanup and update finish, so an exception in that block keeps the form
                    ' open.
                    .DialogResult = System.Windows.Forms.DialogResult.OK
                    .Cursor = Cursors.WaitCursor
                    cache = XlsApp.ActiveWorkbook.PivotCaches().Item(Piv.CacheIndex)
                    If cache.IsConnected = False Then
                        cache.MakeConnection()
                    End If
                    Dim str As String = ""
                    For Each lvi In ListMeasure.Items
                        found = False
                        For i = 1 To Piv.CubeFields.Count
                            If Piv.CubeFields.Item(i).CubeFieldType = Excel.XlCubeFieldType.xlMeasure Then
                                ' Each chosen name is wrapped as [Measures].[name] and compared,
                                ' trimmed and case-insensitively, with every pivot measure field;
                                ' a match means nothing is added.
                                str = "[Measures].[" & lvi.Text & "]"
                                If StrComp(Trim(str), Trim(Piv.CubeFields.Item(i).Name), CompareMethod.Text) = 0 Then
                                    found = True
                                End If
                            End If
                        Next
                        If found = False Then
                            strname = CStr(lvi.Tag)
                            ' The Tag formula is trimmed and wrapped in single quotes unless it
                            ' already starts with one. Example: [Measures].[A]*2 becomes
                            ' '[Measures].[A]*2'. An empty Tag makes the first-character check
                            ' throw, which the outer handler logs, ending the whole apply.
                            strname = Trim(strname)
                            If strname(0) = "'" Then
                            Else
                                strname = "'" & strname & "'"
                            End If
                            ' A calculated member already carrying this name is deleted first,
                            ' scanning from the last index.
                            For ifind = Piv.CalculatedMembers.Count To 1 Step -1
                                If Piv.CalculatedMembers.Item(ifind).Name = str Then
                                    Piv.CalculatedMembers.Item(ifind).Delete()
                                    Exit For
                                End If
                            Next
                            cm = Nothing
                            Try
                                ' Add is attempted up to four times. Only the fourth failure is
                                ' logged, and the loop moves on to the next item.
                                cm = Piv.CalculatedMembers.Add(str, strname, 0)
                            Catch ex As Exception
                                Try
                                    cm = Piv.CalculatedMembers.Add(str, strname, 0)
                                Catch ex1 As Exception
                                    Try
                                        cm = Piv.CalculatedMembers.Add(str, strname, 0)
                                    Catch ex2 As Exception
                                        Try
                                            cm = Piv.CalculatedMembers.Add(str, strname, 0)
                                        Catch ex3 As Exception
                                            MsgLogBox.MsgBox(ex3, False)
                                        End Try
                                    End Try
                                End Try
                            End Try

                            cm = Nothing
                            .DialogResult = Windows.Forms.DialogResult.None
                        Else
                            If lvi.Tag Is Nothing = False Then
                            End If
                        End If
                    Next

                    Try
                        Dim iMember As Integer
                        Dim CMeas() As String = Nothing

                        ' Collects calculated members that match no chosen item. strfind takes a
                        ' member's name only inside the ListMeasure loop, so an empty ListMeasure
                        ' collects nothing and the Else branch below handles that case. Names are
                        ' gathered first and deleted afterwards, so deleting does not shift the
                        ' index loop.
                        For iMember = 1 To Piv.CalculatedMembers.Count
                            found = False
                            strfind = ""
                            For Each lvi In ListMeasure.Items
                                str = "[Measures].[" & lvi.Text & "]"
                                strfind = Piv.CalculatedMembers.Item(iMember).Name

                                If StrComp(Trim(str), Trim(Piv.CalculatedMembers.Item(iMember).Name), CompareMethod.Text) = 0 Then
                                    found = True
                                End If

                            Next

                            If found = False Then
                                If Trim(strfind).Length > 0 Then
                                    If CMeas Is Nothing Then
                                        ReDim CMeas(0)
                                    Else
                                        ReDim Preserve CMeas(UBound(CMeas) + 1)
                                    End If
                                    CMeas(UBound(CMeas)) = strfind
                                End If

                            End If

                        Next

                        If CMeas Is Nothing = False Then
                            For iMember = 0 To UBound(CMeas)
                                Piv.CalculatedMembers.Item(CMeas(iMember)).Delete()
                            Next
                        Else
                            ' With nothing chosen, every calculated member is deleted, from the
                            ' last index down.
                            If ListMeasure.Items.Count = 0 Then
                                For i = Piv.CalculatedMembers.Count To 1 Step -1
                                    Piv.CalculatedMembers.Item(i).Delete()
                                Next
                            End If
                        End If

                        Try
                            ' Screen updating stays off while the helper member
                            ' [Measures].tempdummymeasure is looked for and deleted, and the
                            ' Finally turns it back on even if that fails.
                            Piv.Application.ScreenUpdating = False
                            Dim cm1 As Excel.CalculatedMember
                            For i = Piv.CalculatedMembers.Count To 1 Step -1
                                If Piv.CalculatedMembers.Item(i).Name = "[Measures].tempdummymeasure" Then
                                    Piv.CalculatedMembers.Item(i).Delete()
                                    Exit For
                                End If
                            Next
                            cm1 = Nothing
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                        Finally
                            Piv.Application.ScreenUpdating = True
                        End Try

                        '============================Bej update ne pivot========================================
                        Try
                            ' Update is tried up to three times, and only the third failure is
                            ' logged.
                            Piv.Update()
                        Catch ex As Exception
                            Try
                                Piv.Update()
                            Catch ex1 As Exception
                                Try
                                    Piv.Update()
                                Catch ex2 As Exception
                                    MsgLogBox.MsgBox(ex2, False)
                                End Try
                            End Try
                        End Try

                        .DialogResult = Windows.Forms.DialogResult.OK
                    Catch ex As Exception
                        MsgLogBox.MsgBox(ex, False)
                    End Try
                Catch ex As Exception
                    MsgLogBox.MsgBox(ex, False)
                Finally
                    ' The cache and pivot COM references are released. Piv is Nothing afterwards,
                    ' so another apply needs GetAllSettings to run again first.
                    If (Not cache Is Nothing) Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(cache)
                        cache = Nothing
                    End If
                    If (Not Piv Is Nothing) Then
                        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Piv)
                        Piv = Nothing
                    End If
                    lvi = Nothing
                End Try
            End With
        Catch ex As Exception

        Finally
            Try
                ' Restores the culture saved at entry; any error here, including a Nothing culture
                ' left by a failed save, is swallowed.
                Thread.CurrentThread.CurrentCulture = CultureVbInfo
            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Opens frm_Measure to edit templates, then rebuilds both lists and keeps chosen template
    ''' measures chosen. Their names are recorded first because both loaders clear both lists.
    ''' </summary>
    Private Sub BtnNewMeasure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNewMeasure.Click
        Try
            Dim CMeasure As frm_Measure
            Try
                Dim lvi As ListViewItem
                Dim arrMeas(0) As String
                Dim iMeas As Integer
                Dim lvpmeas As ListViewItem
                For Each lvi In Me.ListMeasure.Items
                    If lvi.ImageIndex = 1 Then
                        ' arrMeas starts with one empty slot that the first name fills; with no
                        ' chosen templates it stays {""}, which matches no item later.
                        If UBound(arrMeas) = 0 Then
                            If Len(arrMeas(0)) <> 0 Then
                                ReDim Preserve arrMeas(UBound(arrMeas) + 1)
                            End If
                            arrMeas(UBound(arrMeas)) = lvi.SubItems(0).Text
                        Else
                            ReDim Preserve arrMeas(UBound(arrMeas) + 1)
                            arrMeas(UBound(arrMeas)) = lvi.SubItems(0).Text
                        End If
                    End If
                Next

                With Me
                    .DialogResult = System.Windows.Forms.DialogResult.None
                    CMeasure = New frm_Measure(clSet)
                    ' The form hides while frm_Measure runs modally with the shared clSet, and
                    ' reappears after that dialog closes.
                    .Visible = False
                    With CMeasure
                        Me.Visible = False
                        .ShowDialog()
                        Me.Visible = True
                        If CreateCube = True Then
                            Me.GetCubeSettings()
                        Else
                            ' A nonzero result means no pivot was found, so the method exits
                            ' without restoring the earlier selection.
                            If GetAllSettings() <> 0 Then

                                Exit Sub
                            End If
                        End If
                    End With
                    For iMeas = 0 To UBound(arrMeas)
                        For Each lvi In ListView1.Items
                            If lvi.ImageIndex = 1 Then
                                ' Reloaded template items whose name equals a recorded one,
                                ' compared case-sensitively here, move back into ListMeasure.
                                If StrComp(lvi.SubItems(0).Text, arrMeas(iMeas)) = 0 Then
                                    lvpmeas = New ListViewItem(lvi.Text)
                                    lvpmeas.SubItems.Add(lvi.SubItems(0).Text)
                                    lvpmeas.Tag = lvi.Tag
                                    lvpmeas.ImageIndex = 1
                                    ListMeasure.Items.Add(lvpmeas)
                                    lvi.Remove()
                                End If
                            End If
                        Next
                    Next

                End With

            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                CMeasure = Nothing
            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Cube-mode loader: clears both lists, adds schema measures (kind 0 only, because CreateCube
    ''' is True on this path) and appends templates from the XmlPath file. It stops after
    ''' ReturnMeasInCube reports a failure.
    ''' </summary>
    Public Sub GetCubeSettings()
        ListMeasure.Clear()
        ListView1.Clear()

        Dim iCount As Integer
        Dim Source As String
        Dim Meas() As String = Nothing
        Dim Del As Boolean

        Source = clSet.ConnectionSource
        '===========================================gjen masat ne cub =============================
        Del = ReturnMeasInCube()
        If Del = False Then
            Exit Sub
        End If
        PopulateCubeMeasures()

        '===========================================brenda xml kontrollo masat qe nuk jane krijuar ne cub dhe gjen te tjera i heq===============
        If Meas Is Nothing = False Then
            For iCount = 0 To UBound(Meas)
                For Each lvi As ListViewItem In ListView1.Items
                    Del = False
                    If StrComp(Meas(iCount), lvi.Text, CompareMethod.Text) = 0 Then
                        ListView1.Items.Remove(lvi)
                        ListMeasure.Items.Add(lvi)
                    End If
                Next
            Next
        End If
        '===========================================i vendos masat qe jane krijuar ne radhen e pare ===============
        For Each lvi As ListViewItem In ListMeasure.Items
            If lvi.ImageIndex = 2 Then
                ListMeasure.Items.Remove(lvi)
                ListMeasure.Items.Insert(2, lvi)
            Else

            End If
            If lvi.ImageIndex = 0 Then
                ListMeasure.Items.Remove(lvi)
                ListMeasure.Items.Insert(0, lvi)
            Else

            End If
        Next

    End Sub
    ''' <summary>
    ''' Same template parsing as PopulateTemplateMeasures, but from the XmlPath field and without an
    ''' existence check. A missing file is ignored silently, while a missing folder or other error
    ''' is logged; either way no templates are added.
    ''' </summary>
    Private Sub PopulateCubeMeasures()
        Dim fileInfo As New System.IO.FileInfo(clSet.ConnectionSource)
        Dim lvi As New ListViewItem
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlElemList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode
        Dim iCount As Integer
        Dim ifind As Boolean

        Try
            xmlDoc.Load(XmlPath)
        Catch ex As System.IO.FileNotFoundException

        Catch ex As System.Xml.XmlException
            MsgLogBox.MsgBox(ex, False)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        xmlElemList = xmlDoc.GetElementsByTagName("Template")
        For Each xmlNode In xmlElemList
            ifind = False
            For iCount = 0 To Me.ListView1.Items.Count - 1
                If Trim(ListView1.Items(iCount).Text) = Trim(xmlNode.Attributes(0).Value) Then
                    ifind = True
                End If
            Next
            If ifind = False Then
                lvi = New ListViewItem(xmlNode.Attributes(0).Value)
                lvi.SubItems.Add(xmlNode.Attributes(0).Value)
                lvi.ImageIndex = 1
                lvi.Tag = xmlNode.LastChild.InnerText
                ListView1.Items.Add(lvi)
            End If
        Next
        xmlDoc = Nothing
    End Sub

    Private Sub BtnToCube_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnToCube.Click
        Try
            Dim iCount As Integer
            ' With an empty ListMeasure the click does nothing and the form stays open.
            If ListMeasure.Items.Count = 0 Then Exit Sub
            ReDim p_ArrMeas(0 To Me.ListMeasure.Items.Count - 1)

            ' Texts are copied in list order, so ArrMeas matches ListMeasure item for item.
            For iCount = 0 To UBound(p_ArrMeas)
                p_ArrMeas(iCount) = ListMeasure.Items.Item(iCount).Text
            Next

            ' clSet is dropped and OK closes the dialog; the caller reads the result from ArrMeas.
            clSet = Nothing
            Me.Cursor = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Exit Sub
        End Try
    End Sub

    Private Sub btnCanc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCanc.Click
        ' Closing with Cancel leaves ArrMeas as it was, Nothing unless BtnToCube ran earlier.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Copies the language-specific CubeTemplate.xml from the registered template folder into the
    ''' application's folder under local application data, overwriting any earlier copy. Every
    ''' constructor calls it, and all errors are swallowed, so a missing source or destination
    ''' folder leaves the old copy in place.
    ''' </summary>
    Public Sub CubeTemplate()

        Try
            Dim strSourceFileName As String = Melvotix.Registration.TemplatePath & "\" & Melvotix.Registration.LangSettings & "\CubeTemplate.xml"
            Dim strDestinyFileName As String = Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData).ToString & "\" & "IXRERIA\Melvotix17\" & "CubeTemplate.xml"
            ' Doubled backslashes are collapsed, and a UNC path gets its leading pair back by
            ' re-prefixing one. Example: \\srv\tpl\\en\CubeTemplate.xml becomes
            ' \srv\tpl\en\CubeTemplate.xml after Replace, then \\srv\tpl\en\CubeTemplate.xml with
            ' the prefix.
            If strSourceFileName.StartsWith("\\") Then
                strSourceFileName = "\" & Replace(strSourceFileName, "\\", "\")
            Else
                strSourceFileName = Replace(strSourceFileName, "\\", "\")
            End If
            strDestinyFileName = Replace(strDestinyFileName, "\\", "\")
            File.Copy(strSourceFileName, strDestinyFileName, True)
        Catch ex As Exception

        End Try
    End Sub
End Class
