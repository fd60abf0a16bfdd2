Partial Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(teldenoWizzard5))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Add_Row = New System.Windows.Forms.MenuItem
        Me.MakeList = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DaDataFields = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand4 = New System.Data.SqlClient.SqlCommand
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.SqlInsertCommand4 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand4 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand4 = New System.Data.SqlClient.SqlCommand
        Me.DaUIFields = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand7 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand7 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand7 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand7 = New System.Data.SqlClient.SqlCommand
        Me.DsSettings = New DataSet1
        Me.DaDIAccX = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.DaDIActX = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand
        Me.DaDateTypes = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand5 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand5 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand5 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand5 = New System.Data.SqlClient.SqlCommand
        Me.Node3 = New Xceed.SmartUI.Controls.TreeView.Node("AccName", 0)
        Me.DaFunctions = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand9 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand9 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand9 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand9 = New System.Data.SqlClient.SqlCommand
        Me.Label8 = New System.Windows.Forms.Label
        Me.TeldenoFunctions = New IXRERIA.DI_Controls.teldenoCmbButton
        Me.TeldenoUIFields = New IXRERIA.DI_Controls.teldenoCmbButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBoxDelimiter = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxDelimiter = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxLocation = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxLenght = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxText = New System.Windows.Forms.TextBox
        Me.ChkMandatory = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.DaViewFunction = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand10 = New System.Data.SqlClient.SqlCommand
        Me.DaGroupNames = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand6 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand6 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand6 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand6 = New System.Data.SqlClient.SqlCommand
        Me.DaNumTypes = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand8 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand8 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand8 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand8 = New System.Data.SqlClient.SqlCommand
        Me.DaNumAcredit = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SmartTreeView1 = New Xceed.SmartUI.Controls.TreeView.SmartTreeView(Me.components)
        Me.NdDatalink = New Xceed.SmartUI.Controls.TreeView.Node("Datalink")
        Me.NdAcc = New Xceed.SmartUI.Controls.TreeView.Node("Accounts", 0)
        Me.NdAccCode = New Xceed.SmartUI.Controls.TreeView.Node("AccCode")
        Me.NdAccName = New Xceed.SmartUI.Controls.TreeView.Node("AccName")
        Me.NdAccAtt = New Xceed.SmartUI.Controls.TreeView.Node("AccAtt")
        Me.NdAct = New Xceed.SmartUI.Controls.TreeView.Node("Activities")
        Me.NdActCode = New Xceed.SmartUI.Controls.TreeView.Node("ActCode")
        Me.NdActName = New Xceed.SmartUI.Controls.TreeView.Node("ActName")
        Me.NdActAtt = New Xceed.SmartUI.Controls.TreeView.Node("ActAtt")
        Me.NdGeneral = New Xceed.SmartUI.Controls.TreeView.Node("General", 5)
        Me.NdFirma = New Xceed.SmartUI.Controls.TreeView.Node("Firma")
        Me.NdExtra = New Xceed.SmartUI.Controls.TreeView.Node("Extra")
        Me.NdGenAtt = New Xceed.SmartUI.Controls.TreeView.Node("GenAtt")
        Me.NdDates = New Xceed.SmartUI.Controls.TreeView.Node("Dates", 6)
        Me.NdDay = New Xceed.SmartUI.Controls.TreeView.Node("Day")
        Me.NdMonth = New Xceed.SmartUI.Controls.TreeView.Node("Month")
        Me.NdYear = New Xceed.SmartUI.Controls.TreeView.Node("Year")
        Me.NdMoney = New Xceed.SmartUI.Controls.TreeView.Node("Money", 4)
        Me.NdValue = New Xceed.SmartUI.Controls.TreeView.Node("Value")
        Me.NdSumGroup = New Xceed.SmartUI.Controls.TreeView.Node("Sum Group", 8)
        Me.NdBalanceName = New Xceed.SmartUI.Controls.TreeView.Node("Balance Name")
        Me.NdSumCode1 = New Xceed.SmartUI.Controls.TreeView.Node("SumCode1")
        Me.NdSumName1 = New Xceed.SmartUI.Controls.TreeView.Node("SumName1")
        Me.NdSumCode2 = New Xceed.SmartUI.Controls.TreeView.Node("SumCode2")
        Me.NdSumName2 = New Xceed.SmartUI.Controls.TreeView.Node("SumName2")
        Me.NdSumCode3 = New Xceed.SmartUI.Controls.TreeView.Node("SumCode3")
        Me.NdSumName3 = New Xceed.SmartUI.Controls.TreeView.Node("SumName3")
        Me.NdCCNameDef = New Xceed.SmartUI.Controls.TreeView.Node("CCNameDef")
        Me.NdPL = New Xceed.SmartUI.Controls.TreeView.Node("Profit/Loss")
        Me.NdUnitName3 = New Xceed.SmartUI.Controls.TreeView.Node("UnitName3")
        Me.NdObs = New Xceed.SmartUI.Controls.TreeView.Node("OBS T", 7)
        Me.NdCCRank = New Xceed.SmartUI.Controls.TreeView.Node("CCRank")
        Me.NdCCName = New Xceed.SmartUI.Controls.TreeView.Node("CCName")
        Me.NdObsL1 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL1")
        Me.NdObsL2 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL2")
        Me.NdObsL3 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL3")
        Me.NdObsL4 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL4")
        Me.NdObsL5 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL5")
        Me.NdObsL6 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL6")
        Me.NdObsL7 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL7")
        Me.NdObsL8 = New Xceed.SmartUI.Controls.TreeView.Node("ObsL8")
        Me.TeldenoEditBar1 = New IXRERIA.DI_Controls.teldenoEditBar
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.TxtMerge = New System.Windows.Forms.TextBox
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Add_Row, Me.MakeList})
        '
        'Add_Row
        '
        Me.Add_Row.Index = 0
        Me.Add_Row.Text = "Add Merge"
        Me.Add_Row.Visible = False
        '
        'MakeList
        '
        Me.MakeList.Index = 1
        Me.MakeList.Text = "Make List"
        Me.MakeList.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DaDataFields
        '
        Me.DaDataFields.DeleteCommand = Me.SqlDeleteCommand4
        Me.DaDataFields.InsertCommand = Me.SqlInsertCommand4
        Me.DaDataFields.SelectCommand = Me.SqlSelectCommand4
        Me.DaDataFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_DataFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("SourceName", "SourceName"), New System.Data.Common.DataColumnMapping("DataLinkName", "DataLinkName"), New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("DataFieldName", "DataFieldName"), New System.Data.Common.DataColumnMapping("MergeRank", "MergeRank"), New System.Data.Common.DataColumnMapping("Location", "Location"), New System.Data.Common.DataColumnMapping("Delimiter", "Delimiter"), New System.Data.Common.DataColumnMapping("Lenght", "Lenght"), New System.Data.Common.DataColumnMapping("Text", "Text"), New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName"), New System.Data.Common.DataColumnMapping("Mandatory", "Mandatory")})})
        Me.DaDataFields.UpdateCommand = Me.SqlUpdateCommand4
        '
        'SqlDeleteCommand4
        '
        Me.SqlDeleteCommand4.CommandText = resources.GetString("SqlDeleteCommand4.CommandText")
        Me.SqlDeleteCommand4.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbserver.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand4
        '
        Me.SqlInsertCommand4.CommandText = resources.GetString("SqlInsertCommand4.CommandText")
        Me.SqlInsertCommand4.Connection = Me.SqlConnection1
        Me.SqlInsertCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory")})
        '
        'SqlSelectCommand4
        '
        Me.SqlSelectCommand4.CommandText = "SELECT GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeR" & _
            "ank, Location, Delimiter, Lenght, Text, FunctionUserName, Mandatory FROM tblDI_D" & _
            "ataFields"
        Me.SqlSelectCommand4.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand4
        '
        Me.SqlUpdateCommand4.CommandText = resources.GetString("SqlUpdateCommand4.CommandText")
        Me.SqlUpdateCommand4.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand4.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaUIFields
        '
        Me.DaUIFields.DeleteCommand = Me.SqlDeleteCommand7
        Me.DaUIFields.InsertCommand = Me.SqlInsertCommand7
        Me.DaUIFields.SelectCommand = Me.SqlSelectCommand7
        Me.DaUIFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_UIFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("ID_Date", "ID_Date"), New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName")})})
        Me.DaUIFields.UpdateCommand = Me.SqlUpdateCommand7
        '
        'SqlDeleteCommand7
        '
        Me.SqlDeleteCommand7.CommandText = resources.GetString("SqlDeleteCommand7.CommandText")
        Me.SqlDeleteCommand7.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand7
        '
        Me.SqlInsertCommand7.CommandText = resources.GetString("SqlInsertCommand7.CommandText")
        Me.SqlInsertCommand7.Connection = Me.SqlConnection1
        Me.SqlInsertCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName")})
        '
        'SqlSelectCommand7
        '
        Me.SqlSelectCommand7.CommandText = "SELECT ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType" & _
            ", ID_Cur, ObsName FROM tblDI_UIFields"
        Me.SqlSelectCommand7.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand7
        '
        Me.SqlUpdateCommand7.CommandText = resources.GetString("SqlUpdateCommand7.CommandText")
        Me.SqlUpdateCommand7.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand7.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.TinyInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@ID_Date", System.Data.SqlDbType.TinyInt, 0, "ID_Date"), New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ObsName", System.Data.SqlDbType.NVarChar, 0, "ObsName"), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_AccX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_ActX", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Acredit", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Date", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Date", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Date", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Group", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_NumType", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ID_Cur", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ObsName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ObsName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ObsName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DsSettings
        '
        Me.DsSettings.DataSetName = "DataSet1"
        Me.DsSettings.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DsSettings.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DaDIAccX
        '
        Me.DaDIAccX.DeleteCommand = Me.SqlDeleteCommand1
        Me.DaDIAccX.InsertCommand = Me.SqlInsertCommand1
        Me.DaDIAccX.SelectCommand = Me.SqlSelectCommand1
        Me.DaDIAccX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXAccX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("AccXName", "AccXName")})})
        Me.DaDIAccX.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [tblIDXAccX] WHERE (([ID_AccX] = @Original_ID_AccX) AND ((@IsNull_Ac" & _
            "cXName = 1 AND [AccXName] IS NULL) OR ([AccXName] = @Original_AccXName)))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO [tblIDXAccX] ([ID_AccX], [AccXName]) VALUES (@ID_AccX, @AccXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_" & _
            "AccX, AccXName FROM tblIDXAccX WHERE (ID_AccX = @ID_AccX)"
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT ID_AccX, AccXName FROM tblIDXAccX"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_AccX", System.Data.SqlDbType.TinyInt, 0, "ID_AccX"), New System.Data.SqlClient.SqlParameter("@AccXName", System.Data.SqlDbType.NVarChar, 0, "AccXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_AccX", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_AccX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AccXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AccXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaDIActX
        '
        Me.DaDIActX.DeleteCommand = Me.SqlDeleteCommand2
        Me.DaDIActX.InsertCommand = Me.SqlInsertCommand2
        Me.DaDIActX.SelectCommand = Me.SqlSelectCommand2
        Me.DaDIActX.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXActX", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_ActX", "ID_ActX"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName")})})
        Me.DaDIActX.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [tblIDXActX] WHERE (([ID_ActX] = @Original_ID_ActX) AND ((@IsNull_Ac" & _
            "tXName = 1 AND [ActXName] IS NULL) OR ([ActXName] = @Original_ActXName)))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = "INSERT INTO [tblIDXActX] ([ID_ActX], [ActXName]) VALUES (@ID_ActX, @ActXName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_" & _
            "ActX, ActXName FROM tblIDXActX WHERE (ID_ActX = @ID_ActX)"
        Me.SqlInsertCommand2.Connection = Me.SqlConnection1
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName")})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT ID_ActX, ActXName FROM tblIDXActX"
        Me.SqlSelectCommand2.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_ActX", System.Data.SqlDbType.SmallInt, 0, "ID_ActX"), New System.Data.SqlClient.SqlParameter("@ActXName", System.Data.SqlDbType.NVarChar, 0, "ActXName"), New System.Data.SqlClient.SqlParameter("@Original_ID_ActX", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_ActX", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_ActXName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_ActXName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ActXName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaDateTypes
        '
        Me.DaDateTypes.DeleteCommand = Me.SqlDeleteCommand5
        Me.DaDateTypes.InsertCommand = Me.SqlInsertCommand5
        Me.DaDateTypes.SelectCommand = Me.SqlSelectCommand5
        Me.DaDateTypes.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDIDateTypes", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_DateName", "ID_DateName"), New System.Data.Common.DataColumnMapping("DateName", "DateName")})})
        Me.DaDateTypes.UpdateCommand = Me.SqlUpdateCommand5
        '
        'SqlDeleteCommand5
        '
        Me.SqlDeleteCommand5.CommandText = "DELETE FROM [tblDIDateTypes] WHERE (([ID_DateName] = @Original_ID_DateName) AND " & _
            "((@IsNull_DateName = 1 AND [DateName] IS NULL) OR ([DateName] = @Original_DateNa" & _
            "me)))"
        Me.SqlDeleteCommand5.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_DateName", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_DateName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_DateName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_DateName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand5
        '
        Me.SqlInsertCommand5.CommandText = "INSERT INTO [tblDIDateTypes] ([ID_DateName], [DateName]) VALUES (@ID_DateName, @" & _
            "DateName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_DateName, DateName FROM tblDIDateTypes WHERE (ID_DateName = @I" & _
            "D_DateName)"
        Me.SqlInsertCommand5.Connection = Me.SqlConnection1
        Me.SqlInsertCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_DateName", System.Data.SqlDbType.TinyInt, 0, "ID_DateName"), New System.Data.SqlClient.SqlParameter("@DateName", System.Data.SqlDbType.NVarChar, 0, "DateName")})
        '
        'SqlSelectCommand5
        '
        Me.SqlSelectCommand5.CommandText = "SELECT ID_DateName, DateName FROM tblDIDateTypes"
        Me.SqlSelectCommand5.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand5
        '
        Me.SqlUpdateCommand5.CommandText = resources.GetString("SqlUpdateCommand5.CommandText")
        Me.SqlUpdateCommand5.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand5.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_DateName", System.Data.SqlDbType.TinyInt, 0, "ID_DateName"), New System.Data.SqlClient.SqlParameter("@DateName", System.Data.SqlDbType.NVarChar, 0, "DateName"), New System.Data.SqlClient.SqlParameter("@Original_ID_DateName", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_DateName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_DateName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_DateName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'Node3
        '
        Me.Node3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Node3.ImageIndex = 0
        Me.Node3.ItemsImageList = Me.ImageList1
        Me.Node3.Tag = "AccName"
        Me.Node3.Text = "AccName"
        '
        'DaFunctions
        '
        Me.DaFunctions.DeleteCommand = Me.SqlDeleteCommand9
        Me.DaFunctions.InsertCommand = Me.SqlInsertCommand9
        Me.DaFunctions.SelectCommand = Me.SqlSelectCommand9
        Me.DaFunctions.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_Functions", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName"), New System.Data.Common.DataColumnMapping("FunctionNesting", "FunctionNesting"), New System.Data.Common.DataColumnMapping("FunctionName", "FunctionName"), New System.Data.Common.DataColumnMapping("Prop1", "Prop1"), New System.Data.Common.DataColumnMapping("Prop2", "Prop2"), New System.Data.Common.DataColumnMapping("Prop3", "Prop3")})})
        Me.DaFunctions.UpdateCommand = Me.SqlUpdateCommand9
        '
        'SqlDeleteCommand9
        '
        Me.SqlDeleteCommand9.CommandText = resources.GetString("SqlDeleteCommand9.CommandText")
        Me.SqlDeleteCommand9.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_FunctionNesting", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionNesting", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_FunctionName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prop1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prop1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prop1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prop1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prop2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prop2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prop2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prop2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prop3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prop3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prop3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prop3", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand9
        '
        Me.SqlInsertCommand9.CommandText = resources.GetString("SqlInsertCommand9.CommandText")
        Me.SqlInsertCommand9.Connection = Me.SqlConnection1
        Me.SqlInsertCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@FunctionNesting", System.Data.SqlDbType.TinyInt, 0, "FunctionNesting"), New System.Data.SqlClient.SqlParameter("@FunctionName", System.Data.SqlDbType.NVarChar, 0, "FunctionName"), New System.Data.SqlClient.SqlParameter("@Prop1", System.Data.SqlDbType.NVarChar, 0, "Prop1"), New System.Data.SqlClient.SqlParameter("@Prop2", System.Data.SqlDbType.NVarChar, 0, "Prop2"), New System.Data.SqlClient.SqlParameter("@Prop3", System.Data.SqlDbType.NVarChar, 0, "Prop3")})
        '
        'SqlSelectCommand9
        '
        Me.SqlSelectCommand9.CommandText = "SELECT FunctionUserName, FunctionNesting, FunctionName, Prop1, Prop2, Prop3 FROM" & _
            " tblDI_Functions"
        Me.SqlSelectCommand9.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand9
        '
        Me.SqlUpdateCommand9.CommandText = resources.GetString("SqlUpdateCommand9.CommandText")
        Me.SqlUpdateCommand9.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand9.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@FunctionNesting", System.Data.SqlDbType.TinyInt, 0, "FunctionNesting"), New System.Data.SqlClient.SqlParameter("@FunctionName", System.Data.SqlDbType.NVarChar, 0, "FunctionName"), New System.Data.SqlClient.SqlParameter("@Prop1", System.Data.SqlDbType.NVarChar, 0, "Prop1"), New System.Data.SqlClient.SqlParameter("@Prop2", System.Data.SqlDbType.NVarChar, 0, "Prop2"), New System.Data.SqlClient.SqlParameter("@Prop3", System.Data.SqlDbType.NVarChar, 0, "Prop3"), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_FunctionNesting", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionNesting", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_FunctionName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prop1", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prop1", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prop1", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prop1", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prop2", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prop2", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prop2", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prop2", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Prop3", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Prop3", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Prop3", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Prop3", System.Data.DataRowVersion.Original, Nothing)})
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(216, 216)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 18)
        Me.Label8.TabIndex = 116
        Me.Label8.Tag = "Functions"
        Me.Label8.Text = "Functions"
        '
        'TeldenoFunctions
        '
        Me.TeldenoFunctions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeldenoFunctions.BackColor = System.Drawing.SystemColors.Control
        Me.TeldenoFunctions.Btnenabled = False
        Me.TeldenoFunctions.Cmbenabled = False
        Me.HelpProv.SetHelpKeyword(Me.TeldenoFunctions, "Main12306.htm")
        Me.HelpProv.SetHelpNavigator(Me.TeldenoFunctions, System.Windows.Forms.HelpNavigator.Topic)
        Me.TeldenoFunctions.Location = New System.Drawing.Point(320, 216)
        Me.TeldenoFunctions.Name = "TeldenoFunctions"
        Me.HelpProv.SetShowHelp(Me.TeldenoFunctions, True)
        Me.TeldenoFunctions.Size = New System.Drawing.Size(128, 24)
        Me.TeldenoFunctions.TabIndex = 6
        '
        'TeldenoUIFields
        '
        Me.TeldenoUIFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeldenoUIFields.BackColor = System.Drawing.SystemColors.Control
        Me.TeldenoUIFields.Btnenabled = False
        Me.TeldenoUIFields.Cmbenabled = False
        Me.TeldenoUIFields.Enabled = False
        Me.HelpProv.SetHelpKeyword(Me.TeldenoUIFields, "Main1215.htm")
        Me.HelpProv.SetHelpNavigator(Me.TeldenoUIFields, System.Windows.Forms.HelpNavigator.Topic)
        Me.TeldenoUIFields.Location = New System.Drawing.Point(318, 51)
        Me.TeldenoUIFields.Name = "TeldenoUIFields"
        Me.HelpProv.SetShowHelp(Me.TeldenoUIFields, True)
        Me.TeldenoUIFields.Size = New System.Drawing.Size(128, 24)
        Me.TeldenoUIFields.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(216, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 14)
        Me.Label6.TabIndex = 115
        Me.Label6.Tag = "UI Fields"
        Me.Label6.Text = "UI Fields"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(216, 288)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 14)
        Me.Label9.TabIndex = 114
        Me.Label9.Tag = "Merge Delimiter"
        Me.Label9.Text = "Merge Delimiter"
        Me.Label9.Visible = False
        '
        'ComboBoxDelimiter
        '
        Me.ComboBoxDelimiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDelimiter.Enabled = False
        Me.ComboBoxDelimiter.Items.AddRange(New Object() {"<Custom>", "Tab", "Space"})
        Me.ComboBoxDelimiter.Location = New System.Drawing.Point(320, 280)
        Me.ComboBoxDelimiter.Name = "ComboBoxDelimiter"
        Me.ComboBoxDelimiter.Size = New System.Drawing.Size(128, 21)
        Me.ComboBoxDelimiter.TabIndex = 4
        Me.ComboBoxDelimiter.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(216, 320)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 14)
        Me.Label4.TabIndex = 112
        Me.Label4.Tag = "Delimiter"
        Me.Label4.Text = "Delimiter"
        Me.Label4.Visible = False
        '
        'TextBoxDelimiter
        '
        Me.TextBoxDelimiter.AcceptsTab = True
        Me.TextBoxDelimiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDelimiter.Location = New System.Drawing.Point(320, 312)
        Me.TextBoxDelimiter.Name = "TextBoxDelimiter"
        Me.TextBoxDelimiter.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxDelimiter.TabIndex = 5
        Me.TextBoxDelimiter.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(216, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 18)
        Me.Label2.TabIndex = 110
        Me.Label2.Tag = "Position"
        Me.Label2.Text = "Position"
        '
        'TextBoxLocation
        '
        Me.TextBoxLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLocation.Location = New System.Drawing.Point(318, 120)
        Me.TextBoxLocation.Name = "TextBoxLocation"
        Me.TextBoxLocation.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxLocation.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(214, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 18)
        Me.Label3.TabIndex = 111
        Me.Label3.Tag = "Lenght"
        Me.Label3.Text = "Lenght"
        '
        'TextBoxLenght
        '
        Me.TextBoxLenght.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLenght.Location = New System.Drawing.Point(318, 152)
        Me.TextBoxLenght.MaxLength = 20
        Me.TextBoxLenght.Name = "TextBoxLenght"
        Me.TextBoxLenght.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxLenght.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(214, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 18)
        Me.Label1.TabIndex = 109
        Me.Label1.Tag = "Default"
        Me.Label1.Text = "Default"
        '
        'TextBoxText
        '
        Me.TextBoxText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxText.Location = New System.Drawing.Point(318, 184)
        Me.TextBoxText.Name = "TextBoxText"
        Me.TextBoxText.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxText.TabIndex = 3
        '
        'ChkMandatory
        '
        Me.ChkMandatory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkMandatory.BackColor = System.Drawing.Color.Transparent
        Me.ChkMandatory.Enabled = False
        Me.ChkMandatory.Location = New System.Drawing.Point(216, 256)
        Me.ChkMandatory.Name = "ChkMandatory"
        Me.ChkMandatory.Size = New System.Drawing.Size(224, 18)
        Me.ChkMandatory.TabIndex = 7
        Me.ChkMandatory.Tag = "Mandatory"
        Me.ChkMandatory.Text = "Mandatory"
        Me.ChkMandatory.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(214, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 14)
        Me.Label5.TabIndex = 113
        Me.Label5.Tag = "Merge Rank"
        Me.Label5.Text = "Merge Rank"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(216, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 17)
        Me.Label7.TabIndex = 118
        Me.Label7.Tag = "Item"
        Me.Label7.Text = "Item"
        '
        'DaViewFunction
        '
        Me.DaViewFunction.SelectCommand = Me.SqlSelectCommand10
        Me.DaViewFunction.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "VWtblDI_Functions", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName")})})
        '
        'SqlSelectCommand10
        '
        Me.SqlSelectCommand10.CommandText = "SELECT FunctionUserName FROM VWtblDI_Functions"
        Me.SqlSelectCommand10.Connection = Me.SqlConnection1
        '
        'DaGroupNames
        '
        Me.DaGroupNames.DeleteCommand = Me.SqlDeleteCommand6
        Me.DaGroupNames.InsertCommand = Me.SqlInsertCommand6
        Me.DaGroupNames.SelectCommand = Me.SqlSelectCommand6
        Me.DaGroupNames.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumGroupNames", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("GroupName", "GroupName"), New System.Data.Common.DataColumnMapping("GroupCode", "GroupCode")})})
        Me.DaGroupNames.UpdateCommand = Me.SqlUpdateCommand6
        '
        'SqlDeleteCommand6
        '
        Me.SqlDeleteCommand6.CommandText = resources.GetString("SqlDeleteCommand6.CommandText")
        Me.SqlDeleteCommand6.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_GroupCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_GroupCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand6
        '
        Me.SqlInsertCommand6.CommandText = resources.GetString("SqlInsertCommand6.CommandText")
        Me.SqlInsertCommand6.Connection = Me.SqlConnection1
        Me.SqlInsertCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@GroupCode", System.Data.SqlDbType.NVarChar, 0, "GroupCode")})
        '
        'SqlSelectCommand6
        '
        Me.SqlSelectCommand6.CommandText = "SELECT ID_Group, GroupName, GroupCode FROM tblNumGroupNames"
        Me.SqlSelectCommand6.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand6
        '
        Me.SqlUpdateCommand6.CommandText = resources.GetString("SqlUpdateCommand6.CommandText")
        Me.SqlUpdateCommand6.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand6.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@GroupCode", System.Data.SqlDbType.NVarChar, 0, "GroupCode"), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_GroupCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_GroupCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaNumTypes
        '
        Me.DaNumTypes.DeleteCommand = Me.SqlDeleteCommand8
        Me.DaNumTypes.InsertCommand = Me.SqlInsertCommand8
        Me.DaNumTypes.SelectCommand = Me.SqlSelectCommand8
        Me.DaNumTypes.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumType", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_NumType", "ID_NumType"), New System.Data.Common.DataColumnMapping("NumTypeName", "NumTypeName"), New System.Data.Common.DataColumnMapping("NumTypeCode", "NumTypeCode")})})
        Me.DaNumTypes.UpdateCommand = Me.SqlUpdateCommand8
        '
        'SqlDeleteCommand8
        '
        Me.SqlDeleteCommand8.CommandText = resources.GetString("SqlDeleteCommand8.CommandText")
        Me.SqlDeleteCommand8.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_NumTypeName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_NumTypeCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_NumTypeCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand8
        '
        Me.SqlInsertCommand8.CommandText = resources.GetString("SqlInsertCommand8.CommandText")
        Me.SqlInsertCommand8.Connection = Me.SqlConnection1
        Me.SqlInsertCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@NumTypeName", System.Data.SqlDbType.NVarChar, 0, "NumTypeName"), New System.Data.SqlClient.SqlParameter("@NumTypeCode", System.Data.SqlDbType.NVarChar, 0, "NumTypeCode")})
        '
        'SqlSelectCommand8
        '
        Me.SqlSelectCommand8.CommandText = "SELECT ID_NumType, NumTypeName, NumTypeCode FROM tblNumType"
        Me.SqlSelectCommand8.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand8
        '
        Me.SqlUpdateCommand8.CommandText = resources.GetString("SqlUpdateCommand8.CommandText")
        Me.SqlUpdateCommand8.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand8.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_NumType", System.Data.SqlDbType.TinyInt, 0, "ID_NumType"), New System.Data.SqlClient.SqlParameter("@NumTypeName", System.Data.SqlDbType.NVarChar, 0, "NumTypeName"), New System.Data.SqlClient.SqlParameter("@NumTypeCode", System.Data.SqlDbType.NVarChar, 0, "NumTypeCode"), New System.Data.SqlClient.SqlParameter("@Original_ID_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_NumTypeName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_NumTypeCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_NumTypeCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumTypeCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaNumAcredit
        '
        Me.DaNumAcredit.DeleteCommand = Me.SqlDeleteCommand3
        Me.DaNumAcredit.InsertCommand = Me.SqlInsertCommand3
        Me.DaNumAcredit.SelectCommand = Me.SqlSelectCommand3
        Me.DaNumAcredit.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumAcredit", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("AcreditName", "AcreditName")})})
        Me.DaNumAcredit.UpdateCommand = Me.SqlUpdateCommand3
        '
        'SqlDeleteCommand3
        '
        Me.SqlDeleteCommand3.CommandText = "DELETE FROM [tblNumAcredit] WHERE (([ID_Acredit] = @Original_ID_Acredit) AND ((@" & _
            "IsNull_AcreditName = 1 AND [AcreditName] IS NULL) OR ([AcreditName] = @Original_" & _
            "AcreditName)))"
        Me.SqlDeleteCommand3.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AcreditName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AcreditName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = "INSERT INTO [tblNumAcredit] ([ID_Acredit], [AcreditName]) VALUES (@ID_Acredit, @A" & _
            "creditName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_Acredit, AcreditName FROM tblNumAcredit WHERE (ID_Acredit = @ID_" & _
            "Acredit)"
        Me.SqlInsertCommand3.Connection = Me.SqlConnection1
        Me.SqlInsertCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@AcreditName", System.Data.SqlDbType.NVarChar, 0, "AcreditName")})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT ID_Acredit, AcreditName FROM tblNumAcredit"
        Me.SqlSelectCommand3.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand3
        '
        Me.SqlUpdateCommand3.CommandText = resources.GetString("SqlUpdateCommand3.CommandText")
        Me.SqlUpdateCommand3.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@AcreditName", System.Data.SqlDbType.NVarChar, 0, "AcreditName"), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AcreditName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AcreditName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SmartTreeView1
        '
        Me.SmartTreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.SmartTreeView1.ContextMenu = Me.ContextMenu1
        Me.SmartTreeView1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmartTreeView1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdDatalink})
        Me.SmartTreeView1.ItemsImageList = Me.ImageList1
        Me.SmartTreeView1.Location = New System.Drawing.Point(0, 0)
        Me.SmartTreeView1.Name = "SmartTreeView1"
        Me.SmartTreeView1.Size = New System.Drawing.Size(200, 338)
        Me.SmartTreeView1.TabIndex = 0
        Me.SmartTreeView1.Text = "SmartTreeView1"
        Me.SmartTreeView1.UIStyle = CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        '
        'NdDatalink
        '
        Me.NdDatalink.Cursor = System.Windows.Forms.Cursors.Default
        Me.NdDatalink.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdAcc, Me.NdAct, Me.NdGeneral, Me.NdDates, Me.NdMoney, Me.NdSumGroup, Me.NdObs})
        Me.NdDatalink.ItemsImageList = Me.ImageList1
        Me.NdDatalink.Key = "NdDatalink"
        Me.NdDatalink.Tag = "Datalink"
        Me.NdDatalink.Text = "Datalink"
        '
        'NdAcc
        '
        Me.NdAcc.Expanded = False
        Me.NdAcc.ImageIndex = 0
        Me.NdAcc.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdAccCode, Me.NdAccName, Me.NdAccAtt})
        Me.NdAcc.Key = "NdAcc"
        Me.NdAcc.Tag = "Accounts"
        Me.NdAcc.Text = "Accounts"
        '
        'NdAccCode
        '
        Me.NdAccCode.Expanded = False
        Me.NdAccCode.Key = "AccCode"
        Me.NdAccCode.Tag = "AccCode"
        Me.NdAccCode.Text = "AccCode"
        '
        'NdAccName
        '
        Me.NdAccName.Expanded = False
        Me.NdAccName.Key = "AccName"
        Me.NdAccName.Tag = "AccName"
        Me.NdAccName.Text = "AccName"
        '
        'NdAccAtt
        '
        Me.NdAccAtt.Expanded = False
        Me.NdAccAtt.Key = "AccAtt"
        Me.NdAccAtt.Tag = "AccAtt"
        Me.NdAccAtt.Text = "AccAtt"
        '
        'NdAct
        '
        Me.NdAct.Expanded = False
        Me.NdAct.Image = CType(resources.GetObject("NdAct.Image"), System.Drawing.Image)
        Me.NdAct.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdActCode, Me.NdActName, Me.NdActAtt})
        Me.NdAct.Key = "NdAct"
        Me.NdAct.Tag = "Activities"
        Me.NdAct.Text = "Activities"
        '
        'NdActCode
        '
        Me.NdActCode.Expanded = False
        Me.NdActCode.Key = "ActCode"
        Me.NdActCode.Tag = "ActCode"
        Me.NdActCode.Text = "ActCode"
        '
        'NdActName
        '
        Me.NdActName.Expanded = False
        Me.NdActName.Key = "ActName"
        Me.NdActName.Tag = "ActName"
        Me.NdActName.Text = "ActName"
        '
        'NdActAtt
        '
        Me.NdActAtt.Expanded = False
        Me.NdActAtt.Key = "ActAtt"
        Me.NdActAtt.Tag = "ActAtt"
        Me.NdActAtt.Text = "ActAtt"
        '
        'NdGeneral
        '
        Me.NdGeneral.Expanded = False
        Me.NdGeneral.ImageIndex = 5
        Me.NdGeneral.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdFirma, Me.NdExtra, Me.NdGenAtt})
        Me.NdGeneral.ItemsImageList = Me.ImageList1
        Me.NdGeneral.Key = "NdGeneral"
        Me.NdGeneral.Tag = "General"
        Me.NdGeneral.Text = "General"
        '
        'NdFirma
        '
        Me.NdFirma.Key = "Firma"
        Me.NdFirma.Tag = "Firma"
        Me.NdFirma.Text = "Firma"
        '
        'NdExtra
        '
        Me.NdExtra.Key = "Extra"
        Me.NdExtra.Tag = "Extra"
        Me.NdExtra.Text = "Extra"
        '
        'NdGenAtt
        '
        Me.NdGenAtt.Expanded = False
        Me.NdGenAtt.Key = "GenAtt"
        Me.NdGenAtt.Tag = "GenAtt"
        Me.NdGenAtt.Text = "GenAtt"
        '
        'NdDates
        '
        Me.NdDates.Expanded = False
        Me.NdDates.ImageIndex = 6
        Me.NdDates.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdDay, Me.NdMonth, Me.NdYear})
        Me.NdDates.ItemsImageList = Me.ImageList1
        Me.NdDates.Key = "NdDates"
        Me.NdDates.Tag = "Dates"
        Me.NdDates.Text = "Dates"
        '
        'NdDay
        '
        Me.NdDay.Expanded = False
        Me.NdDay.Key = "Day"
        Me.NdDay.Tag = "Day"
        Me.NdDay.Text = "Day"
        '
        'NdMonth
        '
        Me.NdMonth.Expanded = False
        Me.NdMonth.Key = "Month"
        Me.NdMonth.Tag = "Month"
        Me.NdMonth.Text = "Month"
        '
        'NdYear
        '
        Me.NdYear.Expanded = False
        Me.NdYear.Key = "Year"
        Me.NdYear.Tag = "Year"
        Me.NdYear.Text = "Year"
        '
        'NdMoney
        '
        Me.NdMoney.Expanded = False
        Me.NdMoney.ImageIndex = 4
        Me.NdMoney.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdValue})
        Me.NdMoney.ItemsImageList = Me.ImageList1
        Me.NdMoney.Key = "NdMoney"
        Me.NdMoney.Tag = "Money"
        Me.NdMoney.Text = "Money"
        '
        'NdValue
        '
        Me.NdValue.Expanded = False
        Me.NdValue.Key = "Value"
        Me.NdValue.Tag = "Value"
        Me.NdValue.Text = "Value"
        '
        'NdSumGroup
        '
        Me.NdSumGroup.Expanded = False
        Me.NdSumGroup.ImageIndex = 8
        Me.NdSumGroup.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdBalanceName, Me.NdSumCode1, Me.NdSumName1, Me.NdSumCode2, Me.NdSumName2, Me.NdSumCode3, Me.NdSumName3, Me.NdCCNameDef, Me.NdPL, Me.NdUnitName3})
        Me.NdSumGroup.ItemsImageList = Me.ImageList1
        Me.NdSumGroup.Key = "NdSumGroup"
        Me.NdSumGroup.Tag = "Sum Group"
        Me.NdSumGroup.Text = "Sum Group"
        '
        'NdBalanceName
        '
        Me.NdBalanceName.Expanded = False
        Me.NdBalanceName.Key = "Balance Name"
        Me.NdBalanceName.Tag = "Balance Name"
        Me.NdBalanceName.Text = "Balance Name"
        '
        'NdSumCode1
        '
        Me.NdSumCode1.Expanded = False
        Me.NdSumCode1.Key = "SumCode1"
        Me.NdSumCode1.Tag = "SumCode1"
        Me.NdSumCode1.Text = "SumCode1"
        '
        'NdSumName1
        '
        Me.NdSumName1.Expanded = False
        Me.NdSumName1.Key = "SumName1"
        Me.NdSumName1.Tag = "SumName1"
        Me.NdSumName1.Text = "SumName1"
        '
        'NdSumCode2
        '
        Me.NdSumCode2.Expanded = False
        Me.NdSumCode2.Key = "SumCode2"
        Me.NdSumCode2.Tag = "SumCode2"
        Me.NdSumCode2.Text = "SumCode2"
        '
        'NdSumName2
        '
        Me.NdSumName2.Expanded = False
        Me.NdSumName2.Key = "SumName2"
        Me.NdSumName2.Tag = "SumName2"
        Me.NdSumName2.Text = "SumName2"
        '
        'NdSumCode3
        '
        Me.NdSumCode3.Expanded = False
        Me.NdSumCode3.Key = "SumCode3"
        Me.NdSumCode3.Tag = "SumCode3"
        Me.NdSumCode3.Text = "SumCode3"
        '
        'NdSumName3
        '
        Me.NdSumName3.Expanded = False
        Me.NdSumName3.Key = "SumName3"
        Me.NdSumName3.Tag = "SumName3"
        Me.NdSumName3.Text = "SumName3"
        Me.NdSumName3.ToolTipText = "SumName3"
        '
        'NdCCNameDef
        '
        Me.NdCCNameDef.Expanded = False
        Me.NdCCNameDef.Key = "CCNameDef"
        Me.NdCCNameDef.Tag = "CCNameDef"
        Me.NdCCNameDef.Text = "CCNameDef"
        '
        'NdPL
        '
        Me.NdPL.Key = "Profit/Loss"
        Me.NdPL.Tag = "Profit/Loss"
        Me.NdPL.Text = "Profit/Loss"
        '
        'NdUnitName3
        '
        Me.NdUnitName3.Key = "UnitName3"
        Me.NdUnitName3.Tag = "UnitName3"
        Me.NdUnitName3.Text = "UnitName3"
        '
        'NdObs
        '
        Me.NdObs.Expanded = False
        Me.NdObs.ImageIndex = 7
        Me.NdObs.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NdCCRank, Me.NdCCName, Me.NdObsL1, Me.NdObsL2, Me.NdObsL3, Me.NdObsL4, Me.NdObsL5, Me.NdObsL6, Me.NdObsL7, Me.NdObsL8})
        Me.NdObs.ItemsImageList = Me.ImageList1
        Me.NdObs.Key = "NdObs"
        Me.NdObs.Tag = "OBS T"
        Me.NdObs.Text = "OBS T"
        '
        'NdCCRank
        '
        Me.NdCCRank.Key = "CCRank"
        Me.NdCCRank.Tag = "CCRank"
        Me.NdCCRank.Text = "CCRank"
        '
        'NdCCName
        '
        Me.NdCCName.Expanded = False
        Me.NdCCName.Key = "CCName"
        Me.NdCCName.Tag = "CCName"
        Me.NdCCName.Text = "CCName"
        '
        'NdObsL1
        '
        Me.NdObsL1.Key = "ObsL1"
        Me.NdObsL1.Tag = "ObsL1"
        Me.NdObsL1.Text = "ObsL1"
        '
        'NdObsL2
        '
        Me.NdObsL2.Key = "ObsL2"
        Me.NdObsL2.Tag = "ObsL2"
        Me.NdObsL2.Text = "ObsL2"
        '
        'NdObsL3
        '
        Me.NdObsL3.Key = "ObsL3"
        Me.NdObsL3.Tag = "ObsL3"
        Me.NdObsL3.Text = "ObsL3"
        '
        'NdObsL4
        '
        Me.NdObsL4.Key = "ObsL4"
        Me.NdObsL4.Tag = "ObsL4"
        Me.NdObsL4.Text = "ObsL4"
        '
        'NdObsL5
        '
        Me.NdObsL5.Key = "ObsL5"
        Me.NdObsL5.Tag = "ObsL5"
        Me.NdObsL5.Text = "ObsL5"
        '
        'NdObsL6
        '
        Me.NdObsL6.Key = "ObsL6"
        Me.NdObsL6.Tag = "ObsL6"
        Me.NdObsL6.Text = "ObsL6"
        '
        'NdObsL7
        '
        Me.NdObsL7.Key = "ObsL7"
        Me.NdObsL7.Tag = "ObsL7"
        Me.NdObsL7.Text = "ObsL7"
        '
        'NdObsL8
        '
        Me.NdObsL8.Key = "ObsL8"
        Me.NdObsL8.Tag = "ObsL8"
        Me.NdObsL8.Text = "ObsL8"
        '
        'TeldenoEditBar1
        '
        Me.TeldenoEditBar1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TeldenoEditBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TeldenoEditBar1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoEditBar1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoEditBar1.GradientFillForm = True
        Me.TeldenoEditBar1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoEditBar1.Location = New System.Drawing.Point(0, 338)
        Me.TeldenoEditBar1.Name = "TeldenoEditBar1"
        Me.TeldenoEditBar1.Size = New System.Drawing.Size(462, 40)
        Me.TeldenoEditBar1.TabIndex = 9
        Me.TeldenoEditBar1.TopButtons = 8
        '
        'txtItem
        '
        Me.txtItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtItem.BackColor = System.Drawing.SystemColors.Control
        Me.txtItem.Location = New System.Drawing.Point(318, 16)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.ReadOnly = True
        Me.txtItem.Size = New System.Drawing.Size(128, 20)
        Me.txtItem.TabIndex = 121
        '
        'TxtMerge
        '
        Me.TxtMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMerge.BackColor = System.Drawing.SystemColors.Control
        Me.TxtMerge.Location = New System.Drawing.Point(318, 88)
        Me.TxtMerge.Name = "TxtMerge"
        Me.TxtMerge.ReadOnly = True
        Me.TxtMerge.Size = New System.Drawing.Size(128, 20)
        Me.TxtMerge.TabIndex = 122
        '
        'teldenoWizzard5
        '
        Me.Controls.Add(Me.TeldenoEditBar1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TeldenoFunctions)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBoxDelimiter)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxDelimiter)
        Me.Controls.Add(Me.TextBoxLocation)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxLenght)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxText)
        Me.Controls.Add(Me.ChkMandatory)
        Me.Controls.Add(Me.SmartTreeView1)
        Me.Controls.Add(Me.TeldenoUIFields)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.TxtMerge)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.HelpProv.SetHelpKeyword(Me, "Main12305.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "teldenoWizzard5"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(462, 378)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
