Partial Class frmFunctionWizzard
    Inherits IXRERIA.UI.Forms.frmGradient

    ' Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataSet11 As DI_Controls.DataSet1
    Friend WithEvents BtnMinus As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnMore As System.Windows.Forms.Button
    Friend WithEvents CtlfuncList1 As DI_Controls.ctlfuncList
    Public WithEvents BtnAdd As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents TxtProp3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtProp2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtProp1 As System.Windows.Forms.TextBox
    Friend WithEvents LabProp3 As System.Windows.Forms.Label
    Friend WithEvents LabProp2 As System.Windows.Forms.Label
    Friend WithEvents LabProp1 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents DsSettings As IXRERIA.DI_Controls.DataSet1
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

    Friend WithEvents CmbTrimAdv As System.Windows.Forms.ComboBox
    Friend WithEvents CmbAddCharacter As System.Windows.Forms.ComboBox
    Friend WithEvents SqlConnection2 As System.Data.SqlClient.SqlConnection
    Friend WithEvents CmbUserNameFunc As System.Windows.Forms.ComboBox
    Friend WithEvents SmartTreeView1 As Xceed.SmartUI.Controls.TreeView.SmartTreeView
    Friend WithEvents TeldenoEditBar1 As IXRERIA.DI_Controls.teldenoEditBar
    Private WithEvents SqlSelectDaFldFunction As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertDaFldFunction As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaFldFunction As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaFldFunction As System.Data.SqlClient.SqlCommand
    Private WithEvents DaFldFunction As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents DaDataIFields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents TxtProp4 As System.Windows.Forms.TextBox
    Friend WithEvents LabProp4 As System.Windows.Forms.Label
    Friend WithEvents LabProp5 As System.Windows.Forms.Label
    Friend WithEvents CmbOperator As System.Windows.Forms.ComboBox
    Friend WithEvents TxtProp5 As System.Windows.Forms.TextBox

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFunctionWizzard))
        Me.TxtProp3 = New System.Windows.Forms.TextBox
        Me.TxtProp2 = New System.Windows.Forms.TextBox
        Me.TxtProp1 = New System.Windows.Forms.TextBox
        Me.LabProp3 = New System.Windows.Forms.Label
        Me.LabProp2 = New System.Windows.Forms.Label
        Me.LabProp1 = New System.Windows.Forms.Label
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.DsSettings = New IXRERIA.DI_Controls.DataSet1
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CmbTrimAdv = New System.Windows.Forms.ComboBox
        Me.CmbAddCharacter = New System.Windows.Forms.ComboBox
        Me.SqlConnection2 = New System.Data.SqlClient.SqlConnection
        Me.CmbUserNameFunc = New System.Windows.Forms.ComboBox
        Me.SmartTreeView1 = New Xceed.SmartUI.Controls.TreeView.SmartTreeView(Me.components)
        Me.TeldenoEditBar1 = New IXRERIA.DI_Controls.teldenoEditBar
        Me.SqlSelectDaFldFunction = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertDaFldFunction = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateDaFldFunction = New System.Data.SqlClient.SqlCommand
        Me.SqlDeleteDaFldFunction = New System.Data.SqlClient.SqlCommand
        Me.DaFldFunction = New System.Data.SqlClient.SqlDataAdapter
        Me.DaDataIFields = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.TxtProp4 = New System.Windows.Forms.TextBox
        Me.LabProp4 = New System.Windows.Forms.Label
        Me.TxtProp5 = New System.Windows.Forms.TextBox
        Me.LabProp5 = New System.Windows.Forms.Label
        Me.CmbOperator = New System.Windows.Forms.ComboBox
        Me.DataSet11 = New IXRERIA.DI_Controls.DataSet1
        Me.BtnMore = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnMinus = New System.Windows.Forms.Button
        Me.CtlfuncList1 = New IXRERIA.DI_Controls.ctlfuncList
        Me.BtnAdd = New IXRERIA.UI.Buttons.GradientButton
        CType(Me.DsSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtProp3
        '
        Me.TxtProp3.Location = New System.Drawing.Point(352, 72)
        Me.TxtProp3.Name = "TxtProp3"
        Me.TxtProp3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtProp3.Size = New System.Drawing.Size(141, 20)
        Me.TxtProp3.TabIndex = 45
        '
        'TxtProp2
        '
        Me.TxtProp2.Location = New System.Drawing.Point(352, 41)
        Me.TxtProp2.Name = "TxtProp2"
        Me.TxtProp2.Size = New System.Drawing.Size(141, 20)
        Me.TxtProp2.TabIndex = 44
        '
        'TxtProp1
        '
        Me.TxtProp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtProp1.BackColor = System.Drawing.SystemColors.Window
        Me.TxtProp1.Location = New System.Drawing.Point(352, 8)
        Me.TxtProp1.Name = "TxtProp1"
        Me.TxtProp1.Size = New System.Drawing.Size(371, 20)
        Me.TxtProp1.TabIndex = 4
        '
        'LabProp3
        '
        Me.LabProp3.BackColor = System.Drawing.Color.Transparent
        Me.LabProp3.Location = New System.Drawing.Point(234, 72)
        Me.LabProp3.Name = "LabProp3"
        Me.LabProp3.Size = New System.Drawing.Size(112, 20)
        Me.LabProp3.TabIndex = 42
        Me.LabProp3.Text = "Label4"
        '
        'LabProp2
        '
        Me.LabProp2.BackColor = System.Drawing.Color.Transparent
        Me.LabProp2.Location = New System.Drawing.Point(234, 40)
        Me.LabProp2.Name = "LabProp2"
        Me.LabProp2.Size = New System.Drawing.Size(112, 20)
        Me.LabProp2.TabIndex = 41
        Me.LabProp2.Text = "Label3"
        '
        'LabProp1
        '
        Me.LabProp1.BackColor = System.Drawing.Color.Transparent
        Me.LabProp1.Location = New System.Drawing.Point(234, 8)
        Me.LabProp1.Name = "LabProp1"
        Me.LabProp1.Size = New System.Drawing.Size(112, 20)
        Me.LabProp1.TabIndex = 40
        Me.LabProp1.Text = "Label2"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem5, Me.MenuItem6})
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.Text = "Move Down"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "Move Up"
        '
        'DsSettings
        '
        Me.DsSettings.DataSetName = "DataSet1"
        Me.DsSettings.Locale = New System.Globalization.CultureInfo("")
        Me.DsSettings.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CmbTrimAdv
        '
        Me.CmbTrimAdv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbTrimAdv.Location = New System.Drawing.Point(352, 40)
        Me.CmbTrimAdv.Name = "CmbTrimAdv"
        Me.CmbTrimAdv.Size = New System.Drawing.Size(371, 21)
        Me.CmbTrimAdv.TabIndex = 5
        Me.CmbTrimAdv.Visible = False
        '
        'CmbAddCharacter
        '
        Me.CmbAddCharacter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbAddCharacter.Location = New System.Drawing.Point(352, 71)
        Me.CmbAddCharacter.Name = "CmbAddCharacter"
        Me.CmbAddCharacter.Size = New System.Drawing.Size(371, 21)
        Me.CmbAddCharacter.TabIndex = 6
        Me.CmbAddCharacter.Visible = False
        '
        'SqlConnection2
        '
        Me.SqlConnection2.ConnectionString = "Data Source=dbhost.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection2.FireInfoMessageEventOnUserErrors = False
        '
        'CmbUserNameFunc
        '
        Me.CmbUserNameFunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUserNameFunc.Location = New System.Drawing.Point(41, 34)
        Me.CmbUserNameFunc.Name = "CmbUserNameFunc"
        Me.CmbUserNameFunc.Size = New System.Drawing.Size(187, 21)
        Me.CmbUserNameFunc.TabIndex = 1
        '
        'SmartTreeView1
        '
        Me.SmartTreeView1.AllowDrop = True
        Me.SmartTreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SmartTreeView1.Location = New System.Drawing.Point(41, 61)
        Me.SmartTreeView1.Name = "SmartTreeView1"
        Me.SmartTreeView1.Size = New System.Drawing.Size(187, 107)
        Me.SmartTreeView1.TabIndex = 2
        Me.SmartTreeView1.Text = "SmartTreeView1"
        '
        'TeldenoEditBar1
        '
        Me.TeldenoEditBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TeldenoEditBar1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TeldenoEditBar1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoEditBar1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoEditBar1.GradientFillForm = True
        Me.TeldenoEditBar1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoEditBar1.Location = New System.Drawing.Point(0, 181)
        Me.TeldenoEditBar1.Name = "TeldenoEditBar1"
        Me.TeldenoEditBar1.Size = New System.Drawing.Size(737, 47)
        Me.TeldenoEditBar1.TabIndex = 10
        Me.TeldenoEditBar1.TabStop = False
        Me.TeldenoEditBar1.TopButtons = 0
        '
        'SqlSelectDaFldFunction
        '
        Me.SqlSelectDaFldFunction.CommandText = "SELECT DataFieldName, DestType, FunctionUserName FROM tblDI_FldFunction"
        Me.SqlSelectDaFldFunction.Connection = Me.SqlConnection2
        '
        'SqlInsertDaFldFunction
        '
        Me.SqlInsertDaFldFunction.CommandText = resources.GetString("SqlInsertDaFldFunction.CommandText")
        Me.SqlInsertDaFldFunction.Connection = Me.SqlConnection2
        Me.SqlInsertDaFldFunction.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@DestType", System.Data.SqlDbType.TinyInt, 0, "DestType"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName")})
        '
        'SqlUpdateDaFldFunction
        '
        Me.SqlUpdateDaFldFunction.CommandText = resources.GetString("SqlUpdateDaFldFunction.CommandText")
        Me.SqlUpdateDaFldFunction.Connection = Me.SqlConnection2
        Me.SqlUpdateDaFldFunction.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@DestType", System.Data.SqlDbType.TinyInt, 0, "DestType"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DestType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DestType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteDaFldFunction
        '
        Me.SqlDeleteDaFldFunction.CommandText = resources.GetString("SqlDeleteDaFldFunction.CommandText")
        Me.SqlDeleteDaFldFunction.Connection = Me.SqlConnection2
        Me.SqlDeleteDaFldFunction.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DestType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DestType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaFldFunction
        '
        Me.DaFldFunction.DeleteCommand = Me.SqlDeleteDaFldFunction
        Me.DaFldFunction.InsertCommand = Me.SqlInsertDaFldFunction
        Me.DaFldFunction.SelectCommand = Me.SqlSelectDaFldFunction
        Me.DaFldFunction.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_FldFunction", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("DataFieldName", "DataFieldName"), New System.Data.Common.DataColumnMapping("DestType", "DestType"), New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName")})})
        Me.DaFldFunction.UpdateCommand = Me.SqlUpdateDaFldFunction
        '
        'DaDataIFields
        '
        Me.DaDataIFields.DeleteCommand = Me.SqlDeleteCommand1
        Me.DaDataIFields.InsertCommand = Me.SqlInsertCommand1
        Me.DaDataIFields.SelectCommand = Me.SqlSelectCommand1
        Me.DaDataIFields.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_DataFields", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("SourceName", "SourceName"), New System.Data.Common.DataColumnMapping("DataLinkName", "DataLinkName"), New System.Data.Common.DataColumnMapping("ID_UI_Fields", "ID_UI_Fields"), New System.Data.Common.DataColumnMapping("DataFieldName", "DataFieldName"), New System.Data.Common.DataColumnMapping("MergeRank", "MergeRank"), New System.Data.Common.DataColumnMapping("Location", "Location"), New System.Data.Common.DataColumnMapping("Delimiter", "Delimiter"), New System.Data.Common.DataColumnMapping("Lenght", "Lenght"), New System.Data.Common.DataColumnMapping("Text", "Text"), New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName"), New System.Data.Common.DataColumnMapping("Mandatory", "Mandatory")})})
        Me.DaDataIFields.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection2
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConnection2
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRa" & _
            "nk, Location, Delimiter, Lenght, Text, FunctionUserName, Mandatory FROM tblDI_Da" & _
            "taFields"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection2
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection2
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@DataLinkName", System.Data.SqlDbType.NVarChar, 0, "DataLinkName"), New System.Data.SqlClient.SqlParameter("@ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, "ID_UI_Fields"), New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@MergeRank", System.Data.SqlDbType.TinyInt, 0, "MergeRank"), New System.Data.SqlClient.SqlParameter("@Location", System.Data.SqlDbType.SmallInt, 0, "Location"), New System.Data.SqlClient.SqlParameter("@Delimiter", System.Data.SqlDbType.NVarChar, 0, "Delimiter"), New System.Data.SqlClient.SqlParameter("@Lenght", System.Data.SqlDbType.TinyInt, 0, "Lenght"), New System.Data.SqlClient.SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 0, "Text"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Mandatory", System.Data.SqlDbType.Bit, 0, "Mandatory"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataLinkName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataLinkName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_UI_Fields", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_UI_Fields", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MergeRank", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MergeRank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Location", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Location", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Delimiter", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Delimiter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Delimiter", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Lenght", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Lenght", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Lenght", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Text", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Text", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Text", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Mandatory", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Mandatory", System.Data.SqlDbType.Bit, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Mandatory", System.Data.DataRowVersion.Original, Nothing)})
        '
        'TxtProp4
        '
        Me.TxtProp4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtProp4.BackColor = System.Drawing.SystemColors.Window
        Me.TxtProp4.Location = New System.Drawing.Point(352, 104)
        Me.TxtProp4.Name = "TxtProp4"
        Me.TxtProp4.Size = New System.Drawing.Size(371, 20)
        Me.TxtProp4.TabIndex = 7
        '
        'LabProp4
        '
        Me.LabProp4.BackColor = System.Drawing.Color.Transparent
        Me.LabProp4.Location = New System.Drawing.Point(234, 104)
        Me.LabProp4.Name = "LabProp4"
        Me.LabProp4.Size = New System.Drawing.Size(112, 20)
        Me.LabProp4.TabIndex = 52
        Me.LabProp4.Text = "Label4"
        '
        'TxtProp5
        '
        Me.TxtProp5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtProp5.BackColor = System.Drawing.SystemColors.Window
        Me.TxtProp5.Location = New System.Drawing.Point(352, 136)
        Me.TxtProp5.Name = "TxtProp5"
        Me.TxtProp5.Size = New System.Drawing.Size(371, 20)
        Me.TxtProp5.TabIndex = 8
        '
        'LabProp5
        '
        Me.LabProp5.BackColor = System.Drawing.Color.Transparent
        Me.LabProp5.Location = New System.Drawing.Point(234, 136)
        Me.LabProp5.Name = "LabProp5"
        Me.LabProp5.Size = New System.Drawing.Size(112, 20)
        Me.LabProp5.TabIndex = 54
        Me.LabProp5.Text = "Label5"
        '
        'CmbOperator
        '
        Me.CmbOperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbOperator.Items.AddRange(New Object() {"=", ">", ">=", "<>", "<", "<="})
        Me.CmbOperator.Location = New System.Drawing.Point(352, 40)
        Me.CmbOperator.Name = "CmbOperator"
        Me.CmbOperator.Size = New System.Drawing.Size(371, 21)
        Me.CmbOperator.TabIndex = 56
        Me.CmbOperator.Visible = False
        '
        'DataSet11
        '
        Me.DataSet11.DataSetName = "DataSet1"
        Me.DataSet11.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BtnMore
        '
        Me.BtnMore.ImageIndex = 0
        Me.BtnMore.ImageList = Me.ImageList1
        Me.BtnMore.Location = New System.Drawing.Point(8, 61)
        Me.BtnMore.Name = "BtnMore"
        Me.BtnMore.Size = New System.Drawing.Size(27, 39)
        Me.BtnMore.TabIndex = 11
        Me.BtnMore.Text = "|"
        Me.BtnMore.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ARW06DN.ICO")
        Me.ImageList1.Images.SetKeyName(1, "ARW06UP.ICO")
        '
        'BtnMinus
        '
        Me.BtnMinus.ImageIndex = 1
        Me.BtnMinus.ImageList = Me.ImageList1
        Me.BtnMinus.Location = New System.Drawing.Point(8, 123)
        Me.BtnMinus.Name = "BtnMinus"
        Me.BtnMinus.Size = New System.Drawing.Size(27, 39)
        Me.BtnMinus.TabIndex = 12
        Me.BtnMinus.Text = "|"
        Me.BtnMinus.UseVisualStyleBackColor = True
        '
        'CtlfuncList1
        '
        Me.CtlfuncList1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlfuncList1.Location = New System.Drawing.Point(237, 8)
        Me.CtlfuncList1.Name = "CtlfuncList1"
        Me.CtlfuncList1.Size = New System.Drawing.Size(489, 167)
        Me.CtlfuncList1.TabIndex = 9
        Me.CtlfuncList1.Visible = False
        '
        'BtnAdd
        '
        Me.BtnAdd.BackColor = System.Drawing.Color.LightCyan
        Me.BtnAdd.BorderColor = System.Drawing.Color.Black
        Me.BtnAdd.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnAdd.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnAdd.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnAdd.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAdd.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnAdd.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnAdd.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnAdd.HoverColor1 = System.Drawing.Color.White
        Me.BtnAdd.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnAdd.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnAdd.Location = New System.Drawing.Point(41, 8)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.NormalColor1 = System.Drawing.Color.White
        Me.BtnAdd.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAdd.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAdd.Size = New System.Drawing.Size(187, 23)
        Me.BtnAdd.TabIndex = 0
        Me.BtnAdd.Tag = "New"
        Me.BtnAdd.Text = "New"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'frmFunctionWizzard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(735, 226)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.CtlfuncList1)
        Me.Controls.Add(Me.BtnMinus)
        Me.Controls.Add(Me.BtnMore)
        Me.Controls.Add(Me.TxtProp5)
        Me.Controls.Add(Me.TxtProp4)
        Me.Controls.Add(Me.TeldenoEditBar1)
        Me.Controls.Add(Me.CmbUserNameFunc)
        Me.Controls.Add(Me.SmartTreeView1)
        Me.Controls.Add(Me.CmbTrimAdv)
        Me.Controls.Add(Me.CmbAddCharacter)
        Me.Controls.Add(Me.TxtProp1)
        Me.Controls.Add(Me.TxtProp3)
        Me.Controls.Add(Me.TxtProp2)
        Me.Controls.Add(Me.CmbOperator)
        Me.Controls.Add(Me.LabProp5)
        Me.Controls.Add(Me.LabProp4)
        Me.Controls.Add(Me.LabProp3)
        Me.Controls.Add(Me.LabProp2)
        Me.Controls.Add(Me.LabProp1)
        Me.HelpProv.SetHelpKeyword(Me, "Main12306.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFunctionWizzard"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Tag = ""
        Me.Text = "Function Wizard"
        CType(Me.DsSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
