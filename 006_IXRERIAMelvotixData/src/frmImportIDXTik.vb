' A Windows Forms dialog that takes a spreadsheet-based index file and either builds import
' settings from it or runs a fast re-import from previously saved settings. In the manual path,
' choosing a file reads its sheet names and workbook properties through xlSheetToTextFile, lists
' sheets whose names start with OBS, pre-fills the AccX, ActX and obs-name choices, and flags
' mismatches. ButtonCreateSettings then hands the chosen values to ImportIDX. In the fast path,
' saved rows from ExportIDX drive all controls through data binding, and ButtonImportData runs
' ImportIDX.RunImport on the bound path. ScriptMode sends messages and progress out as events
' instead of showing dialogs.
Imports IXRERIA.UI.WinForms
Imports IXRERIA.MelvoTix.Data.dsDI_Settings
Imports IXRERIA.IDX
Imports IXRERIA.DataLib_Types
Imports IXRERIA.Logs

''' <summary>
''' The constructor chosen fixes the mode for the form's lifetime: which settings object is used,
''' which SQL time-out applies, whether the fast layout is shown and whether output goes to events.
''' </summary>
Public Class frmImportIDXTik
    ''' <summary>
    ''' Settings name copied into ImportIDX.pGlobal when settings are created; the fast-import
    ''' constructors set it to "FastLastIDXImport" and the parameterless one leaves it Nothing.
    ''' </summary>
    Private pGlobal As String
    ''' <summary>
    ''' Created per file choice only to read sheet names and book properties; WithEvents lets its
    ''' progress and status events reach the form's progress bar and status bar.
    ''' </summary>
    Private WithEvents xlSh2Txt As xlSheetToTextFile
    ''' <summary>
    ''' Lives only for one CreateSettings or RunImport call and is cleared in Finally; WithEvents
    ''' routes its progress, status and message events to the idxImport_ handlers below.
    ''' </summary>
    Private WithEvents idxImport As ImportIDX
    Private GlobalSettingsName As String
    Private IDXSheetArr As System.Collections.ArrayList
    ''' <summary>
    ''' Settings container passed to ImportIDX; it comes from the caller in the first constructor
    ''' and is loaded with LoadData in the others.
    ''' </summary>
    Private DI_sets As IXRERIA.MelvoTix.Data.dcDI_settings
    ''' <summary>
    ''' When True, LoadFastIDXSettings switches the form to the saved-settings layout, and
    ''' TextBoxPath_TextChanged also toggles ButtonImportData.
    ''' </summary>
    Private m_TempSpeedSettings As Boolean = False
    ''' <summary>
    ''' True only when the integer constructor gets a positive value; it makes OnMsg, progress and
    ''' status updates raise events instead of showing message boxes.
    ''' </summary>
    Private ScriptMode As Boolean
    Private CheckBoxIncludeAccsChecked As Boolean
    Private CheckBoxIncludeSSGsChecked As Boolean
    Private CheckBoxIncludeActsChecked As Boolean
    Private CheckBoxIncludeObsChecked As Boolean
    ''' <summary>
    ''' Raised only in ScriptMode, so a host without a visible form can receive error text.
    ''' </summary>
    Public Event Msg(ByVal StrMsg As String)
    Public Event WriteToStatus(ByVal strSatus As String)
    Public Event StatusBar(ByVal Percent As Byte)
    Private pxlsFile As String
    ''' <summary>
    ''' Typed dataset holding AccX, ActX, obs-name and UI-field tables that IniDs fills and the
    ''' combo boxes bind to.
    ''' </summary>
    Friend WithEvents DsAccXActxObsName1 As IXRERIA.MelvoTix.Data.dsAccXActXObsName

    Public Property xlsFile() As String
        Get
            Return Me.pxlsFile
        End Get
        Set(ByVal Value As String)
            Me.pxlsFile = Value
        End Set
    End Property

    ''' <summary>
    ''' The settings object is used as given rather than reloaded. The control captions are passed
    ''' through the language lookup so they appear translated, and the connection string is set
    ''' after InitializeComponent because SqlConnection1 only exists after that call.
    ''' </summary>
    Public Sub New(ByVal [Global] As String, ByRef dsSetting As IXRERIA.MelvoTix.Data.dcDI_settings)
        MyBase.New()
        pGlobal = [Global]

        DI_sets = dsSetting
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"
        ScriptMode = False
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        DsAccXActxObsName1 = New IXRERIA.MelvoTix.Data.dsAccXActXObsName
        CheckBoxIncludeAccs.Text = IXRERIA.LANG.Language.ModLang.TXT(CheckBoxIncludeAccs.Text, Nothing)
        CheckBoxIncludeObs.Text = IXRERIA.LANG.Language.ModLang.TXT(CheckBoxIncludeObs.Text, Nothing)
        CheckBoxIncludeSSGs.Text = IXRERIA.LANG.Language.ModLang.TXT(CheckBoxIncludeSSGs.Text, Nothing)
        CheckBoxIncludeActs.Text = IXRERIA.LANG.Language.ModLang.TXT(CheckBoxIncludeActs.Text, Nothing)
        GroupBoxAcc.Text = IXRERIA.LANG.Language.ModLang.TXT(GroupBoxAcc.Text, Nothing)
        GroupBoxAct.Text = IXRERIA.LANG.Language.ModLang.TXT(GroupBoxAct.Text, Nothing)
        GroupBoxDestination.Text = IXRERIA.LANG.Language.ModLang.TXT(GroupBoxDestination.Text, Nothing)
        GroupBoxSource.Text = IXRERIA.LANG.Language.ModLang.TXT(GroupBoxSource.Text, Nothing)
        ' IniDs needs this connection string to be in place before its data adapters run Fill.
        Me.SqlConnection1.ConnectionString = Registration.SqlConstr(Registration.TimeOut.LONG)
        Me.IniDs()
    End Sub
    ''' <summary>
    ''' Fast-import form with its own freshly loaded settings. pGlobal is fixed so settings created
    ''' here are stored under "FastLastIDXImport"; the layout switch itself happens later in the
    ''' Load handler via LoadFastIDXSettings.
    ''' </summary>
    Public Sub New(TempSpeedSettings As Boolean)
        MyBase.New()
        m_TempSpeedSettings = TempSpeedSettings
        pGlobal = "FastLastIDXImport"
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ScriptMode = False
        Me.SqlConnection1.ConnectionString = Registration.SqlConstr(Registration.TimeOut.LONG)
        ' A failure in LoadData or IniDs is shown but does not abort construction, so the form can
        ' still open with empty lists.
        Try
            DI_sets = New IXRERIA.MelvoTix.Data.dcDI_settings
            DI_sets.LoadData()
            Me.IniDs()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Plain manual-import form: it uses the SHORT time-out, m_TempSpeedSettings stays False, and
    ''' pGlobal is left Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"
        ScriptMode = False
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.SqlConnection1.ConnectionString = Registration.SqlConstr(Registration.TimeOut.SHORT)
        Try
            DI_sets = New IXRERIA.MelvoTix.Data.dcDI_settings
            DI_sets.LoadData()
            Me.IniDs()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Script constructor: any SMode above 0 enables ScriptMode, and the fast-import flag is always
    ''' turned on regardless of SMode. Because the Load handler skips its setup in ScriptMode,
    ''' LoadFastIDXSettings is called here instead.
    ''' </summary>
    Public Sub New(ByVal SMode As Integer)
        MyBase.New()
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"
        If SMode > 0 Then
            ScriptMode = True
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        DsAccXActxObsName1 = New IXRERIA.MelvoTix.Data.dsAccXActXObsName
        Me.SqlConnection1.ConnectionString = Registration.SqlConstr(Registration.TimeOut.LONG)
        Try
            DI_sets = New IXRERIA.MelvoTix.Data.dcDI_settings
            DI_sets.LoadData()
            Me.IniDs()
        Catch ex As Exception
            ' OnMsg rather than a message box, so a script host receives the error through the Msg
            ' event when ScriptMode is on.
            OnMsg(ex.ToString)
        End Try
        m_TempSpeedSettings = True
        pGlobal = "FastLastIDXImport"
        Try
            Me.ButtonCreateSettings.Enabled = True
            Me.ButtonCreateSettings.Enabled = False
            Me.StatusBar1.Text = "Choose Tik-type excel Index File..."
            Me.CheckBoxIncludeAccs.Enabled = True
            Me.CheckBoxIncludeActs.Enabled = True
            Me.CheckBoxIncludeObs.Enabled = True
            Me.CheckBoxIncludeSSGs.Enabled = True
            ' Only in ScriptMode; otherwise frmImportIDXTik_Load makes this call when the form is
            ' shown.
            If ScriptMode Then Me.LoadFastIDXSettings()
        Catch ex As Exception
            Me.OnMsg("Missing ActX and\or AccX!!" & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an index workbook. It rejects files whose indexes are not found, lists
    ''' the sheets whose names start with OBS, and, for workbooks exported by this system,
    ''' pre-selects the import options and marks any that could not be matched. Exit Try jumps
    ''' straight to the outer Finally, which resets the status text and forces a garbage collection.
    ''' </summary>
    Private Sub cmdChooseIDXTik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseIDXTik.Click
        Dim fDialog As New OpenFileDialog
        Dim xlsSheets As Array
        Dim sheetName As Object
        Dim SumObsSheetsCount As Int16
        Try
            Me.ButtonCreateSettings.Enabled = False
            With fDialog
                .CheckFileExists = True
                .Filter = "Excel files |*.xlsx;*.xls;*.xls?|All files (*.*)|*.*"
                .Multiselect = False
                .InitialDirectory = Registration.WorkPath
                If .ShowDialog() = DialogResult.OK Then
                    If .FileName <> "" Then
                        xlSh2Txt = New xlSheetToTextFile
                        ' get sheet names
                        xlsSheets = xlSh2Txt.GetSheetNames(.FileName)
                        ' IndexesFound is set by the GetSheetNames call above, so the order of
                        ' these two calls matters.
                        If xlSh2Txt.IndexesFound Then
                            Me.TextBoxPath.Text = .FileName
                        Else
                            Me.ButtonCreateSettings.Enabled = False
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(.FileName & IXRERIA.LANG.Language.ModLang.TXT(" not a valid Tik Index File", Nothing))
                            Me.TextBoxPath.Text = ""
                            Exit Try
                        End If
                        Try
                            Me.ComboBoxObs.Enabled = True
                            SumObsSheetsCount = 0
                            With Me.ComboBoxObs
                                .Items.Clear()
                                For Each sheetName In xlsSheets
                                    ' The length check keeps Substring(0, 3) from throwing on one-
                                    ' or two-character sheet names; CompareMethod.Text makes the
                                    ' test case-insensitive, so "Obs1" and "OBSdata" count while
                                    ' "OB" and "Data" are skipped.
                                    If Len(sheetName.ToString) > 2 Then
                                        If StrComp(sheetName.ToString.Substring(0, 3), "OBS", CompareMethod.Text) = 0 Then
                                            SumObsSheetsCount += 1
                                            .Items.Add(sheetName)
                                        End If
                                    End If
                                Next
                            End With
                            If SumObsSheetsCount > 0 Then
                                Try
                                    ProgressBar1.Visible = True
                                    ProgressBar1.Visible = False

                                    Me.ButtonCreateSettings.Enabled = True
                                    ' Safe only because the count above guarantees at least one
                                    ' item in the list.
                                    Me.ComboBoxObs.SelectedIndex = 0
                                    Dim BookProps As xlSheetToTextFile.xlBookProps = xlSh2Txt.xlBookProperties
                                    ' Only workbooks carrying exported-index properties pre-fill
                                    ' the controls; for other files, any error marks left from an
                                    ' earlier file are cleared.
                                    If BookProps.C4ExportedIndesFile Then
                                        Me.IniImportProps(BookProps)
                                        ' Must run after IniImportProps so it compares the values
                                        ' that the combo boxes actually accepted against the
                                        ' workbook's values.
                                        Me.CheckValidityOfSettings(BookProps)
                                    Else
                                        Me.ErrorProvider1.SetError(Me.ComboBoxAccX, "")
                                        Me.ErrorProvider1.SetError(Me.ComboBoxActX, "")
                                        Me.ErrorProvider1.SetError(Me.ComboBoxObsNames, "")
                                    End If
                                Catch ex As Exception
                                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                                End Try
                            Else
                                Me.ButtonCreateSettings.Enabled = False
                                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("No 'OBS' sheets found!!!", Nothing))
                            End If

                            Me.StatusBar1.Text = "Set the Settings..."
                        Catch ex As Exception
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        Finally
                            ' Dropped here so the next file choice always starts with a new
                            ' reader; its progress events no longer reach the form after this
                            ' point.
                            xlSh2Txt = Nothing
                        End Try
                        GC.Collect()
                    End If
                End If
            End With

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            fDialog = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Me.StatusBar1.Text = "Ready..."
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current checkbox and combo selections into a new ImportIDX and asks it to build
    ''' settings in DI_sets. CType of an empty SelectedValue gives 0 for ActX or AccX.
    ''' </summary>
    Private Sub ButtonCreateSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreateSettings.Click
        Try
            idxImport = New ImportIDX(Me.DI_sets)
            With idxImport
                .pGlobal = pGlobal
                .CheckBoxIncludeAccsChecked = Me.CheckBoxIncludeAccs.Checked
                .CheckBoxIncludeActsChecked = Me.CheckBoxIncludeActs.Checked
                .CheckBoxIncludeObsChecked = Me.CheckBoxIncludeObs.Checked
                .CheckBoxIncludeSSGsChecked = Me.CheckBoxIncludeSSGs.Checked
                .ObsName = Me.ComboBoxObsNames.Text
                .ActX = CType(Me.ComboBoxActX.SelectedValue, Int32)
                .AccX = CType(Me.ComboBoxAccX.SelectedValue, Int32)
                .TextBoxPath = Me.TextBoxPath.Text
                .CreateSettings()
            End With
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            idxImport = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Ensures that tblDI_Functions holds the "Left(2)" and "Left(1)" rows at nesting 0, each
    ''' mapping to Left with Prop1 "2" or "1". An existing row is overwritten rather than
    ''' duplicated. The Static Done flag is kept per form instance and becomes True only when both
    ''' rows succeed, so later calls return at once; if either step fails, the next call retries
    ''' both.
    ''' </summary>
    Private Sub AddSSGLeftFunctions(ByRef DI_sets As IXRERIA.MelvoTix.Data.dcDI_settings)
        Static Done As Boolean = False
        Dim left2Done As Boolean
        Dim left1Done As Boolean
        Dim funcUserName As String
        Dim Row As dsDI_Settings.tblDI_FunctionsRow

        If Done Then Exit Sub
        Try
            funcUserName = "Left(2)"
            ' The table's primary key is the pair (FunctionUserName, FunctionNesting), so this
            ' lookup decides between adding a new row and updating an existing one.
            Row = DI_sets.DsDI_Settings1.tblDI_Functions.FindByFunctionUserNameFunctionNesting(funcUserName, 0)
            If IsNothing(Row) Then
                Try
                    Row = DI_sets.DsDI_Settings1.tblDI_Functions.NewtblDI_FunctionsRow
                    With Row
                        .FunctionUserName = funcUserName
                        .FunctionNesting = 0
                        .FunctionName = "Left"
                        .Prop1 = "2"
                        .Prop2 = ""
                        .Prop3 = ""
                    End With
                    DI_sets.DsDI_Settings1.tblDI_Functions.AddtblDI_FunctionsRow(Row)
                    left2Done = True
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            Else
                With Row
                    .FunctionName = "Left"
                    .Prop1 = "2"
                    .Prop2 = ""
                    .Prop3 = ""
                End With
                left2Done = True
            End If
        Catch e As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(e, False)
        End Try
        Try
            funcUserName = "Left(1)"
            Row = DI_sets.DsDI_Settings1.tblDI_Functions.FindByFunctionUserNameFunctionNesting(funcUserName, 0)
            If IsNothing(Row) Then
                Try
                    Row = DI_sets.DsDI_Settings1.tblDI_Functions.NewtblDI_FunctionsRow
                    With Row
                        .FunctionUserName = funcUserName
                        .FunctionNesting = 0
                        .FunctionName = "Left"
                        .Prop1 = "1"
                        .Prop2 = ""
                        .Prop3 = ""
                    End With
                    DI_sets.DsDI_Settings1.tblDI_Functions.AddtblDI_FunctionsRow(Row)
                    left1Done = True
                Catch e As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(e, False)
                End Try
            Else
                With Row
                    .FunctionName = "Left"
                    .Prop1 = "1"
                    .Prop2 = ""
                    .Prop3 = ""
                End With
                left1Done = True
            End If
        Catch e As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(e, False)
        End Try
        Done = left2Done And left1Done
    End Sub
    ''' <summary>
    ''' Exceptions are swallowed because ProgressBar.Value throws for values outside
    ''' Minimum..Maximum, and a progress glitch should not stop the sheet read.
    ''' </summary>
    Private Sub xlSh2Txt_ProgressBarPercent(ByVal Percent As Byte) Handles xlSh2Txt.ProgressBarPercent
        Try
            Me.ProgressBar1.Value = Percent
        Catch ex As Exception

        End Try
    End Sub
    Private Sub xlSh2Txt_Statusbar(ByVal Status As String) Handles xlSh2Txt.Statusbar
        Me.StatusBar1.Text = Status
    End Sub
    ''' <summary>
    ''' Creates the dataset when a constructor has not already done so, fills the four lookup tables
    ''' from the designer's data adapters, and binds the combo boxes.
    ''' ComboBoxActX_SelectedIndexChanged is then called directly so the obs-name list and the
    ''' UI-field filter match the first ActX row, even if binding raised no change event.
    ''' </summary>
    Private Sub IniDs()
        If DsAccXActxObsName1 Is Nothing Then
            DsAccXActxObsName1 = New IXRERIA.MelvoTix.Data.dsAccXActXObsName
        End If
        Try
            daAccX.Fill(DsAccXActxObsName1.tblIDXAccX)
            daActX.Fill(DsAccXActxObsName1.tblIDXActX)
            daObsName.Fill(DsAccXActxObsName1.tblIDXObsName)
            daDI_UIfields.Fill(DsAccXActxObsName1.tblDI_UIFields)

            With ComboBoxAccX
                .BeginUpdate()
                .DataSource = DsAccXActxObsName1.tblIDXAccX
                .EndUpdate()
            End With
            With ComboBoxActX
                .BeginUpdate()
                .DataSource = DsAccXActxObsName1.tblIDXActX
                .EndUpdate()
            End With
            With Me.ComboBoxObsNames
                .BeginUpdate()
                .DataSource = DsAccXActxObsName1.tblIDXActX
                .EndUpdate()
            End With
            ComboBoxActX_SelectedIndexChanged(Nothing, EventArgs.Empty)

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Filters the shared UI-field view by the chosen AccX; for SelectedValue 3 the filter becomes
    ''' "ID_AccX = 3". The ActX handler writes the same RowFilter, so whichever combo changed last
    ''' decides the filter. Exceptions, such as a value that is not yet set during binding, are
    ''' ignored.
    ''' </summary>
    Private Sub ComboBoxAccX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAccX.SelectedIndexChanged
        Try
            DataViewUIFieldsActX.RowFilter = "ID_AccX = " & ComboBoxAccX.SelectedValue
            ' This handler only enables the create button; it is disabled again by
            ' TextBoxPath_TextChanged or by choosing a file.
            If ComboBoxAccX.Text.Length > 0 AndAlso ComboBoxActX.Text.Length > 0 Then
                ButtonCreateSettings.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ComboBoxActX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxActX.SelectedIndexChanged
        ' Rebinds the obs-name combo to the child rows of the selected ActX through the named
        ' relation, showing ObsFriendlyName and returning ObsName.
        IXRERIA.IDX.BindChildRows(ComboBoxActX, ComboBoxObsNames, "tblIDXActXtblIDXObsName", "ObsName", "ObsFriendlyName")
        Try
            ' For ActX 5 the filter is "ID_ActX = 5 AND ObsName IS NOT NULL", so only UI fields
            ' tied to an obs name are shown.
            DataViewUIFieldsActX.RowFilter = "ID_ActX = " & ComboBoxActX.SelectedValue & " AND ObsName IS NOT NULL"
            If ComboBoxAccX.Text.Length > 0 AndAlso ComboBoxActX.Text.Length > 0 Then
                ButtonCreateSettings.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmImportIDXTik_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In ScriptMode this setup already ran in the constructor, so it is skipped here to avoid
        ' adding the data bindings twice.
        If Not ScriptMode Then
            Try
                Me.ButtonCreateSettings.Enabled = True
                Me.ButtonCreateSettings.Enabled = False
                Me.StatusBar1.Text = IXRERIA.LANG.Language.ModLang.TXT("Choose Tik-type excel Index File...", Nothing)
                ' Changes the layout only when m_TempSpeedSettings is True; otherwise it just
                ' shows the file chooser and hides the fast-select list.
                Me.LoadFastIDXSettings()
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Missing ActX and\or AccX!!", Nothing) & vbCrLf & ex.ToString)
            End Try
        End If
    End Sub
    Private Sub ButtonImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportData.Click
        Me.RunImportNew()
        IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Finished")
    End Sub
    Private Sub ButtonDeleteIndexes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteIndexes.Click
        ' The OK-only test together with DefaultButton2 means that pressing Enter cancels; only an
        ' explicit OK deletes.
        If IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Delete All Indexes (besides AccX, ActX and Obsnames)?", Nothing), MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2) = DialogResult.OK Then
            Dim cmd As New System.Data.SqlClient.SqlCommand
            Dim Msg As String = ""
            Try
                Msg = Me.StatusBar1.Text
                Me.StatusBar1.Text = "Deleting Indexes..."

                With cmd
                    ' Uses the shared global connection rather than SqlConnection1. It is opened
                    ' and closed here only when it was closed, so a connection the caller already
                    ' holds open stays open.
                    .Connection = IXRERIA.MelvoTix.Data.GlobalDI.SqlCon
                    .CommandText = "DeleteIDXs"
                    .CommandType = CommandType.StoredProcedure
                    .CommandTimeout = CInt(Registration.TimeOutMedium)
                    If .Connection.State = ConnectionState.Closed Then
                        .Connection.Open()
                        Try
                            .ExecuteNonQuery()
                        Finally
                            .Connection.Close()
                        End Try
                    Else
                        .ExecuteNonQuery()
                    End If
                End With
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Indexes Deleted", Nothing))
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
            Finally
                ' Restores the status text that was saved before the delete, whether or not the
                ' procedure succeeded.
                Me.StatusBar1.Text = Msg
            End Try
        End If
    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.DI_sets = Nothing
        ' Setting DialogResult closes a form shown with ShowDialog and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Pushes an exported workbook's saved choices into the controls after warning when the
    ''' workbook names a different database than the current connection. Each combo box is set
    ''' inside its own Try so that one unmatched value does not stop the others.
    ''' </summary>
    Private Sub IniImportProps(ByVal xlwbImportprops As xlSheetToTextFile.xlBookProps)
        Try
            If Registration.SQLDBName <> xlwbImportprops.DataBase Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Warning!!", Nothing) & vbCrLf & "Indexes are from another database named " & xlwbImportprops.DataBase & " and you are connected to " & Registration.SQLDBName, MsgBoxStyle.Exclamation)
            End If
            Me.CheckBoxIncludeAccs.Checked = xlwbImportprops.AccsIncluded
            Me.CheckBoxIncludeActs.Checked = xlwbImportprops.ActsIncluded
            Me.CheckBoxIncludeObs.Checked = xlwbImportprops.OBSincluded
            Me.CheckBoxIncludeSSGs.Checked = xlwbImportprops.SSGIncluded
            Try
                ' CByte: Mono's ComboBox finds a SelectedValue only of the column's own type (ID_AccX is a Byte).
                Me.ComboBoxAccX.SelectedValue = CByte(xlwbImportprops.AccX)
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
            Try
                ' Setting ActX first raises its SelectedIndexChanged handler, which rebinds the
                ' obs-name list; the obs name below can only be found after that rebind.
                Me.ComboBoxActX.SelectedValue = xlwbImportprops.ActX
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
            Try
                Me.ComboBoxObsNames.Text = xlwbImportprops.OBSname
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' In fast mode, binds the path and include checkboxes to the saved tblImExportIDX rows and
    ''' makes the AccX, ActX and obs-name combos follow the current saved row. It then locks all
    ''' manual controls so that only the fast-select list and ButtonImportData remain usable.
    ''' Outside fast mode it only shows the file chooser.
    ''' </summary>
    Private Sub LoadFastIDXSettings()
        If Me.m_TempSpeedSettings Then
            Try
                Dim exporter As New ExportIDX
                Try
                    Me.DsLocalSettings1 = exporter.XmlData(Registration.SQLDBName)
                    If Not DsLocalSettings1 Is Nothing Then
                        ' All these bindings share the table's currency manager with
                        ' ComboBoxFastSelect, so choosing a saved path moves every bound control
                        ' to that row.
                        Me.TextBoxPath.DataBindings.Add(New Binding("Text", DsLocalSettings1.tblImExportIDX, "FilePath"))
                        Me.CheckBoxIncludeAccs.DataBindings.Add(New Binding("Checked", DsLocalSettings1.tblImExportIDX, "ExportAccs"))
                        Me.CheckBoxIncludeActs.DataBindings.Add(New Binding("Checked", DsLocalSettings1.tblImExportIDX, "ExportActs"))
                        Me.CheckBoxIncludeObs.DataBindings.Add(New Binding("Checked", DsLocalSettings1.tblImExportIDX, "ExportObs"))
                        Me.CheckBoxIncludeSSGs.DataBindings.Add(New Binding("Checked", DsLocalSettings1.tblImExportIDX, "ExportSSGs"))
                        Dim CurrencyManager1 As BindingManagerBase
                        ' A data member naming a column gives a manager whose Current is that
                        ' column's value in the current row; its CurrentChanged handler copies the
                        ' value into the matching combo box.
                        CurrencyManager1 = Me.BindingContext(DsLocalSettings1.tblImExportIDX, "AccX")
                        AddHandler CurrencyManager1.CurrentChanged, AddressOf AccXBindingManagerBase_CurrentChanged
                        Dim CurrencyManager2 As BindingManagerBase
                        CurrencyManager2 = Me.BindingContext(DsLocalSettings1.tblImExportIDX, "ActX")
                        AddHandler CurrencyManager2.CurrentChanged, AddressOf ActXBindingManagerBase_CurrentChanged
                        Dim CurrencyManager3 As BindingManagerBase
                        CurrencyManager3 = Me.BindingContext(DsLocalSettings1.tblImExportIDX, "ObsName")
                        AddHandler CurrencyManager3.CurrentChanged, AddressOf ObsBindingManagerBase_CurrentChanged
                        Me.ComboBoxFastSelect.DataSource = DsLocalSettings1.tblImExportIDX
                        Me.ComboBoxFastSelect.DisplayMember = "FilePath"
                        ' Moving to 1 and then back to 0 forces a position change, so the
                        ' CurrentChanged handlers fire and fill the combos for the first saved
                        ' row. With a single row the combos are not filled this way.
                        If Me.ComboBoxFastSelect.Items.Count > 1 Then
                            Me.ComboBoxFastSelect.SelectedIndex = 1
                            Me.ComboBoxFastSelect.SelectedIndex = 0
                        End If
                    End If
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    exporter = Nothing
                End Try
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
            ' Replaces the sheet list with one fixed "Obs" entry, since no workbook is opened in
            ' fast mode.
            With Me.ComboBoxObs
                .Enabled = False
                .DisplayMember = Nothing
                .DataSource = Nothing
                .Items.Clear()
                .Items.Add("Obs")
                .SelectedIndex = 0
            End With
            Me.cmdChooseIDXTik.Visible = False
            Me.ComboBoxFastSelect.Visible = True
            Me.CheckBoxIncludeAccs.Enabled = False
            Me.CheckBoxIncludeActs.Enabled = False
            Me.CheckBoxIncludeObs.Enabled = False
            Me.CheckBoxIncludeSSGs.Enabled = False
            Me.ComboBoxObsNames.Enabled = False
            Me.ComboBoxObs.Enabled = False
            Me.ComboBoxActX.Enabled = False
            Me.ComboBoxAccX.Enabled = False
            Me.ButtonCreateSettings.Visible = False
            Me.ButtonImportData.Visible = True

        Else
            Me.cmdChooseIDXTik.Visible = True
            Me.ComboBoxFastSelect.Visible = False
        End If
    End Sub
    Private Sub ActXBindingManagerBase_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Current here is the ActX column value of the selected saved row, not a row object.
        ComboBoxActX.SelectedValue = CType(sender, BindingManagerBase).Current
    End Sub
    Private Sub AccXBindingManagerBase_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs)
        ComboBoxAccX.SelectedValue = CType(sender, BindingManagerBase).Current
    End Sub
    Private Sub ObsBindingManagerBase_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Convert.ToString turns a DBNull or Nothing value into an empty string, so a missing
        ' saved obs name clears the text instead of throwing.
        ComboBoxObsNames.Text = Convert.ToString(CType(sender, BindingManagerBase).Current)
    End Sub
    Private Sub ComboBoxFastSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFastSelect.SelectedIndexChanged
        Try
            If ScriptMode Then
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Sets or clears an error mark on each combo box by comparing what it actually holds with the
    ''' workbook's values. For example, if the workbook names AccX 7 but the list had no 7, the
    ''' selection stays different and "AccX number 7 Not found" is shown. A comparison that throws,
    ''' such as one against an empty SelectedValue, is treated as not found.
    ''' </summary>
    Private Sub CheckValidityOfSettings(ByVal xlwbImportprops As xlSheetToTextFile.xlBookProps)
        Try
            If Me.ComboBoxAccX.SelectedValue <> xlwbImportprops.AccX Then
                Me.ErrorProvider1.SetError(Me.ComboBoxAccX, "AccX number " & xlwbImportprops.AccX & " Not found")
            Else
                Me.ErrorProvider1.SetError(Me.ComboBoxAccX, "")
            End If
        Catch ex As Exception
            Me.ErrorProvider1.SetError(Me.ComboBoxAccX, "AccX number " & xlwbImportprops.AccX & " Not found")
        End Try
        Try
            If Me.ComboBoxActX.SelectedValue <> xlwbImportprops.ActX Then
                Me.ErrorProvider1.SetError(Me.ComboBoxActX, "ActX number " & xlwbImportprops.ActX & " Not found")
            Else
                Me.ErrorProvider1.SetError(Me.ComboBoxActX, "")
            End If
        Catch ex As Exception
            Me.ErrorProvider1.SetError(Me.ComboBoxActX, "ActX number " & xlwbImportprops.ActX & " Not found")
        End Try
        Try
            If Me.ComboBoxObsNames.Text <> xlwbImportprops.OBSname Then
                Me.ErrorProvider1.SetError(Me.ComboBoxObsNames, "Obs '" & xlwbImportprops.OBSname & "' Not found")
            Else
                Me.ErrorProvider1.SetError(Me.ComboBoxObsNames, "")
            End If
        Catch ex As Exception
            Me.ErrorProvider1.SetError(Me.ComboBoxObsNames, "Obs '" & xlwbImportprops.OBSname & "' Not found")
        End Try
    End Sub
    Private Sub TextBoxPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPath.TextChanged
        Try
            ' Runs on every edit and on each binding update in fast mode; a missing file turns the
            ' box red and disables creating settings, and in fast mode also disables importing.
            If Not System.IO.File.Exists(TextBoxPath.Text) Then
                TextBoxPath.BackColor = Color.Red
                ButtonCreateSettings.Enabled = False
                If m_TempSpeedSettings Then
                    ButtonImportData.Enabled = False
                End If
            Else
                TextBoxPath.BackColor = Color.White
                If m_TempSpeedSettings Then
                    ButtonImportData.Enabled = True
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Central message route: in ScriptMode it raises Msg for the host, otherwise it shows a
    ''' message box.
    ''' </summary>
    Private Sub OnMsg(ByVal strMsg As String)
        If Me.ScriptMode Then
            RaiseEvent Msg(strMsg)
        Else
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(strMsg)
        End If
    End Sub
    Private Sub CheckBoxIncludeAccs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxIncludeAccs.CheckedChanged

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then runs ImportIDX.RunImport synchronously on the path in
    ''' TextBoxPath. It returns 1 when the user cancels. In all other cases the result is 0,
    ''' including the early exit when no sheet type is checked and the case where an exception is
    ''' reported through OnMsg, because a Long function result defaults to 0.
    ''' </summary>
    Public Function RunImportNew() As Long
        Me.StatusBar1.Visible = True
        Me.StatusBar1.Text = "Begin import"
        Me.Cursor = Cursors.WaitCursor
        With Me.ProgressBar1
            .Minimum = 0
            .Maximum = 100
            .Step = 1
            .Visible = True
        End With
        Try
            If CheckBoxIncludeAccs.Checked OrElse CheckBoxIncludeActs.Checked OrElse CheckBoxIncludeObs.Checked OrElse CheckBoxIncludeSSGs.Checked Then
                If IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Start Importing the Index file?", Nothing), MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = DialogResult.OK Then

                Else
                    Return 1
                End If
            Else
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("No Sheets Included", Nothing))
                Exit Function
            End If
            ' This ImportIDX is built without DI_sets; the bound path is the only input passed to
            ' it here.
            idxImport = New ImportIDX()
            idxImport.RunImport(Me.TextBoxPath.Text)
            RunImportNew = 0
            Me.StatusBar1.Text = IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing)
        Catch ex As Exception
            OnMsg(ex.ToString)
        Finally
            ' Always runs, so the cursor, progress bar and status bar are restored even after a
            ' failed import.
            idxImport = Nothing
            Me.Cursor = Cursors.Default
            With Me.ProgressBar1
                .Minimum = 0
                .Maximum = 100
                .Step = 1
                .Visible = False
            End With
            Me.StatusBar1.Visible = False
        End Try
    End Function
    Private Sub idxImport_Msg(ByVal StrMsg As String) Handles idxImport.Msg
    End Sub
    ''' <summary>
    ''' Because RunImport runs on the UI thread, Refresh is needed to repaint the bar while the
    ''' import is still busy.
    ''' </summary>
    Private Sub idxImport_StatusBar(ByVal Percent As Byte) Handles idxImport.StatusBar
        If Me.ScriptMode Then
            RaiseEvent StatusBar(Percent)
        Else
            Me.ProgressBar1.Value = Percent
            Me.ProgressBar1.Refresh()
        End If
    End Sub
    Private Sub idxImport_WriteToStatus(ByVal strSatus As String) Handles idxImport.WriteToStatus
        ' In ScriptMode the status goes to both the host event and the form's own status bar.
        If Me.ScriptMode Then
            RaiseEvent WriteToStatus(strSatus)
            Me.StatusBar1.Text = strSatus
        Else
            Me.StatusBar1.Text = strSatus
        End If
    End Sub
End Class
