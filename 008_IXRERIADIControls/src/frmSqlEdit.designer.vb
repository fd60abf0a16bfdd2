<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSqlEdit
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnOk As UI.Buttons.GradientButton
    Friend WithEvents BtnCheck As UI.Buttons.GradientButton
    Friend WithEvents BtnClear As UI.Buttons.GradientButton
    Friend WithEvents BtnCancel As UI.Buttons.GradientButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents SmartStatusBar1 As Xceed.SmartUI.Controls.StatusBar.SmartStatusBar
    Friend WithEvents Panel2 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MenuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents DataSet11 As DI_Controls.DataSet1
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents TxtTop As System.Windows.Forms.TextBox
    Friend WithEvents BtnSaveXML As UI.Buttons.GradientButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSaveAsText As UI.Buttons.GradientButton
    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSqlEdit))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSaveAsText = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnSaveXML = New IXRERIA.UI.Buttons.GradientButton()
        Me.TxtTop = New System.Windows.Forms.TextBox()
        Me.LabelTop = New System.Windows.Forms.Label()
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.Panel2 = New Xceed.SmartUI.Controls.StatusBar.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnClear = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnCheck = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnOk = New IXRERIA.UI.Buttons.GradientButton()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem()
        Me.MenuOpenFile = New System.Windows.Forms.MenuItem()
        Me.MenuEdit = New System.Windows.Forms.MenuItem()
        Me.MenuUndo = New System.Windows.Forms.MenuItem()
        Me.MenuSelectAll = New System.Windows.Forms.MenuItem()
        Me.MenuCut = New System.Windows.Forms.MenuItem()
        Me.MenuCopy = New System.Windows.Forms.MenuItem()
        Me.MenuPaste = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.DataSet11 = New IXRERIA.DI_Controls.DataSet1()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.Panel1.SuspendLayout()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnSaveAsText)
        Me.Panel1.Controls.Add(Me.BtnSaveXML)
        Me.Panel1.Controls.Add(Me.TxtTop)
        Me.Panel1.Controls.Add(Me.LabelTop)
        Me.Panel1.Controls.Add(Me.SmartStatusBar1)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.BtnCancel)
        Me.Panel1.Controls.Add(Me.BtnClear)
        Me.Panel1.Controls.Add(Me.BtnCheck)
        Me.Panel1.Controls.Add(Me.BtnOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 313)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(656, 61)
        Me.Panel1.TabIndex = 0
        '
        'btnSaveAsText
        '
        Me.btnSaveAsText.BorderColor = System.Drawing.Color.Black
        Me.btnSaveAsText.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSaveAsText.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnSaveAsText.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnSaveAsText.DownColor2 = System.Drawing.Color.Lavender
        Me.btnSaveAsText.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnSaveAsText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveAsText.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnSaveAsText.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnSaveAsText.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnSaveAsText.HoverColor1 = System.Drawing.Color.White
        Me.btnSaveAsText.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnSaveAsText.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnSaveAsText.Location = New System.Drawing.Point(274, 9)
        Me.btnSaveAsText.Name = "btnSaveAsText"
        Me.btnSaveAsText.NormalColor1 = System.Drawing.Color.White
        Me.btnSaveAsText.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnSaveAsText.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnSaveAsText.Size = New System.Drawing.Size(85, 23)
        Me.btnSaveAsText.TabIndex = 39
        Me.btnSaveAsText.Text = "Save as Text"
        '
        'BtnSaveXML
        '
        Me.BtnSaveXML.BorderColor = System.Drawing.Color.Black
        Me.BtnSaveXML.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSaveXML.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnSaveXML.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSaveXML.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSaveXML.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSaveXML.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSaveXML.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSaveXML.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSaveXML.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSaveXML.HoverColor1 = System.Drawing.Color.White
        Me.BtnSaveXML.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSaveXML.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSaveXML.Location = New System.Drawing.Point(365, 9)
        Me.BtnSaveXML.Name = "BtnSaveXML"
        Me.BtnSaveXML.NormalColor1 = System.Drawing.Color.White
        Me.BtnSaveXML.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSaveXML.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSaveXML.Size = New System.Drawing.Size(85, 23)
        Me.BtnSaveXML.TabIndex = 38
        Me.BtnSaveXML.Text = "‏Save XML"
        '
        'TxtTop
        '
        Me.TxtTop.Location = New System.Drawing.Point(219, 11)
        Me.TxtTop.Name = "TxtTop"
        Me.TxtTop.Size = New System.Drawing.Size(38, 20)
        Me.TxtTop.TabIndex = 37
        Me.TxtTop.Text = "100"
        '
        'LabelTop
        '
        Me.LabelTop.Location = New System.Drawing.Point(177, 14)
        Me.LabelTop.Name = "LabelTop"
        Me.LabelTop.Size = New System.Drawing.Size(36, 23)
        Me.LabelTop.TabIndex = 36
        Me.LabelTop.Text = "Top"
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Panel2})
        Me.SmartStatusBar1.Location = New System.Drawing.Point(0, 38)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(656, 23)
        Me.SmartStatusBar1.TabIndex = 35
        Me.SmartStatusBar1.Text = "SmartStatusBar1"
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(656, 3)
        Me.Splitter1.TabIndex = 34
        Me.Splitter1.TabStop = False
        '
        'BtnCancel
        '
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(473, 9)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(85, 23)
        Me.BtnCancel.TabIndex = 33
        Me.BtnCancel.Text = "‏ביטול"
        '
        'BtnClear
        '
        Me.BtnClear.BorderColor = System.Drawing.Color.Black
        Me.BtnClear.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClear.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClear.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClear.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnClear.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClear.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClear.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClear.HoverColor1 = System.Drawing.Color.White
        Me.BtnClear.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClear.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClear.Location = New System.Drawing.Point(16, 9)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.NormalColor1 = System.Drawing.Color.White
        Me.BtnClear.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClear.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClear.Size = New System.Drawing.Size(75, 23)
        Me.BtnClear.TabIndex = 32
        Me.BtnClear.Text = "‏נקה"
        '
        'BtnCheck
        '
        Me.BtnCheck.BorderColor = System.Drawing.Color.Black
        Me.BtnCheck.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCheck.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCheck.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCheck.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCheck.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCheck.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCheck.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCheck.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCheck.HoverColor1 = System.Drawing.Color.White
        Me.BtnCheck.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCheck.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCheck.Location = New System.Drawing.Point(97, 9)
        Me.BtnCheck.Name = "BtnCheck"
        Me.BtnCheck.NormalColor1 = System.Drawing.Color.White
        Me.BtnCheck.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCheck.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCheck.Size = New System.Drawing.Size(75, 23)
        Me.BtnCheck.TabIndex = 31
        Me.BtnCheck.Text = "‏בדוק"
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
        Me.BtnOk.Location = New System.Drawing.Point(564, 9)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.NormalColor1 = System.Drawing.Color.White
        Me.BtnOk.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOk.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.Size = New System.Drawing.Size(85, 23)
        Me.BtnOk.TabIndex = 30
        Me.BtnOk.Text = "‏שמור"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.AllowDrop = True
        Me.RichTextBox1.AutoWordSelection = True
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(656, 150)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 150)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(656, 4)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuEdit})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuOpenFile})
        Me.MenuFile.Text = "File"
        '
        'MenuOpenFile
        '
        Me.MenuOpenFile.Index = 0
        Me.MenuOpenFile.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuOpenFile.Text = "Open…"
        '
        'MenuEdit
        '
        Me.MenuEdit.Index = 1
        Me.MenuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuUndo, Me.MenuSelectAll, Me.MenuCut, Me.MenuCopy, Me.MenuPaste})
        Me.MenuEdit.Text = "Edit"
        '
        'MenuUndo
        '
        Me.MenuUndo.Index = 0
        Me.MenuUndo.Text = "Undo"
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Index = 1
        Me.MenuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuSelectAll.Text = "Select All"
        '
        'MenuCut
        '
        Me.MenuCut.Index = 2
        Me.MenuCut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.MenuCut.Text = "Cut"
        '
        'MenuCopy
        '
        Me.MenuCopy.Index = 3
        Me.MenuCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.MenuCopy.Text = "Copy"
        '
        'MenuPaste
        '
        Me.MenuPaste.Index = 4
        Me.MenuPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.MenuPaste.Text = "Paste"
        '
        'DataSet11
        '
        Me.DataSet11.DataSetName = "DataSet1"
        Me.DataSet11.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DataSet11.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GridControl1
        '
        Me.GridControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControl1.DataMember = Nothing
        Me.GridControl1.DataRowTemplate = Me.dataRowTemplate1
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridControl1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControl1.ForeColor = System.Drawing.Color.Black
        Me.GridControl1.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControl1.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControl1.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Location = New System.Drawing.Point(0, 154)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(656, 159)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'dataRowTemplate1
        '
        '
        'VisualGridElementStyle1
        '
        Me.VisualGridElementStyle1.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle2
        '
        Me.VisualGridElementStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'GroupByRow1
        '
        Me.GroupByRow1.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow1.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow1.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow1.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'frmSqlEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(656, 374)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmSqlEdit"
        Me.Text = "‏Sql Edit"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
