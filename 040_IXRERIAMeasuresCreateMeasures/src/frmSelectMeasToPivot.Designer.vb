<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectMeasToPivot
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

    Friend WithEvents CubeList1 As CubeList
    Friend WithEvents CmbOk As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListMeasure As System.Windows.Forms.ListView
    Friend WithEvents BtnOneToMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnReturnSelec As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnAllToMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnReturnAll As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents BtnSelXlFile As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TxtFile As System.Windows.Forms.TextBox
    Friend WithEvents TxtPage As System.Windows.Forms.TextBox
    Friend WithEvents TxtCell As System.Windows.Forms.TextBox
    Friend WithEvents ChckOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextCubePath As System.Windows.Forms.TextBox
    Friend WithEvents BtnSelectCube As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents txtCatalog As System.Windows.Forms.TextBox
    Friend WithEvents TxtCube As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectMeasToPivot))
        Me.CubeList1 = New IXRERIA.Measures.CreateMeasures.CubeList()
        Me.BtnOneToMeasure = New IXRERIA.UI.Buttons.GradientButton()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnReturnSelec = New IXRERIA.UI.Buttons.GradientButton()
        Me.CmbOk = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnReturnAll = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnAllToMeasure = New IXRERIA.UI.Buttons.GradientButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListMeasure = New System.Windows.Forms.ListView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TxtCube = New System.Windows.Forms.TextBox()
        Me.txtCatalog = New System.Windows.Forms.TextBox()
        Me.BtnSelectCube = New IXRERIA.UI.Buttons.GradientButton()
        Me.TextCubePath = New System.Windows.Forms.TextBox()
        Me.ChckOverwrite = New System.Windows.Forms.CheckBox()
        Me.TxtCell = New System.Windows.Forms.TextBox()
        Me.TxtPage = New System.Windows.Forms.TextBox()
        Me.TxtFile = New System.Windows.Forms.TextBox()
        Me.BtnSelXlFile = New IXRERIA.UI.Buttons.GradientButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.CubeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CubeList1
        '
        Me.CubeList1.DataSetName = "CubeList"
        Me.CubeList1.EnforceConstraints = False
        Me.CubeList1.Locale = New System.Globalization.CultureInfo("")
        Me.CubeList1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BtnOneToMeasure
        '
        Me.BtnOneToMeasure.BackColor = System.Drawing.Color.Transparent
        Me.BtnOneToMeasure.BorderColor = System.Drawing.Color.Black
        Me.BtnOneToMeasure.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOneToMeasure.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOneToMeasure.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOneToMeasure.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOneToMeasure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOneToMeasure.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOneToMeasure.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOneToMeasure.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOneToMeasure.HoverColor1 = System.Drawing.Color.White
        Me.BtnOneToMeasure.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOneToMeasure.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOneToMeasure.ImageList = Me.ImageList2
        Me.BtnOneToMeasure.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnOneToMeasure.Location = New System.Drawing.Point(195, 150)
        Me.BtnOneToMeasure.Name = "BtnOneToMeasure"
        Me.BtnOneToMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnOneToMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOneToMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOneToMeasure.Size = New System.Drawing.Size(110, 20)
        Me.BtnOneToMeasure.TabIndex = 3
        Me.BtnOneToMeasure.Text = ">"
        Me.BtnOneToMeasure.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        '
        'BtnReturnSelec
        '
        Me.BtnReturnSelec.BackColor = System.Drawing.Color.Transparent
        Me.BtnReturnSelec.BorderColor = System.Drawing.Color.Black
        Me.BtnReturnSelec.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnReturnSelec.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnReturnSelec.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnReturnSelec.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnSelec.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnReturnSelec.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnReturnSelec.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnReturnSelec.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnReturnSelec.HoverColor1 = System.Drawing.Color.White
        Me.BtnReturnSelec.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnReturnSelec.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnReturnSelec.ImageList = Me.ImageList2
        Me.BtnReturnSelec.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnReturnSelec.Location = New System.Drawing.Point(195, 180)
        Me.BtnReturnSelec.Name = "BtnReturnSelec"
        Me.BtnReturnSelec.NormalColor1 = System.Drawing.Color.White
        Me.BtnReturnSelec.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnReturnSelec.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnSelec.Size = New System.Drawing.Size(110, 20)
        Me.BtnReturnSelec.TabIndex = 4
        Me.BtnReturnSelec.Text = "<"
        Me.BtnReturnSelec.UseVisualStyleBackColor = False
        '
        'CmbOk
        '
        Me.CmbOk.BackColor = System.Drawing.SystemColors.Control
        Me.CmbOk.BorderColor = System.Drawing.SystemColors.ControlText
        Me.CmbOk.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.CmbOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.CmbOk.DownColor1 = System.Drawing.Color.AliceBlue
        Me.CmbOk.DownColor2 = System.Drawing.Color.Lavender
        Me.CmbOk.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmbOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmbOk.FontHoverColor = System.Drawing.Color.DarkRed
        Me.CmbOk.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CmbOk.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CmbOk.HoverColor1 = System.Drawing.Color.White
        Me.CmbOk.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.CmbOk.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.CmbOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmbOk.Location = New System.Drawing.Point(10, 70)
        Me.CmbOk.Name = "CmbOk"
        Me.CmbOk.NormalColor1 = System.Drawing.Color.White
        Me.CmbOk.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.CmbOk.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmbOk.Size = New System.Drawing.Size(110, 21)
        Me.CmbOk.TabIndex = 7
        Me.CmbOk.Text = "&Ok"
        Me.CmbOk.UseVisualStyleBackColor = False
        '
        'BtnReturnAll
        '
        Me.BtnReturnAll.BackColor = System.Drawing.Color.Transparent
        Me.BtnReturnAll.BorderColor = System.Drawing.Color.Black
        Me.BtnReturnAll.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnReturnAll.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnReturnAll.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnReturnAll.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnReturnAll.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnReturnAll.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnReturnAll.HoverColor1 = System.Drawing.Color.White
        Me.BtnReturnAll.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnReturnAll.ImageList = Me.ImageList2
        Me.BtnReturnAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnReturnAll.Location = New System.Drawing.Point(195, 210)
        Me.BtnReturnAll.Name = "BtnReturnAll"
        Me.BtnReturnAll.NormalColor1 = System.Drawing.Color.White
        Me.BtnReturnAll.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnReturnAll.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnAll.Size = New System.Drawing.Size(110, 20)
        Me.BtnReturnAll.TabIndex = 5
        Me.BtnReturnAll.Text = "<<"
        Me.BtnReturnAll.UseVisualStyleBackColor = False
        '
        'BtnAllToMeasure
        '
        Me.BtnAllToMeasure.BackColor = System.Drawing.Color.Transparent
        Me.BtnAllToMeasure.BorderColor = System.Drawing.Color.Black
        Me.BtnAllToMeasure.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnAllToMeasure.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnAllToMeasure.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnAllToMeasure.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAllToMeasure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAllToMeasure.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnAllToMeasure.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnAllToMeasure.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnAllToMeasure.HoverColor1 = System.Drawing.Color.White
        Me.BtnAllToMeasure.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnAllToMeasure.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnAllToMeasure.ImageList = Me.ImageList2
        Me.BtnAllToMeasure.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnAllToMeasure.Location = New System.Drawing.Point(195, 120)
        Me.BtnAllToMeasure.Name = "BtnAllToMeasure"
        Me.BtnAllToMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnAllToMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAllToMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAllToMeasure.Size = New System.Drawing.Size(110, 20)
        Me.BtnAllToMeasure.TabIndex = 2
        Me.BtnAllToMeasure.Text = ">>"
        Me.BtnAllToMeasure.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'ListMeasure
        '
        Me.ListMeasure.AllowColumnReorder = True
        Me.ListMeasure.AllowDrop = True
        Me.ListMeasure.AutoArrange = False
        Me.ListMeasure.FullRowSelect = True
        Me.ListMeasure.GridLines = True
        Me.ListMeasure.HoverSelection = True
        Me.ListMeasure.LabelWrap = False
        Me.ListMeasure.LargeImageList = Me.ImageList1
        Me.ListMeasure.Location = New System.Drawing.Point(320, 120)
        Me.ListMeasure.Name = "ListMeasure"
        Me.ListMeasure.Size = New System.Drawing.Size(170, 240)
        Me.ListMeasure.SmallImageList = Me.ImageList1
        Me.ListMeasure.TabIndex = 2
        Me.ListMeasure.UseCompatibleStateImageBehavior = False
        Me.ListMeasure.View = System.Windows.Forms.View.List
        '
        'ListView1
        '
        Me.ListView1.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.ListView1.AllowColumnReorder = True
        Me.ListView1.AllowDrop = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HoverSelection = True
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(10, 120)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(170, 240)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.TxtCube)
        Me.Panel2.Controls.Add(Me.txtCatalog)
        Me.Panel2.Controls.Add(Me.BtnSelectCube)
        Me.Panel2.Controls.Add(Me.TextCubePath)
        Me.Panel2.Controls.Add(Me.ChckOverwrite)
        Me.Panel2.Controls.Add(Me.TxtCell)
        Me.Panel2.Controls.Add(Me.TxtPage)
        Me.Panel2.Controls.Add(Me.TxtFile)
        Me.Panel2.Controls.Add(Me.CmbOk)
        Me.Panel2.Controls.Add(Me.BtnSelXlFile)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(500, 100)
        Me.Panel2.TabIndex = 11
        '
        'TxtCube
        '
        Me.TxtCube.Location = New System.Drawing.Point(390, 10)
        Me.TxtCube.Name = "TxtCube"
        Me.TxtCube.Size = New System.Drawing.Size(100, 20)
        Me.TxtCube.TabIndex = 17
        '
        'txtCatalog
        '
        Me.txtCatalog.Location = New System.Drawing.Point(280, 10)
        Me.txtCatalog.Name = "txtCatalog"
        Me.txtCatalog.Size = New System.Drawing.Size(100, 20)
        Me.txtCatalog.TabIndex = 16
        '
        'BtnSelectCube
        '
        Me.BtnSelectCube.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSelectCube.BorderColor = System.Drawing.Color.Black
        Me.BtnSelectCube.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelectCube.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelectCube.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelectCube.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectCube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSelectCube.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelectCube.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelectCube.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelectCube.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelectCube.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelectCube.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelectCube.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnSelectCube.Location = New System.Drawing.Point(10, 10)
        Me.BtnSelectCube.Name = "BtnSelectCube"
        Me.BtnSelectCube.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelectCube.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelectCube.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectCube.Size = New System.Drawing.Size(110, 20)
        Me.BtnSelectCube.TabIndex = 15
        Me.BtnSelectCube.Text = "Select Cube"
        Me.BtnSelectCube.UseVisualStyleBackColor = False
        '
        'TextCubePath
        '
        Me.TextCubePath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextCubePath.Location = New System.Drawing.Point(130, 10)
        Me.TextCubePath.Name = "TextCubePath"
        Me.TextCubePath.Size = New System.Drawing.Size(140, 20)
        Me.TextCubePath.TabIndex = 14
        '
        'ChckOverwrite
        '
        Me.ChckOverwrite.BackColor = System.Drawing.Color.Transparent
        Me.ChckOverwrite.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChckOverwrite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChckOverwrite.Location = New System.Drawing.Point(130, 70)
        Me.ChckOverwrite.Name = "ChckOverwrite"
        Me.ChckOverwrite.Size = New System.Drawing.Size(85, 20)
        Me.ChckOverwrite.TabIndex = 13
        Me.ChckOverwrite.Text = "Overwrite"
        Me.ChckOverwrite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ChckOverwrite.UseVisualStyleBackColor = False
        '
        'TxtCell
        '
        Me.TxtCell.Location = New System.Drawing.Point(390, 71)
        Me.TxtCell.Name = "TxtCell"
        Me.TxtCell.Size = New System.Drawing.Size(98, 20)
        Me.TxtCell.TabIndex = 12
        Me.TxtCell.Text = "$A$3"
        '
        'TxtPage
        '
        Me.TxtPage.Location = New System.Drawing.Point(221, 71)
        Me.TxtPage.Name = "TxtPage"
        Me.TxtPage.Size = New System.Drawing.Size(159, 20)
        Me.TxtPage.TabIndex = 11
        Me.TxtPage.Text = "Page"
        '
        'TxtFile
        '
        Me.TxtFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtFile.Location = New System.Drawing.Point(130, 40)
        Me.TxtFile.Name = "TxtFile"
        Me.TxtFile.Size = New System.Drawing.Size(360, 20)
        Me.TxtFile.TabIndex = 10
        '
        'BtnSelXlFile
        '
        Me.BtnSelXlFile.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSelXlFile.BorderColor = System.Drawing.Color.Black
        Me.BtnSelXlFile.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelXlFile.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelXlFile.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelXlFile.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelXlFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSelXlFile.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelXlFile.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelXlFile.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelXlFile.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelXlFile.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelXlFile.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelXlFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnSelXlFile.Location = New System.Drawing.Point(10, 40)
        Me.BtnSelXlFile.Name = "BtnSelXlFile"
        Me.BtnSelXlFile.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelXlFile.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelXlFile.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelXlFile.Size = New System.Drawing.Size(110, 20)
        Me.BtnSelXlFile.TabIndex = 9
        Me.BtnSelXlFile.Text = "Select File"
        Me.BtnSelXlFile.UseVisualStyleBackColor = False
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter1.Location = New System.Drawing.Point(0, 100)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(500, 5)
        Me.Splitter1.TabIndex = 12
        Me.Splitter1.TabStop = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'frmSelectMeasToPivot
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(500, 364)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ListMeasure)
        Me.Controls.Add(Me.BtnReturnAll)
        Me.Controls.Add(Me.BtnReturnSelec)
        Me.Controls.Add(Me.BtnOneToMeasure)
        Me.Controls.Add(Me.BtnAllToMeasure)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpProv.SetHelpKeyword(Me, "Main12605.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(510, 400)
        Me.Name = "frmSelectMeasToPivot"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send To Excel"
        CType(Me.CubeList1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
