' Form that collects an account index, an activity index, an observation name, a target file path
' and four include flags, then passes them to ExportIDX.ExportToTik or writes the index set with
' WriteXml. The constructor that takes a DefIndexes is the one that stores the index set, binds
' the three combo boxes to its tables and preselects the caller's values. It also pre-fills the
' path and flags from a local settings XML when a row matches the current database, AccX, ActX and
' observation name. The path box's TextChanged handler enables or disables the export button based
' on whether the folder exists.
Imports IXRERIA.MelvoTixXl
Imports IXRERIA.MelvoTix.Data
Imports IXRERIA.Logs.Msg

Public Class frmExportIdxToTik
    Inherits IXRERIA.UI.Forms.frmGradient
    '*****************************************************************'
#Region "Data IDX"
    ''' <summary>
    ''' Index data set supplied by the caller; it is the source for the combo boxes and is passed
    ''' unchanged into the export settings and WriteXml.
    ''' </summary>
    Private IDX As DefIndexes
#End Region
    '******************************************************************'

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.GroupBoxAcc.Text = LANG.Language.ModLang.TXT(Me.GroupBoxAcc.Text, Nothing)
        Me.GroupBoxAct.Text = LANG.Language.ModLang.TXT(Me.GroupBoxAct.Text, Nothing)
        Me.CheckBoxIncludeAccs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeAccs.Text, Nothing)
        Me.CheckBoxIncludeActs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeActs.Text, Nothing)
        Me.CheckBoxIncludeObs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeObs.Text, Nothing)
        Me.CheckBoxIncludeSSGs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeSSGs.Text, Nothing)
        Me.CheckBoxRunUpdateTables.Text = LANG.Language.ModLang.TXT(Me.CheckBoxRunUpdateTables.Text, Nothing)
        Me.Refresh()
    End Sub
    Public Sub New(ByRef dcIDX As DefIndexes, ByVal AccX As Short, ByVal ActX As Short, ByVal ObsName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.GroupBoxAcc.Text = LANG.Language.ModLang.TXT(Me.GroupBoxAcc.Text, Nothing)
        Me.GroupBoxAct.Text = LANG.Language.ModLang.TXT(Me.GroupBoxAct.Text, Nothing)
        Me.CheckBoxIncludeAccs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeAccs.Text, Nothing)
        Me.CheckBoxIncludeActs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeActs.Text, Nothing)
        Me.CheckBoxIncludeObs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeObs.Text, Nothing)
        Me.CheckBoxIncludeSSGs.Text = LANG.Language.ModLang.TXT(Me.CheckBoxIncludeSSGs.Text, Nothing)
        Me.CheckBoxRunUpdateTables.Text = LANG.Language.ModLang.TXT(Me.CheckBoxRunUpdateTables.Text, Nothing)
        Me.IDX = dcIDX
        Me.StatusBar1.Text = "Loading Indexes..."
        Me.Cursor = Cursors.WaitCursor
        ' Settings must be read before the lookup further down, because that lookup filters
        ' LocalSettings.
        LoadSettings()
        ComboBoxAccX.DataSource = Me.IDX.DsIndexes1.tblIDXAccX
        ComboBoxActX.DataSource = Me.IDX.DsIndexes1.tblIDXActX
        ' This table binding is only a starting point; the call below rebinds the observation list
        ' according to the selected ActX.
        ComboBoxObsNames.DataSource = Me.IDX.DsIndexes1.tblIDXActX
        ' Called by hand because setting DataSource may not raise SelectedIndexChanged on this
        ' handler before the observation name is selected.
        ComboBoxActX_SelectedIndexChanged(Nothing, EventArgs.Empty)
        Me.StatusBar1.Text = "Ready"
        Me.Cursor = Cursors.Default
        Try
            ' CByte: Mono's ComboBox finds a SelectedValue only of the column's own type (ID_AccX is a Byte).
            Me.ComboBoxAccX.SelectedValue = CByte(AccX)
            Me.ComboBoxActX.SelectedValue = ActX
            Me.ComboBoxObsNames.Text = ObsName
            ' Single quotes are doubled so that the values fit the DataTable.Select filter syntax,
            ' e.g. an ObsName of a'b becomes 'a''b'. If several rows match, only the first is
            ' used.
            Dim ImExportSets() As dsLocalSettings.tblImExportIDXRow = LocalSettings.tblImExportIDX.Select("[DataBase] = '" & Replace(Melvotix.Registration.SQLDBName, "'", "''") & "' AND [AccX] = " & AccX & " AND [ActX] = " & ActX & " AND [ObsName] = '" & Replace(ObsName, "'", "''") & "'")
            If ImExportSets.Length <> 0 Then
                With ImExportSets(0)
                    Me.TextBoxFilePath.Text = .FilePath
                    Me.CheckBoxIncludeAccs.Checked = .ExportAccs
                    Me.CheckBoxIncludeSSGs.Checked = .ExportSSGs
                    Me.CheckBoxIncludeActs.Checked = .ExportActs
                    Me.CheckBoxIncludeObs.Checked = .ExportObs
                End With
            End If
        Catch ex As Exception
            ' A failed preselection or lookup is reported, and the form still opens with the
            ' default field values.
            MsgLogBox.MsgBox(ex, False)
        End Try
        Me.Refresh()
    End Sub

    Private Sub ComboBoxActX_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxActX.SelectedIndexChanged
        ' Passes the relation name and the value and display columns that the observation list
        ' uses for the chosen ActX.
        BindChildRows(ComboBoxActX, ComboBoxObsNames, "tblIDXActXtblIDXObsName", "ObsName", "ObsFriendlyName")
    End Sub
    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click
        Me.IDX.WriteXml()
    End Sub
    Private Sub ButtonExportToTik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToTik.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' The form is hidden while the export runs, and the outer Finally makes it visible
            ' again and resets the cursor even if the export throws.
            Me.Visible = False
            Dim ExportIDX As New ExportIDX
            Dim settings As New ExportIDX.Settings
            Try
                With settings
                    .IDX = Me.IDX
                    .FilePath = Me.TextBoxFilePath.Text
                    .AccX = Me.ComboBoxAccX.SelectedValue
                    .ActX = Me.ComboBoxActX.SelectedValue
                    .ObsName = Me.ComboBoxObsNames.Text
                    .IncludeAcc = Me.CheckBoxIncludeAccs.Checked
                    .IncludeAct = Me.CheckBoxIncludeActs.Checked
                    .IncludeObs = Me.CheckBoxIncludeObs.Checked
                    .IncludeSSG = Me.CheckBoxIncludeSSGs.Checked
                End With
                ' The three Boolean arguments are passed exactly as written here.
                ExportIDX.ExportToTik(settings, False, False, True)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                ' References are dropped before the forced collection so the export objects can be
                ' reclaimed straight after the run.
                settings = Nothing
                ExportIDX = Nothing
                GC.Collect()
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            Me.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ButtonChooseIDX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChooseIDX.Click
        Try
            Dim FilePath As String
            With New OpenFileDialog
                .InitialDirectory = Melvotix.Registration.WorkPath
                ' Left False so the user can name a file that does not exist yet; the export then
                ' creates it.
                .CheckFileExists = False
                .Filter = "Excel files |*.xlsx;*.xls?;*.xls|All files (*.*)|*.*"
                .Multiselect = False
                .CheckPathExists = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If .FileName <> "" Then
                        FilePath = .FileName
                        With Me.TextBoxFilePath
                            ' Setting Text raises TextChanged, which sets a colour; the line after
                            ' it then resets the colour to Empty.
                            .Text = FilePath
                            .BackColor = System.Drawing.Color.Empty
                        End With
                    End If
                End If
            End With
        Catch ex As Exception
            With Me.TextBoxFilePath
                ' Marks the box red on any dialog failure; the placeholder text also raises
                ' TextChanged.
                .Text = "Choose file"
                .BackColor = System.Drawing.Color.Red
            End With
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub LoadSettings()
        Dim LocalSetsFile As String = Melvotix.Registration.WorkPath & "\IXRERIA.IDX.Sets.xml"
        If System.IO.File.Exists(LocalSetsFile) Then
            ' Cleared first so that reading the file again does not add its rows on top of
            ' existing ones.
            Me.LocalSettings.Clear()
            Me.LocalSettings.ReadXml(LocalSetsFile)
        Else
            ' A missing file is only logged; LocalSettings stays empty, so the preselection lookup
            ' finds no rows.
            MsgLogBox.LogWrite(LocalSetsFile & " " & LANG.Language.ModLang.TXT("Not Found", Nothing))
        End If
    End Sub
    ''' <summary>
    ''' Holds the saved export presets per database, AccX, ActX and observation name.
    ''' </summary>
    Private LocalSettings As New dsLocalSettings


    Private Const LocalSetsFile As String = "IXRERIA.IDX.Sets.xml"

    Private Sub TextBoxFilePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFilePath.TextChanged
        ' The export button depends only on the folder existing. An existing file shows white, a
        ' new file shows WhiteSmoke, and a missing folder shows red and disables export.
        If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(Me.TextBoxFilePath.Text)) Then
            If System.IO.File.Exists(Me.TextBoxFilePath.Text) Then
                Me.TextBoxFilePath.BackColor = System.Drawing.Color.White
                Me.ToolTip1.SetToolTip(Me.TextBoxFilePath, "Index File Path")
            Else
                Me.TextBoxFilePath.BackColor = System.Drawing.Color.WhiteSmoke
                Me.ToolTip1.SetToolTip(Me.TextBoxFilePath, "New file will be created")
            End If
            Me.ButtonExportToTik.Enabled = True
        Else
            Me.ButtonExportToTik.Enabled = False
            Me.TextBoxFilePath.BackColor = System.Drawing.Color.Red
            Me.ToolTip1.SetToolTip(Me.TextBoxFilePath, "Path does not excist")
        End If
    End Sub

    Private Sub frmExportIdxToTik_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
