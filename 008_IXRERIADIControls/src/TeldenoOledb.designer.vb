Partial Class TeldenoOledb
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents CheckLen As System.Windows.Forms.CheckBox
    Friend WithEvents LabTimeOut As System.Windows.Forms.Label
    Public WithEvents TxtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents btnFileSource As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LabProvider As System.Windows.Forms.Label
    Public WithEvents CmbTbl As System.Windows.Forms.ComboBox
    Public WithEvents BtnTable As System.Windows.Forms.Button
    Friend WithEvents BtnOk As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSource As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabPwd As System.Windows.Forms.Label
    Friend WithEvents LabUser As System.Windows.Forms.Label
    Friend WithEvents LabDatabase As System.Windows.Forms.Label
    Friend WithEvents LabServer As System.Windows.Forms.Label
    Friend WithEvents LabConString As System.Windows.Forms.Label
    Public WithEvents TxtProvider As System.Windows.Forms.TextBox
    Public WithEvents TxtPwd As System.Windows.Forms.TextBox
    Public WithEvents TxtUser As System.Windows.Forms.TextBox
    Public WithEvents TxtDatabase As System.Windows.Forms.TextBox
    Public WithEvents TxrServer As System.Windows.Forms.TextBox
    Public WithEvents TxtConnection As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents TxtFirstLine As System.Windows.Forms.TextBox
    Public WithEvents TxtSourceName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TxtGlobal As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents TxtDelimiter As System.Windows.Forms.TextBox
    Public WithEvents ChckSql As System.Windows.Forms.CheckBox
    Friend WithEvents BtnSqlEdit As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents ComboBoxDelimiter As System.Windows.Forms.ComboBox
    Public WithEvents ChkIncludeZero As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TxtProvider = New System.Windows.Forms.TextBox()
        Me.LabProvider = New System.Windows.Forms.Label()
        Me.CmbTbl = New System.Windows.Forms.ComboBox()
        Me.TxtPwd = New System.Windows.Forms.TextBox()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.TxtDatabase = New System.Windows.Forms.TextBox()
        Me.TxrServer = New System.Windows.Forms.TextBox()
        Me.TxtConnection = New System.Windows.Forms.TextBox()
        Me.BtnTable = New System.Windows.Forms.Button()
        Me.BtnOk = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSource = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabPwd = New System.Windows.Forms.Label()
        Me.LabUser = New System.Windows.Forms.Label()
        Me.LabDatabase = New System.Windows.Forms.Label()
        Me.LabServer = New System.Windows.Forms.Label()
        Me.LabConString = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtFirstLine = New System.Windows.Forms.TextBox()
        Me.TxtSourceName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtGlobal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtDelimiter = New System.Windows.Forms.TextBox()
        Me.ChckSql = New System.Windows.Forms.CheckBox()
        Me.BtnSqlEdit = New IXRERIA.UI.Buttons.GradientButton()
        Me.ComboBoxDelimiter = New System.Windows.Forms.ComboBox()
        Me.ChkIncludeZero = New System.Windows.Forms.CheckBox()
        Me.CheckLen = New System.Windows.Forms.CheckBox()
        Me.LabTimeOut = New System.Windows.Forms.Label()
        Me.TxtTimeOut = New System.Windows.Forms.TextBox()
        Me.btnFileSource = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'TxtProvider
        '
        Me.TxtProvider.BackColor = System.Drawing.SystemColors.Window
        Me.TxtProvider.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtProvider.Location = New System.Drawing.Point(136, 192)
        Me.TxtProvider.Name = "TxtProvider"
        Me.TxtProvider.ReadOnly = True
        Me.TxtProvider.Size = New System.Drawing.Size(304, 20)
        Me.TxtProvider.TabIndex = 5
        '
        'LabProvider
        '
        Me.LabProvider.BackColor = System.Drawing.Color.Transparent
        Me.LabProvider.Location = New System.Drawing.Point(16, 192)
        Me.LabProvider.Name = "LabProvider"
        Me.LabProvider.Size = New System.Drawing.Size(100, 23)
        Me.LabProvider.TabIndex = 37
        Me.LabProvider.Text = "Provider"
        '
        'CmbTbl
        '
        Me.CmbTbl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTbl.Location = New System.Drawing.Point(132, 345)
        Me.CmbTbl.Name = "CmbTbl"
        Me.CmbTbl.Size = New System.Drawing.Size(144, 21)
        Me.CmbTbl.TabIndex = 15
        Me.CmbTbl.Visible = False
        '
        'TxtPwd
        '
        Me.TxtPwd.Enabled = False
        Me.TxtPwd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtPwd.Location = New System.Drawing.Point(344, 224)
        Me.TxtPwd.Name = "TxtPwd"
        Me.TxtPwd.ReadOnly = True
        Me.TxtPwd.Size = New System.Drawing.Size(96, 20)
        Me.TxtPwd.TabIndex = 9
        '
        'TxtUser
        '
        Me.TxtUser.Enabled = False
        Me.TxtUser.Location = New System.Drawing.Point(136, 224)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.ReadOnly = True
        Me.TxtUser.Size = New System.Drawing.Size(139, 20)
        Me.TxtUser.TabIndex = 6
        '
        'TxtDatabase
        '
        Me.TxtDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDatabase.Location = New System.Drawing.Point(136, 160)
        Me.TxtDatabase.Name = "TxtDatabase"
        Me.TxtDatabase.ReadOnly = True
        Me.TxtDatabase.Size = New System.Drawing.Size(304, 20)
        Me.TxtDatabase.TabIndex = 4
        '
        'TxrServer
        '
        Me.TxrServer.BackColor = System.Drawing.SystemColors.Window
        Me.TxrServer.Location = New System.Drawing.Point(136, 128)
        Me.TxrServer.Name = "TxrServer"
        Me.TxrServer.ReadOnly = True
        Me.TxrServer.Size = New System.Drawing.Size(304, 20)
        Me.TxrServer.TabIndex = 3
        '
        'TxtConnection
        '
        Me.TxtConnection.BackColor = System.Drawing.SystemColors.Window
        Me.TxtConnection.Location = New System.Drawing.Point(136, 96)
        Me.TxtConnection.Name = "TxtConnection"
        Me.TxtConnection.Size = New System.Drawing.Size(304, 20)
        Me.TxtConnection.TabIndex = 2
        '
        'BtnTable
        '
        Me.BtnTable.Location = New System.Drawing.Point(12, 345)
        Me.BtnTable.Name = "BtnTable"
        Me.BtnTable.Size = New System.Drawing.Size(104, 23)
        Me.BtnTable.TabIndex = 14
        Me.BtnTable.Text = "Table"
        Me.BtnTable.Visible = False
        '
        'BtnOk
        '
        Me.BtnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOk.BorderColor = System.Drawing.Color.Black
        Me.BtnOk.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOk.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOk.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOk.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOk.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOk.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOk.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOk.HoverColor1 = System.Drawing.Color.White
        Me.BtnOk.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOk.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOk.Location = New System.Drawing.Point(291, 343)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.NormalColor1 = System.Drawing.Color.White
        Me.BtnOk.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOk.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.Size = New System.Drawing.Size(152, 23)
        Me.BtnOk.TabIndex = 13
        Me.BtnOk.Text = ChrW(&H200F) & "שמור"
        '
        'BtnSource
        '
        Me.BtnSource.BorderColor = System.Drawing.Color.Black
        Me.BtnSource.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSource.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSource.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSource.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSource.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSource.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSource.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSource.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSource.HoverColor1 = System.Drawing.Color.White
        Me.BtnSource.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSource.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSource.Location = New System.Drawing.Point(12, 309)
        Me.BtnSource.Name = "BtnSource"
        Me.BtnSource.NormalColor1 = System.Drawing.Color.White
        Me.BtnSource.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSource.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSource.Size = New System.Drawing.Size(104, 23)
        Me.BtnSource.TabIndex = 0
        Me.BtnSource.Text = ChrW(&H200F) & "מקור"
        '
        'LabPwd
        '
        Me.LabPwd.BackColor = System.Drawing.Color.Transparent
        Me.LabPwd.Location = New System.Drawing.Point(281, 224)
        Me.LabPwd.Name = "LabPwd"
        Me.LabPwd.Size = New System.Drawing.Size(59, 23)
        Me.LabPwd.TabIndex = 8
        Me.LabPwd.Text = "PassWord"
        '
        'LabUser
        '
        Me.LabUser.BackColor = System.Drawing.Color.Transparent
        Me.LabUser.Location = New System.Drawing.Point(16, 224)
        Me.LabUser.Name = "LabUser"
        Me.LabUser.Size = New System.Drawing.Size(100, 23)
        Me.LabUser.TabIndex = 25
        Me.LabUser.Text = "User"
        '
        'LabDatabase
        '
        Me.LabDatabase.BackColor = System.Drawing.Color.Transparent
        Me.LabDatabase.Location = New System.Drawing.Point(16, 160)
        Me.LabDatabase.Name = "LabDatabase"
        Me.LabDatabase.Size = New System.Drawing.Size(100, 23)
        Me.LabDatabase.TabIndex = 24
        Me.LabDatabase.Text = "Database"
        '
        'LabServer
        '
        Me.LabServer.BackColor = System.Drawing.Color.Transparent
        Me.LabServer.Location = New System.Drawing.Point(16, 128)
        Me.LabServer.Name = "LabServer"
        Me.LabServer.Size = New System.Drawing.Size(100, 23)
        Me.LabServer.TabIndex = 23
        Me.LabServer.Text = "Server"
        '
        'LabConString
        '
        Me.LabConString.BackColor = System.Drawing.Color.Transparent
        Me.LabConString.Location = New System.Drawing.Point(16, 96)
        Me.LabConString.Name = "LabConString"
        Me.LabConString.Size = New System.Drawing.Size(100, 23)
        Me.LabConString.TabIndex = 22
        Me.LabConString.Text = "Connection"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(284, 250)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 24)
        Me.Label5.TabIndex = 43
        Me.Label5.Tag = "First Line"
        Me.Label5.Text = "First Line"
        '
        'TxtFirstLine
        '
        Me.TxtFirstLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtFirstLine.BackColor = System.Drawing.SystemColors.Window
        Me.TxtFirstLine.Location = New System.Drawing.Point(347, 251)
        Me.TxtFirstLine.Name = "TxtFirstLine"
        Me.TxtFirstLine.Size = New System.Drawing.Size(96, 20)
        Me.TxtFirstLine.TabIndex = 10
        '
        'TxtSourceName
        '
        Me.TxtSourceName.BackColor = System.Drawing.SystemColors.Control
        Me.TxtSourceName.Enabled = False
        Me.TxtSourceName.Location = New System.Drawing.Point(136, 56)
        Me.TxtSourceName.Name = "TxtSourceName"
        Me.TxtSourceName.ReadOnly = True
        Me.TxtSourceName.Size = New System.Drawing.Size(282, 20)
        Me.TxtSourceName.TabIndex = 47
        Me.TxtSourceName.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 24)
        Me.Label2.TabIndex = 46
        Me.Label2.Tag = "Source"
        Me.Label2.Text = "Source"
        '
        'TxtGlobal
        '
        Me.TxtGlobal.BackColor = System.Drawing.SystemColors.Control
        Me.TxtGlobal.Enabled = False
        Me.TxtGlobal.Location = New System.Drawing.Point(136, 24)
        Me.TxtGlobal.Name = "TxtGlobal"
        Me.TxtGlobal.ReadOnly = True
        Me.TxtGlobal.Size = New System.Drawing.Size(304, 20)
        Me.TxtGlobal.TabIndex = 45
        Me.TxtGlobal.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 24)
        Me.Label1.TabIndex = 44
        Me.Label1.Tag = "Global Name"
        Me.Label1.Text = "Global Name"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(12, 277)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 23)
        Me.Label6.TabIndex = 48
        Me.Label6.Tag = "Delimiter"
        Me.Label6.Text = "Delimiter"
        '
        'TxtDelimiter
        '
        Me.TxtDelimiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDelimiter.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDelimiter.Location = New System.Drawing.Point(197, 278)
        Me.TxtDelimiter.Name = "TxtDelimiter"
        Me.TxtDelimiter.Size = New System.Drawing.Size(81, 20)
        Me.TxtDelimiter.TabIndex = 49
        '
        'ChckSql
        '
        Me.ChckSql.BackColor = System.Drawing.Color.Transparent
        Me.ChckSql.Enabled = False
        Me.ChckSql.Location = New System.Drawing.Point(288, 309)
        Me.ChckSql.Name = "ChckSql"
        Me.ChckSql.Size = New System.Drawing.Size(152, 24)
        Me.ChckSql.TabIndex = 12
        Me.ChckSql.Text = "Sql not empty"
        Me.ChckSql.UseVisualStyleBackColor = False
        '
        'BtnSqlEdit
        '
        Me.BtnSqlEdit.BorderColor = System.Drawing.Color.Black
        Me.BtnSqlEdit.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSqlEdit.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSqlEdit.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSqlEdit.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSqlEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSqlEdit.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSqlEdit.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSqlEdit.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSqlEdit.HoverColor1 = System.Drawing.Color.White
        Me.BtnSqlEdit.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSqlEdit.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSqlEdit.Location = New System.Drawing.Point(132, 309)
        Me.BtnSqlEdit.Name = "BtnSqlEdit"
        Me.BtnSqlEdit.NormalColor1 = System.Drawing.Color.White
        Me.BtnSqlEdit.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSqlEdit.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSqlEdit.Size = New System.Drawing.Size(144, 23)
        Me.BtnSqlEdit.TabIndex = 1
        Me.BtnSqlEdit.Text = ChrW(&H200F) & "Sql Edit"
        '
        'ComboBoxDelimiter
        '
        Me.ComboBoxDelimiter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDelimiter.Items.AddRange(New Object() {"<Custom>", "Tab", "Space"})
        Me.ComboBoxDelimiter.Location = New System.Drawing.Point(132, 277)
        Me.ComboBoxDelimiter.Name = "ComboBoxDelimiter"
        Me.ComboBoxDelimiter.Size = New System.Drawing.Size(59, 21)
        Me.ComboBoxDelimiter.TabIndex = 52
        '
        'ChkIncludeZero
        '
        Me.ChkIncludeZero.BackColor = System.Drawing.Color.Transparent
        Me.ChkIncludeZero.Location = New System.Drawing.Point(13, 247)
        Me.ChkIncludeZero.Name = "ChkIncludeZero"
        Me.ChkIncludeZero.Size = New System.Drawing.Size(100, 24)
        Me.ChkIncludeZero.TabIndex = 53
        Me.ChkIncludeZero.Text = "Include Zero"
        Me.ChkIncludeZero.UseVisualStyleBackColor = False
        '
        'CheckLen
        '
        Me.CheckLen.BackColor = System.Drawing.Color.Transparent
        Me.CheckLen.Location = New System.Drawing.Point(137, 248)
        Me.CheckLen.Name = "CheckLen"
        Me.CheckLen.Size = New System.Drawing.Size(139, 24)
        Me.CheckLen.TabIndex = 7
        Me.CheckLen.Text = "Check Len"
        Me.CheckLen.UseVisualStyleBackColor = False
        '
        'LabTimeOut
        '
        Me.LabTimeOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabTimeOut.BackColor = System.Drawing.Color.Transparent
        Me.LabTimeOut.Location = New System.Drawing.Point(284, 279)
        Me.LabTimeOut.Name = "LabTimeOut"
        Me.LabTimeOut.Size = New System.Drawing.Size(59, 24)
        Me.LabTimeOut.TabIndex = 56
        Me.LabTimeOut.Tag = "Time Out"
        Me.LabTimeOut.Text = "Time Out"
        '
        'TxtTimeOut
        '
        Me.TxtTimeOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTimeOut.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTimeOut.Location = New System.Drawing.Point(347, 280)
        Me.TxtTimeOut.Name = "TxtTimeOut"
        Me.TxtTimeOut.Size = New System.Drawing.Size(96, 20)
        Me.TxtTimeOut.TabIndex = 11
        '
        'btnFileSource
        '
        Me.btnFileSource.Location = New System.Drawing.Point(418, 56)
        Me.btnFileSource.Name = "btnFileSource"
        Me.btnFileSource.Size = New System.Drawing.Size(23, 22)
        Me.btnFileSource.TabIndex = 57
        Me.btnFileSource.Text = "..."
        Me.btnFileSource.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.AutoUpgradeEnabled = False
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Excel files |*.xls?"
        '
        'TeldenoOledb
        '
        Me.Controls.Add(Me.TxtSourceName)
        Me.Controls.Add(Me.btnFileSource)
        Me.Controls.Add(Me.LabTimeOut)
        Me.Controls.Add(Me.TxtTimeOut)
        Me.Controls.Add(Me.ChkIncludeZero)
        Me.Controls.Add(Me.ComboBoxDelimiter)
        Me.Controls.Add(Me.BtnSqlEdit)
        Me.Controls.Add(Me.ChckSql)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtGlobal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtFirstLine)
        Me.Controls.Add(Me.TxtProvider)
        Me.Controls.Add(Me.LabProvider)
        Me.Controls.Add(Me.CmbTbl)
        Me.Controls.Add(Me.TxtPwd)
        Me.Controls.Add(Me.TxtUser)
        Me.Controls.Add(Me.TxtDatabase)
        Me.Controls.Add(Me.TxrServer)
        Me.Controls.Add(Me.TxtConnection)
        Me.Controls.Add(Me.BtnTable)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.BtnSource)
        Me.Controls.Add(Me.LabPwd)
        Me.Controls.Add(Me.LabUser)
        Me.Controls.Add(Me.LabDatabase)
        Me.Controls.Add(Me.LabServer)
        Me.Controls.Add(Me.LabConString)
        Me.Controls.Add(Me.TxtDelimiter)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckLen)
        Me.HelpProv.SetHelpKeyword(Me, "Main12309.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "TeldenoOledb"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(465, 380)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
