<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalFunctions
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CmbFunc1 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc2 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc3 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc6 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc5 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc4 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc9 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc8 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc7 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc12 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc11 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFunc10 As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents DaFldFuction As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents CmbFunc13 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dsSetting As dsDI_FileSettings
    Friend WithEvents BtnShowFunciotns As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnClose As IXRERIA.UI.Buttons.GradientButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalFunctions))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CmbFunc1 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc2 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc3 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc6 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc5 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc4 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc9 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc8 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc7 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc12 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc11 = New System.Windows.Forms.ComboBox()
        Me.CmbFunc10 = New System.Windows.Forms.ComboBox()
        Me.btnSave = New IXRERIA.UI.Buttons.GradientButton()
        Me.DaFldFuction = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.CmbFunc13 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnShowFunciotns = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "AccCode"
        Me.Label1.Text = "AccCode"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "AccName"
        Me.Label2.Text = "AccName"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Tag = "AccAtt"
        Me.Label3.Text = "AccAtt"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 21)
        Me.Label4.TabIndex = 3
        Me.Label4.Tag = "ActCode"
        Me.Label4.Text = "ActCode"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(8, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 21)
        Me.Label5.TabIndex = 4
        Me.Label5.Tag = "ActName"
        Me.Label5.Text = "ActName"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 21)
        Me.Label6.TabIndex = 5
        Me.Label6.Tag = "ActAtt"
        Me.Label6.Text = "ActAtt"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 21)
        Me.Label7.TabIndex = 6
        Me.Label7.Tag = "Firma"
        Me.Label7.Text = "Firma"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(8, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 21)
        Me.Label8.TabIndex = 7
        Me.Label8.Tag = "Extra"
        Me.Label8.Text = "Extra"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(8, 200)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 21)
        Me.Label9.TabIndex = 8
        Me.Label9.Tag = "GenAtt"
        Me.Label9.Text = "GenAtt"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(8, 224)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 21)
        Me.Label10.TabIndex = 9
        Me.Label10.Tag = "Year"
        Me.Label10.Text = "Year"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(8, 248)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 21)
        Me.Label11.TabIndex = 10
        Me.Label11.Tag = "Month"
        Me.Label11.Text = "Month"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(8, 272)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 21)
        Me.Label12.TabIndex = 11
        Me.Label12.Tag = "Day"
        Me.Label12.Text = "Day"
        '
        'CmbFunc1
        '
        Me.CmbFunc1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc1.Location = New System.Drawing.Point(120, 8)
        Me.CmbFunc1.Name = "CmbFunc1"
        Me.CmbFunc1.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc1.TabIndex = 0
        Me.CmbFunc1.Tag = "AccCode"
        '
        'CmbFunc2
        '
        Me.CmbFunc2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc2.Location = New System.Drawing.Point(120, 32)
        Me.CmbFunc2.Name = "CmbFunc2"
        Me.CmbFunc2.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc2.TabIndex = 1
        Me.CmbFunc2.Tag = "AccName"
        '
        'CmbFunc3
        '
        Me.CmbFunc3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc3.Location = New System.Drawing.Point(120, 56)
        Me.CmbFunc3.Name = "CmbFunc3"
        Me.CmbFunc3.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc3.TabIndex = 2
        Me.CmbFunc3.Tag = "AccAtt"
        '
        'CmbFunc6
        '
        Me.CmbFunc6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc6.Location = New System.Drawing.Point(120, 128)
        Me.CmbFunc6.Name = "CmbFunc6"
        Me.CmbFunc6.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc6.TabIndex = 5
        Me.CmbFunc6.Tag = "ActAtt"
        '
        'CmbFunc5
        '
        Me.CmbFunc5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc5.Location = New System.Drawing.Point(120, 104)
        Me.CmbFunc5.Name = "CmbFunc5"
        Me.CmbFunc5.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc5.TabIndex = 4
        Me.CmbFunc5.Tag = "ActName"
        '
        'CmbFunc4
        '
        Me.CmbFunc4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc4.Location = New System.Drawing.Point(120, 80)
        Me.CmbFunc4.Name = "CmbFunc4"
        Me.CmbFunc4.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc4.TabIndex = 3
        Me.CmbFunc4.Tag = "ActCode"
        '
        'CmbFunc9
        '
        Me.CmbFunc9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc9.Location = New System.Drawing.Point(120, 200)
        Me.CmbFunc9.Name = "CmbFunc9"
        Me.CmbFunc9.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc9.TabIndex = 8
        Me.CmbFunc9.Tag = "GenAtt"
        '
        'CmbFunc8
        '
        Me.CmbFunc8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc8.Location = New System.Drawing.Point(120, 176)
        Me.CmbFunc8.Name = "CmbFunc8"
        Me.CmbFunc8.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc8.TabIndex = 7
        Me.CmbFunc8.Tag = "Extra"
        '
        'CmbFunc7
        '
        Me.CmbFunc7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc7.Location = New System.Drawing.Point(120, 152)
        Me.CmbFunc7.Name = "CmbFunc7"
        Me.CmbFunc7.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc7.TabIndex = 6
        Me.CmbFunc7.Tag = "Firma"
        '
        'CmbFunc12
        '
        Me.CmbFunc12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc12.Enabled = False
        Me.CmbFunc12.Location = New System.Drawing.Point(120, 272)
        Me.CmbFunc12.Name = "CmbFunc12"
        Me.CmbFunc12.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc12.TabIndex = 11
        Me.CmbFunc12.Tag = "Day"
        '
        'CmbFunc11
        '
        Me.CmbFunc11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc11.Enabled = False
        Me.CmbFunc11.Location = New System.Drawing.Point(120, 248)
        Me.CmbFunc11.Name = "CmbFunc11"
        Me.CmbFunc11.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc11.TabIndex = 10
        Me.CmbFunc11.Tag = "Month"
        '
        'CmbFunc10
        '
        Me.CmbFunc10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc10.Enabled = False
        Me.CmbFunc10.Location = New System.Drawing.Point(120, 224)
        Me.CmbFunc10.Name = "CmbFunc10"
        Me.CmbFunc10.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc10.TabIndex = 9
        Me.CmbFunc10.Tag = "Year"
        '
        'btnSave
        '
        Me.btnSave.BorderColor = System.Drawing.Color.Black
        Me.btnSave.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSave.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnSave.DownColor2 = System.Drawing.Color.Lavender
        Me.btnSave.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnSave.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnSave.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnSave.HoverColor1 = System.Drawing.Color.White
        Me.btnSave.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnSave.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnSave.Location = New System.Drawing.Point(120, 328)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.NormalColor1 = System.Drawing.Color.White
        Me.btnSave.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnSave.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnSave.Size = New System.Drawing.Size(104, 23)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        '
        'DaFldFuction
        '
        Me.DaFldFuction.DeleteCommand = Me.SqlDeleteCommand1
        Me.DaFldFuction.InsertCommand = Me.SqlInsertCommand1
        Me.DaFldFuction.SelectCommand = Me.SqlSelectCommand1
        Me.DaFldFuction.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblDI_FldFunction", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("DataFieldName", "DataFieldName"), New System.Data.Common.DataColumnMapping("DestType", "DestType"), New System.Data.Common.DataColumnMapping("FunctionUserName", "FunctionUserName")})})
        Me.DaFldFuction.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = resources.GetString("SqlDeleteCommand1.CommandText")
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DestType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DestType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbserver.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = resources.GetString("SqlInsertCommand1.CommandText")
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@DestType", System.Data.SqlDbType.TinyInt, 0, "DestType"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName")})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT DataFieldName, DestType, FunctionUserName FROM tblDI_FldFunction"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = resources.GetString("SqlUpdateCommand1.CommandText")
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataFieldName", System.Data.SqlDbType.NVarChar, 0, "DataFieldName"), New System.Data.SqlClient.SqlParameter("@DestType", System.Data.SqlDbType.TinyInt, 0, "DestType"), New System.Data.SqlClient.SqlParameter("@FunctionUserName", System.Data.SqlDbType.NVarChar, 0, "FunctionUserName"), New System.Data.SqlClient.SqlParameter("@Original_DataFieldName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DataFieldName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DestType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DestType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_FunctionUserName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_FunctionUserName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FunctionUserName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'CmbFunc13
        '
        Me.CmbFunc13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFunc13.Location = New System.Drawing.Point(120, 296)
        Me.CmbFunc13.Name = "CmbFunc13"
        Me.CmbFunc13.Size = New System.Drawing.Size(216, 21)
        Me.CmbFunc13.TabIndex = 12
        Me.CmbFunc13.Tag = "Value"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(8, 296)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 21)
        Me.Label13.TabIndex = 26
        Me.Label13.Tag = "Value"
        Me.Label13.Text = "Value"
        '
        'BtnShowFunciotns
        '
        Me.BtnShowFunciotns.BorderColor = System.Drawing.Color.Black
        Me.BtnShowFunciotns.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnShowFunciotns.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnShowFunciotns.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnShowFunciotns.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowFunciotns.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnShowFunciotns.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnShowFunciotns.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnShowFunciotns.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnShowFunciotns.HoverColor1 = System.Drawing.Color.White
        Me.BtnShowFunciotns.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnShowFunciotns.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnShowFunciotns.Location = New System.Drawing.Point(8, 328)
        Me.BtnShowFunciotns.Name = "BtnShowFunciotns"
        Me.BtnShowFunciotns.NormalColor1 = System.Drawing.Color.White
        Me.BtnShowFunciotns.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnShowFunciotns.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowFunciotns.Size = New System.Drawing.Size(104, 23)
        Me.BtnShowFunciotns.TabIndex = 13
        Me.BtnShowFunciotns.Text = "Show Functions"
        '
        'BtnClose
        '
        Me.BtnClose.BorderColor = System.Drawing.Color.Black
        Me.BtnClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClose.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClose.HoverColor1 = System.Drawing.Color.White
        Me.BtnClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClose.Location = New System.Drawing.Point(232, 328)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.NormalColor1 = System.Drawing.Color.White
        Me.BtnClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.Size = New System.Drawing.Size(104, 23)
        Me.BtnClose.TabIndex = 15
        Me.BtnClose.Tag = "Close"
        Me.BtnClose.Text = "Close"
        '
        'frmGlobalFunctions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(346, 360)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnShowFunciotns)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CmbFunc13)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.CmbFunc12)
        Me.Controls.Add(Me.CmbFunc11)
        Me.Controls.Add(Me.CmbFunc10)
        Me.Controls.Add(Me.CmbFunc9)
        Me.Controls.Add(Me.CmbFunc8)
        Me.Controls.Add(Me.CmbFunc7)
        Me.Controls.Add(Me.CmbFunc6)
        Me.Controls.Add(Me.CmbFunc5)
        Me.Controls.Add(Me.CmbFunc4)
        Me.Controls.Add(Me.CmbFunc3)
        Me.Controls.Add(Me.CmbFunc2)
        Me.Controls.Add(Me.CmbFunc1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGlobalFunctions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Global Functions"
        Me.Text = "Global Functions"
        Me.ResumeLayout(False)

    End Sub
End Class
