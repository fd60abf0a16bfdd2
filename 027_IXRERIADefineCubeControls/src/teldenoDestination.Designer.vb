Partial Public Class teldenoDestination

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents CmbFindIncDimension As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Public WithEvents TxtCubeFile As System.Windows.Forms.TextBox
    Public WithEvents TxtCube As System.Windows.Forms.TextBox
    Public WithEvents TxtCatalog As System.Windows.Forms.TextBox
    Public WithEvents TxtUserName As System.Windows.Forms.TextBox
    Public WithEvents TxtPassword As System.Windows.Forms.TextBox
    Public WithEvents BtnCubeName As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents LblCube As System.Windows.Forms.Label
    Public WithEvents LblCatalog As System.Windows.Forms.Label
    Public WithEvents LblUserName As System.Windows.Forms.Label
    Public WithEvents LblPassword As System.Windows.Forms.Label
    Public WithEvents BtnProvider As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents ChckAllowPassword As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Public WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents TxtProvider As System.Windows.Forms.TextBox
    Public WithEvents ChecKeepTemporaryTables As System.Windows.Forms.CheckBox
    Public WithEvents CheckKeepTablesOlP As System.Windows.Forms.CheckBox
    Public WithEvents CheckGetActAccNameFromDb As System.Windows.Forms.CheckBox
    Public WithEvents LblSource As System.Windows.Forms.Label
    Public WithEvents CmbSourceType As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents CmbCubeTypeTarget As System.Windows.Forms.ListBox
    Public WithEvents txtUnasignedCostCenter As System.Windows.Forms.TextBox
    Public WithEvents LabAccStronger As System.Windows.Forms.Label
    Public WithEvents CheckBoxScriptsOnly As System.Windows.Forms.CheckBox
    Public WithEvents CheckBoxMakeTabFile As System.Windows.Forms.CheckBox
    Public WithEvents CheckBoxNotKey As System.Windows.Forms.CheckBox
    Public WithEvents CheckGl2 As System.Windows.Forms.CheckBox
    Public WithEvents CheckGroupping As System.Windows.Forms.CheckBox
    Public WithEvents chkGroupMore As System.Windows.Forms.CheckBox
    Public WithEvents chkGroupedTabFile As System.Windows.Forms.CheckBox
    Public WithEvents chkGroupMonthly As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents CheckBoxAdvanced As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.BtnCubeName = New IXRERIA.UI.Buttons.GradientButton
        Me.TxtCubeFile = New System.Windows.Forms.TextBox
        Me.TxtCube = New System.Windows.Forms.TextBox
        Me.LblCube = New System.Windows.Forms.Label
        Me.LblCatalog = New System.Windows.Forms.Label
        Me.TxtCatalog = New System.Windows.Forms.TextBox
        Me.TxtUserName = New System.Windows.Forms.TextBox
        Me.LblUserName = New System.Windows.Forms.Label
        Me.TxtPassword = New System.Windows.Forms.TextBox
        Me.LblPassword = New System.Windows.Forms.Label
        Me.TxtProvider = New System.Windows.Forms.TextBox
        Me.BtnProvider = New IXRERIA.UI.Buttons.GradientButton
        Me.CmbFindIncDimension = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
        Me.ChckAllowPassword = New System.Windows.Forms.CheckBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CheckBoxAdvanced = New System.Windows.Forms.CheckBox
        Me.ChecKeepTemporaryTables = New System.Windows.Forms.CheckBox
        Me.CheckKeepTablesOlP = New System.Windows.Forms.CheckBox
        Me.CheckGetActAccNameFromDb = New System.Windows.Forms.CheckBox
        Me.txtUnasignedCostCenter = New System.Windows.Forms.TextBox
        Me.LabAccStronger = New System.Windows.Forms.Label
        Me.LblSource = New System.Windows.Forms.Label
        Me.CmbSourceType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbCubeTypeTarget = New System.Windows.Forms.ListBox
        Me.CheckBoxScriptsOnly = New System.Windows.Forms.CheckBox
        Me.CheckBoxMakeTabFile = New System.Windows.Forms.CheckBox
        Me.CheckBoxNotKey = New System.Windows.Forms.CheckBox
        Me.CheckGl2 = New System.Windows.Forms.CheckBox
        Me.CheckGroupping = New System.Windows.Forms.CheckBox
        Me.chkGroupMore = New System.Windows.Forms.CheckBox
        Me.chkGroupedTabFile = New System.Windows.Forms.CheckBox
        Me.chkGroupMonthly = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnCubeName
        '
        Me.BtnCubeName.BackColor = System.Drawing.Color.Transparent
        Me.BtnCubeName.BorderColor = System.Drawing.Color.Black
        Me.BtnCubeName.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCubeName.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCubeName.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCubeName.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCubeName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCubeName.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCubeName.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCubeName.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCubeName.HoverColor1 = System.Drawing.Color.White
        Me.BtnCubeName.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCubeName.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCubeName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnCubeName.Location = New System.Drawing.Point(8, 9)
        Me.BtnCubeName.Name = "BtnCubeName"
        Me.BtnCubeName.NormalColor1 = System.Drawing.Color.White
        Me.BtnCubeName.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCubeName.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCubeName.Size = New System.Drawing.Size(80, 20)
        Me.BtnCubeName.TabIndex = 2
        Me.BtnCubeName.Tag = "Select File"
        Me.BtnCubeName.Text = "‏בחר קובץ"
        Me.BtnCubeName.UseVisualStyleBackColor = False
        '
        'TxtCubeFile
        '
        Me.TxtCubeFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCubeFile.Location = New System.Drawing.Point(96, 10)
        Me.TxtCubeFile.Name = "TxtCubeFile"
        Me.TxtCubeFile.Size = New System.Drawing.Size(355, 20)
        Me.TxtCubeFile.TabIndex = 3
        '
        'TxtCube
        '
        Me.TxtCube.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCube.Location = New System.Drawing.Point(96, 121)
        Me.TxtCube.Name = "TxtCube"
        Me.TxtCube.Size = New System.Drawing.Size(195, 20)
        Me.TxtCube.TabIndex = 4
        '
        'LblCube
        '
        Me.LblCube.BackColor = System.Drawing.Color.Transparent
        Me.LblCube.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblCube.Location = New System.Drawing.Point(8, 121)
        Me.LblCube.Name = "LblCube"
        Me.LblCube.Size = New System.Drawing.Size(80, 20)
        Me.LblCube.TabIndex = 4
        Me.LblCube.Tag = "Cube"
        Me.LblCube.Text = "Cube"
        '
        'LblCatalog
        '
        Me.LblCatalog.BackColor = System.Drawing.Color.Transparent
        Me.LblCatalog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblCatalog.Location = New System.Drawing.Point(8, 333)
        Me.LblCatalog.Name = "LblCatalog"
        Me.LblCatalog.Size = New System.Drawing.Size(80, 20)
        Me.LblCatalog.TabIndex = 5
        Me.LblCatalog.Tag = "Catalog"
        Me.LblCatalog.Text = "Catalog"
        '
        'TxtCatalog
        '
        Me.TxtCatalog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCatalog.Location = New System.Drawing.Point(96, 333)
        Me.TxtCatalog.Name = "TxtCatalog"
        Me.TxtCatalog.Size = New System.Drawing.Size(355, 20)
        Me.TxtCatalog.TabIndex = 5
        '
        'TxtUserName
        '
        Me.TxtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUserName.Location = New System.Drawing.Point(96, 399)
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(171, 20)
        Me.TxtUserName.TabIndex = 7
        Me.TxtUserName.Visible = False
        '
        'LblUserName
        '
        Me.LblUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblUserName.BackColor = System.Drawing.Color.Transparent
        Me.LblUserName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblUserName.Location = New System.Drawing.Point(8, 399)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(147, 23)
        Me.LblUserName.TabIndex = 7
        Me.LblUserName.Tag = "User Name"
        Me.LblUserName.Text = "User Name"
        Me.LblUserName.Visible = False
        '
        'TxtPassword
        '
        Me.TxtPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPassword.Location = New System.Drawing.Point(355, 399)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.Size = New System.Drawing.Size(96, 20)
        Me.TxtPassword.TabIndex = 8
        Me.TxtPassword.Visible = False
        '
        'LblPassword
        '
        Me.LblPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPassword.BackColor = System.Drawing.Color.Transparent
        Me.LblPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblPassword.Location = New System.Drawing.Point(275, 399)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(72, 23)
        Me.LblPassword.TabIndex = 9
        Me.LblPassword.Tag = "Password"
        Me.LblPassword.Text = "Password"
        Me.LblPassword.Visible = False
        '
        'TxtProvider
        '
        Me.TxtProvider.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtProvider.Location = New System.Drawing.Point(101, 376)
        Me.TxtProvider.Name = "TxtProvider"
        Me.TxtProvider.Size = New System.Drawing.Size(355, 20)
        Me.TxtProvider.TabIndex = 6
        Me.TxtProvider.Visible = False
        '
        'BtnProvider
        '
        Me.BtnProvider.BackColor = System.Drawing.Color.Wheat
        Me.BtnProvider.BorderColor = System.Drawing.Color.Black
        Me.BtnProvider.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnProvider.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnProvider.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnProvider.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnProvider.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnProvider.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnProvider.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnProvider.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnProvider.HoverColor1 = System.Drawing.Color.White
        Me.BtnProvider.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnProvider.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnProvider.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnProvider.Location = New System.Drawing.Point(13, 376)
        Me.BtnProvider.Name = "BtnProvider"
        Me.BtnProvider.NormalColor1 = System.Drawing.Color.White
        Me.BtnProvider.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnProvider.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnProvider.Size = New System.Drawing.Size(80, 20)
        Me.BtnProvider.TabIndex = 5
        Me.BtnProvider.Tag = "Provider"
        Me.BtnProvider.Text = "‏Provider"
        Me.BtnProvider.UseVisualStyleBackColor = False
        Me.BtnProvider.Visible = False
        '
        'CmbFindIncDimension
        '
        Me.CmbFindIncDimension.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbFindIncDimension.Name = "CmbFindIncDimension"
        Me.CmbFindIncDimension.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbFindIncDimension.Text = "Find Incomplete  Dimension"
        '
        'ChckAllowPassword
        '
        Me.ChckAllowPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChckAllowPassword.BackColor = System.Drawing.Color.Transparent
        Me.ChckAllowPassword.Checked = True
        Me.ChckAllowPassword.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.ChckAllowPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChckAllowPassword.Location = New System.Drawing.Point(8, 358)
        Me.ChckAllowPassword.Name = "ChckAllowPassword"
        Me.ChckAllowPassword.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ChckAllowPassword.Size = New System.Drawing.Size(443, 24)
        Me.ChckAllowPassword.TabIndex = 57
        Me.ChckAllowPassword.Tag = "Allow Blank Password"
        Me.ChckAllowPassword.Text = "Allow Blank Password"
        Me.ChckAllowPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChckAllowPassword.UseVisualStyleBackColor = False
        Me.ChckAllowPassword.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CheckBoxAdvanced
        '
        Me.CheckBoxAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvanced.Checked = True
        Me.CheckBoxAdvanced.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvanced.Location = New System.Drawing.Point(299, 121)
        Me.CheckBoxAdvanced.Name = "CheckBoxAdvanced"
        Me.CheckBoxAdvanced.Size = New System.Drawing.Size(152, 20)
        Me.CheckBoxAdvanced.TabIndex = 65
        Me.CheckBoxAdvanced.Tag = "Advanced"
        Me.CheckBoxAdvanced.Text = "Advanced"
        Me.CheckBoxAdvanced.UseVisualStyleBackColor = False
        Me.CheckBoxAdvanced.Visible = False
        '
        'ChecKeepTemporaryTables
        '
        Me.ChecKeepTemporaryTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChecKeepTemporaryTables.BackColor = System.Drawing.Color.Transparent
        Me.ChecKeepTemporaryTables.Location = New System.Drawing.Point(8, 184)
        Me.ChecKeepTemporaryTables.Name = "ChecKeepTemporaryTables"
        Me.ChecKeepTemporaryTables.Size = New System.Drawing.Size(443, 20)
        Me.ChecKeepTemporaryTables.TabIndex = 9
        Me.ChecKeepTemporaryTables.Tag = "Dont Delete Olap Data After Cube"
        Me.ChecKeepTemporaryTables.Text = "Dont Delete Olap Data After Cube"
        Me.ChecKeepTemporaryTables.UseVisualStyleBackColor = False
        '
        'CheckKeepTablesOlP
        '
        Me.CheckKeepTablesOlP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckKeepTablesOlP.BackColor = System.Drawing.Color.Transparent
        Me.CheckKeepTablesOlP.Location = New System.Drawing.Point(8, 158)
        Me.CheckKeepTablesOlP.Name = "CheckKeepTablesOlP"
        Me.CheckKeepTablesOlP.Size = New System.Drawing.Size(443, 20)
        Me.CheckKeepTablesOlP.TabIndex = 8
        Me.CheckKeepTablesOlP.Tag = "Dont Refresh Olap Data Before Cube"
        Me.CheckKeepTablesOlP.Text = "Dont Refresh Olap Data Before Cube"
        Me.CheckKeepTablesOlP.UseVisualStyleBackColor = False
        '
        'CheckGetActAccNameFromDb
        '
        Me.CheckGetActAccNameFromDb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckGetActAccNameFromDb.BackColor = System.Drawing.Color.Transparent
        Me.CheckGetActAccNameFromDb.Location = New System.Drawing.Point(8, 210)
        Me.CheckGetActAccNameFromDb.Name = "CheckGetActAccNameFromDb"
        Me.CheckGetActAccNameFromDb.Size = New System.Drawing.Size(443, 20)
        Me.CheckGetActAccNameFromDb.TabIndex = 10
        Me.CheckGetActAccNameFromDb.Tag = "Get Name From data"
        Me.CheckGetActAccNameFromDb.Text = "Get Name From data"
        Me.CheckGetActAccNameFromDb.UseVisualStyleBackColor = False
        '
        'txtUnasignedCostCenter
        '
        Me.txtUnasignedCostCenter.Location = New System.Drawing.Point(182, 305)
        Me.txtUnasignedCostCenter.Name = "txtUnasignedCostCenter"
        Me.txtUnasignedCostCenter.Size = New System.Drawing.Size(194, 20)
        Me.txtUnasignedCostCenter.TabIndex = 12
        '
        'LabAccStronger
        '
        Me.LabAccStronger.BackColor = System.Drawing.Color.Transparent
        Me.LabAccStronger.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabAccStronger.Location = New System.Drawing.Point(8, 303)
        Me.LabAccStronger.Name = "LabAccStronger"
        Me.LabAccStronger.Size = New System.Drawing.Size(168, 23)
        Me.LabAccStronger.TabIndex = 11
        Me.LabAccStronger.Tag = "Unsigned Cost Center"
        Me.LabAccStronger.Text = "Unsigned Cost Center"
        Me.LabAccStronger.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSource
        '
        Me.LblSource.BackColor = System.Drawing.Color.Transparent
        Me.LblSource.Location = New System.Drawing.Point(6, 32)
        Me.LblSource.Name = "LblSource"
        Me.LblSource.Size = New System.Drawing.Size(80, 20)
        Me.LblSource.TabIndex = 72
        Me.LblSource.Tag = "Output"
        Me.LblSource.Text = "Output"
        '
        'CmbSourceType
        '
        Me.CmbSourceType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbSourceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSourceType.ItemHeight = 13
        Me.CmbSourceType.Location = New System.Drawing.Point(140, 356)
        Me.CmbSourceType.Name = "CmbSourceType"
        Me.CmbSourceType.Size = New System.Drawing.Size(314, 21)
        Me.CmbSourceType.TabIndex = 0
        Me.CmbSourceType.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 20)
        Me.Label1.TabIndex = 74
        Me.Label1.Tag = "Type"
        Me.Label1.Text = "Type"
        '
        'CmbCubeTypeTarget
        '
        Me.CmbCubeTypeTarget.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbCubeTypeTarget.Location = New System.Drawing.Point(96, 37)
        Me.CmbCubeTypeTarget.Name = "CmbCubeTypeTarget"
        Me.CmbCubeTypeTarget.ScrollAlwaysVisible = True
        Me.CmbCubeTypeTarget.Size = New System.Drawing.Size(355, 56)
        Me.CmbCubeTypeTarget.TabIndex = 1
        '
        'CheckBoxScriptsOnly
        '
        Me.CheckBoxScriptsOnly.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxScriptsOnly.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxScriptsOnly.Location = New System.Drawing.Point(8, 238)
        Me.CheckBoxScriptsOnly.Name = "CheckBoxScriptsOnly"
        Me.CheckBoxScriptsOnly.Size = New System.Drawing.Size(443, 20)
        Me.CheckBoxScriptsOnly.TabIndex = 76
        Me.CheckBoxScriptsOnly.Tag = "No Cube, create script file only."
        Me.CheckBoxScriptsOnly.Text = "No Cube, create scripts file only."
        Me.CheckBoxScriptsOnly.UseVisualStyleBackColor = False
        '
        'CheckBoxMakeTabFile
        '
        Me.CheckBoxMakeTabFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxMakeTabFile.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxMakeTabFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.CheckBoxMakeTabFile.Location = New System.Drawing.Point(3, 17)
        Me.CheckBoxMakeTabFile.Name = "CheckBoxMakeTabFile"
        Me.CheckBoxMakeTabFile.Size = New System.Drawing.Size(160, 17)
        Me.CheckBoxMakeTabFile.TabIndex = 77
        Me.CheckBoxMakeTabFile.Tag = "Make tabular file for Power Pivot."
        Me.CheckBoxMakeTabFile.Text = "Create tabular data file"
        Me.CheckBoxMakeTabFile.UseVisualStyleBackColor = False
        '
        'CheckBoxNotKey
        '
        Me.CheckBoxNotKey.AutoSize = True
        Me.CheckBoxNotKey.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxNotKey.Location = New System.Drawing.Point(192, 238)
        Me.CheckBoxNotKey.Name = "CheckBoxNotKey"
        Me.CheckBoxNotKey.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxNotKey.TabIndex = 78
        Me.CheckBoxNotKey.Tag = "Less Keys"
        Me.CheckBoxNotKey.Text = "Less Keys"
        Me.CheckBoxNotKey.UseVisualStyleBackColor = False
        '
        'CheckGl2
        '
        Me.CheckGl2.AutoSize = True
        Me.CheckGl2.BackColor = System.Drawing.Color.Transparent
        Me.CheckGl2.Location = New System.Drawing.Point(192, 209)
        Me.CheckGl2.Name = "CheckGl2"
        Me.CheckGl2.Size = New System.Drawing.Size(46, 17)
        Me.CheckGl2.TabIndex = 79
        Me.CheckGl2.Tag = "GL2"
        Me.CheckGl2.Text = "GL2"
        Me.CheckGl2.UseVisualStyleBackColor = False
        '
        'CheckGroupping
        '
        Me.CheckGroupping.AutoSize = True
        Me.CheckGroupping.BackColor = System.Drawing.Color.Transparent
        Me.CheckGroupping.Location = New System.Drawing.Point(285, 209)
        Me.CheckGroupping.Name = "CheckGroupping"
        Me.CheckGroupping.Size = New System.Drawing.Size(196, 17)
        Me.CheckGroupping.TabIndex = 80
        Me.CheckGroupping.Tag = "Include article 000 in profit balances"
        Me.CheckGroupping.Text = "Include article 000 in profit balances"
        Me.CheckGroupping.UseVisualStyleBackColor = False
        '
        'chkGroupMore
        '
        Me.chkGroupMore.AutoSize = True
        Me.chkGroupMore.BackColor = System.Drawing.Color.Transparent
        Me.chkGroupMore.Location = New System.Drawing.Point(286, 238)
        Me.chkGroupMore.Name = "chkGroupMore"
        Me.chkGroupMore.Size = New System.Drawing.Size(95, 17)
        Me.chkGroupMore.TabIndex = 81
        Me.chkGroupMore.Tag = "Tech Captions"
        Me.chkGroupMore.Text = "Tech Captions"
        Me.chkGroupMore.UseVisualStyleBackColor = False
        '
        'chkGroupedTabFile
        '
        Me.chkGroupedTabFile.AutoSize = True
        Me.chkGroupedTabFile.BackColor = System.Drawing.Color.Transparent
        Me.chkGroupedTabFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkGroupedTabFile.Location = New System.Drawing.Point(151, 17)
        Me.chkGroupedTabFile.Name = "chkGroupedTabFile"
        Me.chkGroupedTabFile.Size = New System.Drawing.Size(111, 17)
        Me.chkGroupedTabFile.TabIndex = 82
        Me.chkGroupedTabFile.Tag = "Compress Tabular"
        Me.chkGroupedTabFile.Text = "Compress Tabular"
        Me.chkGroupedTabFile.UseVisualStyleBackColor = False
        '
        'chkGroupMonthly
        '
        Me.chkGroupMonthly.AutoSize = True
        Me.chkGroupMonthly.BackColor = System.Drawing.Color.Transparent
        Me.chkGroupMonthly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkGroupMonthly.Location = New System.Drawing.Point(281, 17)
        Me.chkGroupMonthly.Name = "chkGroupMonthly"
        Me.chkGroupMonthly.Size = New System.Drawing.Size(103, 17)
        Me.chkGroupMonthly.TabIndex = 83
        Me.chkGroupMonthly.Tag = "Group By Month"
        Me.chkGroupMonthly.Text = "Group By Month"
        Me.chkGroupMonthly.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkGroupMonthly)
        Me.GroupBox1.Controls.Add(Me.chkGroupedTabFile)
        Me.GroupBox1.Controls.Add(Me.CheckBoxMakeTabFile)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 259)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 40)
        Me.GroupBox1.TabIndex = 84
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output data as text file"
        '
        'teldenoDestination
        '
        Me.Controls.Add(Me.chkGroupMore)
        Me.Controls.Add(Me.CheckGroupping)
        Me.Controls.Add(Me.CheckGl2)
        Me.Controls.Add(Me.CheckBoxNotKey)
        Me.Controls.Add(Me.CheckBoxScriptsOnly)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmbCubeTypeTarget)
        Me.Controls.Add(Me.LblSource)
        Me.Controls.Add(Me.CmbSourceType)
        Me.Controls.Add(Me.txtUnasignedCostCenter)
        Me.Controls.Add(Me.LabAccStronger)
        Me.Controls.Add(Me.CheckGetActAccNameFromDb)
        Me.Controls.Add(Me.CheckKeepTablesOlP)
        Me.Controls.Add(Me.ChecKeepTemporaryTables)
        Me.Controls.Add(Me.CheckBoxAdvanced)
        Me.Controls.Add(Me.ChckAllowPassword)
        Me.Controls.Add(Me.BtnProvider)
        Me.Controls.Add(Me.TxtProvider)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.LblPassword)
        Me.Controls.Add(Me.TxtUserName)
        Me.Controls.Add(Me.LblUserName)
        Me.Controls.Add(Me.TxtCatalog)
        Me.Controls.Add(Me.LblCatalog)
        Me.Controls.Add(Me.LblCube)
        Me.Controls.Add(Me.TxtCube)
        Me.Controls.Add(Me.TxtCubeFile)
        Me.Controls.Add(Me.BtnCubeName)
        Me.Controls.Add(Me.GroupBox1)
        HelpProv.SetHelpKeyword(Me, "Main1261.htm")
        HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "teldenoDestination"
        HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(465, 430)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
