Partial Class FrmUINamesWizzard
    Inherits IXRERIA.UI.Forms.frmGradient

#Region " Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUINamesWizzard))
        Me.DaUIFields = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaUIFields = New System.Data.SqlClient.SqlCommand
        Me.SqlConnection2 = New System.Data.SqlClient.SqlConnection
        Me.SqlInsertDaUIFields = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaUIFields = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaUIFields = New System.Data.SqlClient.SqlCommand
        Me.DaNumTypes = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.DaDateTypes = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaDateTypes = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaDateTypes = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaDateTypes = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaDateTypes = New System.Data.SqlClient.SqlCommand
        Me.DaDIActX = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaDIActX = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaDIActX = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaDIActX = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaDIActX = New System.Data.SqlClient.SqlCommand
        Me.DaGroupNames = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaGroupNames = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaGroupNames = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaGroupNames = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaGroupNames = New System.Data.SqlClient.SqlCommand
        Me.ComboBoxID_RateDate = New System.Windows.Forms.ComboBox
        Me.LabRateDate = New System.Windows.Forms.Label
        Me.ComboBoxID_DateName = New System.Windows.Forms.ComboBox
        Me.ComboBoxID_NumType = New System.Windows.Forms.ComboBox
        Me.LabAcredit = New System.Windows.Forms.Label
        Me.LabGroup = New System.Windows.Forms.Label
        Me.LabType = New System.Windows.Forms.Label
        Me.ComboBoxID_GroupName = New System.Windows.Forms.ComboBox
        Me.ComboBoxID_Acredit = New System.Windows.Forms.ComboBox
        Me.DaNumAcredit = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaNumAcredit = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaNumAcredit = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaNumAcredit = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaNumAcredit = New System.Data.SqlClient.SqlCommand
        Me.CmbCurNum = New System.Windows.Forms.ComboBox
        Me.LblCurName = New System.Windows.Forms.Label
        Me.DaNumCurNames = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaNumCurNames = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaNumCurNames = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaNumCurNames = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaNumCurNames = New System.Data.SqlClient.SqlCommand
        Me.daRatesNum = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeletedaRatesNum = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertdaRatesNum = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectdaRatesNum = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdatedaRatesNum = New System.Data.SqlClient.SqlCommand
        Me.DaDIAccX = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaDIAccX = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaDIAccX = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaDIAccX = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaDIAccX = New System.Data.SqlClient.SqlCommand
        Me.CmbObs = New System.Windows.Forms.ComboBox
        Me.LabObs = New System.Windows.Forms.Label
        Me.TxtDate = New System.Windows.Forms.TextBox
        Me.ComboBoxID_ActX = New System.Windows.Forms.ComboBox
        Me.DaDistinctUIFIelds = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectDaDistinctUIFIelds = New System.Data.SqlClient.SqlCommand
        Me.ComboBoxID_AccX = New System.Windows.Forms.ComboBox
        Me.LabActX = New System.Windows.Forms.Label
        Me.DaObsName = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteDaObsName = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaObsName = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectDaObsName = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaObsName = New System.Data.SqlClient.SqlCommand
        Me.TeldenoEditBar1 = New IXRERIA.DI_Controls.teldenoEditBar
        Me.CmbUserNameFunc = New System.Windows.Forms.ComboBox
        Me.SmartTreeView1 = New Xceed.SmartUI.Controls.TreeView.SmartTreeView(Me.components)
        Me.SqlDataDataFields = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteSqlDataDataFields = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertSqlDataDataFields = New System.Data.SqlClient.SqlCommand
        Me.SqlSelecSqlDataDataFields = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateSqlDataDataFields = New System.Data.SqlClient.SqlCommand
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DaUIFields
        '
        Me.DaUIFields.DeleteCommand = Me.SqlDeleteDaUIFields
        Me.DaUIFields.InsertCommand = Me.SqlInsertDaUIFields
        Me.DaUIFields.SelectCommand = Me.SqlSelectDaUIFields
        Me.DaUIFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_UIFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("ID_Date", "ID_Date"), New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("RateDate", "RateDate")})})
        Me.DaUIFields.UpdateCommand = Me.SqlUpdateDaUIFields
        '
        'SqlDeleteDaUIFields
        '
        Me.SqlDeleteDaUIFields.CommandText = resources.GetString("SqlDeleteDaUIFields.CommandText")
        Me.SqlDeleteDaUIFields.Connection = Me.SqlConnection2
        Me.SqlDeleteDaUIFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RateDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlConnection2
        '
        Me.SqlConnection2.ConnectionString = "Data Source=dbhost.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection2.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertDaUIFields
        '
        Me.SqlInsertDaUIFields.CommandText = resources.GetString("SqlInsertDaUIFields.CommandText")
        Me.SqlInsertDaUIFields.Connection = Me.SqlConnection2
        Me.SqlInsertDaUIFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate")})
        '
        'SqlSelectDaUIFields
        '
        Me.SqlSelectDaUIFields.CommandText = "SELECT ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, " & _
            "ID_Cur, ObsName, RateDate FROM tblDI_UIFields"
        Me.SqlSelectDaUIFields.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaUIFields
        '
        Me.SqlUpdateDaUIFields.CommandText = resources.GetString("SqlUpdateDaUIFields.CommandText")
        Me.SqlUpdateDaUIFields.Connection = Me.SqlConnection2
        Me.SqlUpdateDaUIFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RateDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaNumTypes
        '
        Me.DaNumTypes.DeleteCommand = Me.SqlDeleteCommand1
        Me.DaNumTypes.InsertCommand = Me.SqlInsertCommand1
        Me.DaNumTypes.SelectCommand = Me.SqlSelectCommand1
        Me.DaNumTypes.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumType", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("NumTypeName", "NumTypeName"), New System.Data.Common.DataColumnMapping("NumTypeCode", "NumTypeCode")})})
        Me.DaNumTypes.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection2
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_NumTypeName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_NumTypeCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_NumTypeCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConnection2
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@NumTypeName", System.Data.SqlDbType.NVarChar, 0, "NumTypeName"), New System.Data.SqlClient.SqlParameter("@NumTypeCode", System.Data.SqlDbType.NVarChar, 0, "NumTypeCode")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT ID_NumType, NumTypeName, NumTypeCode FROM tblNumType"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection2
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection2
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@NumTypeName", System.Data.SqlDbType.NVarChar, 0, "NumTypeName"), New System.Data.SqlClient.SqlParameter("@NumTypeCode", System.Data.SqlDbType.NVarChar, 0, "NumTypeCode"), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_NumTypeName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_NumTypeCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_NumTypeCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaDateTypes
        '
        Me.DaDateTypes.DeleteCommand = Me.SqlDeleteDaDateTypes
        Me.DaDateTypes.InsertCommand = Me.SqlInsertDaDateTypes
        Me.DaDateTypes.SelectCommand = Me.SqlSelectDaDateTypes
        Me.DaDateTypes.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDIDateTypes", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_DateName", "ID_DateName"), New System.Data.Common.DataColumnMapping("DateName", "DateName")})})
        Me.DaDateTypes.UpdateCommand = Me.SqlUpdateDaDateTypes
        '
        'SqlDeleteDaDateTypes
        '
        Me.SqlDeleteDaDateTypes.CommandText = "DELETE FROM [tblDIDateTypes] WHERE (([ID_DateName] = @Original_ID_DateName) AND (" & _
            "(@IsNull_DateName = 1 AND [DateName] IS NULL) OR ([DateName] = @Original_DateName" & _
            ")))"
        Me.SqlDeleteDaDateTypes.Connection = Me.SqlConnection2
        Me.SqlDeleteDaDateTypes.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_DateName", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_DateName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_DateName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_DateName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaDateTypes
        '
        Me.SqlInsertDaDateTypes.CommandText = "INSERT INTO [tblDIDateTypes] ([ID_DateName], [DateName]) VALUES (@ID_DateName, @D" & _
            "ateName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_DateName, DateName FROM tblDIDateTypes" & _
            " WHERE (ID_DateName = @ID_DateName)"
        Me.SqlInsertDaDateTypes.Connection = Me.SqlConnection2
        Me.SqlInsertDaDateTypes.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_DateName", System.Data.SqlDbType.TinyInt, 0, "ID_DateName"), New System.Data.SqlClient.SqlParameter("@DateName", System.Data.SqlDbType.NVarChar, 0, "DateName")})
        '
        'SqlSelectDaDateTypes
        '
        Me.SqlSelectDaDateTypes.CommandText = "SELECT ID_DateName, DateName FROM tblDIDateTypes"
        Me.SqlSelectDaDateTypes.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaDateTypes
        '
        Me.SqlUpdateDaDateTypes.CommandText = resources.GetString("SqlUpdateDaDateTypes.CommandText")
        Me.SqlUpdateDaDateTypes.Connection = Me.SqlConnection2
        Me.SqlUpdateDaDateTypes.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_DateName", System.Data.SqlDbType.TinyInt, 0, "ID_DateName"), New System.Data.SqlClient.SqlParameter("@DateName", System.Data.SqlDbType.NVarChar, 0, "DateName"), New System.Data.SqlClient.SqlParameter("@Original_ID_DateName", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_DateName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_DateName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_DateName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaDIActX
        '
        Me.DaDIActX.DeleteCommand = Me.SqlDeleteDaDIActX
        Me.DaDIActX.InsertCommand = Me.SqlInsertDaDIActX
        Me.DaDIActX.SelectCommand = Me.SqlSelectDaDIActX
        Me.DaDIActX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName")})})
        Me.DaDIActX.UpdateCommand = Me.SqlUpdateDaDIActX
        '
        'SqlDeleteDaDIActX
        '
        Me.SqlDeleteDaDIActX.CommandText = "DELETE FROM [tblIDXActX] WHERE (([ID_ActX] = @Original_ID_ActX) AND ((@IsNull_Act" & _
            "XName = 1 AND [ActXName] IS NULL) OR ([ActXName] = @Original_ActXName)))"
        Me.SqlDeleteDaDIActX.Connection = Me.SqlConnection2
        Me.SqlDeleteDaDIActX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaDIActX
        '
        Me.SqlInsertDaDIActX.CommandText = "INSERT INTO [tblIDXActX] ([ID_ActX], [ActXName]) VALUES (@ID_ActX, @ActXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_ActX, ActXName FROM tblIDXActX WHERE (ID_ActX =" & _
            " @ID_ActX)"
        Me.SqlInsertDaDIActX.Connection = Me.SqlConnection2
        Me.SqlInsertDaDIActX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName")})
        '
        'SqlSelectDaDIActX
        '
        Me.SqlSelectDaDIActX.CommandText = "SELECT ID_ActX, ActXName FROM tblIDXActX"
        Me.SqlSelectDaDIActX.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaDIActX
        '
        Me.SqlUpdateDaDIActX.CommandText = resources.GetString("SqlUpdateDaDIActX.CommandText")
        Me.SqlUpdateDaDIActX.Connection = Me.SqlConnection2
        Me.SqlUpdateDaDIActX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaGroupNames
        '
        Me.DaGroupNames.DeleteCommand = Me.SqlDeleteDaGroupNames
        Me.DaGroupNames.InsertCommand = Me.SqlInsertDaGroupNames
        Me.DaGroupNames.SelectCommand = Me.SqlSelectDaGroupNames
        Me.DaGroupNames.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumGroupNames", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("GroupName", "GroupName"), New System.Data.Common.DataColumnMapping("GroupCode", "GroupCode")})})
        Me.DaGroupNames.UpdateCommand = Me.SqlUpdateDaGroupNames
        '
        'SqlDeleteDaGroupNames
        '
        Me.SqlDeleteDaGroupNames.CommandText = resources.GetString("SqlDeleteDaGroupNames.CommandText")
        Me.SqlDeleteDaGroupNames.Connection = Me.SqlConnection2
        Me.SqlDeleteDaGroupNames.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_GroupCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_GroupCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaGroupNames
        '
        Me.SqlInsertDaGroupNames.CommandText = resources.GetString("SqlInsertDaGroupNames.CommandText")
        Me.SqlInsertDaGroupNames.Connection = Me.SqlConnection2
        Me.SqlInsertDaGroupNames.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@GroupCode", System.Data.SqlDbType.NVarChar, 0, "GroupCode")})
        '
        'SqlSelectDaGroupNames
        '
        Me.SqlSelectDaGroupNames.CommandText = "SELECT ID_Group, GroupName, GroupCode FROM tblNumGroupNames"
        Me.SqlSelectDaGroupNames.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaGroupNames
        '
        Me.SqlUpdateDaGroupNames.CommandText = resources.GetString("SqlUpdateDaGroupNames.CommandText")
        Me.SqlUpdateDaGroupNames.Connection = Me.SqlConnection2
        Me.SqlUpdateDaGroupNames.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@GroupCode", System.Data.SqlDbType.NVarChar, 0, "GroupCode"), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_GroupCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_GroupCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'ComboBoxID_RateDate
        '
        Me.ComboBoxID_RateDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxID_RateDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_RateDate.Location = New System.Drawing.Point(328, 158)
        Me.ComboBoxID_RateDate.Name = "ComboBoxID_RateDate"
        Me.ComboBoxID_RateDate.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxID_RateDate.TabIndex = 10
        Me.ComboBoxID_RateDate.Visible = False
        '
        'LabRateDate
        '
        Me.LabRateDate.BackColor = System.Drawing.Color.Transparent
        Me.LabRateDate.Location = New System.Drawing.Point(186, 157)
        Me.LabRateDate.Name = "LabRateDate"
        Me.LabRateDate.Size = New System.Drawing.Size(136, 21)
        Me.LabRateDate.TabIndex = 103
        Me.LabRateDate.Tag = "Rate Date"
        Me.LabRateDate.Text = "Rate Date"
        Me.LabRateDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxID_DateName
        '
        Me.ComboBoxID_DateName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxID_DateName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_DateName.Location = New System.Drawing.Point(328, 8)
        Me.ComboBoxID_DateName.Name = "ComboBoxID_DateName"
        Me.ComboBoxID_DateName.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxID_DateName.TabIndex = 2
        Me.ComboBoxID_DateName.Visible = False
        '
        'ComboBoxID_NumType
        '
        Me.ComboBoxID_NumType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxID_NumType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_NumType.Location = New System.Drawing.Point(328, 8)
        Me.ComboBoxID_NumType.Name = "ComboBoxID_NumType"
        Me.ComboBoxID_NumType.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxID_NumType.TabIndex = 4
        Me.ComboBoxID_NumType.Visible = False
        '
        'LabAcredit
        '
        Me.LabAcredit.BackColor = System.Drawing.Color.Transparent
        Me.LabAcredit.Location = New System.Drawing.Point(186, 97)
        Me.LabAcredit.Name = "LabAcredit"
        Me.LabAcredit.Size = New System.Drawing.Size(136, 21)
        Me.LabAcredit.TabIndex = 9
        Me.LabAcredit.Tag = "Acredit"
        Me.LabAcredit.Text = "Acredit"
        Me.LabAcredit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabGroup
        '
        Me.LabGroup.BackColor = System.Drawing.Color.Transparent
        Me.LabGroup.Location = New System.Drawing.Point(186, 67)
        Me.LabGroup.Name = "LabGroup"
        Me.LabGroup.Size = New System.Drawing.Size(136, 21)
        Me.LabGroup.TabIndex = 96
        Me.LabGroup.Tag = "Money Group"
        Me.LabGroup.Text = "Money Group"
        Me.LabGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabType
        '
        Me.LabType.BackColor = System.Drawing.Color.Transparent
        Me.LabType.Location = New System.Drawing.Point(184, 8)
        Me.LabType.Name = "LabType"
        Me.LabType.Size = New System.Drawing.Size(136, 21)
        Me.LabType.TabIndex = 95
        Me.LabType.Tag = "Money Types"
        Me.LabType.Text = "Money Types"
        '
        'ComboBoxID_GroupName
        '
        Me.ComboBoxID_GroupName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxID_GroupName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_GroupName.Location = New System.Drawing.Point(328, 68)
        Me.ComboBoxID_GroupName.Name = "ComboBoxID_GroupName"
        Me.ComboBoxID_GroupName.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxID_GroupName.TabIndex = 6
        Me.ComboBoxID_GroupName.Visible = False
        '
        'ComboBoxID_Acredit
        '
        Me.ComboBoxID_Acredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxID_Acredit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_Acredit.Location = New System.Drawing.Point(328, 98)
        Me.ComboBoxID_Acredit.Name = "ComboBoxID_Acredit"
        Me.ComboBoxID_Acredit.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxID_Acredit.TabIndex = 7
        Me.ComboBoxID_Acredit.Visible = False
        '
        'DaNumAcredit
        '
        Me.DaNumAcredit.DeleteCommand = Me.SqlDeleteDaNumAcredit
        Me.DaNumAcredit.InsertCommand = Me.SqlInsertDaNumAcredit
        Me.DaNumAcredit.SelectCommand = Me.SqlSelectDaNumAcredit
        Me.DaNumAcredit.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumAcredit", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("AcreditName", "AcreditName")})})
        Me.DaNumAcredit.UpdateCommand = Me.SqlUpdateDaNumAcredit
        '
        'SqlDeleteDaNumAcredit
        '
        Me.SqlDeleteDaNumAcredit.CommandText = "DELETE FROM [tblNumAcredit] WHERE (([ID_Acredit] = @Original_ID_Acredit) AND ((@I" & _
            "sNull_AcreditName = 1 AND [AcreditName] IS NULL) OR ([AcreditName] = @Original_Ac" & _
            "reditName)))"
        Me.SqlDeleteDaNumAcredit.Connection = Me.SqlConnection2
        Me.SqlDeleteDaNumAcredit.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AcreditName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AcreditName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaNumAcredit
        '
        Me.SqlInsertDaNumAcredit.CommandText = "INSERT INTO [tblNumAcredit] ([ID_Acredit], [AcreditName]) VALUES (@ID_Acredit, @A" & _
            "creditName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_Acredit, AcreditName FROM tblNumAcredit WHERE (ID_" & _
            "Acredit = @ID_Acredit)"
        Me.SqlInsertDaNumAcredit.Connection = Me.SqlConnection2
        Me.SqlInsertDaNumAcredit.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@AcreditName", System.Data.SqlDbType.NVarChar, 0, "AcreditName")})
        '
        'SqlSelectDaNumAcredit
        '
        Me.SqlSelectDaNumAcredit.CommandText = "SELECT ID_Acredit, AcreditName FROM tblNumAcredit"
        Me.SqlSelectDaNumAcredit.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaNumAcredit
        '
        Me.SqlUpdateDaNumAcredit.CommandText = resources.GetString("SqlUpdateDaNumAcredit.CommandText")
        Me.SqlUpdateDaNumAcredit.Connection = Me.SqlConnection2
        Me.SqlUpdateDaNumAcredit.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@AcreditName", System.Data.SqlDbType.NVarChar, 0, "AcreditName"), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AcreditName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AcreditName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'CmbCurNum
        '
        Me.CmbCurNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbCurNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCurNum.Location = New System.Drawing.Point(328, 128)
        Me.CmbCurNum.Name = "CmbCurNum"
        Me.CmbCurNum.Size = New System.Drawing.Size(120, 21)
        Me.CmbCurNum.TabIndex = 8
        Me.CmbCurNum.Visible = False
        '
        'LblCurName
        '
        Me.LblCurName.BackColor = System.Drawing.Color.Transparent
        Me.LblCurName.Location = New System.Drawing.Point(186, 127)
        Me.LblCurName.Name = "LblCurName"
        Me.LblCurName.Size = New System.Drawing.Size(136, 21)
        Me.LblCurName.TabIndex = 107
        Me.LblCurName.Tag = "Current Name"
        Me.LblCurName.Text = "Current Name"
        Me.LblCurName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DaNumCurNames
        '
        Me.DaNumCurNames.DeleteCommand = Me.SqlDeleteDaNumCurNames
        Me.DaNumCurNames.InsertCommand = Me.SqlInsertDaNumCurNames
        Me.DaNumCurNames.SelectCommand = Me.SqlSelectDaNumCurNames
        Me.DaNumCurNames.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumCurNames", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("CurName", "CurName"), New System.Data.Common.DataColumnMapping("CurCode", "CurCode"), New System.Data.Common.DataColumnMapping("RatedToDate", "RatedToDate")})})
        Me.DaNumCurNames.UpdateCommand = Me.SqlUpdateDaNumCurNames
        '
        'SqlDeleteDaNumCurNames
        '
        Me.SqlDeleteDaNumCurNames.CommandText = resources.GetString("SqlDeleteDaNumCurNames.CommandText")
        Me.SqlDeleteDaNumCurNames.Connection = Me.SqlConnection2
        Me.SqlDeleteDaNumCurNames.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CurName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_CurCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_CurCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RatedToDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RatedToDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RatedToDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RatedToDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaNumCurNames
        '
        Me.SqlInsertDaNumCurNames.CommandText = resources.GetString("SqlInsertDaNumCurNames.CommandText")
        Me.SqlInsertDaNumCurNames.Connection = Me.SqlConnection2
        Me.SqlInsertDaNumCurNames.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@CurName", System.Data.SqlDbType.NVarChar, 0, "CurName"), New System.Data.SqlClient.SqlParameter("@CurCode", System.Data.SqlDbType.NVarChar, 0, "CurCode"), New System.Data.SqlClient.SqlParameter("@RatedToDate", System.Data.SqlDbType.DateTime, 0, "RatedToDate")})
        '
        'SqlSelectDaNumCurNames
        '
        Me.SqlSelectDaNumCurNames.CommandText = "SELECT ID_Cur, CurName, CurCode, RatedToDate FROM tblNumCurNames"
        Me.SqlSelectDaNumCurNames.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaNumCurNames
        '
        Me.SqlUpdateDaNumCurNames.CommandText = resources.GetString("SqlUpdateDaNumCurNames.CommandText")
        Me.SqlUpdateDaNumCurNames.Connection = Me.SqlConnection2
        Me.SqlUpdateDaNumCurNames.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@CurName", System.Data.SqlDbType.NVarChar, 0, "CurName"), New System.Data.SqlClient.SqlParameter("@CurCode", System.Data.SqlDbType.NVarChar, 0, "CurCode"), New System.Data.SqlClient.SqlParameter("@RatedToDate", System.Data.SqlDbType.DateTime, 0, "RatedToDate"), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CurName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_CurCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_CurCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RatedToDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RatedToDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RatedToDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RatedToDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daRatesNum
        '
        Me.daRatesNum.DeleteCommand = Me.SqlDeletedaRatesNum
        Me.daRatesNum.InsertCommand = Me.SqlInsertdaRatesNum
        Me.daRatesNum.SelectCommand = Me.SqlSelectdaRatesNum
        Me.daRatesNum.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumRates", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("RateDate", "RateDate"), New System.Data.Common.DataColumnMapping("Rate", "Rate")})})
        Me.daRatesNum.UpdateCommand = Me.SqlUpdatedaRatesNum
        '
        'SqlDeletedaRatesNum
        '
        Me.SqlDeletedaRatesNum.CommandText = resources.GetString("SqlDeletedaRatesNum.CommandText")
        Me.SqlDeletedaRatesNum.Connection = Me.SqlConnection2
        Me.SqlDeletedaRatesNum.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Rate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Rate", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertdaRatesNum
        '
        Me.SqlInsertdaRatesNum.CommandText = resources.GetString("SqlInsertdaRatesNum.CommandText")
        Me.SqlInsertdaRatesNum.Connection = Me.SqlConnection2
        Me.SqlInsertdaRatesNum.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Rate", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Current, Nothing)})
        '
        'SqlSelectdaRatesNum
        '
        Me.SqlSelectdaRatesNum.CommandText = "SELECT ID_Cur, ID_Acredit, RateDate, Rate FROM tblNumRates"
        Me.SqlSelectdaRatesNum.Connection = Me.SqlConnection2
        '
        'SqlUpdatedaRatesNum
        '
        Me.SqlUpdatedaRatesNum.CommandText = resources.GetString("SqlUpdatedaRatesNum.CommandText")
        Me.SqlUpdatedaRatesNum.Connection = Me.SqlConnection2
        Me.SqlUpdatedaRatesNum.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Rate", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Rate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Rate", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaDIAccX
        '
        Me.DaDIAccX.DeleteCommand = Me.SqlDeleteDaDIAccX
        Me.DaDIAccX.InsertCommand = Me.SqlInsertDaDIAccX
        Me.DaDIAccX.SelectCommand = Me.SqlSelectDaDIAccX
        Me.DaDIAccX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXAccX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("AccXName", "AccXName")})})
        Me.DaDIAccX.UpdateCommand = Me.SqlUpdateDaDIAccX
        '
        'SqlDeleteDaDIAccX
        '
        Me.SqlDeleteDaDIAccX.CommandText = "DELETE FROM [tblIDXAccX] WHERE (([ID_AccX] = @Original_ID_AccX) AND ((@IsNull_Acc" & _
            "XName = 1 AND [AccXName] IS NULL) OR ([AccXName] = @Original_AccXName)))"
        Me.SqlDeleteDaDIAccX.Connection = Me.SqlConnection2
        Me.SqlDeleteDaDIAccX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaDIAccX
        '
        Me.SqlInsertDaDIAccX.CommandText = "INSERT INTO [tblIDXAccX] ([ID_AccX], [AccXName]) VALUES (@ID_AccX, @AccXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_AccX, AccXName FROM tblIDXAccX WHERE (ID_AccX" & _
            " = @ID_AccX)"
        Me.SqlInsertDaDIAccX.Connection = Me.SqlConnection2
        Me.SqlInsertDaDIAccX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName")})
        '
        'SqlSelectDaDIAccX
        '
        Me.SqlSelectDaDIAccX.CommandText = "SELECT ID_AccX, AccXName FROM tblIDXAccX"
        Me.SqlSelectDaDIAccX.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaDIAccX
        '
        Me.SqlUpdateDaDIAccX.CommandText = resources.GetString("SqlUpdateDaDIAccX.CommandText")
        Me.SqlUpdateDaDIAccX.Connection = Me.SqlConnection2
        Me.SqlUpdateDaDIAccX.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'CmbObs
        '
        Me.CmbObs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbObs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbObs.Location = New System.Drawing.Point(328, 192)
        Me.CmbObs.Name = "CmbObs"
        Me.CmbObs.Size = New System.Drawing.Size(120, 21)
        Me.CmbObs.TabIndex = 11
        Me.CmbObs.Visible = False
        '
        'LabObs
        '
        Me.LabObs.BackColor = System.Drawing.Color.Transparent
        Me.LabObs.Location = New System.Drawing.Point(186, 191)
        Me.LabObs.Name = "LabObs"
        Me.LabObs.Size = New System.Drawing.Size(136, 21)
        Me.LabObs.TabIndex = 108
        Me.LabObs.Tag = "Obs"
        Me.LabObs.Text = "Obs"
        Me.LabObs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDate
        '
        Me.TxtDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDate.Location = New System.Drawing.Point(328, 158)
        Me.TxtDate.Name = "TxtDate"
        Me.TxtDate.Size = New System.Drawing.Size(120, 20)
        Me.TxtDate.TabIndex = 9
        Me.TxtDate.Visible = False
        '
        'ComboBoxID_ActX
        '
        Me.ComboBoxID_ActX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxID_ActX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_ActX.Location = New System.Drawing.Point(328, 38)
        Me.ComboBoxID_ActX.Name = "ComboBoxID_ActX"
        Me.ComboBoxID_ActX.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxID_ActX.TabIndex = 5
        '
        'DaDistinctUIFIelds
        '
        Me.DaDistinctUIFIelds.SelectCommand = Me.SqlSelectDaDistinctUIFIelds
        Me.DaDistinctUIFIelds.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "UiFieldsDataFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("ID_Date", "ID_Date"), New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("RateDate", "RateDate")})})
        '
        'SqlSelectDaDistinctUIFIelds
        '
        Me.SqlSelectDaDistinctUIFIelds.CommandText = "SELECT ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur, ObsNam" & _
            "e, ID_UI_Fields, RateDate FROM UiFieldsDataFields"
        Me.SqlSelectDaDistinctUIFIelds.Connection = Me.SqlConnection2
        '
        'ComboBoxID_AccX
        '
        Me.ComboBoxID_AccX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxID_AccX.Location = New System.Drawing.Point(328, 8)
        Me.ComboBoxID_AccX.Name = "ComboBoxID_AccX"
        Me.ComboBoxID_AccX.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxID_AccX.TabIndex = 3
        '
        'LabActX
        '
        Me.LabActX.BackColor = System.Drawing.Color.Transparent
        Me.LabActX.Location = New System.Drawing.Point(186, 37)
        Me.LabActX.Name = "LabActX"
        Me.LabActX.Size = New System.Drawing.Size(136, 21)
        Me.LabActX.TabIndex = 113
        Me.LabActX.Tag = "ActX"
        Me.LabActX.Text = "ActX"
        Me.LabActX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DaObsName
        '
        Me.DaObsName.DeleteCommand = Me.SqlDeleteDaObsName
        Me.DaObsName.InsertCommand = Me.SqlInsertDaObsName
        Me.DaObsName.SelectCommand = Me.SqlSelectDaObsName
        Me.DaObsName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObsName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ObsFriendlyName", "ObsFriendlyName")})})
        Me.DaObsName.UpdateCommand = Me.SqlUpdateDaObsName
        '
        'SqlDeleteDaObsName
        '
        Me.SqlDeleteDaObsName.CommandText = resources.GetString("SqlDeleteDaObsName.CommandText")
        Me.SqlDeleteDaObsName.Connection = Me.SqlConnection2
        Me.SqlDeleteDaObsName.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertDaObsName
        '
        Me.SqlInsertDaObsName.CommandText = resources.GetString("SqlInsertDaObsName.CommandText")
        Me.SqlInsertDaObsName.Connection = Me.SqlConnection2
        Me.SqlInsertDaObsName.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName")})
        '
        'SqlSelectDaObsName
        '
        Me.SqlSelectDaObsName.CommandText = "SELECT ID_ActX, ObsName, ObsFriendlyName FROM tblIDXObsName"
        Me.SqlSelectDaObsName.Connection = Me.SqlConnection2
        '
        'SqlUpdateDaObsName
        '
        Me.SqlUpdateDaObsName.CommandText = resources.GetString("SqlUpdateDaObsName.CommandText")
        Me.SqlUpdateDaObsName.Connection = Me.SqlConnection2
        Me.SqlUpdateDaObsName.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'TeldenoEditBar1
        '
        Me.TeldenoEditBar1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TeldenoEditBar1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoEditBar1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoEditBar1.GradientFillForm = True
        Me.TeldenoEditBar1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoEditBar1.Location = New System.Drawing.Point(0, 224)
        Me.TeldenoEditBar1.Name = "TeldenoEditBar1"
        Me.TeldenoEditBar1.Size = New System.Drawing.Size(456, 40)
        Me.TeldenoEditBar1.TabIndex = 116
        Me.TeldenoEditBar1.TabStop = False
        Me.TeldenoEditBar1.TopButtons = 0
        '
        'CmbUserNameFunc
        '
        Me.CmbUserNameFunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUserNameFunc.Location = New System.Drawing.Point(8, 16)
        Me.CmbUserNameFunc.Name = "CmbUserNameFunc"
        Me.CmbUserNameFunc.Size = New System.Drawing.Size(168, 21)
        Me.CmbUserNameFunc.TabIndex = 114
        '
        'SmartTreeView1
        '
        Me.SmartTreeView1.AllowDrop = True
        Me.SmartTreeView1.Location = New System.Drawing.Point(8, 48)
        Me.SmartTreeView1.Name = "SmartTreeView1"
        Me.SmartTreeView1.Size = New System.Drawing.Size(168, 168)
        Me.SmartTreeView1.TabIndex = 115
        Me.SmartTreeView1.Text = "SmartTreeView1"
        '
        'SqlDataDataFields
        '
        Me.SqlDataDataFields.DeleteCommand = Me.SqlDeleteSqlDataDataFields
        Me.SqlDataDataFields.InsertCommand = Me.SqlInsertSqlDataDataFields
        Me.SqlDataDataFields.SelectCommand = Me.SqlSelecSqlDataDataFields
        Me.SqlDataDataFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_DataFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("SourceName", "SourceName"), New System.Data.Common.DataColumnMapping("DataLinkName", "DataLinkName"), New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("DataFieldName", "DataFieldName"), New System.Data.Common.DataColumnMapping("MergeRank", "MergeRank"), New System.Data.Common.DataColumnMapping("Location", "Location"), New System.Data.Common.DataColumnMapping("Delimiter", "Delimiter"), New System.Data.Common.DataColumnMapping("Lenght", "Lenght"), New System.Data.Common.DataColumnMapping("Text", "Text"), New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName"), New System.Data.Common.DataColumnMapping("Mandatory", "Mandatory")})})
        Me.SqlDataDataFields.UpdateCommand = Me.SqlUpdateSqlDataDataFields
        '
        'SqlDeleteSqlDataDataFields
        '
        Me.SqlDeleteSqlDataDataFields.CommandText = resources.GetString("SqlDeleteSqlDataDataFields.CommandText")
        Me.SqlDeleteSqlDataDataFields.Connection = Me.SqlConnection2
        Me.SqlDeleteSqlDataDataFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertSqlDataDataFields
        '
        Me.SqlInsertSqlDataDataFields.CommandText = resources.GetString("SqlInsertSqlDataDataFields.CommandText")
        Me.SqlInsertSqlDataDataFields.Connection = Me.SqlConnection2
        Me.SqlInsertSqlDataDataFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory")})
        '
        'SqlSelecSqlDataDataFields
        '
        Me.SqlSelecSqlDataDataFields.CommandText = "SELECT GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRan" & _
            "k, Location, Delimiter, Lenght, Text, FunctionUserName, Mandatory FROM tblDI_Data" & _
            "Fields"
        Me.SqlSelecSqlDataDataFields.Connection = Me.SqlConnection2
        '
        'SqlUpdateSqlDataDataFields
        '
        Me.SqlUpdateSqlDataDataFields.CommandText = resources.GetString("SqlUpdateSqlDataDataFields.CommandText")
        Me.SqlUpdateSqlDataDataFields.Connection = Me.SqlConnection2
        Me.SqlUpdateSqlDataDataFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'FrmUINamesWizzard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(458, 264)
        Me.Controls.Add(Me.LabObs)
        Me.Controls.Add(Me.TeldenoEditBar1)
        Me.Controls.Add(Me.CmbUserNameFunc)
        Me.Controls.Add(Me.SmartTreeView1)
        Me.Controls.Add(Me.LblCurName)
        Me.Controls.Add(Me.CmbCurNum)
        Me.Controls.Add(Me.LabAcredit)
        Me.Controls.Add(Me.LabGroup)
        Me.Controls.Add(Me.ComboBoxID_GroupName)
        Me.Controls.Add(Me.ComboBoxID_Acredit)
        Me.Controls.Add(Me.ComboBoxID_DateName)
        Me.Controls.Add(Me.ComboBoxID_AccX)
        Me.Controls.Add(Me.LabActX)
        Me.Controls.Add(Me.LabType)
        Me.Controls.Add(Me.CmbObs)
        Me.Controls.Add(Me.ComboBoxID_NumType)
        Me.Controls.Add(Me.ComboBoxID_ActX)
        Me.Controls.Add(Me.TxtDate)
        Me.Controls.Add(Me.ComboBoxID_RateDate)
        Me.Controls.Add(Me.LabRateDate)
        Me.HelpProv.SetHelpKeyword(Me, "Main1215.htm ")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(466, 298)
        Me.Name = "FrmUINamesWizzard"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Import Links"
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
