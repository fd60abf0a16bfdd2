Partial Class frmImportIDXTik
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SqlSelectCommandoObsName As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommandDIUI As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommandDIUI As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommandDIUI As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommandObsName As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommandObsName As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommandObsName As System.Data.SqlClient.SqlCommand
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents cmdChooseIDXTik As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCreateSettings As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents daAccX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents daActX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectActX As System.Data.SqlClient.SqlCommand
    Friend WithEvents daObsName As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ComboBoxAccX As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxActX As System.Windows.Forms.ComboBox
    Friend WithEvents daDI_UIfields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommandDIUI As System.Data.SqlClient.SqlCommand
    Friend WithEvents DataViewUIFieldsAccX As System.Data.DataView
    Friend WithEvents DataViewUIFieldsActX As System.Data.DataView
    Friend WithEvents ComboBoxObs As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonImportData As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBoxAcc As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxAct As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ComboBoxObsNames As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonDeleteIndexes As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CheckBoxIncludeActs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncludeAccs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncludeSSGs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncludeObs As System.Windows.Forms.CheckBox
    Friend WithEvents BtnClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GroupBoxDestination As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxSource As System.Windows.Forms.GroupBox
    Friend WithEvents DsLocalSettings1 As IXRERIA.MelvoTix.Data.dsLocalSettings
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents ComboBoxFastSelect As System.Windows.Forms.ComboBox
    Public WithEvents TextBoxPath As System.Windows.Forms.TextBox
    Friend WithEvents SqlSelectCommandAccX As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommandAccX As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommandAccX As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommandAccX As System.Data.SqlClient.SqlCommand

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportIDXTik))
        Me.cmdChooseIDXTik = New IXRERIA.UI.Buttons.GradientButton()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.TextBoxPath = New System.Windows.Forms.TextBox()
        Me.ButtonCreateSettings = New IXRERIA.UI.Buttons.GradientButton()
        Me.daAccX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommandAccX = New System.Data.SqlClient.SqlCommand()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.SqlInsertCommandAccX = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommandAccX = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommandAccX = New System.Data.SqlClient.SqlCommand()
        Me.daActX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectActX = New System.Data.SqlClient.SqlCommand()
        Me.daObsName = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommandObsName = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommandObsName = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommandoObsName = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommandObsName = New System.Data.SqlClient.SqlCommand()
        Me.ComboBoxAccX = New System.Windows.Forms.ComboBox()
        Me.ComboBoxActX = New System.Windows.Forms.ComboBox()
        Me.DsLocalSettings1 = New IXRERIA.MelvoTix.Data.dsLocalSettings()
        Me.DataViewUIFieldsAccX = New System.Data.DataView()
        Me.DataViewUIFieldsActX = New System.Data.DataView()
        Me.daDI_UIfields = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommandDIUI = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommandDIUI = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommandDIUI = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommandDIUI = New System.Data.SqlClient.SqlCommand()
        Me.ComboBoxObs = New System.Windows.Forms.ComboBox()
        Me.ButtonImportData = New IXRERIA.UI.Buttons.GradientButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBoxAcc = New System.Windows.Forms.GroupBox()
        Me.CheckBoxIncludeSSGs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeAccs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeActs = New System.Windows.Forms.CheckBox()
        Me.GroupBoxAct = New System.Windows.Forms.GroupBox()
        Me.ComboBoxObsNames = New System.Windows.Forms.ComboBox()
        Me.CheckBoxIncludeObs = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonDeleteIndexes = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.ComboBoxFastSelect = New System.Windows.Forms.ComboBox()
        Me.GroupBoxDestination = New System.Windows.Forms.GroupBox()
        Me.GroupBoxSource = New System.Windows.Forms.GroupBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.DsLocalSettings1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewUIFieldsAccX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataViewUIFieldsActX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxAcc.SuspendLayout()
        Me.GroupBoxAct.SuspendLayout()
        Me.GroupBoxDestination.SuspendLayout()
        Me.GroupBoxSource.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdChooseIDXTik
        '
        Me.cmdChooseIDXTik.BorderColor = System.Drawing.Color.Black
        Me.cmdChooseIDXTik.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.cmdChooseIDXTik.DownColor1 = System.Drawing.Color.AliceBlue
        Me.cmdChooseIDXTik.DownColor2 = System.Drawing.Color.Lavender
        Me.cmdChooseIDXTik.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdChooseIDXTik.FontHoverColor = System.Drawing.Color.DarkRed
        Me.cmdChooseIDXTik.GradientDebt = System.Decimal.Parse("1")
        Me.cmdChooseIDXTik.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.cmdChooseIDXTik.HoverColor1 = System.Drawing.Color.White
        Me.cmdChooseIDXTik.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.cmdChooseIDXTik.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.cmdChooseIDXTik.Location = New System.Drawing.Point(248, 24)
        Me.cmdChooseIDXTik.Name = "cmdChooseIDXTik"
        Me.cmdChooseIDXTik.NormalColor1 = System.Drawing.Color.White
        Me.cmdChooseIDXTik.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.cmdChooseIDXTik.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdChooseIDXTik.Size = New System.Drawing.Size(104, 23)
        Me.cmdChooseIDXTik.TabIndex = 0
        Me.cmdChooseIDXTik.Text = "Choose Dimension File"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 386)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(410, 22)
        Me.StatusBar1.TabIndex = 1
        Me.StatusBar1.Visible = False
        '
        'TextBoxPath
        '
        Me.TextBoxPath.BackColor = System.Drawing.Color.White
        Me.TextBoxPath.Location = New System.Drawing.Point(16, 56)
        Me.TextBoxPath.Multiline = True
        Me.TextBoxPath.Name = "TextBoxPath"
        Me.TextBoxPath.ReadOnly = True
        Me.TextBoxPath.Size = New System.Drawing.Size(336, 40)
        Me.TextBoxPath.TabIndex = 2
        Me.TextBoxPath.Text = "Choose File"
        Me.ToolTip1.SetToolTip(Me.TextBoxPath, "Excel File Path")
        '
        'ButtonCreateSettings
        '
        Me.ButtonCreateSettings.BorderColor = System.Drawing.Color.Black
        Me.ButtonCreateSettings.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonCreateSettings.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCreateSettings.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCreateSettings.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCreateSettings.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCreateSettings.GradientDebt = System.Decimal.Parse("1")
        Me.ButtonCreateSettings.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCreateSettings.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCreateSettings.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCreateSettings.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCreateSettings.Location = New System.Drawing.Point(16, 320)
        Me.ButtonCreateSettings.Name = "ButtonCreateSettings"
        Me.ButtonCreateSettings.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCreateSettings.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCreateSettings.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCreateSettings.Size = New System.Drawing.Size(112, 24)
        Me.ButtonCreateSettings.TabIndex = 4
        Me.ButtonCreateSettings.Text = "Create Settings"
        '
        'daAccX
        '
        Me.daAccX.DeleteCommand = Me.SqlDeleteCommandAccX
        Me.daAccX.InsertCommand = Me.SqlInsertCommandAccX
        Me.daAccX.SelectCommand = Me.SqlSelectCommandAccX
        Me.daAccX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXAccX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("AccXName", "AccXName")})})
        Me.daAccX.UpdateCommand = Me.SqlUpdateCommandAccX
        '
        'SqlDeleteCommandAccX
        '
        Me.SqlDeleteCommandAccX.CommandText = "DELETE FROM [tblIDXAccX] WHERE (([ID_AccX] = @Original_ID_AccX) AND ((@IsNull_Ac" & _
            "cXName = 1 AND [AccXName] IS NULL) OR ([AccXName] = @Original_AccXName)))"
        Me.SqlDeleteCommandAccX.Connection = Me.SqlConnection1
        Me.SqlDeleteCommandAccX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=sqlserver.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommandAccX
        '
        Me.SqlInsertCommandAccX.CommandText = "INSERT INTO [tblIDXAccX] ([ID_AccX], [AccXName]) VALUES (@ID_AccX, @AccXName);" & _
            vbCrLf & "SELECT ID_AccX, AccXName FROM tblIDXAccX WHERE (ID_AccX = @ID_AccX)"
        Me.SqlInsertCommandAccX.Connection = Me.SqlConnection1
        Me.SqlInsertCommandAccX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName")})
        '
        'SqlSelectCommandAccX
        '
        Me.SqlSelectCommandAccX.CommandText = "SELECT ID_AccX, AccXName FROM tblIDXAccX"
        Me.SqlSelectCommandAccX.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommandAccX
        '
        Me.SqlUpdateCommandAccX.CommandText = resources.GetString("SqlUpdateCommandAccX.CommandText")
        Me.SqlUpdateCommandAccX.Connection = Me.SqlConnection1
        Me.SqlUpdateCommandAccX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daActX
        '
        Me.daActX.SelectCommand = Me.SqlSelectActX
        Me.daActX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName")})})
        '
        'SqlSelectActX
        '
        Me.SqlSelectActX.CommandText = "SELECT ID_ActX, ActXName FROM tblIDXActX"
        Me.SqlSelectActX.Connection = Me.SqlConnection1
        '
        'daObsName
        '
        Me.daObsName.DeleteCommand = Me.SqlDeleteCommandObsName
        Me.daObsName.InsertCommand = Me.SqlInsertCommandObsName
        Me.daObsName.SelectCommand = Me.SqlSelectCommandoObsName
        Me.daObsName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObsName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ObsFriendlyName", "ObsFriendlyName")})})
        Me.daObsName.UpdateCommand = Me.SqlUpdateCommandObsName
        '
        'SqlDeleteCommandObsName
        '
        Me.SqlDeleteCommandObsName.CommandText = resources.GetString("SqlDeleteCommandObsName.CommandText")
        Me.SqlDeleteCommandObsName.Connection = Me.SqlConnection1
        Me.SqlDeleteCommandObsName.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommandObsName
        '
        Me.SqlInsertCommandObsName.CommandText = resources.GetString("SqlInsertCommandObsName.CommandText")
        Me.SqlInsertCommandObsName.Connection = Me.SqlConnection1
        Me.SqlInsertCommandObsName.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName")})
        '
        'SqlSelectCommandoObsName
        '
        Me.SqlSelectCommandoObsName.CommandText = "SELECT ID_ActX, ObsName, ObsFriendlyName FROM tblIDXObsName"
        Me.SqlSelectCommandoObsName.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommandObsName
        '
        Me.SqlUpdateCommandObsName.CommandText = resources.GetString("SqlUpdateCommandObsName.CommandText")
        Me.SqlUpdateCommandObsName.Connection = Me.SqlConnection1
        Me.SqlUpdateCommandObsName.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'ComboBoxAccX
        '
        Me.ComboBoxAccX.DisplayMember = "AccXName"
        Me.ComboBoxAccX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAccX.Location = New System.Drawing.Point(16, 16)
        Me.ComboBoxAccX.Name = "ComboBoxAccX"
        Me.ComboBoxAccX.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxAccX.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ComboBoxAccX, "AccX")
        Me.ComboBoxAccX.ValueMember = "ID_AccX"
        '
        'ComboBoxActX
        '
        Me.ComboBoxActX.DisplayMember = "ActXName"
        Me.ComboBoxActX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxActX.Location = New System.Drawing.Point(8, 16)
        Me.ComboBoxActX.Name = "ComboBoxActX"
        Me.ComboBoxActX.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxActX.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.ComboBoxActX, "ActX")
        Me.ComboBoxActX.ValueMember = "ID_ActX"
        '
        'DsLocalSettings1
        '
        Me.DsLocalSettings1.DataSetName = "dsLocalSettings"
        Me.DsLocalSettings1.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DsLocalSettings1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataViewUIFieldsAccX
        '
        Me.DataViewUIFieldsAccX.AllowDelete = False
        Me.DataViewUIFieldsAccX.AllowEdit = False
        Me.DataViewUIFieldsAccX.AllowNew = False
        '
        'DataViewUIFieldsActX
        '
        Me.DataViewUIFieldsActX.AllowDelete = False
        Me.DataViewUIFieldsActX.AllowEdit = False
        Me.DataViewUIFieldsActX.AllowNew = False
        '
        'daDI_UIfields
        '
        Me.daDI_UIfields.DeleteCommand = Me.SqlDeleteCommandDIUI
        Me.daDI_UIfields.InsertCommand = Me.SqlInsertCommandDIUI
        Me.daDI_UIfields.SelectCommand = Me.SqlSelectCommandDIUI
        Me.daDI_UIfields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_UIFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("ID_Date", "ID_Date"), New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("RateDate", "RateDate")})})
        Me.daDI_UIfields.UpdateCommand = Me.SqlUpdateCommandDIUI
        '
        'SqlDeleteCommandDIUI
        '
        Me.SqlDeleteCommandDIUI.CommandText = resources.GetString("SqlDeleteCommandDIUI.CommandText")
        Me.SqlDeleteCommandDIUI.Connection = Me.SqlConnection1
        Me.SqlDeleteCommandDIUI.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RateDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommandDIUI
        '
        Me.SqlInsertCommandDIUI.CommandText = resources.GetString("SqlInsertCommandDIUI.CommandText")
        Me.SqlInsertCommandDIUI.Connection = Me.SqlConnection1
        Me.SqlInsertCommandDIUI.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate")})
        '
        'SqlSelectCommandDIUI
        '
        Me.SqlSelectCommandDIUI.CommandText = "SELECT ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType" & _
            ", ID_Cur, ObsName, RateDate FROM tblDI_UIFields"
        Me.SqlSelectCommandDIUI.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommandDIUI
        '
        Me.SqlUpdateCommandDIUI.CommandText = resources.GetString("SqlUpdateCommandDIUI.CommandText")
        Me.SqlUpdateCommandDIUI.Connection = Me.SqlConnection1
        Me.SqlUpdateCommandDIUI.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RateDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'ComboBoxObs
        '
        Me.ComboBoxObs.DisplayMember = "ID_AccX"
        Me.ComboBoxObs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxObs.Location = New System.Drawing.Point(16, 104)
        Me.ComboBoxObs.Name = "ComboBoxObs"
        Me.ComboBoxObs.Size = New System.Drawing.Size(336, 21)
        Me.ComboBoxObs.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ComboBoxObs, "Obs Sheet")
        Me.ComboBoxObs.ValueMember = "ID_AccX"
        '
        'ButtonImportData
        '
        Me.ButtonImportData.BorderColor = System.Drawing.Color.Black
        Me.ButtonImportData.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonImportData.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonImportData.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonImportData.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonImportData.Enabled = False
        Me.ButtonImportData.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonImportData.GradientDebt = System.Decimal.Parse("1")
        Me.ButtonImportData.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonImportData.HoverColor1 = System.Drawing.Color.White
        Me.ButtonImportData.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonImportData.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonImportData.Location = New System.Drawing.Point(16, 352)
        Me.ButtonImportData.Name = "ButtonImportData"
        Me.ButtonImportData.NormalColor1 = System.Drawing.Color.White
        Me.ButtonImportData.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonImportData.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonImportData.Size = New System.Drawing.Size(112, 24)
        Me.ButtonImportData.TabIndex = 14
        Me.ButtonImportData.Text = "Import Data"
        Me.ButtonImportData.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(160, 360)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(192, 16)
        Me.ProgressBar1.TabIndex = 15
        Me.ProgressBar1.Visible = False
        '
        'GroupBoxAcc
        '
        Me.GroupBoxAcc.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAcc.Controls.Add(Me.ComboBoxAccX)
        Me.GroupBoxAcc.Controls.Add(Me.CheckBoxIncludeSSGs)
        Me.GroupBoxAcc.Controls.Add(Me.CheckBoxIncludeAccs)
        Me.GroupBoxAcc.Location = New System.Drawing.Point(8, 16)
        Me.GroupBoxAcc.Name = "GroupBoxAcc"
        Me.GroupBoxAcc.Size = New System.Drawing.Size(184, 136)
        Me.GroupBoxAcc.TabIndex = 16
        Me.GroupBoxAcc.TabStop = False
        Me.GroupBoxAcc.Text = "Accounts"
        '
        'CheckBoxIncludeSSGs
        '
        Me.CheckBoxIncludeSSGs.Checked = True
        Me.CheckBoxIncludeSSGs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeSSGs.Location = New System.Drawing.Point(16, 96)
        Me.CheckBoxIncludeSSGs.Name = "CheckBoxIncludeSSGs"
        Me.CheckBoxIncludeSSGs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeSSGs.TabIndex = 21
        Me.CheckBoxIncludeSSGs.Text = "Import Sum Groupings"
        '
        'CheckBoxIncludeAccs
        '
        Me.CheckBoxIncludeAccs.Checked = True
        Me.CheckBoxIncludeAccs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeAccs.Location = New System.Drawing.Point(16, 72)
        Me.CheckBoxIncludeAccs.Name = "CheckBoxIncludeAccs"
        Me.CheckBoxIncludeAccs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeAccs.TabIndex = 20
        Me.CheckBoxIncludeAccs.Text = "Import Accounts"
        '
        'CheckBoxIncludeActs
        '
        Me.CheckBoxIncludeActs.Checked = True
        Me.CheckBoxIncludeActs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeActs.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxIncludeActs.Name = "CheckBoxIncludeActs"
        Me.CheckBoxIncludeActs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeActs.TabIndex = 19
        Me.CheckBoxIncludeActs.Text = "Import Activities"
        '
        'GroupBoxAct
        '
        Me.GroupBoxAct.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAct.Controls.Add(Me.ComboBoxActX)
        Me.GroupBoxAct.Controls.Add(Me.ComboBoxObsNames)
        Me.GroupBoxAct.Controls.Add(Me.CheckBoxIncludeObs)
        Me.GroupBoxAct.Controls.Add(Me.CheckBoxIncludeActs)
        Me.GroupBoxAct.Location = New System.Drawing.Point(192, 16)
        Me.GroupBoxAct.Name = "GroupBoxAct"
        Me.GroupBoxAct.Size = New System.Drawing.Size(176, 136)
        Me.GroupBoxAct.TabIndex = 17
        Me.GroupBoxAct.TabStop = False
        Me.GroupBoxAct.Text = "Activities"
        '
        'ComboBoxObsNames
        '
        Me.ComboBoxObsNames.DisplayMember = "tblIDXActXtblIDXObsName.ObsName"
        Me.ComboBoxObsNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxObsNames.Location = New System.Drawing.Point(8, 48)
        Me.ComboBoxObsNames.Name = "ComboBoxObsNames"
        Me.ComboBoxObsNames.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxObsNames.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ComboBoxObsNames, "Obs Name")
        Me.ComboBoxObsNames.ValueMember = "tblIDXActXtblIDXObsName.ObsFriendlyName"
        '
        'CheckBoxIncludeObs
        '
        Me.CheckBoxIncludeObs.Checked = True
        Me.CheckBoxIncludeObs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeObs.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxIncludeObs.Name = "CheckBoxIncludeObs"
        Me.CheckBoxIncludeObs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeObs.TabIndex = 22
        Me.CheckBoxIncludeObs.Text = "Import Obs"
        '
        'ButtonDeleteIndexes
        '
        Me.ButtonDeleteIndexes.BorderColor = System.Drawing.Color.Black
        Me.ButtonDeleteIndexes.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonDeleteIndexes.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonDeleteIndexes.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonDeleteIndexes.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDeleteIndexes.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonDeleteIndexes.GradientDebt = System.Decimal.Parse("1")
        Me.ButtonDeleteIndexes.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonDeleteIndexes.HoverColor1 = System.Drawing.Color.White
        Me.ButtonDeleteIndexes.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonDeleteIndexes.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonDeleteIndexes.Location = New System.Drawing.Point(144, 320)
        Me.ButtonDeleteIndexes.Name = "ButtonDeleteIndexes"
        Me.ButtonDeleteIndexes.NormalColor1 = System.Drawing.Color.White
        Me.ButtonDeleteIndexes.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonDeleteIndexes.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDeleteIndexes.Size = New System.Drawing.Size(112, 24)
        Me.ButtonDeleteIndexes.TabIndex = 18
        Me.ButtonDeleteIndexes.Text = "Delete Dimensions"
        Me.ToolTip1.SetToolTip(Me.ButtonDeleteIndexes, "Deletes Indexes but not AccX, ActX and ObsNames")
        Me.ButtonDeleteIndexes.Visible = False
        '
        'BtnClose
        '
        Me.BtnClose.BorderColor = System.Drawing.Color.Black
        Me.BtnClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClose.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClose.GradientDebt = System.Decimal.Parse("1")
        Me.BtnClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClose.HoverColor1 = System.Drawing.Color.White
        Me.BtnClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClose.Location = New System.Drawing.Point(272, 320)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.NormalColor1 = System.Drawing.Color.White
        Me.BtnClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.Size = New System.Drawing.Size(112, 24)
        Me.BtnClose.TabIndex = 19
        Me.BtnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.BtnClose, "Deletes Indexes but not AccX, ActX and ObsNames")
        '
        'ComboBoxFastSelect
        '
        Me.ComboBoxFastSelect.DataSource = Me.DsLocalSettings1.tblImExportIDX
        Me.ComboBoxFastSelect.DisplayMember = "FilePath"
        Me.ComboBoxFastSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFastSelect.Location = New System.Drawing.Point(16, 24)
        Me.ComboBoxFastSelect.Name = "ComboBoxFastSelect"
        Me.ComboBoxFastSelect.Size = New System.Drawing.Size(224, 21)
        Me.ComboBoxFastSelect.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.ComboBoxFastSelect, "Fast Select previously Exported Index Files")
        '
        'GroupBoxDestination
        '
        Me.GroupBoxDestination.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxDestination.Controls.Add(Me.GroupBoxAcc)
        Me.GroupBoxDestination.Controls.Add(Me.GroupBoxAct)
        Me.GroupBoxDestination.Location = New System.Drawing.Point(16, 152)
        Me.GroupBoxDestination.Name = "GroupBoxDestination"
        Me.GroupBoxDestination.Size = New System.Drawing.Size(376, 160)
        Me.GroupBoxDestination.TabIndex = 20
        Me.GroupBoxDestination.TabStop = False
        Me.GroupBoxDestination.Text = "Destination Properties"
        '
        'GroupBoxSource
        '
        Me.GroupBoxSource.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxSource.Controls.Add(Me.ComboBoxFastSelect)
        Me.GroupBoxSource.Controls.Add(Me.TextBoxPath)
        Me.GroupBoxSource.Controls.Add(Me.ComboBoxObs)
        Me.GroupBoxSource.Controls.Add(Me.cmdChooseIDXTik)
        Me.GroupBoxSource.Location = New System.Drawing.Point(16, 8)
        Me.GroupBoxSource.Name = "GroupBoxSource"
        Me.GroupBoxSource.Size = New System.Drawing.Size(376, 136)
        Me.GroupBoxSource.TabIndex = 21
        Me.GroupBoxSource.TabStop = False
        Me.GroupBoxSource.Text = "Source Properties"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmImportIDXTik
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(410, 408)
        Me.Controls.Add(Me.ButtonDeleteIndexes)
        Me.Controls.Add(Me.GroupBoxSource)
        Me.Controls.Add(Me.GroupBoxDestination)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ButtonImportData)
        Me.Controls.Add(Me.ButtonCreateSettings)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProv.SetHelpKeyword(Me, "Main12310.htm ")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmImportIDXTik"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Import Dimensions"
        CType(Me.DsLocalSettings1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewUIFieldsAccX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataViewUIFieldsActX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxAcc.ResumeLayout(False)
        Me.GroupBoxAct.ResumeLayout(False)
        Me.GroupBoxDestination.ResumeLayout(False)
        Me.GroupBoxSource.ResumeLayout(False)
        Me.GroupBoxSource.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
