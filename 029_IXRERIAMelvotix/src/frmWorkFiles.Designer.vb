<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkFiles
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkFiles))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TextBoxTemps = New System.Windows.Forms.TextBox()
        Me.LabelLogs = New System.Windows.Forms.Label()
        Me.GradientButtonLogs = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonWorkDir = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelTempData = New System.Windows.Forms.Label()
        Me.TextBoxLogs = New System.Windows.Forms.TextBox()
        Me.GradientButtonTempDir = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelWorkDir = New System.Windows.Forms.Label()
        Me.TextBoxTempServer = New System.Windows.Forms.TextBox()
        Me.GradientButtonExit = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonTempDirServer = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelTempDataServer = New System.Windows.Forms.Label()
        Me.TextBoxWorkDir = New System.Windows.Forms.TextBox()
        Me.GradientButtonSave = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonDefaults = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelPathSeenFromServer = New System.Windows.Forms.Label()
        Me.TextBoxPathseenfromServer = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CheckBoxUseBulkInsert = New System.Windows.Forms.CheckBox()
        Me.btnOpenWD = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnOpenLogs = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnOpenTemp = New IXRERIA.UI.Buttons.GradientButton()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'TextBoxTemps
        '
        Me.TextBoxTemps.BackColor = System.Drawing.Color.White
        Me.TextBoxTemps.Location = New System.Drawing.Point(11, 129)
        Me.TextBoxTemps.Name = "TextBoxTemps"
        Me.TextBoxTemps.Size = New System.Drawing.Size(507, 20)
        Me.TextBoxTemps.TabIndex = 7
        Me.TextBoxTemps.TabStop = False
        '
        'LabelLogs
        '
        Me.LabelLogs.AutoSize = True
        Me.LabelLogs.BackColor = System.Drawing.Color.Transparent
        Me.LabelLogs.Location = New System.Drawing.Point(12, 61)
        Me.LabelLogs.Name = "LabelLogs"
        Me.LabelLogs.Size = New System.Drawing.Size(86, 13)
        Me.LabelLogs.TabIndex = 5
        Me.LabelLogs.Text = "Log files location"
        '
        'GradientButtonLogs
        '
        Me.GradientButtonLogs.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonLogs.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonLogs.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonLogs.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonLogs.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonLogs.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonLogs.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonLogs.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonLogs.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonLogs.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonLogs.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonLogs.Location = New System.Drawing.Point(524, 77)
        Me.GradientButtonLogs.Name = "GradientButtonLogs"
        Me.GradientButtonLogs.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonLogs.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonLogs.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonLogs.Size = New System.Drawing.Size(63, 20)
        Me.GradientButtonLogs.TabIndex = 3
        Me.GradientButtonLogs.Tag = "Browse"
        Me.GradientButtonLogs.Text = "Browse"
        Me.GradientButtonLogs.UseVisualStyleBackColor = True
        '
        'GradientButtonWorkDir
        '
        Me.GradientButtonWorkDir.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonWorkDir.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonWorkDir.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonWorkDir.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonWorkDir.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonWorkDir.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonWorkDir.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonWorkDir.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonWorkDir.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonWorkDir.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonWorkDir.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonWorkDir.Location = New System.Drawing.Point(524, 25)
        Me.GradientButtonWorkDir.Name = "GradientButtonWorkDir"
        Me.GradientButtonWorkDir.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonWorkDir.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonWorkDir.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonWorkDir.Size = New System.Drawing.Size(63, 20)
        Me.GradientButtonWorkDir.TabIndex = 0
        Me.GradientButtonWorkDir.Tag = "Browse"
        Me.GradientButtonWorkDir.Text = "Browse"
        Me.GradientButtonWorkDir.UseVisualStyleBackColor = True
        '
        'LabelTempData
        '
        Me.LabelTempData.AutoSize = True
        Me.LabelTempData.BackColor = System.Drawing.Color.Transparent
        Me.LabelTempData.Location = New System.Drawing.Point(12, 113)
        Me.LabelTempData.Name = "LabelTempData"
        Me.LabelTempData.Size = New System.Drawing.Size(137, 13)
        Me.LabelTempData.TabIndex = 8
        Me.LabelTempData.Text = "Temporary data file location"
        '
        'TextBoxLogs
        '
        Me.TextBoxLogs.BackColor = System.Drawing.Color.White
        Me.TextBoxLogs.Location = New System.Drawing.Point(11, 77)
        Me.TextBoxLogs.Name = "TextBoxLogs"
        Me.TextBoxLogs.Size = New System.Drawing.Size(507, 20)
        Me.TextBoxLogs.TabIndex = 4
        Me.TextBoxLogs.TabStop = False
        '
        'GradientButtonTempDir
        '
        Me.GradientButtonTempDir.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonTempDir.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonTempDir.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonTempDir.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonTempDir.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonTempDir.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonTempDir.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonTempDir.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonTempDir.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonTempDir.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonTempDir.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonTempDir.Location = New System.Drawing.Point(524, 129)
        Me.GradientButtonTempDir.Name = "GradientButtonTempDir"
        Me.GradientButtonTempDir.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonTempDir.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonTempDir.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonTempDir.Size = New System.Drawing.Size(63, 20)
        Me.GradientButtonTempDir.TabIndex = 6
        Me.GradientButtonTempDir.Tag = "Browse"
        Me.GradientButtonTempDir.Text = "Browse"
        Me.GradientButtonTempDir.UseVisualStyleBackColor = True
        '
        'LabelWorkDir
        '
        Me.LabelWorkDir.AutoSize = True
        Me.LabelWorkDir.BackColor = System.Drawing.Color.Transparent
        Me.LabelWorkDir.Location = New System.Drawing.Point(12, 10)
        Me.LabelWorkDir.Name = "LabelWorkDir"
        Me.LabelWorkDir.Size = New System.Drawing.Size(275, 13)
        Me.LabelWorkDir.TabIndex = 2
        Me.LabelWorkDir.Text = "User defined data and work directionary (Work Directory)"
        '
        'TextBoxTempServer
        '
        Me.TextBoxTempServer.BackColor = System.Drawing.Color.White
        Me.TextBoxTempServer.Location = New System.Drawing.Point(11, 201)
        Me.TextBoxTempServer.Name = "TextBoxTempServer"
        Me.TextBoxTempServer.Size = New System.Drawing.Size(507, 20)
        Me.TextBoxTempServer.TabIndex = 10
        Me.TextBoxTempServer.TabStop = False
        '
        'GradientButtonExit
        '
        Me.GradientButtonExit.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonExit.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GradientButtonExit.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonExit.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonExit.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonExit.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonExit.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonExit.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonExit.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonExit.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonExit.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonExit.Location = New System.Drawing.Point(465, 270)
        Me.GradientButtonExit.Name = "GradientButtonExit"
        Me.GradientButtonExit.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonExit.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonExit.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonExit.Size = New System.Drawing.Size(155, 24)
        Me.GradientButtonExit.TabIndex = 12
        Me.GradientButtonExit.Text = "&Exit"
        Me.GradientButtonExit.UseVisualStyleBackColor = True
        '
        'GradientButtonTempDirServer
        '
        Me.GradientButtonTempDirServer.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonTempDirServer.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonTempDirServer.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonTempDirServer.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonTempDirServer.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonTempDirServer.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonTempDirServer.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonTempDirServer.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonTempDirServer.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonTempDirServer.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonTempDirServer.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonTempDirServer.Location = New System.Drawing.Point(524, 201)
        Me.GradientButtonTempDirServer.Name = "GradientButtonTempDirServer"
        Me.GradientButtonTempDirServer.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonTempDirServer.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonTempDirServer.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonTempDirServer.Size = New System.Drawing.Size(96, 20)
        Me.GradientButtonTempDirServer.TabIndex = 9
        Me.GradientButtonTempDirServer.Tag = "Browse"
        Me.GradientButtonTempDirServer.Text = "Browse"
        Me.GradientButtonTempDirServer.UseVisualStyleBackColor = True
        '
        'LabelTempDataServer
        '
        Me.LabelTempDataServer.AutoSize = True
        Me.LabelTempDataServer.BackColor = System.Drawing.Color.Transparent
        Me.LabelTempDataServer.Location = New System.Drawing.Point(12, 185)
        Me.LabelTempDataServer.Name = "LabelTempDataServer"
        Me.LabelTempDataServer.Size = New System.Drawing.Size(435, 13)
        Me.LabelTempDataServer.TabIndex = 11
        Me.LabelTempDataServer.Text = "Tempory data file directory on remote PC with SQL-Server as seen from the client " &
    "(Optional)"
        '
        'TextBoxWorkDir
        '
        Me.TextBoxWorkDir.BackColor = System.Drawing.Color.White
        Me.TextBoxWorkDir.Location = New System.Drawing.Point(11, 25)
        Me.TextBoxWorkDir.Name = "TextBoxWorkDir"
        Me.TextBoxWorkDir.ReadOnly = True
        Me.TextBoxWorkDir.Size = New System.Drawing.Size(507, 20)
        Me.TextBoxWorkDir.TabIndex = 1
        Me.TextBoxWorkDir.TabStop = False
        '
        'GradientButtonSave
        '
        Me.GradientButtonSave.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonSave.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonSave.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonSave.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonSave.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonSave.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonSave.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonSave.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonSave.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonSave.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonSave.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonSave.Location = New System.Drawing.Point(298, 270)
        Me.GradientButtonSave.Name = "GradientButtonSave"
        Me.GradientButtonSave.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonSave.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonSave.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonSave.Size = New System.Drawing.Size(155, 24)
        Me.GradientButtonSave.TabIndex = 13
        Me.GradientButtonSave.Text = ChrW(&H200F) & "&שמור"
        Me.GradientButtonSave.UseVisualStyleBackColor = True
        '
        'GradientButtonDefaults
        '
        Me.GradientButtonDefaults.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonDefaults.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonDefaults.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonDefaults.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonDefaults.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonDefaults.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonDefaults.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonDefaults.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonDefaults.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonDefaults.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonDefaults.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonDefaults.Location = New System.Drawing.Point(7, 270)
        Me.GradientButtonDefaults.Name = "GradientButtonDefaults"
        Me.GradientButtonDefaults.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonDefaults.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonDefaults.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonDefaults.Size = New System.Drawing.Size(155, 24)
        Me.GradientButtonDefaults.TabIndex = 14
        Me.GradientButtonDefaults.Text = "&Set Defaults"
        Me.GradientButtonDefaults.UseVisualStyleBackColor = True
        '
        'LabelPathSeenFromServer
        '
        Me.LabelPathSeenFromServer.AutoSize = True
        Me.LabelPathSeenFromServer.BackColor = System.Drawing.Color.Transparent
        Me.LabelPathSeenFromServer.Location = New System.Drawing.Point(12, 224)
        Me.LabelPathSeenFromServer.Name = "LabelPathSeenFromServer"
        Me.LabelPathSeenFromServer.Size = New System.Drawing.Size(439, 13)
        Me.LabelPathSeenFromServer.TabIndex = 16
        Me.LabelPathSeenFromServer.Text = "Tempory data file directory on remote PC with SQL-Server as seen from the server " &
    "(Optional)"
        '
        'TextBoxPathseenfromServer
        '
        Me.TextBoxPathseenfromServer.BackColor = System.Drawing.Color.White
        Me.TextBoxPathseenfromServer.Location = New System.Drawing.Point(11, 240)
        Me.TextBoxPathseenfromServer.Name = "TextBoxPathseenfromServer"
        Me.TextBoxPathseenfromServer.Size = New System.Drawing.Size(507, 20)
        Me.TextBoxPathseenfromServer.TabIndex = 15
        Me.TextBoxPathseenfromServer.TabStop = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CheckBoxUseBulkInsert
        '
        Me.CheckBoxUseBulkInsert.AutoSize = True
        Me.CheckBoxUseBulkInsert.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxUseBulkInsert.Location = New System.Drawing.Point(12, 165)
        Me.CheckBoxUseBulkInsert.Name = "CheckBoxUseBulkInsert"
        Me.CheckBoxUseBulkInsert.Size = New System.Drawing.Size(236, 17)
        Me.CheckBoxUseBulkInsert.TabIndex = 17
        Me.CheckBoxUseBulkInsert.Text = "Use fast insert from text (configure temp files)"
        Me.CheckBoxUseBulkInsert.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.CheckBoxUseBulkInsert.UseVisualStyleBackColor = False
        '
        'btnOpenWD
        '
        Me.btnOpenWD.BorderColor = System.Drawing.Color.Black
        Me.btnOpenWD.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnOpenWD.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnOpenWD.DownColor2 = System.Drawing.Color.Lavender
        Me.btnOpenWD.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnOpenWD.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnOpenWD.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnOpenWD.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnOpenWD.HoverColor1 = System.Drawing.Color.White
        Me.btnOpenWD.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnOpenWD.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnOpenWD.Location = New System.Drawing.Point(599, 25)
        Me.btnOpenWD.Name = "btnOpenWD"
        Me.btnOpenWD.NormalColor1 = System.Drawing.Color.White
        Me.btnOpenWD.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnOpenWD.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnOpenWD.Size = New System.Drawing.Size(25, 20)
        Me.btnOpenWD.TabIndex = 18
        Me.btnOpenWD.Tag = ""
        Me.btnOpenWD.Text = "..."
        Me.btnOpenWD.UseVisualStyleBackColor = True
        '
        'btnOpenLogs
        '
        Me.btnOpenLogs.BorderColor = System.Drawing.Color.Black
        Me.btnOpenLogs.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnOpenLogs.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnOpenLogs.DownColor2 = System.Drawing.Color.Lavender
        Me.btnOpenLogs.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnOpenLogs.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnOpenLogs.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnOpenLogs.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnOpenLogs.HoverColor1 = System.Drawing.Color.White
        Me.btnOpenLogs.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnOpenLogs.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnOpenLogs.Location = New System.Drawing.Point(599, 77)
        Me.btnOpenLogs.Name = "btnOpenLogs"
        Me.btnOpenLogs.NormalColor1 = System.Drawing.Color.White
        Me.btnOpenLogs.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnOpenLogs.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnOpenLogs.Size = New System.Drawing.Size(25, 20)
        Me.btnOpenLogs.TabIndex = 19
        Me.btnOpenLogs.Tag = ""
        Me.btnOpenLogs.Text = "..."
        Me.btnOpenLogs.UseVisualStyleBackColor = True
        '
        'btnOpenTemp
        '
        Me.btnOpenTemp.BorderColor = System.Drawing.Color.Black
        Me.btnOpenTemp.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnOpenTemp.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnOpenTemp.DownColor2 = System.Drawing.Color.Lavender
        Me.btnOpenTemp.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnOpenTemp.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnOpenTemp.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnOpenTemp.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnOpenTemp.HoverColor1 = System.Drawing.Color.White
        Me.btnOpenTemp.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnOpenTemp.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnOpenTemp.Location = New System.Drawing.Point(599, 129)
        Me.btnOpenTemp.Name = "btnOpenTemp"
        Me.btnOpenTemp.NormalColor1 = System.Drawing.Color.White
        Me.btnOpenTemp.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnOpenTemp.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnOpenTemp.Size = New System.Drawing.Size(25, 20)
        Me.btnOpenTemp.TabIndex = 20
        Me.btnOpenTemp.Tag = ""
        Me.btnOpenTemp.Text = "..."
        Me.btnOpenTemp.UseVisualStyleBackColor = True
        '
        'frmWorkFiles
        '
        Me.ClientSize = New System.Drawing.Size(636, 306)
        Me.Controls.Add(Me.btnOpenTemp)
        Me.Controls.Add(Me.btnOpenLogs)
        Me.Controls.Add(Me.btnOpenWD)
        Me.Controls.Add(Me.CheckBoxUseBulkInsert)
        Me.Controls.Add(Me.LabelPathSeenFromServer)
        Me.Controls.Add(Me.TextBoxPathseenfromServer)
        Me.Controls.Add(Me.GradientButtonDefaults)
        Me.Controls.Add(Me.GradientButtonSave)
        Me.Controls.Add(Me.GradientButtonTempDirServer)
        Me.Controls.Add(Me.LabelTempDataServer)
        Me.Controls.Add(Me.TextBoxWorkDir)
        Me.Controls.Add(Me.GradientButtonExit)
        Me.Controls.Add(Me.GradientButtonTempDir)
        Me.Controls.Add(Me.LabelWorkDir)
        Me.Controls.Add(Me.TextBoxTempServer)
        Me.Controls.Add(Me.GradientButtonWorkDir)
        Me.Controls.Add(Me.LabelTempData)
        Me.Controls.Add(Me.TextBoxLogs)
        Me.Controls.Add(Me.GradientButtonLogs)
        Me.Controls.Add(Me.LabelLogs)
        Me.Controls.Add(Me.TextBoxTemps)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWorkFiles"
        Me.Text = "Work Directories"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextBoxTemps As System.Windows.Forms.TextBox
    Friend WithEvents LabelLogs As System.Windows.Forms.Label
    Friend WithEvents GradientButtonLogs As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonWorkDir As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabelTempData As System.Windows.Forms.Label
    Friend WithEvents TextBoxLogs As System.Windows.Forms.TextBox
    Friend WithEvents GradientButtonTempDir As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabelWorkDir As System.Windows.Forms.Label
    Friend WithEvents TextBoxTempServer As System.Windows.Forms.TextBox
    Friend WithEvents GradientButtonExit As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonTempDirServer As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabelTempDataServer As System.Windows.Forms.Label
    Friend WithEvents TextBoxWorkDir As System.Windows.Forms.TextBox
    Friend WithEvents GradientButtonSave As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonDefaults As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabelPathSeenFromServer As System.Windows.Forms.Label
    Friend WithEvents TextBoxPathseenfromServer As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents CheckBoxUseBulkInsert As System.Windows.Forms.CheckBox
    Friend WithEvents btnOpenTemp As UI.Buttons.GradientButton
    Friend WithEvents btnOpenLogs As UI.Buttons.GradientButton
    Friend WithEvents btnOpenWD As UI.Buttons.GradientButton
End Class
