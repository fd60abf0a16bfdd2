<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoBalance
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents CmbFindIncDimension As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Public WithEvents GridControl1 As Xceed.Grid.GridControl
    Public WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Public WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Public WithEvents CmbAccx As System.Windows.Forms.ComboBox
    Friend WithEvents BtnAccX As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmbFindIncDimension = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool("Find Incomplete  Dimension")
        Me.GridControl1 = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.CmbAccx = New System.Windows.Forms.ComboBox
        Me.BtnAccX = New IXRERIA.UI.Buttons.GradientButton
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmbFindIncDimension
        '
        Me.CmbFindIncDimension.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbFindIncDimension.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbFindIncDimension.Text = "Find Incomplete  Dimension"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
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
        Me.GridControl1.Location = New System.Drawing.Point(10, 48)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(330, 328)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.UIStyle = CType(1, Xceed.UI.UIStyle)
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
        'CmbAccx
        '
        Me.CmbAccx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbAccx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAccx.Location = New System.Drawing.Point(144, 16)
        Me.CmbAccx.Name = "CmbAccx"
        Me.CmbAccx.Size = New System.Drawing.Size(200, 21)
        Me.CmbAccx.TabIndex = 1
        '
        'BtnAccX
        '
        Me.BtnAccX.BackColor = System.Drawing.Color.Wheat
        Me.BtnAccX.BorderColor = System.Drawing.Color.Black
        Me.BtnAccX.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnAccX.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnAccX.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnAccX.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAccX.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnAccX.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnAccX.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnAccX.HoverColor1 = System.Drawing.Color.White
        Me.BtnAccX.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnAccX.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnAccX.Location = New System.Drawing.Point(10, 16)
        Me.BtnAccX.Name = "BtnAccX"
        Me.BtnAccX.NormalColor1 = System.Drawing.Color.White
        Me.BtnAccX.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAccX.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAccX.Size = New System.Drawing.Size(120, 23)
        Me.BtnAccX.TabIndex = 0
        Me.BtnAccX.Tag = "Select Accx"
        Me.BtnAccX.Text = "Select Accx"
        '
        'teldenoBalance
        '
        Me.Controls.Add(Me.BtnAccX)
        Me.Controls.Add(Me.CmbAccx)
        Me.Controls.Add(Me.GridControl1)
        Me.HelpProv.SetHelpKeyword(Me, "Main1263.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "teldenoBalance"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(360, 410)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
