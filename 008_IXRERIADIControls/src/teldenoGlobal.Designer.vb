<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoGlobal
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbGlobalName As System.Windows.Forms.ComboBox
    Friend WithEvents DataSet11 As IXRERIA.DI_Controls.DataSet1
    Friend WithEvents DaGlobalName As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaSourceName As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents BtnRun As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ChklistSource As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DaCrcCreateCube As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents CmbCubeName As System.Windows.Forms.CheckedListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(teldenoGlobal))
        Me.DaGlobalName = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.DaSourceName = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbGlobalName = New System.Windows.Forms.ComboBox
        Me.DataSet11 = New IXRERIA.DI_Controls.DataSet1
        Me.BtnRun = New IXRERIA.UI.Buttons.GradientButton
        Me.ChklistSource = New System.Windows.Forms.CheckedListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.DaCrcCreateCube = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand3 = New System.Data.SqlClient.SqlCommand
        Me.CmbCubeName = New System.Windows.Forms.CheckedListBox
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DaGlobalName
        '
        Me.DaGlobalName.DeleteCommand = Me.SqlDeleteCommand1
        Me.DaGlobalName.InsertCommand = Me.SqlInsertCommand1
        Me.DaGlobalName.SelectCommand = Me.SqlSelectCommand1
        Me.DaGlobalName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_Global", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName")})})
        Me.DaGlobalName.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM [tblDI_Global] WHERE (([GlobalName] = @Original_GlobalName))"
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbhost.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO [tblDI_Global] ([GlobalName]) VALUES (@GlobalName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT GlobalName FROM tblDI_Global WHERE (GlobalName = @GlobalName)"
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT GlobalName FROM tblDI_Global"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = "UPDATE [tblDI_Global] SET [GlobalName] = @GlobalName WHERE (([GlobalName] = @Original_GlobalName));" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT GlobalName FROM tblDI_Global WHERE (GlobalName = @GlobalName)"
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaSourceName
        '
        Me.DaSourceName.DeleteCommand = Me.SqlDeleteCommand2
        Me.DaSourceName.InsertCommand = Me.SqlInsertCommand2
        Me.DaSourceName.SelectCommand = Me.SqlSelectCommand2
        Me.DaSourceName.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_SourceName", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GlobalName", "GlobalName"), New System.Data.Common.DataColumnMapping("SourceName", "SourceName"), New System.Data.Common.DataColumnMapping("ID_SourceType", "ID_SourceType")})})
        Me.DaSourceName.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM [tblDI_SourceName] WHERE (([GlobalName] = @Original_GlobalName) AND ([SourceName] = @Original_SourceName) AND ([ID_SourceType] = @Original_ID_SourceType))"
        Me.SqlDeleteCommand2.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_SourceType", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_SourceType", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = resources.GetString("SqlInsertCommand2.CommandText")
        Me.SqlInsertCommand2.Connection = Me.SqlConnection1
        Me.SqlInsertCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@ID_SourceType", System.Data.SqlDbType.SmallInt, 0, "ID_SourceType")})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT GlobalName, SourceName, ID_SourceType FROM tblDI_SourceName"
        Me.SqlSelectCommand2.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = resources.GetString("SqlUpdateCommand2.CommandText")
        Me.SqlUpdateCommand2.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand2.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@GlobalName", System.Data.SqlDbType.NVarChar, 0, "GlobalName"), New System.Data.SqlClient.SqlParameter("@SourceName", System.Data.SqlDbType.NVarChar, 0, "SourceName"), New System.Data.SqlClient.SqlParameter("@ID_SourceType", System.Data.SqlDbType.SmallInt, 0, "ID_SourceType"), New System.Data.SqlClient.SqlParameter("@Original_GlobalName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GlobalName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_SourceType", System.Data.SqlDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_SourceType", System.Data.DataRowVersion.Original, Nothing)})
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Global Name"
        '
        'CmbGlobalName
        '
        Me.CmbGlobalName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGlobalName.Location = New System.Drawing.Point(16, 40)
        Me.CmbGlobalName.Name = "CmbGlobalName"
        Me.CmbGlobalName.Size = New System.Drawing.Size(144, 21)
        Me.CmbGlobalName.TabIndex = 1
        '
        'DataSet11
        '
        Me.DataSet11.DataSetName = "DataSet1"
        Me.DataSet11.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DataSet11.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BtnRun
        '
        Me.BtnRun.BorderColor = System.Drawing.Color.Black
        Me.BtnRun.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnRun.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRun.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRun.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRun.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRun.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRun.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRun.HoverColor1 = System.Drawing.Color.White
        Me.BtnRun.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRun.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRun.Location = New System.Drawing.Point(176, 128)
        Me.BtnRun.Name = "BtnRun"
        Me.BtnRun.NormalColor1 = System.Drawing.Color.White
        Me.BtnRun.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRun.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRun.Size = New System.Drawing.Size(144, 23)
        Me.BtnRun.TabIndex = 4
        Me.BtnRun.Text = "Run"
        '
        'ChklistSource
        '
        Me.ChklistSource.Location = New System.Drawing.Point(16, 64)
        Me.ChklistSource.Name = "ChklistSource"
        Me.ChklistSource.Size = New System.Drawing.Size(144, 79)
        Me.ChklistSource.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(184, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Cube Name"
        '
        'DaCrcCreateCube
        '
        Me.DaCrcCreateCube.DeleteCommand = Me.SqlDeleteCommand3
        Me.DaCrcCreateCube.InsertCommand = Me.SqlInsertCommand3
        Me.DaCrcCreateCube.SelectCommand = Me.SqlSelectCommand3
        Me.DaCrcCreateCube.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCCreateCube", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("Description", "Description")})})
        Me.DaCrcCreateCube.UpdateCommand = Me.SqlUpdateCommand3
        '
        'SqlDeleteCommand3
        '
        Me.SqlDeleteCommand3.CommandText = "DELETE FROM [tblCrCCreateCube] WHERE (([SetName] = @Original_SetName) AND ((@IsNull_Description = 1 AND [Description] IS NULL) OR ([Description] = @Original_Description)))"
        Me.SqlDeleteCommand3.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand3
        '
        Me.SqlInsertCommand3.CommandText = "INSERT INTO [tblCrCCreateCube] ([SetName], [Description]) VALUES (@SetName, @Description);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT SetName, Description FROM tblCrCCreateCube WHERE (SetName = @SetName)"
        Me.SqlInsertCommand3.Connection = Me.SqlConnection1
        Me.SqlInsertCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description")})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = "SELECT SetName, Description FROM tblCrCCreateCube"
        Me.SqlSelectCommand3.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand3
        '
        Me.SqlUpdateCommand3.CommandText = resources.GetString("SqlUpdateCommand3.CommandText")
        Me.SqlUpdateCommand3.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand3.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing)})
        '
        'CmbCubeName
        '
        Me.CmbCubeName.Location = New System.Drawing.Point(176, 40)
        Me.CmbCubeName.Name = "CmbCubeName"
        Me.CmbCubeName.Size = New System.Drawing.Size(144, 79)
        Me.CmbCubeName.TabIndex = 7
        '
        'teldenoGlobal
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.CmbCubeName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ChklistSource)
        Me.Controls.Add(Me.BtnRun)
        Me.Controls.Add(Me.CmbGlobalName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "teldenoGlobal"
        Me.Size = New System.Drawing.Size(336, 160)
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
