Partial Class frmGrid
 Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents cmbDatabases As System.Windows.Forms.ComboBox
    Friend WithEvents ViewDb As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents txtLocation As System.Windows.Forms.Label
    Friend WithEvents txtRowCnt As System.Windows.Forms.Label
    Friend WithEvents cmdUpdate As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGrid))
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.cmbDatabases = New System.Windows.Forms.ComboBox()
        Me.ViewDb = New IXRERIA.UI.Buttons.GradientButton()
        Me.txtRowCnt = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.Label()
        Me.cmdUpdate = New IXRERIA.UI.Buttons.GradientButton()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControl1.DataMember = Nothing
        Me.GridControl1.DataRowTemplate = Me.dataRowTemplate1
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridControl1.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridControl1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControl1.ForeColor = System.Drawing.Color.Black
        Me.GridControl1.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControl1.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControl1.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(592, 384)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UIStyle = Xceed.UI.UIStyle.Office2003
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
        Me.GroupByRow1.CellLayout = Xceed.Grid.GroupByCellLayout.Standard
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'cmbDatabases
        '
        Me.cmbDatabases.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbDatabases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatabases.Location = New System.Drawing.Point(336, 400)
        Me.cmbDatabases.Name = "cmbDatabases"
        Me.cmbDatabases.Size = New System.Drawing.Size(176, 21)
        Me.cmbDatabases.TabIndex = 41
        '
        'ViewDb
        '
        Me.ViewDb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ViewDb.BorderColor = System.Drawing.Color.Black
        Me.ViewDb.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ViewDb.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ViewDb.DownColor2 = System.Drawing.Color.Lavender
        Me.ViewDb.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ViewDb.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ViewDb.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ViewDb.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ViewDb.HoverColor1 = System.Drawing.Color.White
        Me.ViewDb.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ViewDb.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ViewDb.Location = New System.Drawing.Point(512, 400)
        Me.ViewDb.Name = "ViewDb"
        Me.ViewDb.NormalColor1 = System.Drawing.Color.White
        Me.ViewDb.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ViewDb.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ViewDb.Size = New System.Drawing.Size(72, 20)
        Me.ViewDb.TabIndex = 42
        Me.ViewDb.Text = "View"
        '
        'txtRowCnt
        '
        Me.txtRowCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRowCnt.BackColor = System.Drawing.Color.Transparent
        Me.txtRowCnt.Location = New System.Drawing.Point(80, 400)
        Me.txtRowCnt.Name = "txtRowCnt"
        Me.txtRowCnt.Size = New System.Drawing.Size(120, 24)
        Me.txtRowCnt.TabIndex = 43
        Me.txtRowCnt.Text = "Row Count"
        '
        'txtLocation
        '
        Me.txtLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLocation.BackColor = System.Drawing.Color.Transparent
        Me.txtLocation.Location = New System.Drawing.Point(216, 400)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(120, 24)
        Me.txtLocation.TabIndex = 44
        Me.txtLocation.Text = "Location"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdate.BorderColor = System.Drawing.Color.Black
        Me.cmdUpdate.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.cmdUpdate.DownColor1 = System.Drawing.Color.AliceBlue
        Me.cmdUpdate.DownColor2 = System.Drawing.Color.Lavender
        Me.cmdUpdate.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdUpdate.FontHoverColor = System.Drawing.Color.DarkRed
        Me.cmdUpdate.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmdUpdate.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.cmdUpdate.HoverColor1 = System.Drawing.Color.White
        Me.cmdUpdate.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.cmdUpdate.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.cmdUpdate.Location = New System.Drawing.Point(8, 400)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.NormalColor1 = System.Drawing.Color.White
        Me.cmdUpdate.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.cmdUpdate.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdUpdate.Size = New System.Drawing.Size(56, 23)
        Me.cmdUpdate.TabIndex = 45
        Me.cmdUpdate.Text = "Update"
        '
        'frmGrid
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 438)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.txtRowCnt)
        Me.Controls.Add(Me.ViewDb)
        Me.Controls.Add(Me.cmbDatabases)
        Me.Controls.Add(Me.GridControl1)
        Me.HelpProv.SetHelpKeyword(Me, "Main1204.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGrid"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Show Tables"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
