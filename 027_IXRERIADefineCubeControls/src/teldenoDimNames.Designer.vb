Partial Class teldenoDimNames
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents GridControl1 As Xceed.Grid.GridControl
    Public WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Public WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents btnFilter As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents GridFilter As Xceed.Grid.GridControl
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle3 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle4 As Xceed.Grid.VisualGridElementStyle
    Public WithEvents CmbFilter As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GridControl1 = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.GridFilter = New Xceed.Grid.GridControl
        Me.dataRowTemplate2 = New Xceed.Grid.DataRow
        Me.VisualGridElementStyle3 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle4 = New Xceed.Grid.VisualGridElementStyle
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me.btnFilter = New IXRERIA.UI.Buttons.GradientButton
        Me.CmbFilter = New System.Windows.Forms.ComboBox
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.GridControl1.Location = New System.Drawing.Point(8, 16)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(368, 230)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UIStyle = Xceed.UI.UIStyle.Office2k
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
        'GridFilter
        '
        Me.GridFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridFilter.DataRowTemplate = Me.dataRowTemplate2
        Me.GridFilter.DataRowTemplateStyles.Add(Me.VisualGridElementStyle3)
        Me.GridFilter.DataRowTemplateStyles.Add(Me.VisualGridElementStyle4)
        Me.GridFilter.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.GridFilter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridFilter.ForeColor = System.Drawing.Color.Black
        Me.GridFilter.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridFilter.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridFilter.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridFilter.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridFilter.Location = New System.Drawing.Point(160, 262)
        Me.GridFilter.Name = "GridFilter"
        Me.GridFilter.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridFilter.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridFilter.SelectionForeColor = System.Drawing.Color.White
        Me.GridFilter.Size = New System.Drawing.Size(216, 152)
        Me.GridFilter.TabIndex = 1
        Me.GridFilter.UIStyle = Xceed.UI.UIStyle.Office2k
        '
        'VisualGridElementStyle3
        '
        Me.VisualGridElementStyle3.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle4
        '
        Me.VisualGridElementStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'ColumnManagerRow2
        '
        Me.ColumnManagerRow2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.BorderColor = System.Drawing.Color.Black
        Me.btnFilter.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnFilter.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnFilter.DownColor2 = System.Drawing.Color.Lavender
        Me.btnFilter.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnFilter.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnFilter.GradientDebt = New System.Decimal(New Integer() {1, 0, 0, 0})
        Me.btnFilter.GradientLocation = New System.Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnFilter.HoverColor1 = System.Drawing.Color.White
        Me.btnFilter.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnFilter.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFilter.Location = New System.Drawing.Point(8, 262)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.NormalColor1 = System.Drawing.Color.White
        Me.btnFilter.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnFilter.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnFilter.Size = New System.Drawing.Size(80, 23)
        Me.btnFilter.TabIndex = 2
        Me.btnFilter.Text = "Show Filter"
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbFilter
        '
        Me.CmbFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFilter.Location = New System.Drawing.Point(96, 262)
        Me.CmbFilter.Name = "CmbFilter"
        Me.CmbFilter.Size = New System.Drawing.Size(56, 21)
        Me.CmbFilter.TabIndex = 3
        '
        'teldenoDimNames
        '
        Me.Controls.Add(Me.CmbFilter)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.GridFilter)
        Me.Controls.Add(Me.GridControl1)
        Me.HelpProv.SetHelpKeyword(Me, "Main1265.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "teldenoDimNames"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(390, 430)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
