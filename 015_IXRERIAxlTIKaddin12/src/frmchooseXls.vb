' Lists workbook paths read from an XML settings file in the folder stored under the registry
' value MDBPath, lets the user select entries, and opens them in the host Excel instance. On load
' the form attaches itself to the Excel window, applies language and right-to-left settings, then
' calls SetData to fill the list. If only the older-named settings file exists, SetData first
' converts it to the new name. OK opens the selected existing files, restores Excel's interactive
' settings and closes the form. Choosing a name in CmbName refills the list from RsMany instead.
Imports xls = Microsoft.Office.Interop.Excel
Imports IXRERIA.Logs
Friend Class FrmChooseXls
    Private clsdata As objRs
    Private RsOne As ADODB.Recordset
    Private RsMany As ADODB.Recordset
    ''' <summary>
    ''' The current and older settings file names; both are resolved inside the MDBPath folder.
    ''' </summary>
    Private Const xmlDataSetFile As String = "IXRERIA.IDX.Sets.xml"
    Private Const xmlDataSetFileOld As String = "MivibexSets.xml"

    ''' <summary>
    ''' Set to True only by the Cancel button, so a caller can read it after the form closes.
    ''' </summary>
    Public CancelMode As Boolean
    Private terminated As Boolean

    Private Sub CmbName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbName.SelectedIndexChanged
        SetListObs(CmbName.SelectedValue.ToString)
    End Sub
    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
        CancelMode = True
        Me.Close()
    End Sub

    Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
        Try
            Dim isFname As Boolean
            Dim strExt() As String

            With ListObs
                If .SelectedItems.Count = 0 Then
                    Logs.Msg.MsgLogBox.MsgBox("Please select at least one file")
                    Exit Sub
                End If
                ' Closes at most one workbook: the first one whose FullName has no dot after
                ' position 0 and which is saved. Exit For stops the loop straight after that
                ' close.
                For Each x As xls.Workbook In xlHost.Workbooks
                    If (x.FullName.IndexOf(".") > 0) = False Then
                        If x.Saved Then
                            x.Close()
                            Exit For
                        End If
                    End If
                Next
                Dim n As Int16
                If .Items.Count > 0 Then
                    ' Each selected path that exists is opened and assigned to wbIndexes in turn,
                    ' so with several selections the last file opened is the one kept. Missing
                    ' files are skipped without a message.
                    For n = 0 To .Items.Count - 1
                        If .GetSelected(n) Then
                            If FileFuncs.FileExists(ListObs.Items.Item(n).ToString) Then
                                wbIndexes = OpenxlBook.OpenBook(ListObs.Items.Item(n).ToString)
                            End If
                        End If
                    Next
                Else
                    Exit Sub
                End If
            End With

            If Not IsNothing(wbIndexes) Then
                My.Settings.LastOpenWorkbookFullPath = wbIndexes.FullName
                xlHost.EnableEvents = True
                xlHost.UserControl = True
                xlHost.ScreenUpdating = True
                wbIndexes.Activate()
                ' If the workbook has no active sheet, each visible worksheet is activated in
                ' order, leaving the last visible one active.
                If Not IsNothing(wbIndexes.ActiveSheet) Then
                    Dim ws As xls.Worksheet = CType(wbIndexes.ActiveSheet, xls.Worksheet)
                    ws.Activate()
                Else
                    For Each ws As xls.Worksheet In wbIndexes.Worksheets
                        If ws.Visible Then ws.Activate()
                    Next ws
                End If
            End If
            ' Runs whether or not a workbook was opened, so Excel is left interactive in either
            ' case.
            With xlHost
                .Interactive = True
                .UserControl = True
                .EnableEvents = True
                .ScreenUpdating = True
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' The Finally block also runs on the Exit Sub paths inside Try, so the form closes
            ' even after the "select at least one file" message.
            Me.Close()
        End Try
    End Sub
    Private Sub FrmChooseXls_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A failure to reparent the window is ignored; On Error GoTo 0 then restores normal error
        ' handling.
        On Error Resume Next
        Dim lngRet As Integer = SetNewParent(Handle.ToInt32, xlHost.Hwnd)
        On Error GoTo 0
        MelvoTix4InstallPath = Win32ApiRegistration.InstallPathMelvotix4
        ' The help file path is made absolute only when that file is found in the startup folder.
        If IO.File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) = True Then
            HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace
        End If
        ModLanguage.setLanguage()
        ModLanguage.LoadStrRec()
        clsdata = New objRs()
        Dim strDBpath As String = Win32ApiRegistration.RegStr("MDBPath")
        If FileFuncs.FileExists(strDBpath & "\Melvotixset.mdb") Then
            Dim vlue As Object = ModSearchRec.getFieldValue("Melvotixset.mdb", "Default", "tblLanguage", "LanCode", 1)
            ' A LanCode of 1 switches the layout to right-to-left before the strings are loaded.
            If vlue = 1 Then
                Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
                modFrms.LoadResStringsLang(Me)
            End If
        Else
            MelvoTix4InstallPath = Win32ApiRegistration.InstallPathMelvotix4
            If FileFuncs.FileExists(MelvoTix4InstallPath & "Lang.rs") = True Then
                modFrms.LoadResStringsLang(Me)
            Else
                Me.RightToLeft = System.Windows.Forms.RightToLeft.No
                modFrms.LoadResStringsLang(Me)
            End If
        End If
        SetData()
        modFrms.LoadResStringsLang(Me)
    End Sub
    Private Sub Form_Terminate_Renamed()
        clsdata = Nothing
        RsOne = Nothing
        RsMany = Nothing
    End Sub
    Public Sub UpdateC5MivibexSetsxmlToC17format()
        Try
            Dim strDbPath As String = Win32ApiRegistration.RegStr("MDBPath")
            Dim replaceName As Object = "http://tempuri.org/"
            Dim replacementWith As Object = "http://sets.example/"
            ' Each line containing the tempuri namespace text has that text replaced, and every
            ' other line is copied unchanged. The result is written under the new file name, and
            ' the old file is left in place.
            Dim FileSets As Object = IO.File.ReadAllLines(strDbPath & "\" & xmlDataSetFileOld)
            For i As Integer = 0 To FileSets.Length - 1
                If FileSets(i).ToString.Contains(replaceName) = True Then
                    FileSets(i) = FileSets(i).ToString.Replace(replaceName, replacementWith)
                End If
            Next
            IO.File.WriteAllLines(strDbPath & "\" & xmlDataSetFile, FileSets)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Public Sub SetData()
        Try
            Dim strIniPath As String = Win32ApiRegistration.RegStr("MDBPath")
            ' The new file is used directly if it exists. Otherwise the old file is converted. If
            ' neither exists, a message is shown and the list is left unchanged.
            If Not IO.File.Exists(strIniPath & "\" & xmlDataSetFile) Then
                If Not IO.File.Exists(strIniPath & "\" & xmlDataSetFileOld) Then
                    Logs.Msg.MsgLogBox.MsgBox("No Index\Meta data settings found in" & strIniPath & "\" & xmlDataSetFile & vbNewLine & vbNewLine & " Please Check your Settings")
                    Exit Sub
                Else
                    UpdateC5MivibexSetsxmlToC17format()
                End If
            End If
            Dim xmlRoot, xmlDoc
            Try
                ' MSXML is late-bound here; async False makes Load finish before the nodes are
                ' read.
                xmlDoc = CreateObject("MSXML2.DOMDocument")
                xmlDoc.async = False
                xmlDoc.Load(strIniPath & "\" & xmlDataSetFile)
                ListObs.Items.Clear()
                For Each xmlRoot In xmlDoc.documentElement.childNodes
                    ' Each child of the root element adds the text of its fifth child node. A
                    ' child with fewer nodes raises an error, which the inner Catch reports,
                    ' keeping the entries added so far.
                    ListObs.Items.Add(xmlRoot.childNodes(4).Text)
                Next
                ' This preselects the first entry; on an empty list it raises an error, which the
                ' inner Catch handles.
                ListObs.SelectedIndex = 0
                xmlRoot = Nothing
                xmlDoc = Nothing
            Catch ex As Exception
                xmlRoot = Nothing
                xmlDoc = Nothing
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Public Sub SetListObs(ByRef strName As String)
        On Error GoTo LocalError

        Dim intI As Short
        Dim bStr As Boolean
        Dim strset As String = ""
        With ListObs
            .Items.Clear()

1:
            ' Single quotes are doubled for the filter literal, for example O'Neil becomes
            ' 'O''Neil'.
            RsMany.Filter = "Save_Name like '" & Replace(strName, "'", "''") & "'"
2:
            If RsMany.RecordCount > 0 Then RsMany.MoveFirst()
3:
            If RsMany.RecordCount > 0 Then
                Do While Not RsMany.EOF
                    ' Field 4 supplies strset; the last non-blank value across the filtered rows
                    ' is kept.
                    If Not IsDBNull(RsMany.Fields(4).Value) Then
                        If Len(Trim(RsMany.Fields(4).Value)) > 0 Then
                            strset = RsMany.Fields(4).Value
                        End If
                    End If
                    If Not IsDBNull(RsMany.Fields(2).Value) Then
                        ' A field 2 path is listed only if the file exists. A non-blank path to a
                        ' missing file shows message 1271, once per such row.
                        If FileFuncs.FileExists(RsMany.Fields(2).Value) And Len(Trim(RsMany.Fields(2).Value)) > 0 Then
                            .Items.Add(RsMany.Fields(2).Value)
                        ElseIf Len(Trim(RsMany.Fields(2).Value)) > 0 Then
                            Logs.Msg.MsgLogBox.MsgBox(ModLanguage.LoadString(1271), MsgBoxStyle.Critical, My.Application.Info.AssemblyName)
                        End If
                    End If
                    RsMany.MoveNext()
                Loop
                ' The second pass checks case-insensitively whether strset matches any field 2
                ' value. If none matches and strset is not empty, strset is added as an extra
                ' entry without a file-exists check.
                RsMany.MoveFirst()
                Do While Not RsMany.EOF
                    If Not IsDBNull(RsMany.Fields(2).Value) AndAlso StrComp(RsMany.Fields(2).Value, strset, CompareMethod.Text) = 0 Then
                        bStr = True
                        Exit Do
                    End If
                    RsMany.MoveNext()
                Loop
                If bStr = False AndAlso Len(strset) > 0 Then
                    .Items.Add(strset)
                    .Refresh()
                End If
            End If
            .Refresh()
            ' Every entry is selected so that OK opens all of them.
            For intI = 0 To .Items.Count - 1
4:
                .SetSelected(intI, True)
            Next intI
        End With
        Exit Sub

' Any error in the routine is passed to ErrorHndl with an empty message, and the list keeps
' whatever entries were added before the error.
LocalError:
        Dim strErrMsg As String = ""
        ErrorHndl.ErrMsg(strErrMsg, "SetListOBs", "frmchooseXls", 0, 0)
    End Sub
End Class
