Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg

''' <summary>
''' Import > Import Settings (opened by 003's frmPopupImport and DI_DataLinks): the import sets (tblDI_Global), the text-file sources of the chosen set
''' with their file properties (tblDI_FileProps), and the data fields of the chosen source (tblDI_DataFields,
''' by data link). Save writes the settings (dcDI_settings); Import saves and runs ImportText on the chosen
''' source. Add Source, Add Link (frmSelectDataLink) and Add Field add the rows that the grids then edit;
''' Functions edits the global field functions (frmGlobalFunctions).
''' </summary>
Public Class frmImport
    Inherits IXRERIA.UI.Forms.frmGradient
    Private ReadOnly dc As New dcDI_settings
    Private ReadOnly DvSources As New DataView(dc.DsDI_Settings1.tblDI_FileProps)
    Private ReadOnly DvLinks As New DataView(dc.DsDI_Settings1.tblDI_DataLinks)
    Private ReadOnly DvFields As New DataView(dc.DsDI_Settings1.tblDI_DataFields)
    Friend WithEvents CmbGlobal As New ComboBox With {.Width = 200}
    Friend WithEvents GridSources As New DataGridView With {.Dock = DockStyle.Top, .Height = 160, .AutoGenerateColumns = False, .AllowUserToAddRows = False}
    Friend WithEvents GridFields As New DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False}
    Friend WithEvents BtnAddSource As New Button With {.Text = ModLang.TXT("Add Source", Nothing), .AutoSize = True}
    Friend WithEvents BtnAddField As New Button With {.Text = ModLang.TXT("Add Field", Nothing), .AutoSize = True}
    Friend WithEvents BtnAddLink As New Button With {.Text = ModLang.TXT("Add Link", Nothing), .AutoSize = True}
    Friend WithEvents BtnFunctions As New Button With {.Text = ModLang.TXT("Functions", Nothing), .AutoSize = True}
    Friend WithEvents BtnSave As New Button With {.Text = ModLang.TXT("Save", Nothing), .AutoSize = True}
    Friend WithEvents BtnImport As New Button With {.Text = ModLang.TXT("Import", Nothing), .AutoSize = True}
    Friend WithEvents BtnClose As New Button With {.Text = ModLang.TXT("Close", Nothing), .AutoSize = True, .DialogResult = DialogResult.Cancel}
    Friend LabStatus As New Label With {.AutoSize = True}

    Public Sub New()
        Text = ModLang.TXT("Import Settings", Nothing)
        ClientSize = New Size(780, 520)
        Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        top.Controls.AddRange(New Control() {New Label With {.Text = ModLang.TXT("Set", Nothing), .AutoSize = True}, CmbGlobal})
        Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
        bottom.Controls.AddRange(New Control() {BtnAddSource, BtnAddLink, BtnAddField, BtnFunctions, BtnSave, BtnImport, BtnClose, LabStatus})
        Controls.AddRange(New Control() {GridFields, GridSources, top, bottom})
        CancelButton = BtnClose

        AddColumns(GridSources, "SourceName", "Path", "Encoding", "CodePage", "GlobalDelimiter", "FirstLine", "TableSheet", "IncludeZer0", "CheckLen")
        Dim links As New DataGridViewComboBoxColumn With {.DataPropertyName = "DataLinkName", .HeaderText = ModLang.TXT("DataLinkName", Nothing), .DataSource = DvLinks, .DisplayMember = "DataLinkName", .ValueMember = "DataLinkName"}
        Dim uiFields As New DataGridViewComboBoxColumn With {.DataPropertyName = "ID_UI_Fields", .HeaderText = ModLang.TXT("ID_UI_Fields", Nothing), .DataSource = dc.DsDI_Settings1.tblDI_UIFields, .DisplayMember = "ID_UI_Fields", .ValueMember = "ID_UI_Fields"}
        Dim fieldNames As New DataGridViewComboBoxColumn With {.DataPropertyName = "DataFieldName", .HeaderText = ModLang.TXT("DataFieldName", Nothing)}
        fieldNames.Items.AddRange([Enum].GetNames(GetType(FieldNames)))
        GridFields.Columns.AddRange(New DataGridViewColumn() {links, uiFields, fieldNames})
        AddColumns(GridFields, "MergeRank", "Location", "Delimiter", "Lenght", "Text", "FunctionUserName", "Mandatory")
    End Sub

    ''' <summary>A text column for each column name (a check box for a Boolean column).</summary>
    Private Shared Sub AddColumns(ByVal grid As DataGridView, ByVal ParamArray names As String())
        For Each n As String In names
            Dim col As DataGridViewColumn = If(n = "IncludeZer0" OrElse n = "CheckLen" OrElse n = "Mandatory", New DataGridViewCheckBoxColumn, CType(New DataGridViewTextBoxColumn, DataGridViewColumn))
            col.DataPropertyName = n
            col.HeaderText = ModLang.TXT(n, Nothing)
            grid.Columns.Add(col)
        Next
    End Sub

    ''' <summary>
    ''' The import settings tables (dsDI_Settings) as they stand on the server; DI_DataLinks reads them
    ''' without showing the window.
    ''' </summary>
    Public Function UploadData() As Object
        Dim dc As New dcDI_settings
        dc.LoadData()
        Return dc.DsDI_Settings1
    End Function

    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            dc.LoadData()
            CmbGlobal.Items.Clear()
            For Each row As DataRow In dc.DsDI_Settings1.tblDI_Global.Rows
                CmbGlobal.Items.Add(row("GlobalName"))
            Next
            If CmbGlobal.Items.Count > 0 Then CmbGlobal.SelectedIndex = 0 Else CmbGlobal_TextChanged(Nothing, EventArgs.Empty)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Shared Function Quote(ByVal s As String) As String
        Return "'" & Replace(s, "'", "''") & "'"
    End Function

    ''' <summary>The source of the current row of GridSources, or "".</summary>
    Private ReadOnly Property SourceName As String
        Get
            Dim row As DataGridViewRow = GridSources.CurrentRow
            If row Is Nothing OrElse row.IsNewRow OrElse IsDBNull(row.Cells(0).Value) Then Return ""
            Return CStr(row.Cells(0).Value)
        End Get
    End Property

    ''' <summary>A typed (new) or chosen set lists its sources.</summary>
    Private Sub CmbGlobal_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbGlobal.TextChanged, CmbGlobal.SelectedIndexChanged
        ' Bound again after the filter, as GridFields is (Mono).
        GridSources.DataSource = Nothing
        DvSources.RowFilter = "GlobalName = " & Quote(CmbGlobal.Text)
        GridSources.DataSource = DvSources
        If GridSources.Rows.Count > 0 Then GridSources.CurrentCell = GridSources.Rows(0).Cells(0)
        GridSources_CurrentCellChanged(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>The chosen source lists its data links and data fields.</summary>
    Private Sub GridSources_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridSources.CurrentCellChanged
        Dim filter As String = "GlobalName = " & Quote(CmbGlobal.Text) & " AND SourceName = " & Quote(SourceName)
        DvLinks.RowFilter = filter
        ' Mono's DataGridView doesn't redraw its rows when the filter of its bound view changes: it is bound again.
        GridFields.DataSource = Nothing
        DvFields.RowFilter = filter
        GridFields.DataSource = DvFields
    End Sub

    ''' <summary>A new source of the set, named by the user: a UTF-8 text file with ";" between fields, from the first line.</summary>
    Private Sub BtnAddSource_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAddSource.Click
        If CmbGlobal.Text = "" Then Return
        Using f As New IXRERIA.DI_Controls.frmSelectName(ModLang.TXT("Insert New Name", Nothing))
            If f.ShowDialog(Me) <> DialogResult.OK OrElse String.IsNullOrEmpty(f.strText) Then Return
            Dim row As DataRow = dc.DsDI_Settings1.tblDI_FileProps.NewRow
            row("GlobalName") = CmbGlobal.Text : row("SourceName") = f.strText : row("Path") = ""
            row("Encoding") = CShort(GlobalDI.TextEncoding.UTF8) : row("CodePage") = 0S
            row("GlobalDelimiter") = ";" : row("FirstLine") = 0 : row("IncludeZer0") = False : row("CheckLen") = False
            dc.DsDI_Settings1.tblDI_FileProps.Rows.Add(row)
        End Using
        CmbGlobal_TextChanged(Nothing, EventArgs.Empty)
        GridSources.CurrentCell = GridSources.Rows(GridSources.Rows.Count - 1).Cells(0)
        GridSources_CurrentCellChanged(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>A new field of the chosen source's link, as the first part of the next unused data field, after the others.</summary>
    Private Sub BtnAddField_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAddField.Click
        If DvLinks.Count = 0 OrElse dc.DsDI_Settings1.tblDI_UIFields.Rows.Count = 0 Then Return
        Dim link As Object = If(GridFields.CurrentRow Is Nothing, DvLinks(0)("DataLinkName"), GridFields.CurrentRow.Cells(0).Value)
        Dim used As New List(Of String)
        For Each f As DataRowView In DvFields
            used.Add(CStr(f("DataFieldName")))
        Next
        Dim row As DataRow = dc.DsDI_Settings1.tblDI_DataFields.NewRow
        row("GlobalName") = CmbGlobal.Text : row("SourceName") = SourceName : row("DataLinkName") = link
        row("ID_UI_Fields") = dc.DsDI_Settings1.tblDI_UIFields.Rows(0)("ID_UI_Fields")
        row("DataFieldName") = [Enum].GetNames(GetType(FieldNames)).FirstOrDefault(Function(n) Not used.Contains(n))
        row("MergeRank") = 0 : row("Location") = used.Count : row("Mandatory") = True
        dc.DsDI_Settings1.tblDI_DataFields.Rows.Add(row)
        GridSources_CurrentCellChanged(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>A value that a list column doesn't hold is shown as it is.</summary>
    Private Sub Grid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles GridSources.DataError, GridFields.DataError
        e.ThrowException = False
    End Sub

    Private Sub BtnAddLink_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAddLink.Click
        If SourceName = "" Then Return
        Using f As New frmSelectDataLink(DvLinks)
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            dc.DsDI_Settings1.tblDI_DataLinks.Rows.Add(CmbGlobal.Text, SourceName, f.returnName, If(f.IsIdx, 1S, 0S))
        End Using
    End Sub

    Private Sub BtnFunctions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFunctions.Click
        Using f As New frmGlobalFunctions
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the settings; each source gets its set and source rows, each data field its data link row.
    ''' Returns 0 when saved, 1 on an error (shown).
    ''' </summary>
    Private Function SaveSettings() As Long
        Try
            GridSources.EndEdit() : GridFields.EndEdit()
            BindingContext(DvSources).EndCurrentEdit() : BindingContext(DvFields).EndCurrentEdit()
            With dc.DsDI_Settings1
                For Each fp As DataRow In .tblDI_FileProps.Select()
                    If .tblDI_Global.FindByGlobalName(CStr(fp("GlobalName"))) Is Nothing Then .tblDI_Global.Rows.Add(fp("GlobalName"))
                    If .tblDI_SourceName.FindByGlobalNameSourceName(CStr(fp("GlobalName")), CStr(fp("SourceName"))) Is Nothing Then
                        .tblDI_SourceName.Rows.Add(fp("GlobalName"), fp("SourceName"), CShort(ImportDataLinks.SourceType.ExcelTemplate))
                    End If
                Next
                For Each df As DataRow In .tblDI_DataFields.Select()
                    If .tblDI_DataLinks.FindByGlobalNameSourceNameDataLinkName(CStr(df("GlobalName")), CStr(df("SourceName")), CStr(df("DataLinkName"))) Is Nothing Then
                        .tblDI_DataLinks.Rows.Add(df("GlobalName"), df("SourceName"), df("DataLinkName"), 0S)
                    End If
                Next
            End With
            dc.SaveData()
            dc.DsDI_Settings1.AcceptChanges()
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        If SaveSettings() = 0 Then LabStatus.Text = ModLang.TXT("Settings saved", Nothing)
    End Sub

    ''' <summary>Saves, then imports the chosen source of the set.</summary>
    Private Sub BtnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnImport.Click
        Dim source As String = SourceName
        If source = "" OrElse SaveSettings() <> 0 Then Return
        Dim import As New ImportText, summary As String = ""
        AddHandler import.ProgressFinished, Sub(s) summary = s
        Cursor = Cursors.WaitCursor
        Try
            LabStatus.Text = ModLang.TXT("Importing", Nothing) & " " & source
            Refresh()
            If import.ImportText(CmbGlobal.Text, source) = 0 Then
                LabStatus.Text = ModLang.TXT("Finished", Nothing)
                MsgLogBox.MsgBox(ModLang.TXT("Finished", Nothing) & vbCrLf & summary)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
