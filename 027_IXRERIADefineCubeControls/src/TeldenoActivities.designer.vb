Partial Class TeldenoActivities
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl1 overrides dispose to clean up the component list.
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

    'Remarque: la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CmbActx = New System.Windows.Forms.ComboBox()
        Me.LblActX = New System.Windows.Forms.Label()
        Me.CmbOBS = New System.Windows.Forms.ComboBox()
        Me.LblOBS = New System.Windows.Forms.Label()
        Me.ChckDefault = New System.Windows.Forms.CheckBox()
        Me.detailGridTemplate1 = New Xceed.Grid.DetailGrid()
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.BtnIndex = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnShowActivity = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnShowAccount = New IXRERIA.UI.Buttons.GradientButton()
        Me.ChckShowAccinAct = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TeldenoFilter1 = New IXRERIA.DefineCubeControls.teldenoFilter()
        CType(Me.detailGridTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmbActx
        '
        Me.CmbActx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbActx.Location = New System.Drawing.Point(130, 6)
        Me.CmbActx.Name = "CmbActx"
        Me.CmbActx.Size = New System.Drawing.Size(80, 21)
        Me.CmbActx.TabIndex = 0
        '
        'LblActX
        '
        Me.LblActX.BackColor = System.Drawing.Color.Transparent
        Me.LblActX.Location = New System.Drawing.Point(10, 6)
        Me.LblActX.Name = "LblActX"
        Me.LblActX.Size = New System.Drawing.Size(110, 20)
        Me.LblActX.TabIndex = 18
        Me.LblActX.Tag = "Dimensions Names"
        Me.LblActX.Text = "Dimensions Names"
        '
        'CmbOBS
        '
        Me.CmbOBS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbOBS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbOBS.Location = New System.Drawing.Point(300, 6)
        Me.CmbOBS.Name = "CmbOBS"
        Me.CmbOBS.Size = New System.Drawing.Size(80, 21)
        Me.CmbOBS.TabIndex = 1
        '
        'LblOBS
        '
        Me.LblOBS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblOBS.BackColor = System.Drawing.Color.Transparent
        Me.LblOBS.Location = New System.Drawing.Point(230, 6)
        Me.LblOBS.Name = "LblOBS"
        Me.LblOBS.Size = New System.Drawing.Size(60, 20)
        Me.LblOBS.TabIndex = 25
        Me.LblOBS.Tag = "Hierarchy"
        Me.LblOBS.Text = "Hierarchy"
        '
        'ChckDefault
        '
        Me.ChckDefault.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChckDefault.BackColor = System.Drawing.Color.Transparent
        Me.ChckDefault.Location = New System.Drawing.Point(10, 400)
        Me.ChckDefault.Name = "ChckDefault"
        Me.ChckDefault.Size = New System.Drawing.Size(160, 24)
        Me.ChckDefault.TabIndex = 7
        Me.ChckDefault.Tag = "GLD Stronger"
        Me.ChckDefault.Text = "GLD Stronger"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControl1.DataRowTemplate = Me.dataRowTemplate1
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridControl1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControl1.ForeColor = System.Drawing.Color.Black
        Me.GridControl1.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControl1.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControl1.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Location = New System.Drawing.Point(10, 40)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(370, 260)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.UIStyle = Xceed.UI.UIStyle.System
        '
        'VisualGridElementStyle1
        '
        Me.VisualGridElementStyle1.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle2
        '
        Me.VisualGridElementStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'BtnIndex
        '
        Me.BtnIndex.BackColor = System.Drawing.Color.LightCyan
        Me.BtnIndex.BorderColor = System.Drawing.Color.Black
        Me.BtnIndex.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnIndex.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnIndex.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnIndex.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnIndex.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnIndex.GradientDebt = CType(1, Long)
        Me.BtnIndex.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnIndex.HoverColor1 = System.Drawing.Color.White
        Me.BtnIndex.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnIndex.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnIndex.Location = New System.Drawing.Point(10, 370)
        Me.BtnIndex.Name = "BtnIndex"
        Me.BtnIndex.NormalColor1 = System.Drawing.Color.White
        Me.BtnIndex.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnIndex.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnIndex.Size = New System.Drawing.Size(110, 23)
        Me.BtnIndex.TabIndex = 4
        Me.BtnIndex.Tag = "Show Hierarchy"
        Me.BtnIndex.Text = "Show Hierarchy"
        '
        'BtnShowActivity
        '
        Me.BtnShowActivity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnShowActivity.BackColor = System.Drawing.Color.LightCyan
        Me.BtnShowActivity.BorderColor = System.Drawing.Color.Black
        Me.BtnShowActivity.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnShowActivity.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnShowActivity.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnShowActivity.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowActivity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnShowActivity.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnShowActivity.GradientDebt = CType(1, Long)
        Me.BtnShowActivity.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnShowActivity.HoverColor1 = System.Drawing.Color.White
        Me.BtnShowActivity.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnShowActivity.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnShowActivity.Location = New System.Drawing.Point(130, 370)
        Me.BtnShowActivity.Name = "BtnShowActivity"
        Me.BtnShowActivity.NormalColor1 = System.Drawing.Color.White
        Me.BtnShowActivity.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnShowActivity.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowActivity.Size = New System.Drawing.Size(110, 23)
        Me.BtnShowActivity.TabIndex = 5
        Me.BtnShowActivity.Tag = "Show Leaf Level"
        Me.BtnShowActivity.Text = "Show Leaf Level"
        '
        'BtnShowAccount
        '
        Me.BtnShowAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnShowAccount.BackColor = System.Drawing.Color.LightCyan
        Me.BtnShowAccount.BorderColor = System.Drawing.Color.Black
        Me.BtnShowAccount.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnShowAccount.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnShowAccount.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnShowAccount.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowAccount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnShowAccount.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnShowAccount.GradientDebt = CType(1, Long)
        Me.BtnShowAccount.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnShowAccount.HoverColor1 = System.Drawing.Color.White
        Me.BtnShowAccount.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnShowAccount.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnShowAccount.Location = New System.Drawing.Point(250, 370)
        Me.BtnShowAccount.Name = "BtnShowAccount"
        Me.BtnShowAccount.NormalColor1 = System.Drawing.Color.White
        Me.BtnShowAccount.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnShowAccount.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowAccount.Size = New System.Drawing.Size(130, 23)
        Me.BtnShowAccount.TabIndex = 6
        Me.BtnShowAccount.Tag = "Show Account Level"
        Me.BtnShowAccount.Text = "Show Account Level"
        '
        'ChckShowAccinAct
        '
        Me.ChckShowAccinAct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChckShowAccinAct.BackColor = System.Drawing.Color.Transparent
        Me.ChckShowAccinAct.Location = New System.Drawing.Point(190, 400)
        Me.ChckShowAccinAct.Name = "ChckShowAccinAct"
        Me.ChckShowAccinAct.Size = New System.Drawing.Size(190, 24)
        Me.ChckShowAccinAct.TabIndex = 8
        Me.ChckShowAccinAct.Text = "Account in Leaf Level"
        '
        'TeldenoFilter1
        '
        Me.TeldenoFilter1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeldenoFilter1.BackColor = System.Drawing.SystemColors.Control
        Me.TeldenoFilter1.FormGradientColor1 = System.Drawing.Color.PowderBlue
        Me.TeldenoFilter1.FormGradientColor2 = System.Drawing.Color.White
        Me.TeldenoFilter1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoFilter1.GradientDebt = CType(1, Long)
        Me.TeldenoFilter1.GradientFillForm = True
        Me.TeldenoFilter1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoFilter1.Location = New System.Drawing.Point(10, 310)
        Me.TeldenoFilter1.Name = "TeldenoFilter1"
        Me.TeldenoFilter1.ShowPrefix = False
        Me.TeldenoFilter1.Size = New System.Drawing.Size(370, 48)
        Me.TeldenoFilter1.TabIndex = 3
        '
        'TeldenoActivities
        '
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.TeldenoFilter1)
        Me.Controls.Add(Me.ChckShowAccinAct)
        Me.Controls.Add(Me.BtnShowAccount)
        Me.Controls.Add(Me.BtnShowActivity)
        Me.Controls.Add(Me.BtnIndex)
        Me.Controls.Add(Me.ChckDefault)
        Me.Controls.Add(Me.CmbOBS)
        Me.Controls.Add(Me.LblOBS)
        Me.Controls.Add(Me.CmbActx)
        Me.Controls.Add(Me.LblActX)
        Me.HelpProv.SetHelpKeyword(Me, "Main1264.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Location = New System.Drawing.Point(5, 0)
        Me.Name = "TeldenoActivities"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(390, 430)
        CType(Me.detailGridTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CmbActx As System.Windows.Forms.ComboBox
    Friend WithEvents LblActX As System.Windows.Forms.Label
    Friend WithEvents LblOBS As System.Windows.Forms.Label
    Public WithEvents CmbOBS As System.Windows.Forms.ComboBox
    Public WithEvents ChckDefault As System.Windows.Forms.CheckBox
    Friend WithEvents detailGridTemplate1 As Xceed.Grid.DetailGrid
    Public WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Public WithEvents BtnIndex As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents BtnShowActivity As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents BtnShowAccount As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents ChckShowAccinAct As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Public WithEvents TeldenoFilter1 As IXRERIA.DefineCubeControls.teldenoFilter
End Class
