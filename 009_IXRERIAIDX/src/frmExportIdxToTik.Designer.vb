Imports IXRERIA.MelvoTix
Imports IXRERIA.UI.Buttons
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportIdxToTik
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonExportToTik As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonExportToXML As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents GroupBoxAct As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxActX As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxObsNames As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxIncludeObs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncludeActs As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxAcc As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxAccX As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxIncludeSSGs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIncludeAccs As System.Windows.Forms.CheckBox
    Friend WithEvents DsIndexes1 As IXRERIA.IDX.dsIndexes
    Friend WithEvents Indexes1 As IXRERIA.IDX.Indexes
    Friend WithEvents ButtonChooseIDX As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CheckBoxRunUpdateTables As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxFilePath As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportIdxToTik))
        Me.ButtonExportToTik = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonExportToXML = New IXRERIA.UI.Buttons.GradientButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboBoxActX = New System.Windows.Forms.ComboBox()
        Me.DsIndexes1 = New IXRERIA.IDX.dsIndexes()
        Me.ComboBoxObsNames = New System.Windows.Forms.ComboBox()
        Me.ComboBoxAccX = New System.Windows.Forms.ComboBox()
        Me.TextBoxFilePath = New System.Windows.Forms.TextBox()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.GroupBoxAct = New System.Windows.Forms.GroupBox()
        Me.CheckBoxIncludeObs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeActs = New System.Windows.Forms.CheckBox()
        Me.GroupBoxAcc = New System.Windows.Forms.GroupBox()
        Me.CheckBoxIncludeSSGs = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIncludeAccs = New System.Windows.Forms.CheckBox()
        Me.ButtonChooseIDX = New IXRERIA.UI.Buttons.GradientButton()
        Me.CheckBoxRunUpdateTables = New System.Windows.Forms.CheckBox()
        CType(Me.DsIndexes1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxAct.SuspendLayout()
        Me.GroupBoxAcc.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonExportToTik
        '
        Me.ButtonExportToTik.BorderColor = System.Drawing.Color.Black
        Me.ButtonExportToTik.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonExportToTik.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonExportToTik.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonExportToTik.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonExportToTik.Enabled = False
        Me.ButtonExportToTik.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonExportToTik.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonExportToTik.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonExportToTik.HoverColor1 = System.Drawing.Color.White
        Me.ButtonExportToTik.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonExportToTik.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonExportToTik.Location = New System.Drawing.Point(208, 264)
        Me.ButtonExportToTik.Name = "ButtonExportToTik"
        Me.ButtonExportToTik.NormalColor1 = System.Drawing.Color.White
        Me.ButtonExportToTik.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonExportToTik.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonExportToTik.Size = New System.Drawing.Size(176, 24)
        Me.ButtonExportToTik.TabIndex = 0
        Me.ButtonExportToTik.Text = "Export To Excel Dimension"
        '
        'ButtonExportToXML
        '
        Me.ButtonExportToXML.BorderColor = System.Drawing.Color.Black
        Me.ButtonExportToXML.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonExportToXML.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonExportToXML.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonExportToXML.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonExportToXML.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonExportToXML.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonExportToXML.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonExportToXML.HoverColor1 = System.Drawing.Color.White
        Me.ButtonExportToXML.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonExportToXML.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonExportToXML.Location = New System.Drawing.Point(24, 264)
        Me.ButtonExportToXML.Name = "ButtonExportToXML"
        Me.ButtonExportToXML.NormalColor1 = System.Drawing.Color.White
        Me.ButtonExportToXML.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonExportToXML.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonExportToXML.Size = New System.Drawing.Size(176, 24)
        Me.ButtonExportToXML.TabIndex = 1
        Me.ButtonExportToXML.Text = "Export To XML"
        Me.ButtonExportToXML.Visible = False
        '
        'ComboBoxActX
        '
        Me.ComboBoxActX.DataSource = Me.DsIndexes1.tblIDXActX
        Me.ComboBoxActX.DisplayMember = "ActXName"
        Me.ComboBoxActX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxActX.Enabled = False
        Me.ComboBoxActX.Location = New System.Drawing.Point(8, 16)
        Me.ComboBoxActX.Name = "ComboBoxActX"
        Me.ComboBoxActX.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxActX.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.ComboBoxActX, "ActX")
        Me.ComboBoxActX.ValueMember = "ID_ActX"
        '
        'DsIndexes1
        '
        Me.DsIndexes1.DataSetName = "dsIndexes"
        Me.DsIndexes1.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DsIndexes1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ComboBoxObsNames
        '
        Me.ComboBoxObsNames.DataSource = Me.DsIndexes1.tblIDXActX
        Me.ComboBoxObsNames.DisplayMember = "tblIDXActXtblIDXObsName.ObsName"
        Me.ComboBoxObsNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxObsNames.Enabled = False
        Me.ComboBoxObsNames.Location = New System.Drawing.Point(8, 48)
        Me.ComboBoxObsNames.Name = "ComboBoxObsNames"
        Me.ComboBoxObsNames.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxObsNames.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ComboBoxObsNames, "Obs Name")
        Me.ComboBoxObsNames.ValueMember = "tblIDXActXtblIDXObsName.ObsFriendlyName"
        '
        'ComboBoxAccX
        '
        Me.ComboBoxAccX.DataSource = Me.DsIndexes1.tblIDXAccX
        Me.ComboBoxAccX.DisplayMember = "AccXName"
        Me.ComboBoxAccX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAccX.Enabled = False
        Me.ComboBoxAccX.Location = New System.Drawing.Point(16, 16)
        Me.ComboBoxAccX.Name = "ComboBoxAccX"
        Me.ComboBoxAccX.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxAccX.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ComboBoxAccX, "AccX")
        Me.ComboBoxAccX.ValueMember = "ID_AccX"
        '
        'TextBoxFilePath
        '
        Me.TextBoxFilePath.Location = New System.Drawing.Point(32, 56)
        Me.TextBoxFilePath.Multiline = True
        Me.TextBoxFilePath.Name = "TextBoxFilePath"
        Me.TextBoxFilePath.ReadOnly = True
        Me.TextBoxFilePath.Size = New System.Drawing.Size(344, 32)
        Me.TextBoxFilePath.TabIndex = 23
        Me.TextBoxFilePath.Text = "Choose File"
        Me.ToolTip1.SetToolTip(Me.TextBoxFilePath, "Index File Path")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 304)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(408, 22)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "Ready"
        '
        'GroupBoxAct
        '
        Me.GroupBoxAct.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAct.Controls.Add(Me.ComboBoxActX)
        Me.GroupBoxAct.Controls.Add(Me.CheckBoxIncludeObs)
        Me.GroupBoxAct.Controls.Add(Me.CheckBoxIncludeActs)
        Me.GroupBoxAct.Controls.Add(Me.ComboBoxObsNames)
        Me.GroupBoxAct.Location = New System.Drawing.Point(208, 96)
        Me.GroupBoxAct.Name = "GroupBoxAct"
        Me.GroupBoxAct.Size = New System.Drawing.Size(176, 136)
        Me.GroupBoxAct.TabIndex = 19
        Me.GroupBoxAct.TabStop = False
        Me.GroupBoxAct.Text = "Activities"
        '
        'CheckBoxIncludeObs
        '
        Me.CheckBoxIncludeObs.Checked = True
        Me.CheckBoxIncludeObs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeObs.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxIncludeObs.Name = "CheckBoxIncludeObs"
        Me.CheckBoxIncludeObs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeObs.TabIndex = 22
        Me.CheckBoxIncludeObs.Text = "Export Obs"
        '
        'CheckBoxIncludeActs
        '
        Me.CheckBoxIncludeActs.Checked = True
        Me.CheckBoxIncludeActs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeActs.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxIncludeActs.Name = "CheckBoxIncludeActs"
        Me.CheckBoxIncludeActs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeActs.TabIndex = 19
        Me.CheckBoxIncludeActs.Text = "Export Activities"
        '
        'GroupBoxAcc
        '
        Me.GroupBoxAcc.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAcc.Controls.Add(Me.ComboBoxAccX)
        Me.GroupBoxAcc.Controls.Add(Me.CheckBoxIncludeSSGs)
        Me.GroupBoxAcc.Controls.Add(Me.CheckBoxIncludeAccs)
        Me.GroupBoxAcc.Location = New System.Drawing.Point(16, 96)
        Me.GroupBoxAcc.Name = "GroupBoxAcc"
        Me.GroupBoxAcc.Size = New System.Drawing.Size(184, 136)
        Me.GroupBoxAcc.TabIndex = 18
        Me.GroupBoxAcc.TabStop = False
        Me.GroupBoxAcc.Text = "Accounts"
        '
        'CheckBoxIncludeSSGs
        '
        Me.CheckBoxIncludeSSGs.Checked = True
        Me.CheckBoxIncludeSSGs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeSSGs.Location = New System.Drawing.Point(16, 96)
        Me.CheckBoxIncludeSSGs.Name = "CheckBoxIncludeSSGs"
        Me.CheckBoxIncludeSSGs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeSSGs.TabIndex = 21
        Me.CheckBoxIncludeSSGs.Text = "Export Sum Groupings"
        '
        'CheckBoxIncludeAccs
        '
        Me.CheckBoxIncludeAccs.Checked = True
        Me.CheckBoxIncludeAccs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIncludeAccs.Location = New System.Drawing.Point(16, 72)
        Me.CheckBoxIncludeAccs.Name = "CheckBoxIncludeAccs"
        Me.CheckBoxIncludeAccs.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxIncludeAccs.TabIndex = 20
        Me.CheckBoxIncludeAccs.Text = "Export Accounts"
        '
        'ButtonChooseIDX
        '
        Me.ButtonChooseIDX.BorderColor = System.Drawing.Color.Black
        Me.ButtonChooseIDX.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonChooseIDX.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonChooseIDX.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonChooseIDX.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChooseIDX.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonChooseIDX.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonChooseIDX.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonChooseIDX.HoverColor1 = System.Drawing.Color.White
        Me.ButtonChooseIDX.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonChooseIDX.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonChooseIDX.Location = New System.Drawing.Point(32, 16)
        Me.ButtonChooseIDX.Name = "ButtonChooseIDX"
        Me.ButtonChooseIDX.NormalColor1 = System.Drawing.Color.White
        Me.ButtonChooseIDX.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonChooseIDX.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChooseIDX.Size = New System.Drawing.Size(344, 32)
        Me.ButtonChooseIDX.TabIndex = 20
        Me.ButtonChooseIDX.Text = "Create\Choose Excel Dimension file"
        '
        'CheckBoxRunUpdateTables
        '
        Me.CheckBoxRunUpdateTables.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxRunUpdateTables.Location = New System.Drawing.Point(208, 240)
        Me.CheckBoxRunUpdateTables.Name = "CheckBoxRunUpdateTables"
        Me.CheckBoxRunUpdateTables.Size = New System.Drawing.Size(176, 24)
        Me.CheckBoxRunUpdateTables.TabIndex = 22
        Me.CheckBoxRunUpdateTables.Text = "Update Tables (use C3)"
        Me.CheckBoxRunUpdateTables.UseVisualStyleBackColor = False
        Me.CheckBoxRunUpdateTables.Visible = False
        '
        'frmExportIdxToTik
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 326)
        Me.Controls.Add(Me.TextBoxFilePath)
        Me.Controls.Add(Me.CheckBoxRunUpdateTables)
        Me.Controls.Add(Me.ButtonChooseIDX)
        Me.Controls.Add(Me.GroupBoxAct)
        Me.Controls.Add(Me.GroupBoxAcc)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ButtonExportToXML)
        Me.Controls.Add(Me.ButtonExportToTik)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProv.SetHelpKeyword(Me, "Main1224.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmExportIdxToTik"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Export To Excel Dimension"
        CType(Me.DsIndexes1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxAct.ResumeLayout(False)
        Me.GroupBoxAcc.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
