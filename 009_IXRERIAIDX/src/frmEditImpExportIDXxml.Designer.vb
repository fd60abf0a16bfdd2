<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEditImpExportIDXxml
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

    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents GroupByRow2 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditImpExportIDXxml))
        Me.PanelButtons = New System.Windows.Forms.Panel()
        Me.BtnChangefolder = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonChooseFile = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnNew = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonSave = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonDelete = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonReturn = New IXRERIA.UI.Buttons.GradientButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow()
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow2 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.PanelButtons.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelButtons
        '
        Me.PanelButtons.BackColor = System.Drawing.Color.Transparent
        Me.PanelButtons.Controls.Add(Me.BtnChangefolder)
        Me.PanelButtons.Controls.Add(Me.ButtonChooseFile)
        Me.PanelButtons.Controls.Add(Me.BtnNew)
        Me.PanelButtons.Controls.Add(Me.ButtonSave)
        Me.PanelButtons.Controls.Add(Me.ButtonDelete)
        Me.PanelButtons.Controls.Add(Me.ButtonReturn)
        Me.PanelButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButtons.Location = New System.Drawing.Point(0, 291)
        Me.PanelButtons.Name = "PanelButtons"
        Me.PanelButtons.Size = New System.Drawing.Size(887, 64)
        Me.PanelButtons.TabIndex = 1
        '
        'BtnChangefolder
        '
        Me.BtnChangefolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnChangefolder.BorderColor = System.Drawing.Color.Black
        Me.BtnChangefolder.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnChangefolder.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnChangefolder.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnChangefolder.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnChangefolder.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnChangefolder.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnChangefolder.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnChangefolder.HoverColor1 = System.Drawing.Color.White
        Me.BtnChangefolder.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnChangefolder.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnChangefolder.Location = New System.Drawing.Point(464, 24)
        Me.BtnChangefolder.Name = "BtnChangefolder"
        Me.BtnChangefolder.NormalColor1 = System.Drawing.Color.White
        Me.BtnChangefolder.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnChangefolder.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnChangefolder.Size = New System.Drawing.Size(96, 24)
        Me.BtnChangefolder.TabIndex = 5
        Me.BtnChangefolder.Text = "Change folder"
        '
        'ButtonChooseFile
        '
        Me.ButtonChooseFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonChooseFile.BorderColor = System.Drawing.Color.Black
        Me.ButtonChooseFile.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonChooseFile.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonChooseFile.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonChooseFile.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChooseFile.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonChooseFile.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonChooseFile.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonChooseFile.HoverColor1 = System.Drawing.Color.White
        Me.ButtonChooseFile.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonChooseFile.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonChooseFile.Location = New System.Drawing.Point(352, 24)
        Me.ButtonChooseFile.Name = "ButtonChooseFile"
        Me.ButtonChooseFile.NormalColor1 = System.Drawing.Color.White
        Me.ButtonChooseFile.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonChooseFile.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChooseFile.Size = New System.Drawing.Size(96, 24)
        Me.ButtonChooseFile.TabIndex = 4
        Me.ButtonChooseFile.Text = "Select File"
        '
        'BtnNew
        '
        Me.BtnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnNew.BorderColor = System.Drawing.Color.Black
        Me.BtnNew.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnNew.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnNew.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnNew.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnNew.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnNew.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnNew.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnNew.HoverColor1 = System.Drawing.Color.White
        Me.BtnNew.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnNew.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnNew.Location = New System.Drawing.Point(128, 24)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.NormalColor1 = System.Drawing.Color.White
        Me.BtnNew.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnNew.Size = New System.Drawing.Size(96, 24)
        Me.BtnNew.TabIndex = 3
        Me.BtnNew.Text = "New"
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave.BorderColor = System.Drawing.Color.Black
        Me.ButtonSave.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonSave.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonSave.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonSave.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSave.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonSave.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonSave.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonSave.HoverColor1 = System.Drawing.Color.White
        Me.ButtonSave.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonSave.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonSave.Location = New System.Drawing.Point(783, 24)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.NormalColor1 = System.Drawing.Color.White
        Me.ButtonSave.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonSave.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSave.Size = New System.Drawing.Size(96, 24)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "&Save"
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.BorderColor = System.Drawing.Color.Black
        Me.ButtonDelete.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonDelete.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonDelete.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonDelete.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDelete.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonDelete.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonDelete.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonDelete.HoverColor1 = System.Drawing.Color.White
        Me.ButtonDelete.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonDelete.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonDelete.Location = New System.Drawing.Point(240, 24)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.NormalColor1 = System.Drawing.Color.White
        Me.ButtonDelete.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonDelete.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDelete.Size = New System.Drawing.Size(96, 24)
        Me.ButtonDelete.TabIndex = 1
        Me.ButtonDelete.Text = "&Delete"
        '
        'ButtonReturn
        '
        Me.ButtonReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonReturn.BorderColor = System.Drawing.Color.Black
        Me.ButtonReturn.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonReturn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonReturn.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonReturn.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonReturn.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonReturn.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonReturn.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonReturn.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonReturn.HoverColor1 = System.Drawing.Color.White
        Me.ButtonReturn.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonReturn.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonReturn.Location = New System.Drawing.Point(16, 24)
        Me.ButtonReturn.Name = "ButtonReturn"
        Me.ButtonReturn.NormalColor1 = System.Drawing.Color.White
        Me.ButtonReturn.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonReturn.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonReturn.Size = New System.Drawing.Size(96, 24)
        Me.ButtonReturn.TabIndex = 0
        Me.ButtonReturn.Text = "&Close"
        '
        'GroupByRow1
        '
        Me.GroupByRow1.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow1.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow1.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow1.CellLayout = Xceed.Grid.GroupByCellLayout.Horizontal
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
        Me.GridControl1.FixedHeaderRows.Add(Me.GroupByRow2)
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
        Me.GridControl1.Size = New System.Drawing.Size(887, 291)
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
        'GroupByRow2
        '
        Me.GroupByRow2.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow2.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow2.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow2.CellLayout = Xceed.Grid.GroupByCellLayout.Horizontal
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'frmEditImpExportIDXxml
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(887, 355)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.PanelButtons)
        Me.HelpProv.SetHelpKeyword(Me, "Main1223.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(640, 300)
        Me.Name = "frmEditImpExportIDXxml"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Import\Export Settings"
        Me.PanelButtons.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents DsLocalSettings1 As MelvoTix.Data.dsLocalSettings
    Friend WithEvents PanelButtons As System.Windows.Forms.Panel
    Friend WithEvents ButtonReturn As UI.Buttons.GradientButton
    Friend WithEvents ButtonDelete As UI.Buttons.GradientButton
    Friend WithEvents ButtonSave As UI.Buttons.GradientButton
    Friend WithEvents BtnNew As UI.Buttons.GradientButton
    Friend WithEvents ButtonChooseFile As UI.Buttons.GradientButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnChangefolder As UI.Buttons.GradientButton

End Class
