Partial Class frmDeleteSettings
    Inherits IXRERIA.UI.Forms.frmGradient


    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents SmartExplorerTaskPane1 As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents TabFile As System.Windows.Forms.TabPage
    Friend WithEvents Group1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TaskAdd As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskDelete As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskSave As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskUndo As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents CmbName As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents ListBoxFiles As System.Windows.Forms.ListBox
    Friend WithEvents LabelFile As System.Windows.Forms.Label
    Friend WithEvents LabelLine As System.Windows.Forms.Label
    Friend WithEvents CmbPrefixLine1 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPrefixLine2 As System.Windows.Forms.ComboBox
    Friend WithEvents TxtLine1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLine2 As System.Windows.Forms.TextBox
    Friend WithEvents BtnSelectFiles As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TaskClose As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskRun As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TabAccount As System.Windows.Forms.TabPage
    Friend WithEvents TabActivity As System.Windows.Forms.TabPage
    Friend WithEvents TabCustomize As System.Windows.Forms.TabPage
    Friend WithEvents Task1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents Group2 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TaskApply As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnClearFiles As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TabDates As System.Windows.Forms.TabPage
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnClearDates As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelectDates As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents labDates As System.Windows.Forms.Label
    Friend WithEvents LabDatesType As System.Windows.Forms.Label
    Friend WithEvents ListDateType As System.Windows.Forms.ListBox
    Friend WithEvents CmbDate2 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbDate1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAndDates As System.Windows.Forms.Label
    Friend WithEvents TaskCancel As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnClearMoneySet As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelectMoneySet As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabMoneySet As System.Windows.Forms.Label
    Friend WithEvents ListMoneySet As System.Windows.Forms.ListBox
    Friend WithEvents BtnClearDataType As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelecttDataType As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListDataType As System.Windows.Forms.ListBox
    Friend WithEvents LabelLineAnd As System.Windows.Forms.Label
    Friend WithEvents LabFirma As System.Windows.Forms.Label
    Friend WithEvents SmartStatusBar1 As Xceed.SmartUI.Controls.StatusBar.SmartStatusBar
    Friend WithEvents TaskRename As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabDelete As System.Windows.Forms.TabControl
    Friend WithEvents TabAttribute As System.Windows.Forms.TabPage
    Friend WithEvents LabExtra As System.Windows.Forms.Label
    Friend WithEvents BtnDelFirma As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelFirma As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListFirma As System.Windows.Forms.ListBox
    Friend WithEvents ListExtra As System.Windows.Forms.ListBox
    Friend WithEvents BtnClearExtra As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelExtra As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListGenAtt As System.Windows.Forms.ListBox
    Friend WithEvents BtnClearGenAtt As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelGenAtt As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabGenAtt As System.Windows.Forms.Label
    Friend WithEvents ListOpenBal As System.Windows.Forms.ListBox
    Friend WithEvents BtnClearOpenBal As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnSelOpenBal As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabOpenBal As System.Windows.Forms.Label
    Friend WithEvents txtFileWch As System.Windows.Forms.TextBox
    Friend WithEvents txtDateWch As System.Windows.Forms.TextBox
    Friend WithEvents TxtMoneySetWch As System.Windows.Forms.TextBox
    Friend WithEvents TxtDataTypeWch As System.Windows.Forms.TextBox
    Friend WithEvents TxtFirmaWch As System.Windows.Forms.TextBox
    Friend WithEvents TxtExtraWch As System.Windows.Forms.TextBox
    Friend WithEvents TxtGenAttWch As System.Windows.Forms.TextBox
    Friend WithEvents TxtOpBalWch As System.Windows.Forms.TextBox
    Friend WithEvents LabCurrentName As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeleteSettings))
        Me.SmartExplorerTaskPane1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.Group1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Name")
        Me.CmbName = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool()
        Me.TaskAdd = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add", 8)
        Me.TaskDelete = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete", 6)
        Me.TaskRename = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Rename", 7)
        Me.TaskSave = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Save", 2)
        Me.TaskUndo = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Undo", 4)
        Me.TaskRun = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Run", 1)
        Me.TaskClose = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Return", 3)
        Me.Group2 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Group2")
        Me.TaskApply = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Apply")
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TaskCancel = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Cancel")
        Me.TabDelete = New System.Windows.Forms.TabControl()
        Me.TabDates = New System.Windows.Forms.TabPage()
        Me.txtDateWch = New System.Windows.Forms.TextBox()
        Me.LabelAndDates = New System.Windows.Forms.Label()
        Me.CmbDate2 = New System.Windows.Forms.ComboBox()
        Me.BtnClearDates = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelectDates = New IXRERIA.UI.Buttons.GradientButton()
        Me.CmbDate1 = New System.Windows.Forms.ComboBox()
        Me.labDates = New System.Windows.Forms.Label()
        Me.LabDatesType = New System.Windows.Forms.Label()
        Me.ListDateType = New System.Windows.Forms.ListBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.TxtFirmaWch = New System.Windows.Forms.TextBox()
        Me.TxtDataTypeWch = New System.Windows.Forms.TextBox()
        Me.TxtMoneySetWch = New System.Windows.Forms.TextBox()
        Me.ListFirma = New System.Windows.Forms.ListBox()
        Me.BtnDelFirma = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelFirma = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabCurrentName = New System.Windows.Forms.Label()
        Me.LabFirma = New System.Windows.Forms.Label()
        Me.BtnClearDataType = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelecttDataType = New IXRERIA.UI.Buttons.GradientButton()
        Me.ListDataType = New System.Windows.Forms.ListBox()
        Me.BtnClearMoneySet = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelectMoneySet = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabMoneySet = New System.Windows.Forms.Label()
        Me.ListMoneySet = New System.Windows.Forms.ListBox()
        Me.TabFile = New System.Windows.Forms.TabPage()
        Me.txtFileWch = New System.Windows.Forms.TextBox()
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.BtnClearFiles = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelLineAnd = New System.Windows.Forms.Label()
        Me.BtnSelectFiles = New IXRERIA.UI.Buttons.GradientButton()
        Me.TxtLine2 = New System.Windows.Forms.TextBox()
        Me.TxtLine1 = New System.Windows.Forms.TextBox()
        Me.CmbPrefixLine2 = New System.Windows.Forms.ComboBox()
        Me.CmbPrefixLine1 = New System.Windows.Forms.ComboBox()
        Me.LabelLine = New System.Windows.Forms.Label()
        Me.LabelFile = New System.Windows.Forms.Label()
        Me.ListBoxFiles = New System.Windows.Forms.ListBox()
        Me.TabAttribute = New System.Windows.Forms.TabPage()
        Me.TxtOpBalWch = New System.Windows.Forms.TextBox()
        Me.TxtGenAttWch = New System.Windows.Forms.TextBox()
        Me.TxtExtraWch = New System.Windows.Forms.TextBox()
        Me.ListOpenBal = New System.Windows.Forms.ListBox()
        Me.BtnClearOpenBal = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelOpenBal = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabOpenBal = New System.Windows.Forms.Label()
        Me.ListGenAtt = New System.Windows.Forms.ListBox()
        Me.BtnClearGenAtt = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelGenAtt = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabGenAtt = New System.Windows.Forms.Label()
        Me.ListExtra = New System.Windows.Forms.ListBox()
        Me.BtnClearExtra = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSelExtra = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabExtra = New System.Windows.Forms.Label()
        Me.TabCustomize = New System.Windows.Forms.TabPage()
        Me.TabActivity = New System.Windows.Forms.TabPage()
        Me.TabAccount = New System.Windows.Forms.TabPage()
        Me.Task1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Task1")
        CType(Me.SmartExplorerTaskPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDelete.SuspendLayout()
        Me.TabDates.SuspendLayout()
        Me.TabGeneral.SuspendLayout()
        Me.TabFile.SuspendLayout()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAttribute.SuspendLayout()
        Me.SuspendLayout()
        '
        'SmartExplorerTaskPane1
        '
        Me.SmartExplorerTaskPane1.BackColor = System.Drawing.Color.White
        Me.SmartExplorerTaskPane1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmartExplorerTaskPane1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Group1, Me.Group2})
        Me.SmartExplorerTaskPane1.ItemsImageList = Me.ImageList1
        Me.SmartExplorerTaskPane1.Location = New System.Drawing.Point(0, 0)
        Me.SmartExplorerTaskPane1.Name = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.Size = New System.Drawing.Size(238, 398)
        Me.SmartExplorerTaskPane1.TabIndex = 0
        Me.SmartExplorerTaskPane1.Text = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.UIStyle = CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        '
        'Group1
        '
        Me.Group1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.CmbName, Me.TaskAdd, Me.TaskDelete, Me.TaskRename, Me.TaskSave, Me.TaskUndo, Me.TaskRun, Me.TaskClose})
        Me.Group1.Name = "Group1"
        Me.Group1.Text = "Name"
        '
        'CmbName
        '
        Me.CmbName.Name = "CmbName"
        Me.CmbName.Width = 160
        '
        'TaskAdd
        '
        Me.TaskAdd.ImageIndex = 8
        Me.TaskAdd.Name = "TaskAdd"
        Me.TaskAdd.Text = "Add"
        '
        'TaskDelete
        '
        Me.TaskDelete.ImageIndex = 6
        Me.TaskDelete.Name = "TaskDelete"
        Me.TaskDelete.Text = "Delete"
        '
        'TaskRename
        '
        Me.TaskRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TaskRename.ImageIndex = 7
        Me.TaskRename.Name = "TaskRename"
        Me.TaskRename.Text = "Rename"
        '
        'TaskSave
        '
        Me.TaskSave.ImageIndex = 2
        Me.TaskSave.Name = "TaskSave"
        Me.TaskSave.Text = "Save"
        '
        'TaskUndo
        '
        Me.TaskUndo.ImageIndex = 4
        Me.TaskUndo.Name = "TaskUndo"
        Me.TaskUndo.Text = "Undo"
        '
        'TaskRun
        '
        Me.TaskRun.ImageIndex = 1
        Me.TaskRun.Name = "TaskRun"
        Me.TaskRun.Text = "Run"
        '
        'TaskClose
        '
        Me.TaskClose.ImageIndex = 3
        Me.TaskClose.Name = "TaskClose"
        Me.TaskClose.Text = "Return"
        '
        'Group2
        '
        Me.Group2.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TaskApply})
        Me.Group2.Name = "Group2"
        Me.Group2.Text = "Group2"
        '
        'TaskApply
        '
        Me.TaskApply.Name = "TaskApply"
        Me.TaskApply.Text = "Apply"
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
        'TaskCancel
        '
        Me.TaskCancel.Name = "TaskCancel"
        Me.TaskCancel.Text = "Cancel"
        '
        'TabDelete
        '
        Me.TabDelete.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabDelete.Controls.Add(Me.TabDates)
        Me.TabDelete.Controls.Add(Me.TabGeneral)
        Me.TabDelete.Controls.Add(Me.TabFile)
        Me.TabDelete.Controls.Add(Me.TabAttribute)
        Me.TabDelete.Controls.Add(Me.TabCustomize)
        Me.TabDelete.Controls.Add(Me.TabActivity)
        Me.TabDelete.Controls.Add(Me.TabAccount)
        Me.TabDelete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabDelete.Enabled = False
        Me.TabDelete.Location = New System.Drawing.Point(238, 0)
        Me.TabDelete.Name = "TabDelete"
        Me.TabDelete.SelectedIndex = 0
        Me.TabDelete.Size = New System.Drawing.Size(440, 398)
        Me.TabDelete.TabIndex = 0
        '
        'TabDates
        '
        Me.TabDates.BackColor = System.Drawing.Color.AliceBlue
        Me.TabDates.Controls.Add(Me.txtDateWch)
        Me.TabDates.Controls.Add(Me.LabelAndDates)
        Me.TabDates.Controls.Add(Me.CmbDate2)
        Me.TabDates.Controls.Add(Me.BtnClearDates)
        Me.TabDates.Controls.Add(Me.BtnSelectDates)
        Me.TabDates.Controls.Add(Me.CmbDate1)
        Me.TabDates.Controls.Add(Me.labDates)
        Me.TabDates.Controls.Add(Me.LabDatesType)
        Me.TabDates.Controls.Add(Me.ListDateType)
        Me.TabDates.Controls.Add(Me.DateTimePicker2)
        Me.TabDates.Controls.Add(Me.DateTimePicker1)
        Me.HelpProv.SetHelpKeyword(Me.TabDates, "Main1242.htm")
        Me.TabDates.Location = New System.Drawing.Point(4, 28)
        Me.TabDates.Name = "TabDates"
        Me.HelpProv.SetShowHelp(Me.TabDates, True)
        Me.TabDates.Size = New System.Drawing.Size(432, 366)
        Me.TabDates.TabIndex = 2
        Me.TabDates.Text = "Dates"
        '
        'txtDateWch
        '
        Me.txtDateWch.Location = New System.Drawing.Point(106, 28)
        Me.txtDateWch.Name = "txtDateWch"
        Me.txtDateWch.ReadOnly = True
        Me.txtDateWch.Size = New System.Drawing.Size(38, 22)
        Me.txtDateWch.TabIndex = 19
        '
        'LabelAndDates
        '
        Me.LabelAndDates.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelAndDates.Location = New System.Drawing.Point(19, 305)
        Me.LabelAndDates.Name = "LabelAndDates"
        Me.LabelAndDates.Size = New System.Drawing.Size(48, 24)
        Me.LabelAndDates.TabIndex = 18
        Me.LabelAndDates.Text = "OR"
        '
        'CmbDate2
        '
        Me.CmbDate2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDate2.Location = New System.Drawing.Point(86, 305)
        Me.CmbDate2.Name = "CmbDate2"
        Me.CmbDate2.Size = New System.Drawing.Size(58, 24)
        Me.CmbDate2.TabIndex = 4
        '
        'BtnClearDates
        '
        Me.BtnClearDates.BorderColor = System.Drawing.Color.Black
        Me.BtnClearDates.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearDates.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearDates.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearDates.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearDates.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearDates.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearDates.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearDates.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearDates.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearDates.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearDates.Location = New System.Drawing.Point(10, 111)
        Me.BtnClearDates.Name = "BtnClearDates"
        Me.BtnClearDates.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearDates.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearDates.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearDates.Size = New System.Drawing.Size(134, 26)
        Me.BtnClearDates.TabIndex = 1
        Me.BtnClearDates.Text = "Clear Dates"
        '
        'BtnSelectDates
        '
        Me.BtnSelectDates.BorderColor = System.Drawing.Color.Black
        Me.BtnSelectDates.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelectDates.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelectDates.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelectDates.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectDates.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelectDates.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelectDates.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelectDates.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelectDates.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelectDates.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelectDates.Location = New System.Drawing.Point(10, 65)
        Me.BtnSelectDates.Name = "BtnSelectDates"
        Me.BtnSelectDates.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelectDates.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelectDates.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectDates.Size = New System.Drawing.Size(134, 26)
        Me.BtnSelectDates.TabIndex = 0
        Me.BtnSelectDates.Text = "Select Dates"
        '
        'CmbDate1
        '
        Me.CmbDate1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDate1.Location = New System.Drawing.Point(19, 226)
        Me.CmbDate1.Name = "CmbDate1"
        Me.CmbDate1.Size = New System.Drawing.Size(58, 24)
        Me.CmbDate1.TabIndex = 2
        '
        'labDates
        '
        Me.labDates.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.labDates.Location = New System.Drawing.Point(19, 189)
        Me.labDates.Name = "labDates"
        Me.labDates.Size = New System.Drawing.Size(373, 27)
        Me.labDates.TabIndex = 12
        Me.labDates.Text = "Dates"
        '
        'LabDatesType
        '
        Me.LabDatesType.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LabDatesType.Location = New System.Drawing.Point(-98, 28)
        Me.LabDatesType.Name = "LabDatesType"
        Me.LabDatesType.Size = New System.Drawing.Size(77, 26)
        Me.LabDatesType.TabIndex = 11
        Me.LabDatesType.Text = "Date Type"
        '
        'ListDateType
        '
        Me.ListDateType.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListDateType.ItemHeight = 16
        Me.ListDateType.Location = New System.Drawing.Point(163, 28)
        Me.ListDateType.Name = "ListDateType"
        Me.ListDateType.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListDateType.Size = New System.Drawing.Size(258, 84)
        Me.ListDateType.TabIndex = 10
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.DateTimePicker2.Checked = False
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(56, 305)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.ShowCheckBox = True
        Me.DateTimePicker2.Size = New System.Drawing.Size(345, 22)
        Me.DateTimePicker2.TabIndex = 5
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.DateTimePicker1.Checked = False
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(56, 226)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowCheckBox = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(345, 22)
        Me.DateTimePicker1.TabIndex = 3
        '
        'TabGeneral
        '
        Me.TabGeneral.BackColor = System.Drawing.Color.AliceBlue
        Me.TabGeneral.Controls.Add(Me.TxtFirmaWch)
        Me.TabGeneral.Controls.Add(Me.TxtDataTypeWch)
        Me.TabGeneral.Controls.Add(Me.TxtMoneySetWch)
        Me.TabGeneral.Controls.Add(Me.ListFirma)
        Me.TabGeneral.Controls.Add(Me.BtnDelFirma)
        Me.TabGeneral.Controls.Add(Me.BtnSelFirma)
        Me.TabGeneral.Controls.Add(Me.LabCurrentName)
        Me.TabGeneral.Controls.Add(Me.LabFirma)
        Me.TabGeneral.Controls.Add(Me.BtnClearDataType)
        Me.TabGeneral.Controls.Add(Me.BtnSelecttDataType)
        Me.TabGeneral.Controls.Add(Me.ListDataType)
        Me.TabGeneral.Controls.Add(Me.BtnClearMoneySet)
        Me.TabGeneral.Controls.Add(Me.BtnSelectMoneySet)
        Me.TabGeneral.Controls.Add(Me.LabMoneySet)
        Me.TabGeneral.Controls.Add(Me.ListMoneySet)
        Me.HelpProv.SetHelpKeyword(Me.TabGeneral, "Main1241.htm")
        Me.TabGeneral.Location = New System.Drawing.Point(4, 28)
        Me.TabGeneral.Name = "TabGeneral"
        Me.HelpProv.SetShowHelp(Me.TabGeneral, True)
        Me.TabGeneral.Size = New System.Drawing.Size(419, 366)
        Me.TabGeneral.TabIndex = 1
        Me.TabGeneral.Text = "General"
        '
        'TxtFirmaWch
        '
        Me.TxtFirmaWch.Location = New System.Drawing.Point(134, 305)
        Me.TxtFirmaWch.Name = "TxtFirmaWch"
        Me.TxtFirmaWch.ReadOnly = True
        Me.TxtFirmaWch.Size = New System.Drawing.Size(39, 22)
        Me.TxtFirmaWch.TabIndex = 36
        '
        'TxtDataTypeWch
        '
        Me.TxtDataTypeWch.Location = New System.Drawing.Point(134, 138)
        Me.TxtDataTypeWch.Name = "TxtDataTypeWch"
        Me.TxtDataTypeWch.ReadOnly = True
        Me.TxtDataTypeWch.Size = New System.Drawing.Size(39, 22)
        Me.TxtDataTypeWch.TabIndex = 35
        '
        'TxtMoneySetWch
        '
        Me.TxtMoneySetWch.Location = New System.Drawing.Point(134, 9)
        Me.TxtMoneySetWch.Name = "TxtMoneySetWch"
        Me.TxtMoneySetWch.ReadOnly = True
        Me.TxtMoneySetWch.Size = New System.Drawing.Size(39, 22)
        Me.TxtMoneySetWch.TabIndex = 34
        '
        'ListFirma
        '
        Me.ListFirma.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListFirma.ItemHeight = 16
        Me.ListFirma.Location = New System.Drawing.Point(192, 305)
        Me.ListFirma.Name = "ListFirma"
        Me.ListFirma.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListFirma.Size = New System.Drawing.Size(196, 84)
        Me.ListFirma.TabIndex = 33
        '
        'BtnDelFirma
        '
        Me.BtnDelFirma.BorderColor = System.Drawing.Color.Black
        Me.BtnDelFirma.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnDelFirma.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnDelFirma.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnDelFirma.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDelFirma.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnDelFirma.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnDelFirma.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnDelFirma.HoverColor1 = System.Drawing.Color.White
        Me.BtnDelFirma.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnDelFirma.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnDelFirma.Location = New System.Drawing.Point(10, 378)
        Me.BtnDelFirma.Name = "BtnDelFirma"
        Me.BtnDelFirma.NormalColor1 = System.Drawing.Color.White
        Me.BtnDelFirma.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnDelFirma.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDelFirma.Size = New System.Drawing.Size(163, 27)
        Me.BtnDelFirma.TabIndex = 32
        Me.BtnDelFirma.Text = "Clear Firma"
        '
        'BtnSelFirma
        '
        Me.BtnSelFirma.BorderColor = System.Drawing.Color.Black
        Me.BtnSelFirma.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelFirma.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelFirma.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelFirma.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelFirma.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelFirma.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelFirma.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelFirma.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelFirma.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelFirma.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelFirma.Location = New System.Drawing.Point(10, 342)
        Me.BtnSelFirma.Name = "BtnSelFirma"
        Me.BtnSelFirma.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelFirma.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelFirma.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelFirma.Size = New System.Drawing.Size(163, 26)
        Me.BtnSelFirma.TabIndex = 31
        Me.BtnSelFirma.Text = "Select Firma"
        '
        'LabCurrentName
        '
        Me.LabCurrentName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LabCurrentName.Location = New System.Drawing.Point(-120, 138)
        Me.LabCurrentName.Name = "LabCurrentName"
        Me.LabCurrentName.Size = New System.Drawing.Size(96, 27)
        Me.LabCurrentName.TabIndex = 30
        Me.LabCurrentName.Text = "Current Name"
        '
        'LabFirma
        '
        Me.LabFirma.Location = New System.Drawing.Point(10, 305)
        Me.LabFirma.Name = "LabFirma"
        Me.LabFirma.Size = New System.Drawing.Size(86, 26)
        Me.LabFirma.TabIndex = 24
        Me.LabFirma.Text = "Firma"
        '
        'BtnClearDataType
        '
        Me.BtnClearDataType.BorderColor = System.Drawing.Color.Black
        Me.BtnClearDataType.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearDataType.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearDataType.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearDataType.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearDataType.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearDataType.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearDataType.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearDataType.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearDataType.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearDataType.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearDataType.Location = New System.Drawing.Point(10, 212)
        Me.BtnClearDataType.Name = "BtnClearDataType"
        Me.BtnClearDataType.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearDataType.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearDataType.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearDataType.Size = New System.Drawing.Size(163, 27)
        Me.BtnClearDataType.TabIndex = 4
        Me.BtnClearDataType.Text = "Clear Current Name"
        '
        'BtnSelecttDataType
        '
        Me.BtnSelecttDataType.BorderColor = System.Drawing.Color.Black
        Me.BtnSelecttDataType.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelecttDataType.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelecttDataType.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelecttDataType.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelecttDataType.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelecttDataType.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelecttDataType.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelecttDataType.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelecttDataType.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelecttDataType.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelecttDataType.Location = New System.Drawing.Point(10, 175)
        Me.BtnSelecttDataType.Name = "BtnSelecttDataType"
        Me.BtnSelecttDataType.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelecttDataType.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelecttDataType.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelecttDataType.Size = New System.Drawing.Size(163, 27)
        Me.BtnSelecttDataType.TabIndex = 3
        Me.BtnSelecttDataType.Text = "Select Current Name"
        '
        'ListDataType
        '
        Me.ListDataType.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListDataType.ItemHeight = 16
        Me.ListDataType.Location = New System.Drawing.Point(192, 138)
        Me.ListDataType.Name = "ListDataType"
        Me.ListDataType.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListDataType.Size = New System.Drawing.Size(196, 68)
        Me.ListDataType.TabIndex = 5
        '
        'BtnClearMoneySet
        '
        Me.BtnClearMoneySet.BorderColor = System.Drawing.Color.Black
        Me.BtnClearMoneySet.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearMoneySet.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearMoneySet.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearMoneySet.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearMoneySet.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearMoneySet.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearMoneySet.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearMoneySet.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearMoneySet.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearMoneySet.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearMoneySet.Location = New System.Drawing.Point(10, 83)
        Me.BtnClearMoneySet.Name = "BtnClearMoneySet"
        Me.BtnClearMoneySet.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearMoneySet.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearMoneySet.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearMoneySet.Size = New System.Drawing.Size(163, 27)
        Me.BtnClearMoneySet.TabIndex = 1
        Me.BtnClearMoneySet.Text = "Clear Money Set"
        '
        'BtnSelectMoneySet
        '
        Me.BtnSelectMoneySet.BorderColor = System.Drawing.Color.Black
        Me.BtnSelectMoneySet.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelectMoneySet.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelectMoneySet.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelectMoneySet.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectMoneySet.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelectMoneySet.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelectMoneySet.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelectMoneySet.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelectMoneySet.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelectMoneySet.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelectMoneySet.Location = New System.Drawing.Point(10, 46)
        Me.BtnSelectMoneySet.Name = "BtnSelectMoneySet"
        Me.BtnSelectMoneySet.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelectMoneySet.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelectMoneySet.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectMoneySet.Size = New System.Drawing.Size(163, 27)
        Me.BtnSelectMoneySet.TabIndex = 0
        Me.BtnSelectMoneySet.Text = "Select Money Set"
        '
        'LabMoneySet
        '
        Me.LabMoneySet.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LabMoneySet.Location = New System.Drawing.Point(-111, 9)
        Me.LabMoneySet.Name = "LabMoneySet"
        Me.LabMoneySet.Size = New System.Drawing.Size(87, 27)
        Me.LabMoneySet.TabIndex = 11
        Me.LabMoneySet.Text = "Money Set"
        '
        'ListMoneySet
        '
        Me.ListMoneySet.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListMoneySet.ItemHeight = 16
        Me.ListMoneySet.Location = New System.Drawing.Point(192, 9)
        Me.ListMoneySet.Name = "ListMoneySet"
        Me.ListMoneySet.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListMoneySet.Size = New System.Drawing.Size(196, 68)
        Me.ListMoneySet.TabIndex = 2
        '
        'TabFile
        '
        Me.TabFile.BackColor = System.Drawing.Color.AliceBlue
        Me.TabFile.Controls.Add(Me.txtFileWch)
        Me.TabFile.Controls.Add(Me.SmartStatusBar1)
        Me.TabFile.Controls.Add(Me.BtnClearFiles)
        Me.TabFile.Controls.Add(Me.LabelLineAnd)
        Me.TabFile.Controls.Add(Me.BtnSelectFiles)
        Me.TabFile.Controls.Add(Me.TxtLine2)
        Me.TabFile.Controls.Add(Me.TxtLine1)
        Me.TabFile.Controls.Add(Me.CmbPrefixLine2)
        Me.TabFile.Controls.Add(Me.CmbPrefixLine1)
        Me.TabFile.Controls.Add(Me.LabelLine)
        Me.TabFile.Controls.Add(Me.LabelFile)
        Me.TabFile.Controls.Add(Me.ListBoxFiles)
        Me.HelpProv.SetHelpKeyword(Me.TabFile, "Main1240.htm")
        Me.TabFile.Location = New System.Drawing.Point(4, 28)
        Me.TabFile.Name = "TabFile"
        Me.HelpProv.SetShowHelp(Me.TabFile, True)
        Me.TabFile.Size = New System.Drawing.Size(419, 366)
        Me.TabFile.TabIndex = 0
        Me.TabFile.Text = "File"
        '
        'txtFileWch
        '
        Me.txtFileWch.Location = New System.Drawing.Point(106, 9)
        Me.txtFileWch.Name = "txtFileWch"
        Me.txtFileWch.ReadOnly = True
        Me.txtFileWch.Size = New System.Drawing.Size(38, 22)
        Me.txtFileWch.TabIndex = 9
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.Location = New System.Drawing.Point(0, 340)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(419, 26)
        Me.SmartStatusBar1.TabIndex = 8
        Me.SmartStatusBar1.Text = "SmartStatusBar1"
        '
        'BtnClearFiles
        '
        Me.BtnClearFiles.BorderColor = System.Drawing.Color.Black
        Me.BtnClearFiles.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearFiles.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearFiles.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearFiles.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearFiles.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearFiles.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearFiles.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearFiles.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearFiles.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearFiles.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearFiles.Location = New System.Drawing.Point(10, 129)
        Me.BtnClearFiles.Name = "BtnClearFiles"
        Me.BtnClearFiles.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearFiles.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearFiles.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearFiles.Size = New System.Drawing.Size(134, 27)
        Me.BtnClearFiles.TabIndex = 1
        Me.BtnClearFiles.Text = "Clear Files"
        '
        'LabelLineAnd
        '
        Me.LabelLineAnd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLineAnd.Location = New System.Drawing.Point(29, 342)
        Me.LabelLineAnd.Name = "LabelLineAnd"
        Me.LabelLineAnd.Size = New System.Drawing.Size(48, 24)
        Me.LabelLineAnd.TabIndex = 5
        Me.LabelLineAnd.Text = "OR"
        '
        'BtnSelectFiles
        '
        Me.BtnSelectFiles.BorderColor = System.Drawing.Color.Black
        Me.BtnSelectFiles.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelectFiles.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelectFiles.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelectFiles.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectFiles.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelectFiles.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelectFiles.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelectFiles.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelectFiles.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelectFiles.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelectFiles.Location = New System.Drawing.Point(10, 83)
        Me.BtnSelectFiles.Name = "BtnSelectFiles"
        Me.BtnSelectFiles.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelectFiles.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelectFiles.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelectFiles.Size = New System.Drawing.Size(134, 27)
        Me.BtnSelectFiles.TabIndex = 0
        Me.BtnSelectFiles.Text = "Select Files"
        '
        'TxtLine2
        '
        Me.TxtLine2.AcceptsTab = True
        Me.TxtLine2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtLine2.Location = New System.Drawing.Point(144, 342)
        Me.TxtLine2.Name = "TxtLine2"
        Me.TxtLine2.Size = New System.Drawing.Size(254, 22)
        Me.TxtLine2.TabIndex = 7
        '
        'TxtLine1
        '
        Me.TxtLine1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TxtLine1.Enabled = False
        Me.TxtLine1.Location = New System.Drawing.Point(86, 268)
        Me.TxtLine1.Multiline = True
        Me.TxtLine1.Name = "TxtLine1"
        Me.TxtLine1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtLine1.Size = New System.Drawing.Size(312, 55)
        Me.TxtLine1.TabIndex = 4
        '
        'CmbPrefixLine2
        '
        Me.CmbPrefixLine2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrefixLine2.Location = New System.Drawing.Point(86, 342)
        Me.CmbPrefixLine2.Name = "CmbPrefixLine2"
        Me.CmbPrefixLine2.Size = New System.Drawing.Size(58, 24)
        Me.CmbPrefixLine2.TabIndex = 6
        '
        'CmbPrefixLine1
        '
        Me.CmbPrefixLine1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrefixLine1.Location = New System.Drawing.Point(19, 268)
        Me.CmbPrefixLine1.Name = "CmbPrefixLine1"
        Me.CmbPrefixLine1.Size = New System.Drawing.Size(58, 24)
        Me.CmbPrefixLine1.TabIndex = 3
        '
        'LabelLine
        '
        Me.LabelLine.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.LabelLine.Location = New System.Drawing.Point(19, 231)
        Me.LabelLine.Name = "LabelLine"
        Me.LabelLine.Size = New System.Drawing.Size(379, 26)
        Me.LabelLine.TabIndex = 2
        Me.LabelLine.Text = "Line"
        '
        'LabelFile
        '
        Me.LabelFile.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LabelFile.Location = New System.Drawing.Point(-111, 18)
        Me.LabelFile.Name = "LabelFile"
        Me.LabelFile.Size = New System.Drawing.Size(77, 27)
        Me.LabelFile.TabIndex = 1
        Me.LabelFile.Text = "Files"
        '
        'ListBoxFiles
        '
        Me.ListBoxFiles.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListBoxFiles.ItemHeight = 16
        Me.ListBoxFiles.Location = New System.Drawing.Point(154, 9)
        Me.ListBoxFiles.Name = "ListBoxFiles"
        Me.ListBoxFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBoxFiles.Size = New System.Drawing.Size(234, 148)
        Me.ListBoxFiles.TabIndex = 2
        '
        'TabAttribute
        '
        Me.TabAttribute.BackColor = System.Drawing.Color.AliceBlue
        Me.TabAttribute.Controls.Add(Me.TxtOpBalWch)
        Me.TabAttribute.Controls.Add(Me.TxtGenAttWch)
        Me.TabAttribute.Controls.Add(Me.TxtExtraWch)
        Me.TabAttribute.Controls.Add(Me.ListOpenBal)
        Me.TabAttribute.Controls.Add(Me.BtnClearOpenBal)
        Me.TabAttribute.Controls.Add(Me.BtnSelOpenBal)
        Me.TabAttribute.Controls.Add(Me.LabOpenBal)
        Me.TabAttribute.Controls.Add(Me.ListGenAtt)
        Me.TabAttribute.Controls.Add(Me.BtnClearGenAtt)
        Me.TabAttribute.Controls.Add(Me.BtnSelGenAtt)
        Me.TabAttribute.Controls.Add(Me.LabGenAtt)
        Me.TabAttribute.Controls.Add(Me.ListExtra)
        Me.TabAttribute.Controls.Add(Me.BtnClearExtra)
        Me.TabAttribute.Controls.Add(Me.BtnSelExtra)
        Me.TabAttribute.Controls.Add(Me.LabExtra)
        Me.TabAttribute.Location = New System.Drawing.Point(4, 28)
        Me.TabAttribute.Name = "TabAttribute"
        Me.TabAttribute.Size = New System.Drawing.Size(419, 366)
        Me.TabAttribute.TabIndex = 6
        Me.TabAttribute.Text = "Attribute"
        '
        'TxtOpBalWch
        '
        Me.TxtOpBalWch.Location = New System.Drawing.Point(144, 305)
        Me.TxtOpBalWch.Name = "TxtOpBalWch"
        Me.TxtOpBalWch.ReadOnly = True
        Me.TxtOpBalWch.Size = New System.Drawing.Size(38, 22)
        Me.TxtOpBalWch.TabIndex = 37
        '
        'TxtGenAttWch
        '
        Me.TxtGenAttWch.Location = New System.Drawing.Point(154, 166)
        Me.TxtGenAttWch.Name = "TxtGenAttWch"
        Me.TxtGenAttWch.ReadOnly = True
        Me.TxtGenAttWch.Size = New System.Drawing.Size(38, 22)
        Me.TxtGenAttWch.TabIndex = 36
        '
        'TxtExtraWch
        '
        Me.TxtExtraWch.Location = New System.Drawing.Point(144, 18)
        Me.TxtExtraWch.Name = "TxtExtraWch"
        Me.TxtExtraWch.ReadOnly = True
        Me.TxtExtraWch.Size = New System.Drawing.Size(38, 22)
        Me.TxtExtraWch.TabIndex = 35
        '
        'ListOpenBal
        '
        Me.ListOpenBal.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListOpenBal.ItemHeight = 16
        Me.ListOpenBal.Location = New System.Drawing.Point(211, 305)
        Me.ListOpenBal.Name = "ListOpenBal"
        Me.ListOpenBal.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListOpenBal.Size = New System.Drawing.Size(197, 84)
        Me.ListOpenBal.TabIndex = 34
        '
        'BtnClearOpenBal
        '
        Me.BtnClearOpenBal.BorderColor = System.Drawing.Color.Black
        Me.BtnClearOpenBal.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearOpenBal.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearOpenBal.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearOpenBal.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearOpenBal.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearOpenBal.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearOpenBal.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearOpenBal.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearOpenBal.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearOpenBal.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearOpenBal.Location = New System.Drawing.Point(19, 388)
        Me.BtnClearOpenBal.Name = "BtnClearOpenBal"
        Me.BtnClearOpenBal.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearOpenBal.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearOpenBal.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearOpenBal.Size = New System.Drawing.Size(173, 26)
        Me.BtnClearOpenBal.TabIndex = 33
        Me.BtnClearOpenBal.Text = "Clear Open Balance"
        '
        'BtnSelOpenBal
        '
        Me.BtnSelOpenBal.BorderColor = System.Drawing.Color.Black
        Me.BtnSelOpenBal.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelOpenBal.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelOpenBal.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelOpenBal.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelOpenBal.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelOpenBal.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelOpenBal.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelOpenBal.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelOpenBal.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelOpenBal.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelOpenBal.Location = New System.Drawing.Point(19, 342)
        Me.BtnSelOpenBal.Name = "BtnSelOpenBal"
        Me.BtnSelOpenBal.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelOpenBal.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelOpenBal.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelOpenBal.Size = New System.Drawing.Size(173, 26)
        Me.BtnSelOpenBal.TabIndex = 32
        Me.BtnSelOpenBal.Text = "Select Open Balance"
        '
        'LabOpenBal
        '
        Me.LabOpenBal.Location = New System.Drawing.Point(19, 305)
        Me.LabOpenBal.Name = "LabOpenBal"
        Me.LabOpenBal.Size = New System.Drawing.Size(125, 26)
        Me.LabOpenBal.TabIndex = 31
        Me.LabOpenBal.Text = "OpenBalance"
        '
        'ListGenAtt
        '
        Me.ListGenAtt.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListGenAtt.ItemHeight = 16
        Me.ListGenAtt.Location = New System.Drawing.Point(202, 163)
        Me.ListGenAtt.Name = "ListGenAtt"
        Me.ListGenAtt.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListGenAtt.Size = New System.Drawing.Size(206, 84)
        Me.ListGenAtt.TabIndex = 29
        '
        'BtnClearGenAtt
        '
        Me.BtnClearGenAtt.BorderColor = System.Drawing.Color.Black
        Me.BtnClearGenAtt.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearGenAtt.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearGenAtt.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearGenAtt.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearGenAtt.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearGenAtt.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearGenAtt.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearGenAtt.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearGenAtt.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearGenAtt.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearGenAtt.Location = New System.Drawing.Point(19, 249)
        Me.BtnClearGenAtt.Name = "BtnClearGenAtt"
        Me.BtnClearGenAtt.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearGenAtt.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearGenAtt.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearGenAtt.Size = New System.Drawing.Size(173, 27)
        Me.BtnClearGenAtt.TabIndex = 28
        Me.BtnClearGenAtt.Text = "Clear GenAtt"
        '
        'BtnSelGenAtt
        '
        Me.BtnSelGenAtt.BorderColor = System.Drawing.Color.Black
        Me.BtnSelGenAtt.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelGenAtt.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelGenAtt.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelGenAtt.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelGenAtt.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelGenAtt.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelGenAtt.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelGenAtt.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelGenAtt.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelGenAtt.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelGenAtt.Location = New System.Drawing.Point(19, 200)
        Me.BtnSelGenAtt.Name = "BtnSelGenAtt"
        Me.BtnSelGenAtt.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelGenAtt.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelGenAtt.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelGenAtt.Size = New System.Drawing.Size(173, 26)
        Me.BtnSelGenAtt.TabIndex = 27
        Me.BtnSelGenAtt.Text = "Select GenAtt"
        '
        'LabGenAtt
        '
        Me.LabGenAtt.Location = New System.Drawing.Point(19, 163)
        Me.LabGenAtt.Name = "LabGenAtt"
        Me.LabGenAtt.Size = New System.Drawing.Size(125, 26)
        Me.LabGenAtt.TabIndex = 26
        Me.LabGenAtt.Text = "GenAtt"
        '
        'ListExtra
        '
        Me.ListExtra.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListExtra.ItemHeight = 16
        Me.ListExtra.Location = New System.Drawing.Point(202, 18)
        Me.ListExtra.Name = "ListExtra"
        Me.ListExtra.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListExtra.Size = New System.Drawing.Size(206, 84)
        Me.ListExtra.TabIndex = 24
        '
        'BtnClearExtra
        '
        Me.BtnClearExtra.BorderColor = System.Drawing.Color.Black
        Me.BtnClearExtra.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClearExtra.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClearExtra.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClearExtra.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearExtra.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClearExtra.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClearExtra.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClearExtra.HoverColor1 = System.Drawing.Color.White
        Me.BtnClearExtra.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClearExtra.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClearExtra.Location = New System.Drawing.Point(10, 102)
        Me.BtnClearExtra.Name = "BtnClearExtra"
        Me.BtnClearExtra.NormalColor1 = System.Drawing.Color.White
        Me.BtnClearExtra.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClearExtra.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClearExtra.Size = New System.Drawing.Size(172, 26)
        Me.BtnClearExtra.TabIndex = 23
        Me.BtnClearExtra.Text = "Clear Extra"
        '
        'BtnSelExtra
        '
        Me.BtnSelExtra.BorderColor = System.Drawing.Color.Black
        Me.BtnSelExtra.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelExtra.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelExtra.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelExtra.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelExtra.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelExtra.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelExtra.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelExtra.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelExtra.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelExtra.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelExtra.Location = New System.Drawing.Point(10, 55)
        Me.BtnSelExtra.Name = "BtnSelExtra"
        Me.BtnSelExtra.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelExtra.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelExtra.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelExtra.Size = New System.Drawing.Size(172, 27)
        Me.BtnSelExtra.TabIndex = 22
        Me.BtnSelExtra.Text = "Select Extra"
        '
        'LabExtra
        '
        Me.LabExtra.Location = New System.Drawing.Point(19, 18)
        Me.LabExtra.Name = "LabExtra"
        Me.LabExtra.Size = New System.Drawing.Size(125, 27)
        Me.LabExtra.TabIndex = 21
        Me.LabExtra.Text = "Extra"
        '
        'TabCustomize
        '
        Me.TabCustomize.BackColor = System.Drawing.Color.AliceBlue
        Me.TabCustomize.Location = New System.Drawing.Point(4, 28)
        Me.TabCustomize.Name = "TabCustomize"
        Me.TabCustomize.Size = New System.Drawing.Size(419, 366)
        Me.TabCustomize.TabIndex = 5
        Me.TabCustomize.Text = "Customize"
        '
        'TabActivity
        '
        Me.TabActivity.BackColor = System.Drawing.Color.AliceBlue
        Me.TabActivity.Location = New System.Drawing.Point(4, 28)
        Me.TabActivity.Name = "TabActivity"
        Me.TabActivity.Size = New System.Drawing.Size(419, 366)
        Me.TabActivity.TabIndex = 4
        Me.TabActivity.Text = "Activity"
        '
        'TabAccount
        '
        Me.TabAccount.BackColor = System.Drawing.Color.AliceBlue
        Me.TabAccount.Location = New System.Drawing.Point(4, 28)
        Me.TabAccount.Name = "TabAccount"
        Me.TabAccount.Size = New System.Drawing.Size(419, 366)
        Me.TabAccount.TabIndex = 3
        Me.TabAccount.Text = "Account"
        '
        'Task1
        '
        Me.Task1.Name = "Task1"
        Me.Task1.Text = "Task1"
        '
        'frmDeleteSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(678, 398)
        Me.Controls.Add(Me.TabDelete)
        Me.Controls.Add(Me.SmartExplorerTaskPane1)
        Me.HelpProv.SetHelpKeyword(Me, "Main1240.htm")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDeleteSettings"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Delete Settings"
        CType(Me.SmartExplorerTaskPane1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDelete.ResumeLayout(False)
        Me.TabDates.ResumeLayout(False)
        Me.TabDates.PerformLayout()
        Me.TabGeneral.ResumeLayout(False)
        Me.TabGeneral.PerformLayout()
        Me.TabFile.ResumeLayout(False)
        Me.TabFile.PerformLayout()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAttribute.ResumeLayout(False)
        Me.TabAttribute.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
