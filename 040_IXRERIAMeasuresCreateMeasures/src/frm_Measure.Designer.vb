Partial Class frm_Measure
    Inherits IXRERIA.UI.Forms.frmGradient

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

    Friend WithEvents SmartExplorerTaskPane2 As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Group2 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents Group1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents Group3 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents CmbZoom As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents ComboBoxItem7 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItem8 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItem9 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItem10 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItem11 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItem12 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItem13 As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents Group4 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents tskCAncel As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskSave As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskClose As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents tskCheck As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskClear As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents SplitButtom As System.Windows.Forms.Splitter
    Friend WithEvents PanMetadata As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtDescript As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PanBotom As System.Windows.Forms.Panel
    Friend WithEvents TskUndo As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskRedo As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents UserQryPane1 As IXRERIA.CubeControls.UserQryPane
    Friend WithEvents List_Tree1 As IXRERIA.CubeControls.List_Tree
    Friend WithEvents TreeMeasures1 As IXRERIA.CubeControls.TreeMeasures
    Friend WithEvents TreeFunction1 As IXRERIA.CubeControls.TreeFunction
    Friend WithEvents CmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents LblFormat As System.Windows.Forms.Label
    Friend WithEvents TskDelete As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Measure))
        Me.SmartExplorerTaskPane2 = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.Group3 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Form")
        Me.tskCAncel = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Cancel")
        Me.TskSave = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Save")
        Me.TskDelete = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete")
        Me.TskClose = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Close")
        Me.CmbZoom = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
        Me.ComboBoxItem7 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("50")
        Me.ComboBoxItem8 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("75")
        Me.ComboBoxItem9 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("100")
        Me.ComboBoxItem10 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("125")
        Me.ComboBoxItem11 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("150")
        Me.ComboBoxItem12 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("175")
        Me.ComboBoxItem13 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("200")
        Me.Group4 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Measures")
        Me.tskCheck = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Check")
        Me.TskClear = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Clear")
        Me.TskUndo = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task
        Me.TskRedo = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task
        Me.SplitButtom = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.List_Tree1 = New IXRERIA.CubeControls.List_Tree
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TreeMeasures1 = New IXRERIA.CubeControls.TreeMeasures
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TreeFunction1 = New IXRERIA.CubeControls.TreeFunction
        Me.Group2 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group
        Me.Group1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group
        Me.PanMetadata = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.UserQryPane1 = New IXRERIA.CubeControls.UserQryPane
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LblName = New System.Windows.Forms.Label
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.PanBotom = New System.Windows.Forms.Panel
        Me.CmbFormat = New System.Windows.Forms.ComboBox
        Me.LblFormat = New System.Windows.Forms.Label
        Me.TxtDescript = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.SmartExplorerTaskPane2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanMetadata.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanBotom.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SmartExplorerTaskPane2
        '
        Me.SmartExplorerTaskPane2.BackColor = System.Drawing.Color.White
        Me.SmartExplorerTaskPane2.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmartExplorerTaskPane2.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Group3, Me.CmbZoom, Me.Group4})
        Me.SmartExplorerTaskPane2.Location = New System.Drawing.Point(0, 0)
        Me.SmartExplorerTaskPane2.Name = "SmartExplorerTaskPane2"
        Me.SmartExplorerTaskPane2.Size = New System.Drawing.Size(144, 516)
        Me.SmartExplorerTaskPane2.TabIndex = 0
        Me.SmartExplorerTaskPane2.Text = "SmartExplorerTaskPane2"
        Me.SmartExplorerTaskPane2.UIStyle = Xceed.SmartUI.UIStyle.UIStyle.OutlookXP
        '
        'Group3
        '
        Me.Group3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group3.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.tskCAncel, Me.TskSave, Me.TskDelete, Me.TskClose})
        Me.Group3.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group3.Text = "Form"
        '
        'tskCAncel
        '
        Me.tskCAncel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tskCAncel.Image = CType(resources.GetObject("tskCAncel.Image"), System.Drawing.Image)
        Me.tskCAncel.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tskCAncel.Text = "Cancel"
        '
        'TskSave
        '
        Me.TskSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskSave.Image = CType(resources.GetObject("TskSave.Image"), System.Drawing.Image)
        Me.TskSave.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskSave.Text = "Save"
        '
        'TskDelete
        '
        Me.TskDelete.Image = CType(resources.GetObject("TskDelete.Image"), System.Drawing.Image)
        Me.TskDelete.Text = "Delete"
        '
        'TskClose
        '
        Me.TskClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskClose.Image = CType(resources.GetObject("TskClose.Image"), System.Drawing.Image)
        Me.TskClose.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskClose.Text = "Close"
        '
        'CmbZoom
        '
        Me.CmbZoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbZoom.Image = CType(resources.GetObject("CmbZoom.Image"), System.Drawing.Image)
        Me.CmbZoom.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.ComboBoxItem7, Me.ComboBoxItem8, Me.ComboBoxItem9, Me.ComboBoxItem10, Me.ComboBoxItem11, Me.ComboBoxItem12, Me.ComboBoxItem13})
        Me.CmbZoom.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        '
        'ComboBoxItem7
        '
        Me.ComboBoxItem7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem7.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem7.Text = "50"
        '
        'ComboBoxItem8
        '
        Me.ComboBoxItem8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem8.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem8.Text = "75"
        '
        'ComboBoxItem9
        '
        Me.ComboBoxItem9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem9.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem9.Text = "100"
        '
        'ComboBoxItem10
        '
        Me.ComboBoxItem10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem10.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem10.Text = "125"
        '
        'ComboBoxItem11
        '
        Me.ComboBoxItem11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem11.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem11.Text = "150"
        '
        'ComboBoxItem12
        '
        Me.ComboBoxItem12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem12.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem12.Text = "175"
        '
        'ComboBoxItem13
        '
        Me.ComboBoxItem13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem13.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxItem13.Text = "200"
        '
        'Group4
        '
        Me.Group4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group4.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.tskCheck, Me.TskClear, Me.TskUndo, Me.TskRedo})
        Me.Group4.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group4.Text = "Measures"
        '
        'tskCheck
        '
        Me.tskCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tskCheck.Image = CType(resources.GetObject("tskCheck.Image"), System.Drawing.Image)
        Me.tskCheck.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tskCheck.Text = "Check"
        '
        'TskClear
        '
        Me.TskClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskClear.Image = CType(resources.GetObject("TskClear.Image"), System.Drawing.Image)
        Me.TskClear.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskClear.Text = "Clear"
        '
        'TskUndo
        '
        Me.TskUndo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskUndo.Image = CType(resources.GetObject("TskUndo.Image"), System.Drawing.Image)
        Me.TskUndo.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskUndo.ToolTipText = "Undo"
        '
        'TskRedo
        '
        Me.TskRedo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskRedo.Image = CType(resources.GetObject("TskRedo.Image"), System.Drawing.Image)
        Me.TskRedo.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskRedo.ToolTipText = "Redo"
        '
        'SplitButtom
        '
        Me.SplitButtom.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitButtom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SplitButtom.Location = New System.Drawing.Point(144, 250)
        Me.SplitButtom.Name = "SplitButtom"
        Me.SplitButtom.Size = New System.Drawing.Size(698, 5)
        Me.SplitButtom.TabIndex = 2
        Me.SplitButtom.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Splitter2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter2.Location = New System.Drawing.Point(144, 255)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 261)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.List_Tree1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(147, 255)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(323, 261)
        Me.Panel2.TabIndex = 4
        '
        'List_Tree1
        '
        Me.List_Tree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List_Tree1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.List_Tree1.Location = New System.Drawing.Point(0, 0)
        Me.List_Tree1.Name = "List_Tree1"
        Me.List_Tree1.Size = New System.Drawing.Size(323, 261)
        Me.List_Tree1.TabIndex = 0
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Splitter3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter3.Location = New System.Drawing.Point(470, 255)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(5, 261)
        Me.Splitter3.TabIndex = 5
        Me.Splitter3.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.TreeMeasures1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(475, 255)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 261)
        Me.Panel3.TabIndex = 6
        '
        'TreeMeasures1
        '
        Me.TreeMeasures1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProv.SetHelpNavigator(Me.TreeMeasures1, System.Windows.Forms.HelpNavigator.Topic)
        Me.TreeMeasures1.Location = New System.Drawing.Point(0, 0)
        Me.TreeMeasures1.Name = "TreeMeasures1"
        Me.HelpProv.SetShowHelp(Me.TreeMeasures1, True)
        Me.TreeMeasures1.Size = New System.Drawing.Size(200, 261)
        Me.TreeMeasures1.TabIndex = 0
        '
        'Splitter4
        '
        Me.Splitter4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter4.Location = New System.Drawing.Point(675, 255)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(3, 261)
        Me.Splitter4.TabIndex = 7
        Me.Splitter4.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.TreeFunction1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(678, 255)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(164, 261)
        Me.Panel4.TabIndex = 8
        '
        'TreeFunction1
        '
        Me.TreeFunction1.AllowDrop = True
        Me.TreeFunction1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeFunction1.Location = New System.Drawing.Point(0, 0)
        Me.TreeFunction1.Name = "TreeFunction1"
        Me.TreeFunction1.Size = New System.Drawing.Size(164, 261)
        Me.TreeFunction1.TabIndex = 0
        '
        'Group2
        '
        Me.Group2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group2.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        '
        'Group1
        '
        Me.Group1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group1.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        '
        'PanMetadata
        '
        Me.PanMetadata.Controls.Add(Me.Panel6)
        Me.PanMetadata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanMetadata.Location = New System.Drawing.Point(0, 40)
        Me.PanMetadata.Name = "PanMetadata"
        Me.PanMetadata.Size = New System.Drawing.Size(698, 210)
        Me.PanMetadata.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.UserQryPane1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(698, 210)
        Me.Panel6.TabIndex = 1
        '
        'UserQryPane1
        '
        Me.UserQryPane1.AllowDrop = True
        Me.UserQryPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserQryPane1.Location = New System.Drawing.Point(0, 0)
        Me.UserQryPane1.Name = "UserQryPane1"
        Me.UserQryPane1.Size = New System.Drawing.Size(698, 210)
        Me.UserQryPane1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.LblName)
        Me.Panel1.Controls.Add(Me.TxtName)
        Me.Panel1.Controls.Add(Me.PanMetadata)
        Me.Panel1.Controls.Add(Me.PanBotom)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(144, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(698, 250)
        Me.Panel1.TabIndex = 1
        '
        'LblName
        '
        Me.LblName.BackColor = System.Drawing.Color.Transparent
        Me.LblName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblName.Location = New System.Drawing.Point(25, 10)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(70, 23)
        Me.LblName.TabIndex = 6
        Me.LblName.Text = "Name"
        '
        'TxtName
        '
        Me.TxtName.Location = New System.Drawing.Point(115, 10)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(180, 20)
        Me.TxtName.TabIndex = 7
        '
        'PanBotom
        '
        Me.PanBotom.BackColor = System.Drawing.Color.Transparent
        Me.PanBotom.Controls.Add(Me.CmbFormat)
        Me.PanBotom.Controls.Add(Me.LblFormat)
        Me.PanBotom.Controls.Add(Me.TxtDescript)
        Me.PanBotom.Controls.Add(Me.lblDescription)
        Me.PanBotom.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanBotom.Location = New System.Drawing.Point(0, 0)
        Me.PanBotom.Name = "PanBotom"
        Me.PanBotom.Size = New System.Drawing.Size(698, 40)
        Me.PanBotom.TabIndex = 10
        '
        'CmbFormat
        '
        Me.CmbFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbFormat.FormattingEnabled = True
        Me.CmbFormat.Location = New System.Drawing.Point(367, 7)
        Me.CmbFormat.Name = "CmbFormat"
        Me.CmbFormat.Size = New System.Drawing.Size(153, 21)
        Me.CmbFormat.TabIndex = 11
        '
        'LblFormat
        '
        Me.LblFormat.BackColor = System.Drawing.Color.Transparent
        Me.LblFormat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblFormat.Location = New System.Drawing.Point(314, 9)
        Me.LblFormat.Name = "LblFormat"
        Me.LblFormat.Size = New System.Drawing.Size(47, 23)
        Me.LblFormat.TabIndex = 10
        Me.LblFormat.Text = "Format"
        '
        'TxtDescript
        '
        Me.TxtDescript.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDescript.Location = New System.Drawing.Point(602, 7)
        Me.TxtDescript.Name = "TxtDescript"
        Me.TxtDescript.Size = New System.Drawing.Size(84, 20)
        Me.TxtDescript.TabIndex = 8
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescription.Location = New System.Drawing.Point(526, 7)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(70, 23)
        Me.lblDescription.TabIndex = 9
        Me.lblDescription.Text = "Description"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'frm_Measure
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(842, 516)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Splitter4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.SplitButtom)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SmartExplorerTaskPane2)
        Me.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.HelpProv.SetHelpKeyword(Me, "Main12601.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frm_Measure"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Measure"
        CType(Me.SmartExplorerTaskPane2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.PanMetadata.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanBotom.ResumeLayout(False)
        Me.PanBotom.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
