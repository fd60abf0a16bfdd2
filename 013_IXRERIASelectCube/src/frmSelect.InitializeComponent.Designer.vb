Partial Class frmSelect
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelect))
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.DaCrcCreateCube = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcDimensions = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcMergeType = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand5 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcStrongName = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand6 = New System.Data.SqlClient.SqlCommand()
        Me.DaActX = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand7 = New System.Data.SqlClient.SqlCommand()
        Me.DaObs = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand8 = New System.Data.SqlClient.SqlCommand()
        Me.DaObsName = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand9 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcTypeMeasures = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand10 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcSourceType = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand11 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcConvertion = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand12 = New System.Data.SqlClient.SqlCommand()
        Me.DaSourceType = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand13 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcCubeType = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand14 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCOrderBy = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand16 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand20 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand20 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand20 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand20 = New System.Data.SqlClient.SqlCommand()
        Me.AccXAdapter = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand21 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand21 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand21 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand21 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCDateType = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand23 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand23 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand23 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand23 = New System.Data.SqlClient.SqlCommand()
        Me.DaDateType = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand24 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand24 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand24 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand24 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcBalance = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand26 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand27 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand27 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand26 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand27 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand28 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand28 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand27 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCGEneralDimensions = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand28 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand29 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand29 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand28 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCActivityFields = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand4 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCDateFields = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCActivities = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand22 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand22 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand22 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand22 = New System.Data.SqlClient.SqlCommand()
        Me.DatblIDXOBS = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand31 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand31 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcAccount = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand17 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand17 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand17 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand17 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcAccountFields = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand18 = New System.Data.SqlClient.SqlCommand()
        Me.DaActivity = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand31 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand32 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand32 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand31 = New System.Data.SqlClient.SqlCommand()
        Me.DaSumGroup = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand33 = New System.Data.SqlClient.SqlCommand()
        Me.DaTblSoumGroup1 = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand29 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand30 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand29 = New System.Data.SqlClient.SqlCommand()
        Me.DaAccount = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand33 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand35 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand35 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand33 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcDestination = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand41 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand44 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand41 = New System.Data.SqlClient.SqlCommand()
        Me.DaFirma = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand35 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand37 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand37 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand35 = New System.Data.SqlClient.SqlCommand()
        Me.DaExtra = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand38 = New System.Data.SqlClient.SqlCommand()
        Me.DaGeneralFilter = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand36 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand38 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand39 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand36 = New System.Data.SqlClient.SqlCommand()
        Me.DaNumRAtes = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand37 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand26 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand26 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand37 = New System.Data.SqlClient.SqlCommand()
        Me.DaNumCurNames = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand38 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand39 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand40 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand38 = New System.Data.SqlClient.SqlCommand()
        Me.DaNumGroupNames = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand39 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand40 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand41 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand39 = New System.Data.SqlClient.SqlCommand()
        Me.DaNumAcredit = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand40 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand41 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand42 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand40 = New System.Data.SqlClient.SqlCommand()
        Me.DaVWAcredit_Rate = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand43 = New System.Data.SqlClient.SqlCommand()
        Me.DaCrcGlobalSettings = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand34 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand36 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand36 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand34 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand19 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand19 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand19 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand19 = New System.Data.SqlClient.SqlCommand()
        Me.Group1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("List Settings")
        Me.CmbListCubeSetings = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool("List")
        Me.TskAddNew = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add New Set")
        Me.tskCopySet = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Copy Set")
        Me.TskRemoveSet = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete Set")
        Me.TskRenameSet = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Rename Set")
        Me.GroupDefinitions = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Dimension")
        Me.TskAdd = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add New")
        Me.tskCopy = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Copy")
        Me.TskRemove = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete")
        Me.TskRename = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Rename")
        Me.TskCalcMeasure = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Calculate Measure")
        Me.TskClearMeasures = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Clear Calculated measures")
        Me.tskCancel = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Cancel")
        Me.Taskexp = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Save")
        Me.TskClose = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Return")
        Me.TskRun = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Run")
        Me.tskSave = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SmTrViewCube = New Xceed.SmartUI.Controls.TreeView.SmartTreeView(Me.components)
        Me.NodeConnection = New Xceed.SmartUI.Controls.TreeView.Node("Connection", 1)
        Me.NodeDimDates = New Xceed.SmartUI.Controls.TreeView.Node(dDate)
        Me.NodeDimAct = New Xceed.SmartUI.Controls.TreeView.Node(dAct)
        Me.NodeDimAcc = New Xceed.SmartUI.Controls.TreeView.Node(dAcc)
        Me.NodeBalances = New Xceed.SmartUI.Controls.TreeView.Node(dBalance)
        Me.NodeDimensinons = New Xceed.SmartUI.Controls.TreeView.Node(dDims)
        Me.NodeMeasures = New Xceed.SmartUI.Controls.TreeView.Node(dMeas)
        Me.NodeCalcMeasures = New Xceed.SmartUI.Controls.TreeView.Node(dCalcMeas)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.DaCalcMeasures = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand42 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand44 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand45 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand42 = New System.Data.SqlClient.SqlCommand()
        Me.HelpProv = New System.Windows.Forms.HelpProvider()
        Me.DaGenAtt = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectGenAtt = New System.Data.SqlClient.SqlCommand()
        Me.DaOpenBalance = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectOpenBalance = New System.Data.SqlClient.SqlCommand()
        Me.DaCrCMeasures = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand15 = New System.Data.SqlClient.SqlCommand()
        Me.SqlInsertCommand25 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand15 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand15 = New System.Data.SqlClient.SqlCommand()
        Me.TeldenoDestination1 = New IXRERIA.DefineCubeControls.teldenoDestination()
        Me.TeldenoMeasures1 = New IXRERIA.DefineCubeControls.teldenoMeasures()
        Me.TeldenoDimNames1 = New IXRERIA.DefineCubeControls.teldenoDimNames()
        Me.TeldenoDate1 = New IXRERIA.DefineCubeControls.TeldenoDate()
        Me.TeldenoBalance1 = New IXRERIA.DefineCubeControls.teldenoBalance()
        Me.TeldenoActivities1 = New IXRERIA.DefineCubeControls.TeldenoActivities()
        Me.TeldenoAccounts1 = New IXRERIA.DefineCubeControls.teldenoAccounts()
        Me.ctlview1 = New IXRERIA.UI.UserControls.UserControlGradient()
        CType(Me.tskSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmTrViewCube, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbserver.example\MSSQL14EXP;Initial Catalog=Con-Hdemo-17;Integrated Security=T" &
    "rue"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'DaCrcCreateCube
        '
        Me.DaCrcCreateCube.DeleteCommand = Me.SqlDeleteCommand1
        Me.DaCrcCreateCube.InsertCommand = Me.SqlInsertCommand1
        Me.DaCrcCreateCube.SelectCommand = Me.SqlSelectCommand1
        Me.DaCrcCreateCube.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCCreateCube", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("Description", "Description")})})
        Me.DaCrcCreateCube.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [tblCrCCreateCube] WHERE (([SetName] = @Original_SetName) AND ((@IsNu" &
    "ll_Description = 1 AND [Description] IS NULL) OR ([Description] = @Original_Desc" &
    "ription)))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO [tblCrCCreateCube] ([SetName], [Description]) VALUES (@SetName, @Desc" &
    "ription);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName, Description FROM tblCrCCreateCube WHERE (SetNam" &
    "e = @SetName)"
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT SetName, Description FROM tblCrCCreateCube"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaCrcDimensions
        '
        Me.DaCrcDimensions.DeleteCommand = Me.SqlDeleteCommand2
        Me.DaCrcDimensions.InsertCommand = Me.SqlInsertCommand2
        Me.DaCrcDimensions.SelectCommand = Me.SqlSelectCommand2
        Me.DaCrcDimensions.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCDimensions", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Dim_Name", "Dim_Name"), New System.Data.Common.DataColumnMapping("SetName", "SetName")})})
        Me.DaCrcDimensions.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [tblCrCDimensions] WHERE (([Dim_Name] = @Original_Dim_Name) AND ([Set" &
    "Name] = @Original_SetName))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Dim_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Dim_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = "INSERT INTO [tblCrCDimensions] ([Dim_Name], [SetName]) VALUES (@Dim_Name, @SetNa" &
    "me);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT Dim_Name, SetName FROM tblCrCDimensions WHERE (Dim_Name = @Dim_" &
    "Name) AND (SetName = @SetName)"
        Me.SqlInsertCommand2.Connection = Me.SqlConnection1
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Dim_Name", System.Data.SqlDbType.NVarChar, 0, "Dim_Name"), New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName")})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT Dim_Name, SetName FROM tblCrCDimensions"
        Me.SqlSelectCommand2.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Dim_Name", System.Data.SqlDbType.NVarChar, 0, "Dim_Name"), New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Original_Dim_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Dim_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaCrcMergeType
        '
        Me.DaCrcMergeType.DeleteCommand = Me.SqlDeleteCommand5
        Me.DaCrcMergeType.InsertCommand = Me.SqlInsertCommand5
        Me.DaCrcMergeType.SelectCommand = Me.SqlSelectCommand5
        Me.DaCrcMergeType.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCMergeType", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Merge_ID", "Merge_ID"), New System.Data.Common.DataColumnMapping("Merge_Name", "Merge_Name"), New System.Data.Common.DataColumnMapping("Merge_Caption", "Merge_Caption")})})
        Me.DaCrcMergeType.UpdateCommand = Me.SqlUpdateCommand5
        '
        'SqlDeleteCommand5
        '
        Me.SqlDeleteCommand5.CommandText = resources.GetString("SqlDeleteCommand5.CommandText")
        Me.SqlDeleteCommand5.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Merge_ID", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Merge_ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Merge_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Merge_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Merge_Caption", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Merge_Caption", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Merge_Caption", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Merge_Caption", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand5
        '
        Me.SqlInsertCommand5.CommandText = resources.GetString("SqlInsertCommand5.CommandText")
        Me.SqlInsertCommand5.Connection = Me.SqlConnection1
        Me.SqlInsertCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Merge_ID", System.Data.SqlDbType.TinyInt, 0, "Merge_ID"), New System.Data.SqlClient.SqlParameter("@Merge_Name", System.Data.SqlDbType.NVarChar, 0, "Merge_Name"), New System.Data.SqlClient.SqlParameter("@Merge_Caption", System.Data.SqlDbType.NVarChar, 0, "Merge_Caption")})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT Merge_ID, Merge_Name, Merge_Caption FROM tblCrCMergeType"
        Me.SqlSelectCommand5.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand5
        '
        Me.SqlUpdateCommand5.CommandText = resources.GetString("SqlUpdateCommand5.CommandText")
        Me.SqlUpdateCommand5.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Merge_ID", System.Data.SqlDbType.TinyInt, 0, "Merge_ID"), New System.Data.SqlClient.SqlParameter("@Merge_Name", System.Data.SqlDbType.NVarChar, 0, "Merge_Name"), New System.Data.SqlClient.SqlParameter("@Merge_Caption", System.Data.SqlDbType.NVarChar, 0, "Merge_Caption"), New System.Data.SqlClient.SqlParameter("@Original_Merge_ID", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Merge_ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Merge_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Merge_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Merge_Caption", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Merge_Caption", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Merge_Caption", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Merge_Caption", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaCrcStrongName
        '
        Me.DaCrcStrongName.DeleteCommand = Me.SqlDeleteCommand6
        Me.DaCrcStrongName.InsertCommand = Me.SqlInsertCommand6
        Me.DaCrcStrongName.SelectCommand = Me.SqlSelectCommand6
        Me.DaCrcStrongName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCStrongName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Strong_ID", "Strong_ID"), New System.Data.Common.DataColumnMapping("Strong_Name", "Strong_Name"), New System.Data.Common.DataColumnMapping("Strong_Caption", "Strong_Caption")})})
        Me.DaCrcStrongName.UpdateCommand = Me.SqlUpdateCommand6
        '
        'SqlDeleteCommand6
        '
        Me.SqlDeleteCommand6.CommandText = resources.GetString("SqlDeleteCommand6.CommandText")
        Me.SqlDeleteCommand6.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Strong_ID", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strong_ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Strong_Name", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Strong_Name", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Strong_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strong_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Strong_Caption", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Strong_Caption", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Strong_Caption", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strong_Caption", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand6
        '
        Me.SqlInsertCommand6.CommandText = resources.GetString("SqlInsertCommand6.CommandText")
        Me.SqlInsertCommand6.Connection = Me.SqlConnection1
        Me.SqlInsertCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Strong_ID", System.Data.SqlDbType.TinyInt, 0, "Strong_ID"), New System.Data.SqlClient.SqlParameter("@Strong_Name", System.Data.SqlDbType.NVarChar, 0, "Strong_Name"), New System.Data.SqlClient.SqlParameter("@Strong_Caption", System.Data.SqlDbType.NVarChar, 0, "Strong_Caption")})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT Strong_ID, Strong_Name, Strong_Caption FROM tblCrCStrongName"
        Me.SqlSelectCommand6.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand6
        '
        Me.SqlUpdateCommand6.CommandText = resources.GetString("SqlUpdateCommand6.CommandText")
        Me.SqlUpdateCommand6.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Strong_ID", System.Data.SqlDbType.TinyInt, 0, "Strong_ID"), New System.Data.SqlClient.SqlParameter("@Strong_Name", System.Data.SqlDbType.NVarChar, 0, "Strong_Name"), New System.Data.SqlClient.SqlParameter("@Strong_Caption", System.Data.SqlDbType.NVarChar, 0, "Strong_Caption"), New System.Data.SqlClient.SqlParameter("@Original_Strong_ID", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strong_ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Strong_Name", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Strong_Name", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Strong_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strong_Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Strong_Caption", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Strong_Caption", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Strong_Caption", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Strong_Caption", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaActX
        '
        Me.DaActX.DeleteCommand = Me.SqlDeleteCommand7
        Me.DaActX.InsertCommand = Me.SqlInsertCommand7
        Me.DaActX.SelectCommand = Me.SqlSelectCommand7
        Me.DaActX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName")})})
        Me.DaActX.UpdateCommand = Me.SqlUpdateCommand7
        '
        'SqlDeleteCommand7
        '
        Me.SqlDeleteCommand7.CommandText = "DELETE FROM [tblIDXActX] WHERE (([ID_ActX] = @Original_ID_ActX) AND ((@IsNull_Ac" &
    "tXName = 1 AND [ActXName] IS NULL) OR ([ActXName] = @Original_ActXName)))"
        Me.SqlDeleteCommand7.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand7
        '
        Me.SqlInsertCommand7.CommandText = "INSERT INTO [tblIDXActX] ([ID_ActX], [ActXName]) VALUES (@ID_ActX, @ActXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_ActX, ActXName FROM tblIDXActX WHERE (ID_ActX = @ID_" &
    "ActX)"
        Me.SqlInsertCommand7.Connection = Me.SqlConnection1
        Me.SqlInsertCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName")})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT ID_ActX, ActXName FROM tblIDXActX"
        Me.SqlSelectCommand7.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand7
        '
        Me.SqlUpdateCommand7.CommandText = resources.GetString("SqlUpdateCommand7.CommandText")
        Me.SqlUpdateCommand7.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaObs
        '
        Me.DaObs.DeleteCommand = Me.SqlDeleteCommand8
        Me.DaObs.InsertCommand = Me.SqlInsertCommand8
        Me.DaObs.SelectCommand = Me.SqlSelectCommand8
        Me.DaObs.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObs", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("CCname", "CCname"), New System.Data.Common.DataColumnMapping("CCrank", "CCrank"), New System.Data.Common.DataColumnMapping("L1", "L1"), New System.Data.Common.DataColumnMapping("L2", "L2"), New System.Data.Common.DataColumnMapping("L3", "L3"), New System.Data.Common.DataColumnMapping("L4", "L4"), New System.Data.Common.DataColumnMapping("L5", "L5"), New System.Data.Common.DataColumnMapping("L6", "L6"), New System.Data.Common.DataColumnMapping("L7", "L7"), New System.Data.Common.DataColumnMapping("L8", "L8")})})
        Me.DaObs.UpdateCommand = Me.SqlUpdateCommand8
        '
        'SqlDeleteCommand8
        '
        Me.SqlDeleteCommand8.CommandText = resources.GetString("SqlDeleteCommand8.CommandText")
        Me.SqlDeleteCommand8.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCrank", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCrank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L4", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L4", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L5", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L5", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L6", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L6", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L7", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L7", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L8", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L8", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand8
        '
        Me.SqlInsertCommand8.CommandText = resources.GetString("SqlInsertCommand8.CommandText")
        Me.SqlInsertCommand8.Connection = Me.SqlConnection1
        Me.SqlInsertCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@CCrank", System.Data.SqlDbType.SmallInt, 0, "CCrank"), New System.Data.SqlClient.SqlParameter("@L1", System.Data.SqlDbType.NVarChar, 0, "L1"), New System.Data.SqlClient.SqlParameter("@L2", System.Data.SqlDbType.NVarChar, 0, "L2"), New System.Data.SqlClient.SqlParameter("@L3", System.Data.SqlDbType.NVarChar, 0, "L3"), New System.Data.SqlClient.SqlParameter("@L4", System.Data.SqlDbType.NVarChar, 0, "L4"), New System.Data.SqlClient.SqlParameter("@L5", System.Data.SqlDbType.NVarChar, 0, "L5"), New System.Data.SqlClient.SqlParameter("@L6", System.Data.SqlDbType.NVarChar, 0, "L6"), New System.Data.SqlClient.SqlParameter("@L7", System.Data.SqlDbType.NVarChar, 0, "L7"), New System.Data.SqlClient.SqlParameter("@L8", System.Data.SqlDbType.NVarChar, 0, "L8")})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ID_ActX, ObsName, CCname, CCrank, L1, L2, L3, L4, L5, L6, L7, L8 FROM tblI" &
    "DXObs"
        Me.SqlSelectCommand8.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand8
        '
        Me.SqlUpdateCommand8.CommandText = resources.GetString("SqlUpdateCommand8.CommandText")
        Me.SqlUpdateCommand8.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@CCname", System.Data.SqlDbType.NVarChar, 0, "CCname"), New System.Data.SqlClient.SqlParameter("@CCrank", System.Data.SqlDbType.SmallInt, 0, "CCrank"), New System.Data.SqlClient.SqlParameter("@L1", System.Data.SqlDbType.NVarChar, 0, "L1"), New System.Data.SqlClient.SqlParameter("@L2", System.Data.SqlDbType.NVarChar, 0, "L2"), New System.Data.SqlClient.SqlParameter("@L3", System.Data.SqlDbType.NVarChar, 0, "L3"), New System.Data.SqlClient.SqlParameter("@L4", System.Data.SqlDbType.NVarChar, 0, "L4"), New System.Data.SqlClient.SqlParameter("@L5", System.Data.SqlDbType.NVarChar, 0, "L5"), New System.Data.SqlClient.SqlParameter("@L6", System.Data.SqlDbType.NVarChar, 0, "L6"), New System.Data.SqlClient.SqlParameter("@L7", System.Data.SqlDbType.NVarChar, 0, "L7"), New System.Data.SqlClient.SqlParameter("@L8", System.Data.SqlDbType.NVarChar, 0, "L8"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCname", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCname", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CCrank", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CCrank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L3", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L4", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L4", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L4", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L5", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L5", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L5", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L6", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L6", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L6", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L7", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L7", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L7", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_L8", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_L8", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "L8", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaObsName
        '
        Me.DaObsName.DeleteCommand = Me.SqlDeleteCommand9
        Me.DaObsName.InsertCommand = Me.SqlInsertCommand9
        Me.DaObsName.SelectCommand = Me.SqlSelectCommand9
        Me.DaObsName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXObsName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("ObsFriendlyName", "ObsFriendlyName")})})
        Me.DaObsName.UpdateCommand = Me.SqlUpdateCommand9
        '
        'SqlDeleteCommand9
        '
        Me.SqlDeleteCommand9.CommandText = resources.GetString("SqlDeleteCommand9.CommandText")
        Me.SqlDeleteCommand9.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand9
        '
        Me.SqlInsertCommand9.CommandText = resources.GetString("SqlInsertCommand9.CommandText")
        Me.SqlInsertCommand9.Connection = Me.SqlConnection1
        Me.SqlInsertCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName")})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT ID_ActX, ObsName, ObsFriendlyName FROM tblIDXOBSName"
        Me.SqlSelectCommand9.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand9
        '
        Me.SqlUpdateCommand9.CommandText = resources.GetString("SqlUpdateCommand9.CommandText")
        Me.SqlUpdateCommand9.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, "ObsFriendlyName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsFriendlyName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsFriendlyName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsFriendlyName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaCrcTypeMeasures
        '
        Me.DaCrcTypeMeasures.DeleteCommand = Me.SqlDeleteCommand10
        Me.DaCrcTypeMeasures.InsertCommand = Me.SqlInsertCommand10
        Me.DaCrcTypeMeasures.SelectCommand = Me.SqlSelectCommand10
        Me.DaCrcTypeMeasures.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrcTypeMeasures", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Id_Type", "Id_Type"), New System.Data.Common.DataColumnMapping("TypeName", "TypeName"), New System.Data.Common.DataColumnMapping("TypeDescription", "TypeDescription")})})
        Me.DaCrcTypeMeasures.UpdateCommand = Me.SqlUpdateCommand10
        '
        'SqlDeleteCommand10
        '
        Me.SqlDeleteCommand10.CommandText = resources.GetString("SqlDeleteCommand10.CommandText")
        Me.SqlDeleteCommand10.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_Id_Type", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id_Type", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_TypeName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "TypeName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_TypeName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_TypeDescription", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "TypeDescription", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_TypeDescription", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeDescription", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand10
        '
        Me.SqlInsertCommand10.CommandText = resources.GetString("SqlInsertCommand10.CommandText")
        Me.SqlInsertCommand10.Connection = Me.SqlConnection1
        Me.SqlInsertCommand10.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Id_Type", System.Data.SqlDbType.TinyInt, 0, "Id_Type"), New System.Data.SqlClient.SqlParameter("@TypeName", System.Data.SqlDbType.NVarChar, 0, "TypeName"), New System.Data.SqlClient.SqlParameter("@TypeDescription", System.Data.SqlDbType.NVarChar, 0, "TypeDescription")})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT Id_Type, TypeName, TypeDescription FROM tblCrcTypeMeasures"
        Me.SqlSelectCommand10.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand10
        '
        Me.SqlUpdateCommand10.CommandText = resources.GetString("SqlUpdateCommand10.CommandText")
        Me.SqlUpdateCommand10.Connection = Me.SqlConnection1
        InitializeTypeDateAndBalanceAdapters()
        InitializeActivityAndAccountAdapters()
        InitializeIndexAndFilterAdapters()
        InitializeRateAndMeasureAdapters()
        InitializeMeasureCommandsAndLayout()
    End Sub

End Class
