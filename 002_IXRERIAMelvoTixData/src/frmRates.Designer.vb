<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRates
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panelgrid As System.Windows.Forms.Panel
    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents dataRowRates As Xceed.Grid.DataRow
	Friend WithEvents ColumnManagerRates As Xceed.Grid.ColumnManagerRow
	Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents Group1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents Rates As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents CmbAcredit As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents CmbIdCurrent As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents BtnAcredit As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnDelete As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnCancel As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnAdd As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnSave As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents BtnOK As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRates))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Rates = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.Group1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group()
        Me.CmbAcredit = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool("Acredit")
        Me.BtnAcredit = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Data rate", 0)
        Me.CmbIdCurrent = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool()
        Me.BtnDelete = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete", 4)
        Me.BtnAdd = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add", 5)
        Me.BtnCancel = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Cancel", 3)
        Me.BtnSave = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Save", 2)
        Me.BtnOK = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Return", 1)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panelgrid = New System.Windows.Forms.Panel()
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowRates = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerRates = New Xceed.Grid.ColumnManagerRow()
        Me.Panel1.SuspendLayout()
        CType(Me.Rates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panelgrid.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowRates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Rates)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 382)
        Me.Panel1.TabIndex = 0
        '
        'Rates
        '
        Me.Rates.BackColor = System.Drawing.Color.White
        Me.Rates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Rates.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Group1})
        Me.Rates.ItemsImageList = Me.ImageList1
        Me.Rates.Location = New System.Drawing.Point(0, 0)
        Me.Rates.Name = "Rates"
        Me.Rates.Size = New System.Drawing.Size(176, 382)
        Me.Rates.TabIndex = 0
        Me.Rates.Tag = "Acredit"
        Me.Rates.Text = "Acredit"
        Me.Rates.UIStyle = Xceed.SmartUI.UIStyle.UIStyle.Office2003
        '
        'Group1
        '
        Me.Group1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.CmbAcredit, Me.BtnAcredit, Me.CmbIdCurrent, Me.BtnDelete, Me.BtnAdd, Me.BtnCancel, Me.BtnSave, Me.BtnOK})
        '
        'CmbAcredit
        '
        Me.CmbAcredit.FitHeightToLayout = True
        Me.CmbAcredit.FitWidthToLayout = True
        Me.CmbAcredit.Tag = "Acredit"
        Me.CmbAcredit.Text = "Acredit"
        '
        'BtnAcredit
        '
        Me.BtnAcredit.ImageIndex = 0
        Me.BtnAcredit.Text = "Data rate"
        '
        'CmbIdCurrent
        '
        '
        'BtnDelete
        '
        Me.BtnDelete.ImageIndex = 4
        Me.BtnDelete.Text = "Delete"
        '
        'BtnAdd
        '
        Me.BtnAdd.ImageIndex = 5
        Me.BtnAdd.Text = "Add"
        '
        'BtnCancel
        '
        Me.BtnCancel.ImageIndex = 3
        Me.BtnCancel.Text = "Cancel"
        '
        'BtnSave
        '
        Me.BtnSave.ImageIndex = 2
        Me.BtnSave.Text = "Save"
        '
        'BtnOK
        '
        Me.BtnOK.ImageIndex = 1
        Me.BtnOK.Tag = "Return"
        Me.BtnOK.Text = "Return"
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
        '
        'Panelgrid
        '
        Me.Panelgrid.Controls.Add(Me.GridControl1)
        Me.Panelgrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panelgrid.Location = New System.Drawing.Point(176, 0)
        Me.Panelgrid.Name = "Panelgrid"
        Me.Panelgrid.Size = New System.Drawing.Size(280, 382)
        Me.Panelgrid.TabIndex = 2
        '
        'GridControl1
        '
        Me.GridControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControl1.DataRowTemplate = Me.dataRowRates
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRates)
        Me.GridControl1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControl1.ForeColor = System.Drawing.Color.Black
        Me.GridControl1.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControl1.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControl1.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.AllowDrop = True
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(280, 382)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.UIStyle = Xceed.UI.UIStyle.Office2003
        '
        'dataRowRates
        '
        '
        'VisualGridElementStyle1
        '
        Me.VisualGridElementStyle1.BackColor = System.Drawing.Color.PowderBlue
        '
        'ColumnManagerRates
        '
        Me.ColumnManagerRates.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRates.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'frmRates
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 382)
        Me.Controls.Add(Me.Panelgrid)
        Me.Controls.Add(Me.Panel1)
        Me.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.HelpProv.SetHelpKeyword(Me, "Main1270.htm")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRates"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Tag = "Define Rates"
        Me.Text = "Define Rates"
        Me.Panel1.ResumeLayout(False)
        CType(Me.Rates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panelgrid.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowRates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
