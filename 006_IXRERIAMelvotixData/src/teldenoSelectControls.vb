' Two controls of the DI_Controls kit that only this part's wizards use (frmNewGlobalFuncWizzard,
' frmSelectFunction, frmFunctionWizzard, frmAddNewUIFields).
Namespace Global.IXRERIA.DI_Controls

    ''' <summary>
    ''' Picks a text function (cmbFuncList: the functions that TextFunctions.TextFunction runs) and its six
    ''' properties; the formula editor CtlfuncList1 raises chtxt when its text changes and BtnSelect raises
    ''' Checkfunction, then evSelect.
    ''' </summary>
    Public Class teldenoSelectFunction
        Inherits IXRERIA.UI.UserControls.UserControlGradient
        Public Event evSelect()
        Public Event chtxt(ByVal strCheck As String)
        Public Event Checkfunction()
        Public WithEvents cmbFuncList As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top}
        Public WithEvents CtlfuncList1 As New ctlfuncList With {.Dock = DockStyle.Fill}
        Public LabInfo As New Label With {.Dock = DockStyle.Bottom, .AutoSize = False, .Height = 20}
        Public WithEvents BtnSelect As New Button With {.Dock = DockStyle.Bottom, .Text = "OK"}
        Private ReadOnly Props(5) As TextBox

        Public Sub New()
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 28}
            For i As Integer = 0 To 5
                Props(i) = New TextBox With {.Width = 90}
                panel.Controls.Add(Props(i))
            Next
            Controls.AddRange(New Control() {CtlfuncList1, panel, cmbFuncList, LabInfo, BtnSelect})
            cmbFuncList.Items.AddRange(New Object() {"AddChars", "CleanUcFormats", "CUSTOM", "IF", "Left", "Mid", "NoneNumericToZero", "Replace", "RevHeb", "RevString", "Right", "Trim", "TrimAdv"})
        End Sub

        Public ReadOnly Property getFunctionName As String
            Get
                Return CStr(cmbFuncList.SelectedItem)
            End Get
        End Property
        Public ReadOnly Property getprop1 As String
            Get
                Return Props(0).Text
            End Get
        End Property
        Public ReadOnly Property getprop2 As String
            Get
                Return Props(1).Text
            End Get
        End Property
        Public ReadOnly Property getprop3 As String
            Get
                Return Props(2).Text
            End Get
        End Property
        Public ReadOnly Property getprop4 As String
            Get
                Return Props(3).Text
            End Get
        End Property
        Public ReadOnly Property getprop5 As String
            Get
                Return Props(4).Text
            End Get
        End Property
        ''' <summary>The IF and CUSTOM formula: the text of the formula editor.</summary>
        Public ReadOnly Property getprop6 As String
            Get
                Return If(Props(5).Text <> "", Props(5).Text, CtlfuncList1.RichTextFORMULA.Text)
            End Get
        End Property

        ''' <summary>0 when a function is chosen, else 1 (the wizard then stays open).</summary>
        Public Function SelectData() As Long
            Return If(cmbFuncList.SelectedIndex >= 0, 0, 1)
        End Function
        Private Sub RichTextFORMULA_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent chtxt(CtlfuncList1.RichTextFORMULA.Text)
        End Sub
        Private Sub teldenoSelectFunction_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            AddHandler CtlfuncList1.RichTextFORMULA.TextChanged, AddressOf RichTextFORMULA_TextChanged
        End Sub
        Private Sub BtnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSelect.Click
            RaiseEvent Checkfunction()
            If cmbFuncList.SelectedIndex >= 0 Then RaiseEvent evSelect()
        End Sub
    End Class

    ''' <summary>
    ''' Picks the names of a UI field: its ID_UI_Fields and the index names (tblIDXAccX, tblIDXActX, tblNumAcredit,
    ''' tblDIDateTypes, tblNumGroupNames, tblNumType, tblNumCurNames, tblIDXObsName) that it maps to; read from
    ''' SQL Server when it is made. SelectUINames copies the chosen IDs into the properties.
    ''' </summary>
    Public Class teldenoSelectUIName
        Inherits IXRERIA.UI.UserControls.UserControlGradient
        Public Event evSelect()
        Public WithEvents ComboBoxID_UI_Fields As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly Combos As New Dictionary(Of String, ComboBox)
        Private ReadOnly RateDatePicker As New DateTimePicker
        Private Shared ReadOnly Lists As String()() = {
            New String() {"ID_AccX", "SELECT ID_AccX, AccXName FROM tblIDXAccX"},
            New String() {"ID_ActX", "SELECT ID_ActX, ActXName FROM tblIDXActX"},
            New String() {"ID_Acredit", "SELECT ID_Acredit, AcreditName FROM tblNumAcredit"},
            New String() {"ID_Date", "SELECT ID_DateName, DateName FROM tblDIDateTypes"},
            New String() {"ID_Group", "SELECT ID_Group, GroupName FROM tblNumGroupNames"},
            New String() {"ID_NumType", "SELECT ID_NumType, NumTypeName FROM tblNumType"},
            New String() {"CurName", "SELECT CurName, CurName FROM tblNumCurNames"},
            New String() {"ObsName", "SELECT ObsName, ObsFriendlyName FROM tblIDXObsName"}}

        Public ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_group, ID_NumType, NumCurNames, ObsName As String
        Public RateDate As Date

        Public Sub New()
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
            panel.Controls.Add(ComboBoxID_UI_Fields)
            For Each l As String() In Lists
                Combos(l(0)) = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Name = l(0)}
                panel.Controls.Add(Combos(l(0)))
            Next
            panel.Controls.Add(RateDatePicker)
            Controls.Add(panel)
            FillLists()
        End Sub

        ''' <summary>Fills the lists when the control is made: frmAddNewUIFields selects its UI field in its own
        ''' constructor.</summary>
        Private Sub FillLists()
            If System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime Then Return
            Try
                Using cn As New SqlClient.SqlConnection(IXRERIA.Melvotix.Registration.SqlConstr())
                    Dim ui As New DataTable
                    Call New SqlClient.SqlDataAdapter("SELECT tblDI_UIFields.*, tblNumCurNames.CurName FROM tblDI_UIFields LEFT JOIN tblNumCurNames ON tblNumCurNames.ID_Cur = tblDI_UIFields.ID_Cur", cn).Fill(ui)
                    ComboBoxID_UI_Fields.DataSource = ui
                    ComboBoxID_UI_Fields.DisplayMember = "ID_UI_Fields"
                    For Each l As String() In Lists
                        Dim t As New DataTable
                        Call New SqlClient.SqlDataAdapter(l(1), cn).Fill(t)
                        Combos(l(0)).DataSource = t
                        Combos(l(0)).ValueMember = t.Columns(0).ColumnName
                        Combos(l(0)).DisplayMember = t.Columns(1).ColumnName
                    Next
                End Using
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        End Sub

        Private Sub ComboBoxID_UI_Fields_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxID_UI_Fields.SelectedIndexChanged
            If ComboBoxID_UI_Fields.SelectedIndex >= 0 Then RaiseEvent evSelect()
        End Sub

        ''' <summary>Sets each list to the value of the UI field's row (the currency by its ID_Cur); also on Load, as the
        ''' lists are bound only when the form holds them, after the field's first selection.</summary>
        Private Sub ShowUIField(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxID_UI_Fields.SelectedIndexChanged, Me.Load
            If ComboBoxID_UI_Fields.SelectedIndex < 0 Then Return
            For Each l As String() In Lists
                Combos(l(0)).SelectedValue = CType(ComboBoxID_UI_Fields.SelectedItem, DataRowView)(l(0))
            Next
        End Sub

        Public Sub SelectUINames()
            Dim v As Func(Of String, String) = Function(k) If(Combos(k).SelectedValue Is Nothing, "", Combos(k).SelectedValue.ToString)
            ID_AccX = v("ID_AccX") : ID_ActX = v("ID_ActX") : ID_Acredit = v("ID_Acredit") : ID_Date = v("ID_Date")
            ID_group = v("ID_Group") : ID_NumType = v("ID_NumType") : NumCurNames = v("CurName") : ObsName = v("ObsName")
            RateDate = RateDatePicker.Value
        End Sub
    End Class
End Namespace
