' The members of FrmUINamesWizzard that its other pieces call: the constructor that builds the designer's controls, the loading of the entity tables into
' DsSet through the designer's adapters, the entity kinds that CmbUserNameFunc lists with the UI fields of
' each kind in the tree, and the edit-bar actions, in the pattern of 008's FrmWizzard.
Partial Public Class FrmUINamesWizzard

    ''' <summary>
    ''' The kinds that CmbUserNameFunc lists (SelectedType is the position): the name, the filter of their UI
    ''' fields in tblDI_UIFields (as teldenoWizzard5 filters them; General's, for the firm fields, name no index),
    ''' the caption of LabType, and the tblDI_UIFields columns that a UI field of the kind shows.
    ''' </summary>
    Private Shared ReadOnly Kinds As String()() = {
        New String() {"Accounts", "ID_AccX >= 0", "AccX", "ID_AccX", "ID_ActX"},
        New String() {"Activities", "ID_ActX >= 0 AND ID_AccX IS NULL", "", "ID_ActX", "ObsName"},
        New String() {"Dates", "ID_Date >= 0", "Date", "ID_Date"},
        New String() {"Money", "ID_Cur >= 0 AND ID_NumType >= 0", "Money Types", "ID_NumType", "ID_Group", "ID_Acredit", "ID_Cur", "RateDate"},
        New String() {"General", "ID_AccX IS NULL AND ID_ActX IS NULL AND ID_Date IS NULL AND ID_Cur IS NULL", ""}}

    ''' <summary>Each tblDI_UIFields column: its label and its control.</summary>
    Private ReadOnly Editors As New Dictionary(Of String, Control())

    Public Sub New()
        InitializeComponent()
        DsSet = New IXRERIA.DI_Controls.DataSet1
        Editors("ID_AccX") = {LabType, ComboBoxID_AccX}
        Editors("ID_ActX") = {LabActX, ComboBoxID_ActX}
        Editors("ObsName") = {LabObs, CmbObs}
        Editors("ID_Date") = {LabType, ComboBoxID_DateName}
        Editors("ID_NumType") = {LabType, ComboBoxID_NumType}
        Editors("ID_Group") = {LabGroup, ComboBoxID_GroupName}
        Editors("ID_Acredit") = {LabAcredit, ComboBoxID_Acredit}
        Editors("ID_Cur") = {LblCurName, CmbCurNum}
        Editors("RateDate") = {LabRateDate, TxtDate}
    End Sub

    ''' <summary>
    ''' Fills DsSet with the UI fields, their data fields and the index and money names, binds each combo to its
    ''' names and to its column of the current UI field, and lists the kinds.
    ''' </summary>
    Private Sub FrmUINamesWizzard_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SqlConnection2.ConnectionString = Registration.SqlConstr()
            For Each da As SqlClient.SqlDataAdapter In {DaUIFields, SqlDataDataFields, DaDIAccX, DaDIActX, DaObsName, DaDateTypes, DaNumTypes, DaGroupNames, DaNumAcredit, DaNumCurNames}
                da.Fill(DsSet)
            Next
            StrTbl = DsSet.tblDI_UIFields.TableName
            StrField = "ID_UI_Fields"
            DaData = DaUIFields
            DvData = New DataView(DsSet.tblDI_UIFields)
            DvDataFields = New DataView(DsSet.tblDI_DataFields)
            For Each l As String() In {New String() {"ID_AccX", "tblIDXAccX", "ID_AccX", "AccXName"}, New String() {"ID_ActX", "tblIDXActX", "ID_ActX", "ActXName"},
                                       New String() {"ObsName", "tblIDXObsName", "ObsName", "ObsFriendlyName"}, New String() {"ID_Date", "tblDIDateTypes", "ID_DateName", "DateName"},
                                       New String() {"ID_NumType", "tblNumType", "ID_NumType", "NumTypeName"}, New String() {"ID_Group", "tblNumGroupNames", "ID_Group", "GroupName"},
                                       New String() {"ID_Acredit", "tblNumAcredit", "ID_Acredit", "AcreditName"}, New String() {"ID_Cur", "tblNumCurNames", "ID_Cur", "CurName"}}
                Dim cmb As ComboBox = CType(Editors(l(0))(1), ComboBox)
                Dim names As DataTable = DsSet.Tables(l(1))
                cmb.DisplayMember = l(3)
                cmb.ValueMember = l(2)
                cmb.DataSource = names
                ' Mono's ComboBox finds a SelectedValue only of the names' own type (tblDI_UIFields.ID_ActX is
                ' a Byte, tblIDXActX.ID_ActX an Int16), and keeps its item for DBNull: the value is shown as that type, none as Nothing.
                Dim b As Binding = cmb.DataBindings.Add("SelectedValue", DvData, l(0))
                AddHandler b.Format, Sub(s As Object, ev As ConvertEventArgs)
                                         ev.Value = If(IsDBNull(ev.Value), Nothing, Convert.ChangeType(ev.Value, names.Columns(l(2)).DataType))
                                     End Sub
            Next
            TxtDate.DataBindings.Add("Text", DvData, "RateDate")
            CmbUserNameFunc.Items.Clear()
            For Each k As String() In Kinds
                CmbUserNameFunc.Items.Add(LANG.Language.ModLang.TXT(k(0), Nothing))
            Next
            enableControls(False)
            CmbUserNameFunc.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>While editing, the tree is locked, the values can change and Save/Cancel are offered.</summary>
    Private Sub enableControls(ByVal Editing As Boolean)
        SmartTreeView1.Enabled = Not Editing
        CmbUserNameFunc.Enabled = Not Editing
        TeldenoEditBar1.BtnCancel.Enabled = Editing
        TeldenoEditBar1.BtnSave.Enabled = Editing
        If Editing Then TeldenoEditBar1.BtnSave.BringToFront() : TeldenoEditBar1.BtnCancel.BringToFront() Else TeldenoEditBar1.BtnSaveClose.BringToFront() : TeldenoEditBar1.BtnEdit.BringToFront() : TeldenoEditBar1.BtnRename.BringToFront()
        For Each c As Control() In Editors.Values
            c(1).Enabled = Editing
        Next
    End Sub

    Private Function CancelData() As Long
        Try
            If Not (rField Is Nothing) Then rField.CancelEdit()
            DsSet.RejectChanges()
            enableControls(False)
            Return 0
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>Lists in the tree the UI fields of the kind chosen in CmbUserNameFunc and shows the kind's values.</summary>
    Private Sub SelectIndex()
        If DvData Is Nothing OrElse CmbUserNameFunc.SelectedIndex < 0 Then Return
        Dim kind As String() = Kinds(CmbUserNameFunc.SelectedIndex)
        For Each c As Control() In Editors.Values
            c(0).Visible = False : c(1).Visible = False
        Next
        For Each col As String In kind.Skip(3)
            Editors(col)(0).Visible = True : Editors(col)(1).Visible = True
        Next
        LabType.Text = LANG.Language.ModLang.TXT(kind(2), Nothing)
        DvData.RowFilter = kind(1)
        For Each row As DataRowView In DvData
            SmartTreeView1.Items.Add(CStr(row(StrField)))
        Next
        If SmartTreeView1.Items.Count > 0 Then SmartTreeView1.SelectedItem = SmartTreeView1.Items(0)
    End Sub

    ''' <summary>The selected UI field becomes the only row of DvData, so that the bound values show it.</summary>
    Private Sub on_smartTreview()
        If SmartTreeView1.SelectedItem Is Nothing OrElse DvData Is Nothing Then Return
        DvData.RowFilter = StrField & " = '" & Replace(SmartTreeView1.SelectedItem.Text, "'", "''") & "'"
        If DvData.Count > 0 Then rField = DvData(0)
    End Sub

    ''' <summary>A new UI field of the chosen kind, named by the user, with the first of the values that the kind's filter names.</summary>
    Private Sub On_Add()
        If DvData Is Nothing OrElse CmbUserNameFunc.SelectedIndex < 0 Then Return
        Dim frmName As New IXRERIA.DI_Controls.frmSelectName(LANG.Language.ModLang.TXT("Insert New Name", Nothing))
        If frmName.ShowDialog() <> DialogResult.OK OrElse String.IsNullOrEmpty(frmName.strText) OrElse CheckNotValidChar(frmName.strText) Then Return
        rField = DvData.AddNew()
        rField(StrField) = frmName.strText
        For Each col As String In Kinds(CmbUserNameFunc.SelectedIndex).Skip(3)
            Dim cmb As ComboBox = TryCast(Editors(col)(1), ComboBox)
            If cmb IsNot Nothing AndAlso cmb.Items.Count > 0 AndAlso Kinds(CmbUserNameFunc.SelectedIndex)(1).Contains(col) Then rField(col) = CType(cmb.DataSource, DataTable).Rows(0)(cmb.ValueMember)
        Next
        rField.EndEdit()
        SmartTreeView1.Items.Add(frmName.strText)
        SmartTreeView1.SelectedItem = SmartTreeView1.Items(SmartTreeView1.Items.Count - 1)
        enableControls(True)
    End Sub
    Private Sub On_Copy()
        CopyData()
    End Sub
    Private Sub On_Delete()
        If DvData Is Nothing OrElse SmartTreeView1.SelectedItem Is Nothing Then Return
        IXRERIA.DI_Controls.ModRecordOperations.DelRecord(DvData, StrField & " = '" & Replace(SmartTreeView1.SelectedItem.Text, "'", "''") & "'")
        SmartTreeView1.Items.Remove(SmartTreeView1.SelectedItem)
        enableControls(True)
    End Sub
    Private Sub On_Edit()
        If EditData() = 0 Then enableControls(True)
    End Sub
    Private Sub On_Rename()
        RenameData(False)
    End Sub
    Private Sub On_Save()
        ' The values are bound to DvData: its edit ends before SaveSettings reads the changes.
        If DvData IsNot Nothing Then BindingContext(DvData).EndCurrentEdit()
        If SaveSettings() = 0 Then enableControls(False)
    End Sub
    Private Sub On_saveClose()
        If SaveSettings() = 0 Then Close()
    End Sub
End Class
