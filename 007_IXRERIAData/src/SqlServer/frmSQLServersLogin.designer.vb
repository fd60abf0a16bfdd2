Namespace SqlServer
Partial Class frmSQLServersLogin
#Region "Windows Form Designer generated code "
	Inherits IXRERIA.UI.Forms.frmGradient
	Friend WithEvents LabelInfo As System.Windows.Forms.Label
	Public WithEvents BtnAdvanced As IXRERIA.UI.Buttons.GradientButton
	Friend WithEvents TxtConnection As System.Windows.Forms.TextBox
	Friend WithEvents NumericUpDownTimeOut As System.Windows.Forms.NumericUpDown
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents cmdDisconnect As IXRERIA.UI.Buttons.GradientButton
	Public WithEvents cmdOK As IXRERIA.UI.Buttons.GradientButton
	Public WithEvents cmdCancel As IXRERIA.UI.Buttons.GradientButton
	Public WithEvents txtServer As System.Windows.Forms.ComboBox
	Public WithEvents chkAuthentication As System.Windows.Forms.CheckBox
	Public WithEvents txtUsername As System.Windows.Forms.TextBox
	Public WithEvents txtPasswd As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents txtDataBases As System.Windows.Forms.ComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdSelect As IXRERIA.UI.Buttons.GradientButton
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.NumericUpDownTimeOut = New System.Windows.Forms.NumericUpDown()
		Me.cmdDisconnect = New IXRERIA.UI.Buttons.GradientButton()
		Me.cmdOK = New IXRERIA.UI.Buttons.GradientButton()
		Me.cmdCancel = New IXRERIA.UI.Buttons.GradientButton()
		Me.txtServer = New System.Windows.Forms.ComboBox()
		Me.chkAuthentication = New System.Windows.Forms.CheckBox()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txtUsername = New System.Windows.Forms.TextBox()
		Me.txtPasswd = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.BtnAdvanced = New IXRERIA.UI.Buttons.GradientButton()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtDataBases = New System.Windows.Forms.ComboBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.cmdSelect = New IXRERIA.UI.Buttons.GradientButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.LabelInfo = New System.Windows.Forms.Label()
		Me.TxtConnection = New System.Windows.Forms.TextBox()
		CType(Me.NumericUpDownTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'NumericUpDownTimeOut
		'
		Me.NumericUpDownTimeOut.Location = New System.Drawing.Point(15, 163)
		Me.NumericUpDownTimeOut.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
		Me.NumericUpDownTimeOut.Name = "NumericUpDownTimeOut"
		Me.NumericUpDownTimeOut.Size = New System.Drawing.Size(75, 20)
		Me.NumericUpDownTimeOut.TabIndex = 17
		Me.ToolTip1.SetToolTip(Me.NumericUpDownTimeOut, "TimeOut in Seconds")
		Me.NumericUpDownTimeOut.Value = New Decimal(New Integer() {15, 0, 0, 0})
		'
		'cmdDisconnect
		'
		Me.cmdDisconnect.BorderColor = System.Drawing.Color.Black
		Me.cmdDisconnect.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.cmdDisconnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDisconnect.DownColor1 = System.Drawing.Color.AliceBlue
		Me.cmdDisconnect.DownColor2 = System.Drawing.Color.Lavender
		Me.cmdDisconnect.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdDisconnect.FontHoverColor = System.Drawing.Color.DarkRed
		Me.cmdDisconnect.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
		Me.cmdDisconnect.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.cmdDisconnect.HoverColor1 = System.Drawing.Color.White
		Me.cmdDisconnect.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.cmdDisconnect.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.cmdDisconnect.Location = New System.Drawing.Point(14, 159)
		Me.cmdDisconnect.Name = "cmdDisconnect"
		Me.cmdDisconnect.NormalColor1 = System.Drawing.Color.White
		Me.cmdDisconnect.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.cmdDisconnect.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdDisconnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDisconnect.Size = New System.Drawing.Size(72, 24)
		Me.cmdDisconnect.TabIndex = 3
		Me.cmdDisconnect.Tag = "Disconnect"
		Me.cmdDisconnect.Text = "‏נתק"
		Me.cmdDisconnect.Visible = False
		'
		'cmdOK
		'
		Me.cmdOK.BorderColor = System.Drawing.Color.Black
		Me.cmdOK.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DownColor1 = System.Drawing.Color.AliceBlue
		Me.cmdOK.DownColor2 = System.Drawing.Color.Lavender
		Me.cmdOK.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdOK.FontHoverColor = System.Drawing.Color.DarkRed
		Me.cmdOK.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
		Me.cmdOK.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.cmdOK.HoverColor1 = System.Drawing.Color.White
		Me.cmdOK.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.cmdOK.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.cmdOK.Location = New System.Drawing.Point(96, 159)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.NormalColor1 = System.Drawing.Color.White
		Me.cmdOK.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.cmdOK.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(207, 24)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Tag = "Logon to Server"
		Me.cmdOK.Text = "‏התחברות לשרת"
		'
		'cmdCancel
		'
		Me.cmdCancel.BorderColor = System.Drawing.Color.Black
		Me.cmdCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DownColor1 = System.Drawing.Color.AliceBlue
		Me.cmdCancel.DownColor2 = System.Drawing.Color.Lavender
		Me.cmdCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdCancel.FontHoverColor = System.Drawing.Color.DarkRed
		Me.cmdCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
		Me.cmdCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.cmdCancel.HoverColor1 = System.Drawing.Color.White
		Me.cmdCancel.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.cmdCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.cmdCancel.Location = New System.Drawing.Point(175, 314)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.NormalColor1 = System.Drawing.Color.White
		Me.cmdCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.cmdCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(128, 23)
		Me.cmdCancel.TabIndex = 7
		Me.cmdCancel.Tag = "Cancel"
		Me.cmdCancel.Text = "‏ביטול"
		'
		'txtServer
		'
		Me.txtServer.Cursor = System.Windows.Forms.Cursors.Default
		Me.HelpProv.SetHelpKeyword(Me.txtServer, "1201")
		Me.txtServer.Location = New System.Drawing.Point(96, 8)
		Me.txtServer.Name = "txtServer"
		Me.txtServer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProv.SetShowHelp(Me.txtServer, False)
		Me.txtServer.Size = New System.Drawing.Size(213, 21)
		Me.txtServer.TabIndex = 0
		'
		'chkAuthentication
		'
		Me.chkAuthentication.BackColor = System.Drawing.Color.Transparent
		Me.chkAuthentication.Checked = True
		Me.chkAuthentication.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAuthentication.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAuthentication.Location = New System.Drawing.Point(19, 39)
		Me.chkAuthentication.Name = "chkAuthentication"
		Me.chkAuthentication.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAuthentication.Size = New System.Drawing.Size(146, 24)
		Me.chkAuthentication.TabIndex = 1
		Me.chkAuthentication.Tag = "Use NT Authentication"
		Me.chkAuthentication.Text = "Use NT Authentication"
		Me.chkAuthentication.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.Color.Transparent
		Me.Frame1.Controls.Add(Me.txtUsername)
		Me.Frame1.Controls.Add(Me.txtPasswd)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Enabled = False
		Me.Frame1.Location = New System.Drawing.Point(14, 69)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(295, 84)
		Me.Frame1.TabIndex = 2
		Me.Frame1.TabStop = False
		'
		'txtUsername
		'
		Me.txtUsername.AcceptsReturn = True
		Me.txtUsername.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUsername.Location = New System.Drawing.Point(80, 19)
		Me.txtUsername.MaxLength = 0
		Me.txtUsername.Name = "txtUsername"
		Me.txtUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUsername.Size = New System.Drawing.Size(209, 20)
		Me.txtUsername.TabIndex = 2
		'
		'txtPasswd
		'
		Me.txtPasswd.AcceptsReturn = True
		Me.txtPasswd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPasswd.Location = New System.Drawing.Point(80, 45)
		Me.txtPasswd.MaxLength = 0
		Me.txtPasswd.Name = "txtPasswd"
		Me.txtPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPasswd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasswd.Size = New System.Drawing.Size(209, 20)
		Me.txtPasswd.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Enabled = False
		Me.Label2.Location = New System.Drawing.Point(6, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(72, 23)
		Me.Label2.TabIndex = 6
		Me.Label2.Tag = "Password"
		Me.Label2.Text = "Password"
		'
		'Label1
		'
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Enabled = False
		Me.Label1.Location = New System.Drawing.Point(6, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(72, 23)
		Me.Label1.TabIndex = 5
		Me.Label1.Tag = "Username"
		Me.Label1.Text = "Username"
		'
		'BtnAdvanced
		'
		Me.BtnAdvanced.BorderColor = System.Drawing.Color.Black
		Me.BtnAdvanced.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.BtnAdvanced.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtnAdvanced.DownColor1 = System.Drawing.Color.AliceBlue
		Me.BtnAdvanced.DownColor2 = System.Drawing.Color.Lavender
		Me.BtnAdvanced.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.BtnAdvanced.FontHoverColor = System.Drawing.Color.DarkRed
		Me.BtnAdvanced.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
		Me.BtnAdvanced.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.BtnAdvanced.HoverColor1 = System.Drawing.Color.White
		Me.BtnAdvanced.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.BtnAdvanced.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.BtnAdvanced.Location = New System.Drawing.Point(186, 38)
		Me.BtnAdvanced.Name = "BtnAdvanced"
		Me.BtnAdvanced.NormalColor1 = System.Drawing.Color.White
		Me.BtnAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.BtnAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.BtnAdvanced.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtnAdvanced.Size = New System.Drawing.Size(117, 24)
		Me.BtnAdvanced.TabIndex = 1
		Me.BtnAdvanced.Tag = "Advanced"
		Me.BtnAdvanced.Text = "‏מתקדם"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Location = New System.Drawing.Point(16, 8)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(72, 23)
		Me.Label3.TabIndex = 7
		Me.Label3.Tag = "SQL Server:"
		Me.Label3.Text = "SQL Server:"
		'
		'txtDataBases
		'
		Me.txtDataBases.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtDataBases.Location = New System.Drawing.Point(80, 24)
		Me.txtDataBases.Name = "txtDataBases"
		Me.txtDataBases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDataBases.Size = New System.Drawing.Size(209, 21)
		Me.txtDataBases.TabIndex = 11
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(8, 24)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(64, 23)
		Me.Label4.TabIndex = 12
		Me.Label4.Tag = "DataBase"
		Me.Label4.Text = "DataBase"
		'
		'cmdSelect
		'
		Me.cmdSelect.BorderColor = System.Drawing.Color.Black
		Me.cmdSelect.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.cmdSelect.DownColor1 = System.Drawing.Color.AliceBlue
		Me.cmdSelect.DownColor2 = System.Drawing.Color.Lavender
		Me.cmdSelect.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdSelect.FontHoverColor = System.Drawing.Color.DarkRed
		Me.cmdSelect.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
		Me.cmdSelect.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.cmdSelect.HoverColor1 = System.Drawing.Color.White
		Me.cmdSelect.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.cmdSelect.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.cmdSelect.Location = New System.Drawing.Point(14, 314)
		Me.cmdSelect.Name = "cmdSelect"
		Me.cmdSelect.NormalColor1 = System.Drawing.Color.White
		Me.cmdSelect.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.cmdSelect.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdSelect.Size = New System.Drawing.Size(128, 23)
		Me.cmdSelect.TabIndex = 6
		Me.cmdSelect.Tag = "Select"
		Me.cmdSelect.Text = "‏בחר"
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox1.Controls.Add(Me.txtDataBases)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Location = New System.Drawing.Point(14, 189)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(295, 56)
		Me.GroupBox1.TabIndex = 5
		Me.GroupBox1.TabStop = False
		'
		'LabelInfo
		'
		Me.LabelInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.LabelInfo.AutoEllipsis = True
		Me.LabelInfo.BackColor = System.Drawing.Color.Transparent
		Me.LabelInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabelInfo.Location = New System.Drawing.Point(16, 410)
		Me.LabelInfo.Name = "LabelInfo"
		Me.LabelInfo.Size = New System.Drawing.Size(293, 24)
		Me.LabelInfo.TabIndex = 15
		Me.LabelInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TxtConnection
		'
		Me.TxtConnection.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.TxtConnection.Location = New System.Drawing.Point(14, 251)
		Me.TxtConnection.Multiline = True
		Me.TxtConnection.Name = "TxtConnection"
		Me.TxtConnection.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TxtConnection.Size = New System.Drawing.Size(295, 57)
		Me.TxtConnection.TabIndex = 16
		Me.TxtConnection.Visible = False
		'
		'frmSQLServersLogin
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(385, 441)
		Me.ControlBox = False
		Me.Controls.Add(Me.NumericUpDownTimeOut)
		Me.Controls.Add(Me.TxtConnection)
		Me.Controls.Add(Me.BtnAdvanced)
		Me.Controls.Add(Me.LabelInfo)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.chkAuthentication)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.txtServer)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.cmdSelect)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdDisconnect)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpProv.SetHelpKeyword(Me, "Main1202.htm")
		Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
		Me.HelpProv.SetHelpString(Me, "")
		Me.Name = "frmSQLServersLogin"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProv.SetShowHelp(Me, True)
		Me.Text = "‏SQL Server Login"
		CType(Me.NumericUpDownTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
End Namespace
