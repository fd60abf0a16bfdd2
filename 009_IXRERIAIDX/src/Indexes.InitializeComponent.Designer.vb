Partial Public Class Indexes
    Inherits System.ComponentModel.Component

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Indexes))
        Me.datblObs = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.datblObsName = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.datblActX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.datblActivities = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.datblFirma = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.DsIndexes1 = New IXRERIA.IDX.dsIndexes()
        Me.datblAccX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.datblSumGroup1 = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.datblSumGroup2 = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.datblSumGroup3 = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.datblAccounts = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.DaVwAccount = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectDistinctAccount = New System.Data.SqlClient.SqlCommand()
        Me.daDistinctAccount = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectUIFields = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertUIFields = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateUIFields = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteUIFields = New System.Data.SqlClient.SqlCommand()
        Me.DaUIFields = New System.Data.SqlClient.SqlDataAdapter()
        Me.DaDataFields = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelecUI_DataFields = New System.Data.SqlClient.SqlCommand()
        Me.UI_DataFields = New System.Data.SqlClient.SqlDataAdapter()
        Me.DaActXInCubeSetts = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.DaAccXinCubeSetts = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectDaCrcActivities = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertDaCrcActivities = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateDaCrcActivities = New System.Data.SqlClient.SqlCommand()
        Me.SqlDaCrcActivities = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcActivities = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectVwAccounts = New System.Data.SqlClient.SqlCommand()
        Me.DaVwAccounts = New System.Data.SqlClient.SqlDataAdapter()
        CType(Me.DsIndexes1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'datblObs
        '
        Me.datblObs.DeleteCommand = Me.SqlDeleteCommand2
        Me.datblObs.InsertCommand = Me.SqlInsertCommand2
        Me.datblObs.SelectCommand = Me.SqlSelectCommand2
        Me.datblObs.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObs", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("CCname", "CCname"), New System.Data.Common.DataColumnMapping("CCrank", "CCrank"), New System.Data.Common.DataColumnMapping("L1", "L1"), New System.Data.Common.DataColumnMapping("L2", "L2"), New System.Data.Common.DataColumnMapping("L3", "L3"), New System.Data.Common.DataColumnMapping("L4", "L4"), New System.Data.Common.DataColumnMapping("L5", "L5"), New System.Data.Common.DataColumnMapping("L6", "L6"), New System.Data.Common.DataColumnMapping("L7", "L7"), New System.Data.Common.DataColumnMapping("L8", "L8")})})
        Me.datblObs.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = resources.GetString("SqlDeleteCommand2.CommandText")
        Me.SqlDeleteCommand2.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCrank", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCrank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L4", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L4", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L5", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L5", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L6", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L6", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L7", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L7", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L8", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L8", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbserver.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConnection1
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@CCrank", System.Data.SqlDbType.SmallInt, 0, "CCrank"), New System.Data.SqlClient.SqlParameter("@L1", System.Data.SqlDbType.NVarChar, 0, "L1"), New System.Data.SqlClient.SqlParameter("@L2", System.Data.SqlDbType.NVarChar, 0, "L2"), New System.Data.SqlClient.SqlParameter("@L3", System.Data.SqlDbType.NVarChar, 0, "L3"), New System.Data.SqlClient.SqlParameter("@L4", System.Data.SqlDbType.NVarChar, 0, "L4"), New System.Data.SqlClient.SqlParameter("@L5", System.Data.SqlDbType.NVarChar, 0, "L5"), New System.Data.SqlClient.SqlParameter("@L6", System.Data.SqlDbType.NVarChar, 0, "L6"), New System.Data.SqlClient.SqlParameter("@L7", System.Data.SqlDbType.NVarChar, 0, "L7"), New System.Data.SqlClient.SqlParameter("@L8", System.Data.SqlDbType.NVarChar, 0, "L8")})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT ID_ActX, ObsName, CCname, CCrank, L1, L2, L3, L4, L5, L6, L7, L8 FROM tblI" & _
            "DXObs"
        Me.SqlSelectCommand2.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@CCrank", System.Data.SqlDbType.SmallInt, 0, "CCrank"), New System.Data.SqlClient.SqlParameter("@L1", System.Data.SqlDbType.NVarChar, 0, "L1"), New System.Data.SqlClient.SqlParameter("@L2", System.Data.SqlDbType.NVarChar, 0, "L2"), New System.Data.SqlClient.SqlParameter("@L3", System.Data.SqlDbType.NVarChar, 0, "L3"), New System.Data.SqlClient.SqlParameter("@L4", System.Data.SqlDbType.NVarChar, 0, "L4"), New System.Data.SqlClient.SqlParameter("@L5", System.Data.SqlDbType.NVarChar, 0, "L5"), New System.Data.SqlClient.SqlParameter("@L6", System.Data.SqlDbType.NVarChar, 0, "L6"), New System.Data.SqlClient.SqlParameter("@L7", System.Data.SqlDbType.NVarChar, 0, "L7"), New System.Data.SqlClient.SqlParameter("@L8", System.Data.SqlDbType.NVarChar, 0, "L8"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCrank", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCrank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L4", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L4", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L5", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L5", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L6", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L6", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L7", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L7", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L8", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L8", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblObsName
        '
        Me.datblObsName.DeleteCommand = Me.SqlDeleteCommand1
        Me.datblObsName.InsertCommand = Me.SqlInsertCommand1
        Me.datblObsName.SelectCommand = Me.SqlSelectCommand1
        Me.datblObsName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObsName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ObsFriendlyName", "ObsFriendlyName")})})
        Me.datblObsName.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT ID_ActX, ObsName, ObsFriendlyName FROM tblIDXObsName"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblActX
        '
        Me.datblActX.DeleteCommand = Me.SqlDeleteCommand4
        Me.datblActX.InsertCommand = Me.SqlInsertCommand4
        Me.datblActX.SelectCommand = Me.SqlSelectCommand4
        Me.datblActX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName")})})
        Me.datblActX.UpdateCommand = Me.SqlUpdateCommand4
        '
        'SqlDeleteCommand4
        '
        Me.SqlDeleteCommand4.CommandText = "DELETE FROM [tblIDXActX] WHERE (([ID_ActX] = @Original_ID_ActX) AND ((@IsNull_Ac" & _
            "tXName = 1 AND [ActXName] IS NULL) OR ([ActXName] = @Original_ActXName)))"
        Me.SqlDeleteCommand4.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand4
        '
        Me.SqlInsertCommand4.CommandText = "INSERT INTO [tblIDXActX] ([ID_ActX], [ActXName]) VALUES (@ID_ActX, @ActXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_ActX, ActXN" & _
            "ame FROM tblIDXActX WHERE (ID_ActX = @ID_ActX)"
        Me.SqlInsertCommand4.Connection = Me.SqlConnection1
        Me.SqlInsertCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName")})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT ID_ActX, ActXName FROM tblIDXActX"
        Me.SqlSelectCommand4.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand4
        '
        Me.SqlUpdateCommand4.CommandText = resources.GetString("SqlUpdateCommand4.CommandText")
        Me.SqlUpdateCommand4.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblActivities
        '
        Me.datblActivities.DeleteCommand = Me.SqlDeleteCommand3
        Me.datblActivities.InsertCommand = Me.SqlInsertCommand3
        Me.datblActivities.SelectCommand = Me.SqlSelectCommand3
        Me.datblActivities.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActivities", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("Firma", "Firma"), New System.Data.Common.DataColumnMapping("ActCode", "ActCode"), New System.Data.Common.DataColumnMapping("ActName", "ActName"), New System.Data.Common.DataColumnMapping("CCname", "CCname"), New System.Data.Common.DataColumnMapping("Status", "Status")})})
        Me.datblActivities.UpdateCommand = Me.SqlUpdateCommand3
        '
        'SqlDeleteCommand3
        '
        Me.SqlDeleteCommand3.CommandText = resources.GetString("SqlDeleteCommand3.CommandText")
        Me.SqlDeleteCommand3.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Firma", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Firma", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ActCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActCode", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ActName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Status", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Status", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = resources.GetString("SqlInsertCommand3.CommandText")
        Me.SqlInsertCommand3.Connection = Me.SqlConnection1
        Me.SqlInsertCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@Firma", System.Data.SqlDbType.NVarChar, 0, "Firma"), New System.Data.SqlClient.SqlParameter("@ActCode", System.Data.SqlDbType.NVarChar, 0, "ActCode"), New System.Data.SqlClient.SqlParameter("@ActName", System.Data.SqlDbType.NVarChar, 0, "ActName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 0, "Status")})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT ID_ActX, ObsName, Firma, ActCode, ActName, CCname, Status FROM tblIDXActiv" & _
            "ities"
        Me.SqlSelectCommand3.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand3
        '
        Me.SqlUpdateCommand3.CommandText = resources.GetString("SqlUpdateCommand3.CommandText")
        Me.SqlUpdateCommand3.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@Firma", System.Data.SqlDbType.NVarChar, 0, "Firma"), New System.Data.SqlClient.SqlParameter("@ActCode", System.Data.SqlDbType.NVarChar, 0, "ActCode"), New System.Data.SqlClient.SqlParameter("@ActName", System.Data.SqlDbType.NVarChar, 0, "ActName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 0, "Status"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Firma", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Firma", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ActCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActCode", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ActName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Status", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Status", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblFirma
        '
        Me.datblFirma.DeleteCommand = Me.SqlDeleteCommand5
        Me.datblFirma.InsertCommand = Me.SqlInsertCommand5
        Me.datblFirma.SelectCommand = Me.SqlSelectCommand5
        Me.datblFirma.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXFirma", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Firma", "Firma"), New System.Data.Common.DataColumnMapping("FirmaName", "FirmaName")})})
        Me.datblFirma.UpdateCommand = Me.SqlUpdateCommand5
        '
        'SqlDeleteCommand5
        '
        Me.SqlDeleteCommand5.CommandText = "DELETE FROM [tblIDXFirma] WHERE (([Firma] = @Original_Firma) AND ((@IsNull_FirmaN" & _
            "ame = 1 AND [FirmaName] IS NULL) OR ([FirmaName] = @Original_FirmaName)))"
        Me.SqlDeleteCommand5.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Firma", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Firma", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FirmaName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FirmaName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FirmaName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FirmaName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand5
        '
        Me.SqlInsertCommand5.CommandText = "INSERT INTO [tblIDXFirma] ([Firma], [FirmaName]) VALUES (@Firma, @FirmaName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT Firma, FirmaName " & _
            "FROM tblIDXFirma WHERE (Firma = @Firma)"
        Me.SqlInsertCommand5.Connection = Me.SqlConnection1
        Me.SqlInsertCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Firma", System.Data.SqlDbType.NVarChar, 0, "Firma"), New System.Data.SqlClient.SqlParameter("@FirmaName", System.Data.SqlDbType.NVarChar, 0, "FirmaName")})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT Firma, FirmaName FROM tblIDXFirma"
        Me.SqlSelectCommand5.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand5
        '
        Me.SqlUpdateCommand5.CommandText = resources.GetString("SqlUpdateCommand5.CommandText")
        Me.SqlUpdateCommand5.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Firma", System.Data.SqlDbType.NVarChar, 0, "Firma"), New System.Data.SqlClient.SqlParameter("@FirmaName", System.Data.SqlDbType.NVarChar, 0, "FirmaName"), New System.Data.SqlClient.SqlParameter("@Original_Firma", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Firma", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FirmaName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FirmaName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FirmaName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FirmaName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsIndexes1
        '
        Me.DsIndexes1.DataSetName = "dsIndexes"
        Me.DsIndexes1.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsIndexes1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'datblAccX
        '
        Me.datblAccX.DeleteCommand = Me.SqlDeleteCommand6
        Me.datblAccX.InsertCommand = Me.SqlInsertCommand6
        Me.datblAccX.SelectCommand = Me.SqlSelectCommand6
        Me.datblAccX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXAccX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("AccXName", "AccXName")})})
        Me.datblAccX.UpdateCommand = Me.SqlUpdateCommand6
        '
        'SqlDeleteCommand6
        '
        Me.SqlDeleteCommand6.CommandText = "DELETE FROM [tblIDXAccX] WHERE (([ID_AccX] = @Original_ID_AccX) AND ((@IsNull_Acc" & _
            "XName = 1 AND [AccXName] IS NULL) OR ([AccXName] = @Original_AccXName)))"
        Me.SqlDeleteCommand6.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand6
        '
        Me.SqlInsertCommand6.CommandText = "INSERT INTO [tblIDXAccX] ([ID_AccX], [AccXName]) VALUES (@ID_AccX, @AccXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_AccX, AccXName " & _
            "FROM tblIDXAccX WHERE (ID_AccX = @ID_AccX)"
        Me.SqlInsertCommand6.Connection = Me.SqlConnection1
        Me.SqlInsertCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName")})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ID_AccX, AccXName FROM tblIDXAccX"
        Me.SqlSelectCommand6.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand6
        '
        Me.SqlUpdateCommand6.CommandText = resources.GetString("SqlUpdateCommand6.CommandText")
        Me.SqlUpdateCommand6.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblSumGroup1
        '
        Me.datblSumGroup1.DeleteCommand = Me.SqlDeleteCommand7
        Me.datblSumGroup1.InsertCommand = Me.SqlInsertCommand7
        Me.datblSumGroup1.SelectCommand = Me.SqlSelectCommand7
        Me.datblSumGroup1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXSumGroup1", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("SumCode1", "SumCode1"), New System.Data.Common.DataColumnMapping("SumName1", "SumName1"), New System.Data.Common.DataColumnMapping("BalanceName", "BalanceName"), New System.Data.Common.DataColumnMapping("Multiply", "Multiply"), New System.Data.Common.DataColumnMapping("MultiplySum", "MultiplySum")})})
        Me.datblSumGroup1.UpdateCommand = Me.SqlUpdateCommand7
        '
        'SqlDeleteCommand7
        '
        Me.SqlDeleteCommand7.CommandText = resources.GetString("SqlDeleteCommand7.CommandText")
        Me.SqlDeleteCommand7.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumName1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumName1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_BalanceName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "BalanceName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_BalanceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BalanceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Multiply", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_MultiplySum", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "MultiplySum", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_MultiplySum", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "MultiplySum", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand7
        '
        Me.SqlInsertCommand7.CommandText = resources.GetString("SqlInsertCommand7.CommandText")
        Me.SqlInsertCommand7.Connection = Me.SqlConnection1
        Me.SqlInsertCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@SumCode1", System.Data.SqlDbType.NVarChar, 0, "SumCode1"), New System.Data.SqlClient.SqlParameter("@SumName1", System.Data.SqlDbType.NVarChar, 0, "SumName1"), New System.Data.SqlClient.SqlParameter("@BalanceName", System.Data.SqlDbType.NVarChar, 0, "BalanceName"), New System.Data.SqlClient.SqlParameter("@Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@MultiplySum", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "MultiplySum", System.Data.DataRowVersion.Current, Nothing)})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT ID_AccX, SumCode1, SumName1, BalanceName, Multiply, MultiplySum FROM tblID" & _
            "XSumGroup1"
        Me.SqlSelectCommand7.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand7
        '
        Me.SqlUpdateCommand7.CommandText = resources.GetString("SqlUpdateCommand7.CommandText")
        Me.SqlUpdateCommand7.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@SumCode1", System.Data.SqlDbType.NVarChar, 0, "SumCode1"), New System.Data.SqlClient.SqlParameter("@SumName1", System.Data.SqlDbType.NVarChar, 0, "SumName1"), New System.Data.SqlClient.SqlParameter("@BalanceName", System.Data.SqlDbType.NVarChar, 0, "BalanceName"), New System.Data.SqlClient.SqlParameter("@Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@MultiplySum", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "MultiplySum", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumName1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumName1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_BalanceName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "BalanceName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_BalanceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BalanceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Multiply", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_MultiplySum", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "MultiplySum", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_MultiplySum", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "MultiplySum", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblSumGroup2
        '
        Me.datblSumGroup2.DeleteCommand = Me.SqlDeleteCommand8
        Me.datblSumGroup2.InsertCommand = Me.SqlInsertCommand8
        Me.datblSumGroup2.SelectCommand = Me.SqlSelectCommand8
        Me.datblSumGroup2.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXSumGroup2", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("SumCode2", "SumCode2"), New System.Data.Common.DataColumnMapping("SumName2", "SumName2"), New System.Data.Common.DataColumnMapping("Multiply", "Multiply")})})
        Me.datblSumGroup2.UpdateCommand = Me.SqlUpdateCommand8
        '
        'SqlDeleteCommand8
        '
        Me.SqlDeleteCommand8.CommandText = resources.GetString("SqlDeleteCommand8.CommandText")
        Me.SqlDeleteCommand8.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumName2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumName2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Multiply", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand8
        '
        Me.SqlInsertCommand8.CommandText = resources.GetString("SqlInsertCommand8.CommandText")
        Me.SqlInsertCommand8.Connection = Me.SqlConnection1
        Me.SqlInsertCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@SumCode2", System.Data.SqlDbType.NVarChar, 0, "SumCode2"), New System.Data.SqlClient.SqlParameter("@SumName2", System.Data.SqlDbType.NVarChar, 0, "SumName2"), New System.Data.SqlClient.SqlParameter("@Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Current, Nothing)})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ID_AccX, SumCode2, SumName2, Multiply FROM tblIDXSumGroup2"
        Me.SqlSelectCommand8.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand8
        '
        Me.SqlUpdateCommand8.CommandText = resources.GetString("SqlUpdateCommand8.CommandText")
        Me.SqlUpdateCommand8.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@SumCode2", System.Data.SqlDbType.NVarChar, 0, "SumCode2"), New System.Data.SqlClient.SqlParameter("@SumName2", System.Data.SqlDbType.NVarChar, 0, "SumName2"), New System.Data.SqlClient.SqlParameter("@Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumName2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumName2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Multiply", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Multiply", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Multiply", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblSumGroup3
        '
        Me.datblSumGroup3.DeleteCommand = Me.SqlDeleteCommand9
        Me.datblSumGroup3.InsertCommand = Me.SqlInsertCommand9
        Me.datblSumGroup3.SelectCommand = Me.SqlSelectCommand9
        Me.datblSumGroup3.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXSumGroup3", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("SumCode3", "SumCode3"), New System.Data.Common.DataColumnMapping("SumName3", "SumName3"), New System.Data.Common.DataColumnMapping("UnitName3", "UnitName3"), New System.Data.Common.DataColumnMapping("SumCode2", "SumCode2"), New System.Data.Common.DataColumnMapping("SumCode1", "SumCode1")})})
        Me.datblSumGroup3.UpdateCommand = Me.SqlUpdateCommand9
        '
        'SqlDeleteCommand9
        '
        Me.SqlDeleteCommand9.CommandText = resources.GetString("SqlDeleteCommand9.CommandText")
        Me.SqlDeleteCommand9.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumName3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumName3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_UnitName3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "UnitName3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_UnitName3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitName3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode1", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand9
        '
        Me.SqlInsertCommand9.CommandText = resources.GetString("SqlInsertCommand9.CommandText")
        Me.SqlInsertCommand9.Connection = Me.SqlConnection1
        Me.SqlInsertCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@SumCode3", System.Data.SqlDbType.NVarChar, 0, "SumCode3"), New System.Data.SqlClient.SqlParameter("@SumName3", System.Data.SqlDbType.NVarChar, 0, "SumName3"), New System.Data.SqlClient.SqlParameter("@UnitName3", System.Data.SqlDbType.NVarChar, 0, "UnitName3"), New System.Data.SqlClient.SqlParameter("@SumCode2", System.Data.SqlDbType.NVarChar, 0, "SumCode2"), New System.Data.SqlClient.SqlParameter("@SumCode1", System.Data.SqlDbType.NVarChar, 0, "SumCode1")})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT ID_AccX, SumCode3, SumName3, UnitName3, SumCode2, SumCode1 FROM tblIDXSumG" & _
            "roup3"
        Me.SqlSelectCommand9.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand9
        '
        Me.SqlUpdateCommand9.CommandText = resources.GetString("SqlUpdateCommand9.CommandText")
        Me.SqlUpdateCommand9.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@SumCode3", System.Data.SqlDbType.NVarChar, 0, "SumCode3"), New System.Data.SqlClient.SqlParameter("@SumName3", System.Data.SqlDbType.NVarChar, 0, "SumName3"), New System.Data.SqlClient.SqlParameter("@UnitName3", System.Data.SqlDbType.NVarChar, 0, "UnitName3"), New System.Data.SqlClient.SqlParameter("@SumCode2", System.Data.SqlDbType.NVarChar, 0, "SumCode2"), New System.Data.SqlClient.SqlParameter("@SumCode1", System.Data.SqlDbType.NVarChar, 0, "SumCode1"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumName3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumName3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_UnitName3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "UnitName3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_UnitName3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitName3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode1", System.Data.DataRowVersion.Original, Nothing)})
        '
        'datblAccounts
        '
        Me.datblAccounts.DeleteCommand = Me.SqlDeleteCommand10
        Me.datblAccounts.InsertCommand = Me.SqlInsertCommand10
        Me.datblAccounts.SelectCommand = Me.SqlSelectCommand10
        Me.datblAccounts.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXAccounts", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("Firma", "Firma"), New System.Data.Common.DataColumnMapping("AccCode", "AccCode"), New System.Data.Common.DataColumnMapping("AccName", "AccName"), New System.Data.Common.DataColumnMapping("SumCode3", "SumCode3"), New System.Data.Common.DataColumnMapping("PL", "PL"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("CCname", "CCname")})})
        Me.datblAccounts.UpdateCommand = Me.SqlUpdateCommand10
        '
        'SqlDeleteCommand10
        '
        Me.SqlDeleteCommand10.CommandText = resources.GetString("SqlDeleteCommand10.CommandText")
        Me.SqlDeleteCommand10.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Firma", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Firma", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AccCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccCode", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AccName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_PL", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PL", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Status", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Status", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand10
        '
        Me.SqlInsertCommand10.CommandText = resources.GetString("SqlInsertCommand10.CommandText")
        Me.SqlInsertCommand10.Connection = Me.SqlConnection1
        Me.SqlInsertCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@Firma", System.Data.SqlDbType.NVarChar, 0, "Firma"), New System.Data.SqlClient.SqlParameter("@AccCode", System.Data.SqlDbType.NVarChar, 0, "AccCode"), New System.Data.SqlClient.SqlParameter("@AccName", System.Data.SqlDbType.NVarChar, 0, "AccName"), New System.Data.SqlClient.SqlParameter("@SumCode3", System.Data.SqlDbType.NVarChar, 0, "SumCode3"), New System.Data.SqlClient.SqlParameter("@PL", System.Data.SqlDbType.SmallInt, 0, "PL"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 0, "Status"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname")})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX, ObsName, " & _
            "CCname FROM tblIDXAccounts"
        Me.SqlSelectCommand10.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand10
        '
        Me.SqlUpdateCommand10.CommandText = resources.GetString("SqlUpdateCommand10.CommandText")
        Me.SqlUpdateCommand10.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@Firma", System.Data.SqlDbType.NVarChar, 0, "Firma"), New System.Data.SqlClient.SqlParameter("@AccCode", System.Data.SqlDbType.NVarChar, 0, "AccCode"), New System.Data.SqlClient.SqlParameter("@AccName", System.Data.SqlDbType.NVarChar, 0, "AccName"), New System.Data.SqlClient.SqlParameter("@SumCode3", System.Data.SqlDbType.NVarChar, 0, "SumCode3"), New System.Data.SqlClient.SqlParameter("@PL", System.Data.SqlDbType.SmallInt, 0, "PL"), New System.Data.SqlClient.SqlParameter("@Status", System.Data.SqlDbType.TinyInt, 0, "Status"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Firma", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Firma", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AccCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccCode", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AccName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SumCode3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SumCode3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_PL", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PL", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Status", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Status", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlSelectCommand11
        '
        Me.SqlSelectCommand11.CommandText = "SELECT ActXName, ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX," & _
            " ObsName, CCname FROM VwAccounts"
        Me.SqlSelectCommand11.Connection = Me.SqlConnection1
        '
        'DaVwAccount
        '
        Me.DaVwAccount.SelectCommand = Me.SqlSelectCommand11
        Me.DaVwAccount.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "VwAccounts", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ActXName", "ActXName"), New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("Firma", "Firma"), New System.Data.Common.DataColumnMapping("AccCode", "AccCode"), New System.Data.Common.DataColumnMapping("AccName", "AccName"), New System.Data.Common.DataColumnMapping("SumCode3", "SumCode3"), New System.Data.Common.DataColumnMapping("PL", "PL"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("CCname", "CCname")})})
        '
        'SqlSelectDistinctAccount
        '
        Me.SqlSelectDistinctAccount.CommandText = "SELECT ID_AccX, Firma, AccCode, AccName, SumCode3, PL FROM DistinctAccounts"
        Me.SqlSelectDistinctAccount.Connection = Me.SqlConnection1
        '
        'daDistinctAccount
        '
        Me.daDistinctAccount.SelectCommand = Me.SqlSelectDistinctAccount
        Me.daDistinctAccount.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "DistinctAccounts", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("Firma", "Firma"), New System.Data.Common.DataColumnMapping("AccCode", "AccCode"), New System.Data.Common.DataColumnMapping("AccName", "AccName"), New System.Data.Common.DataColumnMapping("SumCode3", "SumCode3"), New System.Data.Common.DataColumnMapping("PL", "PL")})})
        '
        'SqlSelectUIFields
        '
        Me.SqlSelectUIFields.CommandText = "SELECT ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType" & _
            ", ID_Cur, ObsName, RateDate FROM tblDI_UIFields"
        Me.SqlSelectUIFields.Connection = Me.SqlConnection1
        '
        'SqlInsertUIFields
        '
        Me.SqlInsertUIFields.CommandText = resources.GetString("SqlInsertUIFields.CommandText")
        Me.SqlInsertUIFields.Connection = Me.SqlConnection1
        Me.SqlInsertUIFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate")})
        '
        'SqlUpdateUIFields
        '
        Me.SqlUpdateUIFields.CommandText = resources.GetString("SqlUpdateUIFields.CommandText")
        Me.SqlUpdateUIFields.Connection = Me.SqlConnection1
        Me.SqlUpdateUIFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RateDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteUIFields
        '
        Me.SqlDeleteUIFields.CommandText = resources.GetString("SqlDeleteUIFields.CommandText")
        Me.SqlDeleteUIFields.Connection = Me.SqlConnection1
        Me.SqlDeleteUIFields.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RateDate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaUIFields
        '
        Me.DaUIFields.DeleteCommand = Me.SqlDeleteUIFields
        Me.DaUIFields.InsertCommand = Me.SqlInsertUIFields
        Me.DaUIFields.SelectCommand = Me.SqlSelectUIFields
        Me.DaUIFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_UIFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("ID_Date", "ID_Date"), New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("RateDate", "RateDate")})})
        Me.DaUIFields.UpdateCommand = Me.SqlUpdateUIFields
        '
        'DaDataFields
        '
        Me.DaDataFields.DeleteCommand = Me.SqlDeleteCommand11
        Me.DaDataFields.InsertCommand = Me.SqlInsertCommand14
        Me.DaDataFields.SelectCommand = Me.SqlSelectCommand12
        Me.DaDataFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_DataFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("SourceName", "SourceName"), New System.Data.Common.DataColumnMapping("DataLinkName", "DataLinkName"), New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("DataFieldName", "DataFieldName"), New System.Data.Common.DataColumnMapping("MergeRank", "MergeRank"), New System.Data.Common.DataColumnMapping("Location", "Location"), New System.Data.Common.DataColumnMapping("Delimiter", "Delimiter"), New System.Data.Common.DataColumnMapping("Lenght", "Lenght"), New System.Data.Common.DataColumnMapping("Text", "Text"), New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName"), New System.Data.Common.DataColumnMapping("Mandatory", "Mandatory")})})
        Me.DaDataFields.UpdateCommand = Me.SqlUpdateCommand11
        '
        'SqlDeleteCommand11
        '
        Me.SqlDeleteCommand11.CommandText = resources.GetString("SqlDeleteCommand11.CommandText")
        Me.SqlDeleteCommand11.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand11.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand14
        '
        Me.SqlInsertCommand14.CommandText = resources.GetString("SqlInsertCommand14.CommandText")
        Me.SqlInsertCommand14.Connection = Me.SqlConnection1
        Me.SqlInsertCommand14.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory")})
        '
        'SqlSelectCommand12
        '
        Me.SqlSelectCommand12.CommandText = "SELECT GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRa" & _
            "nk, Location, Delimiter, Lenght, Text, FunctionUserName, Mandatory FROM tblDI_Da" & _
            "taFields"
        Me.SqlSelectCommand12.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand11
        '
        Me.SqlUpdateCommand11.CommandText = resources.GetString("SqlUpdateCommand11.CommandText")
        Me.SqlUpdateCommand11.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand11.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlSelecUI_DataFields
        '
        Me.SqlSelecUI_DataFields.CommandText = "SELECT ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur, ObsNa" & _
            "me, ID_UI_Fields, RateDate FROM UiFieldsDataFields"
        Me.SqlSelecUI_DataFields.Connection = Me.SqlConnection1
        '
        'UI_DataFields
        '
        Me.UI_DataFields.SelectCommand = Me.SqlSelecUI_DataFields
        Me.UI_DataFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "UiFieldsDataFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("ID_Date", "ID_Date"), New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("RateDate", "RateDate")})})
        '
        'DaActXInCubeSetts
        '
        Me.DaActXInCubeSetts.SelectCommand = Me.SqlSelectCommand13
        Me.DaActXInCubeSetts.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ActXInCubeSetts", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Filter_Actx", "Filter_Actx"), New System.Data.Common.DataColumnMapping("Dim_Name", "Dim_Name"), New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("Filter_Obs", "Filter_Obs")})})
        '
        'SqlSelectCommand13
        '
        Me.SqlSelectCommand13.CommandText = "SELECT Filter_Actx, Dim_Name, SetName, Filter_Obs FROM ActXInCubeSetts"
        Me.SqlSelectCommand13.Connection = Me.SqlConnection1
        '
        'SqlSelectCommand14
        '
        Me.SqlSelectCommand14.CommandText = "SELECT Filter_AccX, Dim_Name, SetName FROM AccXInCubeSetts"
        Me.SqlSelectCommand14.Connection = Me.SqlConnection1
        '
        'DaAccXinCubeSetts
        '
        Me.DaAccXinCubeSetts.SelectCommand = Me.SqlSelectCommand14
        Me.DaAccXinCubeSetts.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "AccXInCubeSetts", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Filter_AccX", "Filter_AccX"), New System.Data.Common.DataColumnMapping("Dim_Name", "Dim_Name"), New System.Data.Common.DataColumnMapping("SetName", "SetName")})})
        '
        'SqlSelectDaCrcActivities
        '
        Me.SqlSelectDaCrcActivities.CommandText = "SELECT Strongs, Def_Cost_Center, Filter_Actx, Filter_Obs, Filter_Level, Filter_Mem" & _
            "ber, Dim_Name, SetName, Prefix, ShowAccInAct FROM tblCrCActivities"
        Me.SqlSelectDaCrcActivities.Connection = Me.SqlConnection1
        '
        'SqlInsertDaCrcActivities
        '
        Me.SqlInsertDaCrcActivities.CommandText = resources.GetString("SqlInsertDaCrcActivities.CommandText")
        Me.SqlInsertDaCrcActivities.Connection = Me.SqlConnection1
        Me.SqlInsertDaCrcActivities.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Strongs", System.Data.SqlDbType.Bit, 0, "Strongs"), New System.Data.SqlClient.SqlParameter("@Def_Cost_Center", System.Data.SqlDbType.NVarChar, 0, "Def_Cost_Center"), New System.Data.SqlClient.SqlParameter("@Filter_Actx", System.Data.SqlDbType.SmallInt, 0, "Filter_Actx"), New System.Data.SqlClient.SqlParameter("@Filter_Obs", System.Data.SqlDbType.NVarChar, 0, "Filter_Obs"), New System.Data.SqlClient.SqlParameter("@Filter_Level", System.Data.SqlDbType.NVarChar, 0, "Filter_Level"), New System.Data.SqlClient.SqlParameter("@Filter_Member", System.Data.SqlDbType.NVarChar, 0, "Filter_Member"), New System.Data.SqlClient.SqlParameter("@Dim_Name", System.Data.SqlDbType.NVarChar, 0, "Dim_Name"), New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Prefix", System.Data.SqlDbType.NVarChar, 0, "Prefix"), New System.Data.SqlClient.SqlParameter("@ShowAccInAct", System.Data.SqlDbType.Bit, 0, "ShowAccInAct")})
        '
        'SqlUpdateDaCrcActivities
        '
        Me.SqlUpdateDaCrcActivities.CommandText = resources.GetString("SqlUpdateDaCrcActivities.CommandText")
        Me.SqlUpdateDaCrcActivities.Connection = Me.SqlConnection1
        Me.SqlUpdateDaCrcActivities.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Strongs", System.Data.SqlDbType.Bit, 0, "Strongs"), New System.Data.SqlClient.SqlParameter("@Def_Cost_Center", System.Data.SqlDbType.NVarChar, 0, "Def_Cost_Center"), New System.Data.SqlClient.SqlParameter("@Filter_Actx", System.Data.SqlDbType.SmallInt, 0, "Filter_Actx"), New System.Data.SqlClient.SqlParameter("@Filter_Obs", System.Data.SqlDbType.NVarChar, 0, "Filter_Obs"), New System.Data.SqlClient.SqlParameter("@Filter_Level", System.Data.SqlDbType.NVarChar, 0, "Filter_Level"), New System.Data.SqlClient.SqlParameter("@Filter_Member", System.Data.SqlDbType.NVarChar, 0, "Filter_Member"), New System.Data.SqlClient.SqlParameter("@Dim_Name", System.Data.SqlDbType.NVarChar, 0, "Dim_Name"), New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Prefix", System.Data.SqlDbType.NVarChar, 0, "Prefix"), New System.Data.SqlClient.SqlParameter("@ShowAccInAct", System.Data.SqlDbType.Bit, 0, "ShowAccInAct"), New System.Data.SqlClient.SqlParameter("@IsNull_Strongs", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Strongs", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Strongs", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strongs", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Def_Cost_Center", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Def_Cost_Center", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Def_Cost_Center", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Def_Cost_Center", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Filter_Actx", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Actx", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Filter_Obs", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Obs", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Filter_Level", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Filter_Level", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Filter_Level", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Level", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Filter_Member", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Filter_Member", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Filter_Member", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Member", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Dim_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Dim_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prefix", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prefix", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prefix", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prefix", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ShowAccInAct", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ShowAccInAct", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ShowAccInAct", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ShowAccInAct", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDaCrcActivities
        '
        Me.SqlDaCrcActivities.CommandText = resources.GetString("SqlDaCrcActivities.CommandText")
        Me.SqlDaCrcActivities.Connection = Me.SqlConnection1
        Me.SqlDaCrcActivities.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@IsNull_Strongs", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Strongs", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Strongs", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strongs", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Def_Cost_Center", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Def_Cost_Center", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Def_Cost_Center", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Def_Cost_Center", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Filter_Actx", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Actx", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Filter_Obs", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Obs", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Filter_Level", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Filter_Level", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Filter_Level", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Level", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Filter_Member", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Filter_Member", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Filter_Member", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Filter_Member", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Dim_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Dim_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prefix", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prefix", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prefix", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prefix", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ShowAccInAct", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ShowAccInAct", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ShowAccInAct", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ShowAccInAct", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaCrcActivities
        '
        Me.DaCrcActivities.DeleteCommand = Me.SqlDaCrcActivities
        Me.DaCrcActivities.InsertCommand = Me.SqlInsertDaCrcActivities
        Me.DaCrcActivities.SelectCommand = Me.SqlSelectDaCrcActivities
        Me.DaCrcActivities.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCActivities", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Strongs", "Strongs"), New System.Data.Common.DataColumnMapping("Def_Cost_Center", "Def_Cost_Center"), New System.Data.Common.DataColumnMapping("Filter_Actx", "Filter_Actx"), New System.Data.Common.DataColumnMapping("Filter_Obs", "Filter_Obs"), New System.Data.Common.DataColumnMapping("Filter_Level", "Filter_Level"), New System.Data.Common.DataColumnMapping("Filter_Member", "Filter_Member"), New System.Data.Common.DataColumnMapping("Dim_Name", "Dim_Name"), New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("Prefix", "Prefix"), New System.Data.Common.DataColumnMapping("ShowAccInAct", "ShowAccInAct")})})
        Me.DaCrcActivities.UpdateCommand = Me.SqlUpdateDaCrcActivities
        '
        'SqlSelectVwAccounts
        '
        Me.SqlSelectVwAccounts.CommandText = "SELECT ActXName, ID_AccX, Firma, AccCode, AccName, SumCode3, PL, Status, ID_ActX," & _
            " ObsName, CCname FROM VwAccounts"
        Me.SqlSelectVwAccounts.Connection = Me.SqlConnection1
        '
        'DaVwAccounts
        '
        Me.DaVwAccounts.SelectCommand = Me.SqlSelectVwAccounts
        Me.DaVwAccounts.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "VwAccounts", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ActXName", "ActXName"), New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("Firma", "Firma"), New System.Data.Common.DataColumnMapping("AccCode", "AccCode"), New System.Data.Common.DataColumnMapping("AccName", "AccName"), New System.Data.Common.DataColumnMapping("SumCode3", "SumCode3"), New System.Data.Common.DataColumnMapping("PL", "PL"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("CCname", "CCname")})})
        CType(Me.DsIndexes1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
