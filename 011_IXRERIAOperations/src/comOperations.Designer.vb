Partial Class comOperations
    Inherits System.ComponentModel.Component

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(comOperations))
        Me.daOperationsGlobal = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.conMelvotixDB = New System.Data.SqlClient.SqlConnection()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.daOperationsDetails = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.DsOperationSchedules1 = New IXRERIA.Operations.dsOperationSchedules()
        Me.daCubes = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.daDI_DL = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daDI_Global = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.daDelete = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.daAccX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.daActX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.daObsNames = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.DsAccXActXObsNames1 = New IXRERIA.Operations.dsAccXActXObsNames()
        Me.DsPendingOperationSchedules2 = New IXRERIA.Operations.dsOperationSchedules()
        Me.SqlSelectRefreshXls = New System.Data.SqlClient.SqlCommand()
        Me.DaRefreshXls = New System.Data.SqlClient.SqlDataAdapter()
        Me.DaRunBatch = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.daFlatPlan = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.DsRunSettings1 = New IXRERIA.Operations.dsRunSettings()
        Me.daSendMail = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.DaZipFile = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand15 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.DaPDFToExcel = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlCommand17 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand19 = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand20 = New System.Data.SqlClient.SqlCommand()
        Me.DaTikReports = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand = New System.Data.SqlClient.SqlCommand()
        Me.SqlCommand21 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand = New System.Data.SqlClient.SqlCommand()
        CType(Me.DsOperationSchedules1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAccXActXObsNames1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingOperationSchedules2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsRunSettings1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'daOperationsGlobal
        '
        Me.daOperationsGlobal.DeleteCommand = Me.SqlDeleteCommand1
        Me.daOperationsGlobal.InsertCommand = Me.SqlInsertCommand1
        Me.daOperationsGlobal.SelectCommand = Me.SqlSelectCommand1
        Me.daOperationsGlobal.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblOperationsMain", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("RunID", "RunID"), New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("StartDateTime", "StartDateTime"), New System.Data.Common.DataColumnMapping("RepeatType", "RepeatType"), New System.Data.Common.DataColumnMapping("RepeatTypeUnits", "RepeatTypeUnits"), New System.Data.Common.DataColumnMapping("RepeatTimes", "RepeatTimes")})})
        Me.daOperationsGlobal.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_RunID", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RunID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_StartDateTime", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "StartDateTime", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_StartDateTime", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDateTime", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RepeatType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RepeatType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RepeatType", System.Data.SqlDbType.NChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepeatType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RepeatTypeUnits", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RepeatTypeUnits", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RepeatTypeUnits", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepeatTypeUnits", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RepeatTimes", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RepeatTimes", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RepeatTimes", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepeatTimes", System.Data.DataRowVersion.Original, Nothing)})
        '
        'conMelvotixDB
        '
        Me.conMelvotixDB.ConnectionString = "Data Source=sqlhost.example\MSSQL14EXP;Initial Catalog=Con-Hdemo-17;Integrated Security=T" & _
    "rue"
        Me.conMelvotixDB.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RunID", System.Data.SqlDbType.SmallInt, 0, "RunID"), New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@StartDateTime", System.Data.SqlDbType.DateTime, 0, "StartDateTime"), New System.Data.SqlClient.SqlParameter("@RepeatType", System.Data.SqlDbType.NChar, 0, "RepeatType"), New System.Data.SqlClient.SqlParameter("@RepeatTypeUnits", System.Data.SqlDbType.SmallInt, 0, "RepeatTypeUnits"), New System.Data.SqlClient.SqlParameter("@RepeatTimes", System.Data.SqlDbType.SmallInt, 0, "RepeatTimes")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT RunID, GlobalName, StartDateTime, RepeatType, RepeatTypeUnits, RepeatTimes" & _
    " FROM tblOperationsMain ORDER BY RunID, StartDateTime"
        Me.SqlSelectCommand1.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RunID", System.Data.SqlDbType.SmallInt, 0, "RunID"), New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@StartDateTime", System.Data.SqlDbType.DateTime, 0, "StartDateTime"), New System.Data.SqlClient.SqlParameter("@RepeatType", System.Data.SqlDbType.NChar, 0, "RepeatType"), New System.Data.SqlClient.SqlParameter("@RepeatTypeUnits", System.Data.SqlDbType.SmallInt, 0, "RepeatTypeUnits"), New System.Data.SqlClient.SqlParameter("@RepeatTimes", System.Data.SqlDbType.SmallInt, 0, "RepeatTimes"), New System.Data.SqlClient.SqlParameter("@Original_RunID", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RunID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_StartDateTime", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "StartDateTime", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_StartDateTime", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartDateTime", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RepeatType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RepeatType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RepeatType", System.Data.SqlDbType.NChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepeatType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RepeatTypeUnits", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RepeatTypeUnits", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RepeatTypeUnits", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepeatTypeUnits", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_RepeatTimes", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "RepeatTimes", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_RepeatTimes", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RepeatTimes", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daOperationsDetails
        '
        Me.daOperationsDetails.DeleteCommand = Me.SqlDeleteCommand2
        Me.daOperationsDetails.InsertCommand = Me.SqlInsertCommand2
        Me.daOperationsDetails.SelectCommand = Me.SqlSelectCommand2
        Me.daOperationsDetails.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblOperationDetails", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("RunID", "RunID"), New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("OperationOrder", "OperationOrder"), New System.Data.Common.DataColumnMapping("OperationType", "OperationType"), New System.Data.Common.DataColumnMapping("OperationName", "OperationName"), New System.Data.Common.DataColumnMapping("OperationDetail1", "OperationDetail1"), New System.Data.Common.DataColumnMapping("OperationDetail2", "OperationDetail2"), New System.Data.Common.DataColumnMapping("OperationDetail3", "OperationDetail3")})})
        Me.daOperationsDetails.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = resources.GetString("SqlDeleteCommand2.CommandText")
        Me.SqlDeleteCommand2.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_RunID", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RunID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_OperationOrder", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationOrder", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_OperationType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_OperationName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperationDetail1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperationDetail1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperationDetail1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationDetail1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperationDetail2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperationDetail2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperationDetail2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationDetail2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperationDetail3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperationDetail3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperationDetail3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationDetail3", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RunID", System.Data.SqlDbType.SmallInt, 0, "RunID"), New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@OperationOrder", System.Data.SqlDbType.SmallInt, 0, "OperationOrder"), New System.Data.SqlClient.SqlParameter("@OperationType", System.Data.SqlDbType.TinyInt, 0, "OperationType"), New System.Data.SqlClient.SqlParameter("@OperationName", System.Data.SqlDbType.NVarChar, 0, "OperationName"), New System.Data.SqlClient.SqlParameter("@OperationDetail1", System.Data.SqlDbType.NVarChar, 0, "OperationDetail1"), New System.Data.SqlClient.SqlParameter("@OperationDetail2", System.Data.SqlDbType.NVarChar, 0, "OperationDetail2"), New System.Data.SqlClient.SqlParameter("@OperationDetail3", System.Data.SqlDbType.NVarChar, 0, "OperationDetail3")})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT RunID, GlobalName, OperationOrder, OperationType, OperationName, Operatio" & _
    "nDetail1, OperationDetail2, OperationDetail3 FROM tblOperationDetails ORDER BY R" & _
    "unID, GlobalName, OperationOrder"
        Me.SqlSelectCommand2.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RunID", System.Data.SqlDbType.SmallInt, 0, "RunID"), New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@OperationOrder", System.Data.SqlDbType.SmallInt, 0, "OperationOrder"), New System.Data.SqlClient.SqlParameter("@OperationType", System.Data.SqlDbType.TinyInt, 0, "OperationType"), New System.Data.SqlClient.SqlParameter("@OperationName", System.Data.SqlDbType.NVarChar, 0, "OperationName"), New System.Data.SqlClient.SqlParameter("@OperationDetail1", System.Data.SqlDbType.NVarChar, 0, "OperationDetail1"), New System.Data.SqlClient.SqlParameter("@OperationDetail2", System.Data.SqlDbType.NVarChar, 0, "OperationDetail2"), New System.Data.SqlClient.SqlParameter("@OperationDetail3", System.Data.SqlDbType.NVarChar, 0, "OperationDetail3"), New System.Data.SqlClient.SqlParameter("@Original_RunID", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RunID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_OperationOrder", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationOrder", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_OperationType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_OperationName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperationDetail1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperationDetail1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperationDetail1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationDetail1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperationDetail2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperationDetail2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperationDetail2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationDetail2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_OperationDetail3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "OperationDetail3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_OperationDetail3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationDetail3", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsOperationSchedules1
        '
        Me.DsOperationSchedules1.DataSetName = "dsOperationSchedules"
        Me.DsOperationSchedules1.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsOperationSchedules1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'daCubes
        '
        Me.daCubes.DeleteCommand = Me.SqlDeleteCommand3
        Me.daCubes.InsertCommand = Me.SqlInsertCommand3
        Me.daCubes.SelectCommand = Me.SqlSelectCommand3
        Me.daCubes.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCCreateCube", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("Description", "Description")})})
        Me.daCubes.UpdateCommand = Me.SqlUpdateCommand3
        '
        'SqlDeleteCommand3
        '
        Me.SqlDeleteCommand3.CommandText = "DELETE FROM [tblCrCCreateCube] WHERE (([SetName] = @Original_SetName) AND ((@IsNu" & _
    "ll_Description = 1 AND [Description] IS NULL) OR ([Description] = @Original_Descr" & _
    "iption)))"
        Me.SqlDeleteCommand3.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = "INSERT INTO [tblCrCCreateCube] ([SetName], [Description]) VALUES (@SetName, @Desc" & _
    "ription);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName, Description FROM tblCrCCreateCube WHERE (SetName = @SetName)"
        Me.SqlInsertCommand3.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description")})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT SetName, Description FROM tblCrCCreateCube"
        Me.SqlSelectCommand3.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand3
        '
        Me.SqlUpdateCommand3.CommandText = resources.GetString("SqlUpdateCommand3.CommandText")
        Me.SqlUpdateCommand3.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daDI_DL
        '
        Me.daDI_DL.DeleteCommand = Me.SqlDeleteCommand4
        Me.daDI_DL.InsertCommand = Me.SqlInsertCommand4
        Me.daDI_DL.SelectCommand = Me.SqlSelectCommand4
        Me.daDI_DL.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_SourceName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("SourceName", "SourceName"), New System.Data.Common.DataColumnMapping("ID_SourceType", "ID_SourceType")})})
        Me.daDI_DL.UpdateCommand = Me.SqlUpdateCommand4
        '
        'SqlDeleteCommand4
        '
        Me.SqlDeleteCommand4.CommandText = "DELETE FROM [tblDI_SourceName] WHERE (([GlobalName] = @Original_GlobalName) AND (" & _
    "[SourceName] = @Original_SourceName) AND ([ID_SourceType] = @Original_ID_SourceT" & _
    "ype))"
        Me.SqlDeleteCommand4.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_SourceType", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_SourceType", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand4
        '
        Me.SqlInsertCommand4.CommandText = resources.GetString("SqlInsertCommand4.CommandText")
        Me.SqlInsertCommand4.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@ID_SourceType", System.Data.SqlDbType.SmallInt, 0, "ID_SourceType")})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT GlobalName, SourceName, ID_SourceType FROM tblDI_SourceName"
        Me.SqlSelectCommand4.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand4
        '
        Me.SqlUpdateCommand4.CommandText = resources.GetString("SqlUpdateCommand4.CommandText")
        Me.SqlUpdateCommand4.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@ID_SourceType", System.Data.SqlDbType.SmallInt, 0, "ID_SourceType"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_SourceType", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_SourceType", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daDI_Global
        '
        Me.daDI_Global.DeleteCommand = Me.SqlDeleteCommand5
        Me.daDI_Global.InsertCommand = Me.SqlInsertCommand5
        Me.daDI_Global.SelectCommand = Me.SqlSelectCommand5
        Me.daDI_Global.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_Global", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName")})})
        Me.daDI_Global.UpdateCommand = Me.SqlUpdateCommand5
        '
        'SqlDeleteCommand5
        '
        Me.SqlDeleteCommand5.CommandText = "DELETE FROM [tblDI_Global] WHERE (([GlobalName] = @Original_GlobalName))"
        Me.SqlDeleteCommand5.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand5
        '
        Me.SqlInsertCommand5.CommandText = "INSERT INTO [tblDI_Global] ([GlobalName]) VALUES (@GlobalName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT GlobalName FROM tblDI_Global WHERE (GlobalName" & _
    " = @GlobalName)"
        Me.SqlInsertCommand5.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName")})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT GlobalName FROM tblDI_Global"
        Me.SqlSelectCommand5.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand5
        '
        Me.SqlUpdateCommand5.CommandText = "UPDATE [tblDI_Global] SET [GlobalName] = @GlobalName WHERE (([GlobalName] = @Orig" & _
    "inal_GlobalName));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT GlobalName FROM tblDI_Global WHERE (GlobalName = @GlobalN" & _
    "ame)"
        Me.SqlUpdateCommand5.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daDelete
        '
        Me.daDelete.DeleteCommand = Me.SqlDeleteCommand6
        Me.daDelete.InsertCommand = Me.SqlInsertCommand6
        Me.daDelete.SelectCommand = Me.SqlSelectCommand6
        Me.daDelete.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDeleteData", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Name", "Name")})})
        Me.daDelete.UpdateCommand = Me.SqlUpdateCommand6
        '
        'SqlDeleteCommand6
        '
        Me.SqlDeleteCommand6.CommandText = "DELETE FROM [tblDeleteData] WHERE (([Name] = @Original_Name))"
        Me.SqlDeleteCommand6.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand6
        '
        Me.SqlInsertCommand6.CommandText = "INSERT INTO [tblDeleteData] ([Name]) VALUES (@Name);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT Name FROM tblDeleteData WHERE (Name =" & _
    " @Name)"
        Me.SqlInsertCommand6.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name")})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT Name FROM tblDeleteData"
        Me.SqlSelectCommand6.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand6
        '
        Me.SqlUpdateCommand6.CommandText = "UPDATE [tblDeleteData] SET [Name] = @Name WHERE (([Name] = @Original_Name));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT Name FROM tblDeleteD" & _
    "ata WHERE (Name = @Name)"
        Me.SqlUpdateCommand6.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daAccX
        '
        Me.daAccX.DeleteCommand = Me.SqlDeleteCommand7
        Me.daAccX.InsertCommand = Me.SqlInsertCommand7
        Me.daAccX.SelectCommand = Me.SqlSelectCommand7
        Me.daAccX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXAccX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("AccXName", "AccXName")})})
        Me.daAccX.UpdateCommand = Me.SqlUpdateCommand7
        '
        'SqlDeleteCommand7
        '
        Me.SqlDeleteCommand7.CommandText = "DELETE FROM [tblIDXAccX] WHERE (([ID_AccX] = @Original_ID_AccX) AND ((@IsNull_Ac" & _
    "cXName = 1 AND [AccXName] IS NULL) OR ([AccXName] = @Original_AccXName)))"
        Me.SqlDeleteCommand7.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand7
        '
        Me.SqlInsertCommand7.CommandText = "INSERT INTO [tblIDXAccX] ([ID_AccX], [AccXName]) VALUES (@ID_AccX, @AccXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_AccX, AccXName FROM tblIDXAccX WHERE (ID_Acc" & _
    "X = @ID_AccX) ORDER BY AccXName"
        Me.SqlInsertCommand7.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName")})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT ID_AccX, AccXName FROM tblIDXAccX ORDER BY AccXName"
        Me.SqlSelectCommand7.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand7
        '
        Me.SqlUpdateCommand7.CommandText = resources.GetString("SqlUpdateCommand7.CommandText")
        Me.SqlUpdateCommand7.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daActX
        '
        Me.daActX.DeleteCommand = Me.SqlDeleteCommand8
        Me.daActX.InsertCommand = Me.SqlInsertCommand8
        Me.daActX.SelectCommand = Me.SqlSelectCommand8
        Me.daActX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName")})})
        Me.daActX.UpdateCommand = Me.SqlUpdateCommand8
        '
        'SqlDeleteCommand8
        '
        Me.SqlDeleteCommand8.CommandText = "DELETE FROM [tblIDXActX] WHERE (([ID_ActX] = @Original_ID_ActX) AND ((@IsNull_Act" & _
    "XName = 1 AND [ActXName] IS NULL) OR ([ActXName] = @Original_ActXName)))"
        Me.SqlDeleteCommand8.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand8
        '
        Me.SqlInsertCommand8.CommandText = "INSERT INTO [tblIDXActX] ([ID_ActX], [ActXName]) VALUES (@ID_ActX, @ActXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_ActX, ActXName FROM tblIDXActX WHERE (ID_Act" & _
    "X = @ID_ActX) ORDER BY ActXName"
        Me.SqlInsertCommand8.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName")})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ID_ActX, ActXName FROM tblIDXActX ORDER BY ActXName"
        Me.SqlSelectCommand8.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand8
        '
        Me.SqlUpdateCommand8.CommandText = resources.GetString("SqlUpdateCommand8.CommandText")
        Me.SqlUpdateCommand8.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daObsNames
        '
        Me.daObsNames.DeleteCommand = Me.SqlDeleteCommand9
        Me.daObsNames.InsertCommand = Me.SqlInsertCommand9
        Me.daObsNames.SelectCommand = Me.SqlSelectCommand9
        Me.daObsNames.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObsName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ObsFriendlyName", "ObsFriendlyName")})})
        Me.daObsNames.UpdateCommand = Me.SqlUpdateCommand9
        '
        'SqlDeleteCommand9
        '
        Me.SqlDeleteCommand9.CommandText = resources.GetString("SqlDeleteCommand9.CommandText")
        Me.SqlDeleteCommand9.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand9
        '
        Me.SqlInsertCommand9.CommandText = resources.GetString("SqlInsertCommand9.CommandText")
        Me.SqlInsertCommand9.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName")})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT ID_ActX, ObsName, ObsFriendlyName FROM tblIDXObsName ORDER BY ID_ActX, Obs" & _
    "Name"
        Me.SqlSelectCommand9.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand9
        '
        Me.SqlUpdateCommand9.CommandText = resources.GetString("SqlUpdateCommand9.CommandText")
        Me.SqlUpdateCommand9.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsAccXActXObsNames1
        '
        Me.DsAccXActXObsNames1.DataSetName = "dsAccXActXObsNames"
        Me.DsAccXActXObsNames1.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsAccXActXObsNames1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DsPendingOperationSchedules2
        '
        Me.DsPendingOperationSchedules2.DataSetName = "dsOperationSchedules"
        Me.DsPendingOperationSchedules2.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsPendingOperationSchedules2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SqlSelectRefreshXls
        '
        Me.SqlSelectRefreshXls.CommandText = "SELECT Name FROM VwRefreshxlsNameList"
        Me.SqlSelectRefreshXls.Connection = Me.conMelvotixDB
        '
        'DaRefreshXls
        '
        Me.DaRefreshXls.SelectCommand = Me.SqlSelectRefreshXls
        Me.DaRefreshXls.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "VwRefreshxlsNameList", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Name", "Name")})})
        '
        'DaRunBatch
        '
        Me.DaRunBatch.DeleteCommand = Me.SqlCommand1
        Me.DaRunBatch.InsertCommand = Me.SqlCommand2
        Me.DaRunBatch.SelectCommand = Me.SqlCommand3
        Me.DaRunBatch.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblRunBatchHeader", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Name", "Name")})})
        Me.DaRunBatch.UpdateCommand = Me.SqlCommand4
        '
        'SqlCommand1
        '
        Me.SqlCommand1.CommandText = "DELETE FROM [tblRunBatchHeader] WHERE (([Name] = @Original_Name))"
        Me.SqlCommand1.Connection = Me.conMelvotixDB
        Me.SqlCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlCommand2
        '
        Me.SqlCommand2.CommandText = "INSERT INTO [tblRunBatchHeader] ([Name]) VALUES (@Name);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT Name FROM tblRunBatchHeader WHERE (Name = @Nam" & _
    "e)"
        Me.SqlCommand2.Connection = Me.conMelvotixDB
        Me.SqlCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name")})
        '
        'SqlCommand3
        '
        Me.SqlCommand3.CommandText = "SELECT     Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM        tblRunBatchHeader"
        Me.SqlCommand3.Connection = Me.conMelvotixDB
        '
        'SqlCommand4
        '
        Me.SqlCommand4.CommandText = "UPDATE [tblRunBatchHeader] SET [Name] = @Name WHERE (([Name] = @Original_Name));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT Name FROM tblRunBatchHead" & _
    "er WHERE (Name = @Name)"
        Me.SqlCommand4.Connection = Me.conMelvotixDB
        Me.SqlCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daFlatPlan
        '
        Me.daFlatPlan.DeleteCommand = Me.SqlCommand5
        Me.daFlatPlan.InsertCommand = Me.SqlCommand6
        Me.daFlatPlan.SelectCommand = Me.SqlCommand7
        Me.daFlatPlan.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblRefreshPlan", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("PageName", "PageName"), New System.Data.Common.DataColumnMapping("FolderDestination", "FolderDestination"), New System.Data.Common.DataColumnMapping("PageNameDestination", "PageNameDestination"), New System.Data.Common.DataColumnMapping("CreateFlatFormat", "CreateFlatFormat"), New System.Data.Common.DataColumnMapping("Margin", "Margin"), New System.Data.Common.DataColumnMapping("Append", "Append")})})
        Me.daFlatPlan.UpdateCommand = Me.SqlCommand8
        '
        'SqlCommand5
        '
        Me.SqlCommand5.CommandText = resources.GetString("SqlCommand5.CommandText")
        Me.SqlCommand5.Connection = Me.conMelvotixDB
        Me.SqlCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_PageName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PageName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FolderDestination", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FolderDestination", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FolderDestination", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FolderDestination", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_PageNameDestination", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "PageNameDestination", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_PageNameDestination", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PageNameDestination", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_CreateFlatFormat", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "CreateFlatFormat", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_CreateFlatFormat", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CreateFlatFormat", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Margin", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Margin", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Margin", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Margin", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Append", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Append", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Append", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Append", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlCommand6
        '
        Me.SqlCommand6.CommandText = resources.GetString("SqlCommand6.CommandText")
        Me.SqlCommand6.Connection = Me.conMelvotixDB
        Me.SqlCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@PageName", System.Data.SqlDbType.NVarChar, 0, "PageName"), New System.Data.SqlClient.SqlParameter("@FolderDestination", System.Data.SqlDbType.NVarChar, 0, "FolderDestination"), New System.Data.SqlClient.SqlParameter("@PageNameDestination", System.Data.SqlDbType.NVarChar, 0, "PageNameDestination"), New System.Data.SqlClient.SqlParameter("@CreateFlatFormat", System.Data.SqlDbType.Bit, 0, "CreateFlatFormat"), New System.Data.SqlClient.SqlParameter("@Margin", System.Data.SqlDbType.TinyInt, 0, "Margin"), New System.Data.SqlClient.SqlParameter("@Append", System.Data.SqlDbType.Bit, 0, "Append")})
        '
        'SqlCommand7
        '
        Me.SqlCommand7.CommandText = "SELECT        PageName, FolderDestination, PageNameDestination, CreateFlatForma" & _
    "t, Margin, Append" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            tblRefreshPlan"
        Me.SqlCommand7.Connection = Me.conMelvotixDB
        '
        'SqlCommand8
        '
        Me.SqlCommand8.CommandText = resources.GetString("SqlCommand8.CommandText")
        Me.SqlCommand8.Connection = Me.conMelvotixDB
        Me.SqlCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@PageName", System.Data.SqlDbType.NVarChar, 0, "PageName"), New System.Data.SqlClient.SqlParameter("@FolderDestination", System.Data.SqlDbType.NVarChar, 0, "FolderDestination"), New System.Data.SqlClient.SqlParameter("@PageNameDestination", System.Data.SqlDbType.NVarChar, 0, "PageNameDestination"), New System.Data.SqlClient.SqlParameter("@CreateFlatFormat", System.Data.SqlDbType.Bit, 0, "CreateFlatFormat"), New System.Data.SqlClient.SqlParameter("@Margin", System.Data.SqlDbType.TinyInt, 0, "Margin"), New System.Data.SqlClient.SqlParameter("@Append", System.Data.SqlDbType.Bit, 0, "Append"), New System.Data.SqlClient.SqlParameter("@Original_PageName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PageName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FolderDestination", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FolderDestination", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FolderDestination", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FolderDestination", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_PageNameDestination", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "PageNameDestination", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_PageNameDestination", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PageNameDestination", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_CreateFlatFormat", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "CreateFlatFormat", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_CreateFlatFormat", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CreateFlatFormat", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Margin", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Margin", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Margin", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Margin", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Append", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Append", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Append", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Append", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsRunSettings1
        '
        Me.DsRunSettings1.DataSetName = "dsRunSettings"
        Me.DsRunSettings1.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsRunSettings1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'daSendMail
        '
        Me.daSendMail.DeleteCommand = Me.SqlCommand9
        Me.daSendMail.InsertCommand = Me.SqlCommand10
        Me.daSendMail.SelectCommand = Me.SqlCommand11
        Me.daSendMail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblMailGroup", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GroupName", "GroupName")})})
        Me.daSendMail.UpdateCommand = Me.SqlCommand12
        '
        'SqlCommand9
        '
        Me.SqlCommand9.CommandText = "DELETE FROM [tblMailGroup] WHERE (([GroupName] = @Original_GroupName))"
        Me.SqlCommand9.Connection = Me.conMelvotixDB
        Me.SqlCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlCommand10
        '
        Me.SqlCommand10.CommandText = "INSERT INTO [tblMailGroup] ([GroupName]) VALUES (@GroupName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT GroupName FROM tblMailGroup WHERE (GroupName =" & _
    " @GroupName)"
        Me.SqlCommand10.Connection = Me.conMelvotixDB
        Me.SqlCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName")})
        '
        'SqlCommand11
        '
        Me.SqlCommand11.CommandText = "SELECT     GroupName" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM        tblMailGroup"
        Me.SqlCommand11.Connection = Me.conMelvotixDB
        '
        'SqlCommand12
        '
        Me.SqlCommand12.CommandText = "UPDATE [tblMailGroup] SET [GroupName] = @GroupName WHERE (([GroupName] = @Origina" & _
    "l_GroupName));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT GroupName FROM tblMailGroup WHERE (GroupName = @GroupName)"
        Me.SqlCommand12.Connection = Me.conMelvotixDB
        Me.SqlCommand12.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaZipFile
        '
        Me.DaZipFile.DeleteCommand = Me.SqlCommand13
        Me.DaZipFile.InsertCommand = Me.SqlCommand14
        Me.DaZipFile.SelectCommand = Me.SqlCommand15
        Me.DaZipFile.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblZipXlsHeader", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName")})})
        Me.DaZipFile.UpdateCommand = Me.SqlCommand16
        '
        'SqlCommand13
        '
        Me.SqlCommand13.CommandText = "DELETE FROM [tblZipXlsHeader] WHERE (([SetName] = @Original_SetName))"
        Me.SqlCommand13.Connection = Me.conMelvotixDB
        Me.SqlCommand13.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlCommand14
        '
        Me.SqlCommand14.CommandText = "INSERT INTO [tblZipXlsHeader] ([SetName]) VALUES (@SetName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName FROM tblZipXlsHeader WHERE (SetName = @" & _
    "SetName)"
        Me.SqlCommand14.Connection = Me.conMelvotixDB
        Me.SqlCommand14.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName")})
        '
        'SqlCommand15
        '
        Me.SqlCommand15.CommandText = "SELECT     SetName" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM        tblZipXlsHeader"
        Me.SqlCommand15.Connection = Me.conMelvotixDB
        '
        'SqlCommand16
        '
        Me.SqlCommand16.CommandText = "UPDATE [tblZipXlsHeader] SET [SetName] = @SetName WHERE (([SetName] = @Original_Se" & _
    "tName));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName FROM tblZipXlsHeader WHERE (SetName = @SetName)"
        Me.SqlCommand16.Connection = Me.conMelvotixDB
        Me.SqlCommand16.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaPDFToExcel
        '
        Me.DaPDFToExcel.DeleteCommand = Me.SqlCommand17
        Me.DaPDFToExcel.InsertCommand = Me.SqlCommand18
        Me.DaPDFToExcel.SelectCommand = Me.SqlCommand19
        Me.DaPDFToExcel.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblConvertToPDFHeader", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName")})})
        Me.DaPDFToExcel.UpdateCommand = Me.SqlCommand20
        '
        'SqlCommand17
        '
        Me.SqlCommand17.CommandText = "DELETE FROM [tblConvertToPDFHeader] WHERE (([SetName] = @Original_SetName))"
        Me.SqlCommand17.Connection = Me.conMelvotixDB
        Me.SqlCommand17.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlCommand18
        '
        Me.SqlCommand18.CommandText = "INSERT INTO [tblConvertToPDFHeader] ([SetName]) VALUES (@SetName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName FROM tblConvertToPDFHeader WHERE (Set" & _
    "Name = @SetName)"
        Me.SqlCommand18.Connection = Me.conMelvotixDB
        Me.SqlCommand18.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName")})
        '
        'SqlCommand19
        '
        Me.SqlCommand19.CommandText = "SELECT SetName" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM     tblConvertToPDFHeader"
        Me.SqlCommand19.Connection = Me.conMelvotixDB
        '
        'SqlCommand20
        '
        Me.SqlCommand20.CommandText = "UPDATE [tblConvertToPDFHeader] SET [SetName] = @SetName WHERE (([SetName] = @Orig" & _
    "inal_SetName));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName FROM tblConvertToPDFHeader WHERE (SetName = @SetName)"
        Me.SqlCommand20.Connection = Me.conMelvotixDB
        Me.SqlCommand20.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaTikReports
        '
        Me.DaTikReports.DeleteCommand = Me.SqlDeleteCommand
        Me.DaTikReports.InsertCommand = Me.SqlInsertCommand
        Me.DaTikReports.SelectCommand = Me.SqlCommand21
        Me.DaTikReports.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tbltikReports", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("WorkSheet", "WorkSheet"), New System.Data.Common.DataColumnMapping("ID", "ID")})})
        Me.DaTikReports.UpdateCommand = Me.SqlUpdateCommand
        '
        'SqlDeleteCommand
        '
        Me.SqlDeleteCommand.CommandText = "DELETE FROM [tbltikReports] WHERE (((@IsNull_WorkSheet = 1 AND [WorkSheet] IS NUL" & _
    "L) OR ([WorkSheet] = @Original_WorkSheet)) AND ([ID] = @Original_ID))"
        Me.SqlDeleteCommand.Connection = Me.conMelvotixDB
        Me.SqlDeleteCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@IsNull_WorkSheet", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "WorkSheet", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_WorkSheet", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WorkSheet", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand
        '
        Me.SqlInsertCommand.CommandText = "INSERT INTO [tbltikReports] ([WorkSheet]) VALUES (@WorkSheet);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT WorkSheet, ID FROM tbltikReports WHER" & _
    "E (ID = SCOPE_IDENTITY())"
        Me.SqlInsertCommand.Connection = Me.conMelvotixDB
        Me.SqlInsertCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@WorkSheet", System.Data.SqlDbType.NVarChar, 0, "WorkSheet")})
        '
        'SqlCommand21
        '
        Me.SqlCommand21.CommandText = "SELECT WorkSheet, ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM     tbltikReports"
        Me.SqlCommand21.Connection = Me.conMelvotixDB
        '
        'SqlUpdateCommand
        '
        Me.SqlUpdateCommand.CommandText = resources.GetString("SqlUpdateCommand.CommandText")
        Me.SqlUpdateCommand.Connection = Me.conMelvotixDB
        Me.SqlUpdateCommand.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@WorkSheet", System.Data.SqlDbType.NVarChar, 0, "WorkSheet"), New System.Data.SqlClient.SqlParameter("@IsNull_WorkSheet", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "WorkSheet", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_WorkSheet", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "WorkSheet", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID", System.Data.SqlDbType.Decimal, 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ID", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Current, Nothing)})
        CType(Me.DsOperationSchedules1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAccXActXObsNames1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingOperationSchedules2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRunSettings1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents daOperationsGlobal As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daOperationsDetails As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daCubes As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents conMelvotixDB As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daDI_DL As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daDI_Global As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daDelete As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand6 As System.Data.SqlClient.SqlCommand
    Public WithEvents dsImpExpIDX1 As IXRERIA.MelvoTix.Data.dsLocalSettings
    Public WithEvents DsOperationSchedules1 As dsOperationSchedules
    Friend WithEvents daAccX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daActX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daObsNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DsAccXActXObsNames1 As dsAccXActXObsNames
    Friend WithEvents SqlSelectCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand7 As System.Data.SqlClient.SqlCommand
    Public WithEvents DsPendingOperationSchedules2 As dsOperationSchedules
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectRefreshXls As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaRefreshXls As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaRunBatch As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daFlatPlan As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DsRunSettings1 As dsRunSettings
    Friend WithEvents daSendMail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaZipFile As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand15 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand16 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaPDFToExcel As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlCommand17 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand18 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand19 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand20 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaTikReports As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlDeleteCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCommand21 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand As System.Data.SqlClient.SqlCommand

End Class
