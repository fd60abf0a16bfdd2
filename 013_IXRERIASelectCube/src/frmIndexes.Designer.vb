#Disable Warning IDE1006 ' Naming Styles
Partial Class frmIndexes
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                dvPrime.Dispose()
                dvDetails.Dispose()
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents BtnMain As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnDetail As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnToFilter As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(GetType(frmIndexes))
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.BtnMain = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnDetail = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnToFilter = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControl1.DataRowTemplate = Me.dataRowTemplate1
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridControl1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControl1.ForeColor = System.Drawing.Color.Black
        Me.GridControl1.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControl1.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControl1.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Location = New System.Drawing.Point(0, 40)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(640, 430)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UIStyle = Xceed.UI.UIStyle.Office2000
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
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'BtnMain
        '
        Me.BtnMain.BorderColor = System.Drawing.Color.Black
        Me.BtnMain.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnMain.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnMain.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnMain.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMain.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnMain.GradientDebt = CType(1.0!, Decimal)
        Me.BtnMain.GradientLocation = CType(0.5!, Decimal)
        Me.BtnMain.HoverColor1 = System.Drawing.Color.White
        Me.BtnMain.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnMain.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnMain.Location = New System.Drawing.Point(16, 8)
        Me.BtnMain.Name = "BtnMain"
        Me.BtnMain.NormalColor1 = System.Drawing.Color.White
        Me.BtnMain.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnMain.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMain.Size = New System.Drawing.Size(128, 23)
        Me.BtnMain.TabIndex = 0
        Me.BtnMain.Text = "Button1"
        Me.BtnMain.Visible = False
        '
        'BtnDetail
        '
        Me.BtnDetail.BorderColor = System.Drawing.Color.Black
        Me.BtnDetail.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnDetail.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnDetail.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnDetail.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDetail.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnDetail.GradientDebt = CType(1.0!, Decimal)
        Me.BtnDetail.GradientLocation = CType(0.5!, Decimal)
        Me.BtnDetail.HoverColor1 = System.Drawing.Color.White
        Me.BtnDetail.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnDetail.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnDetail.Location = New System.Drawing.Point(168, 8)
        Me.BtnDetail.Name = "BtnDetail"
        Me.BtnDetail.NormalColor1 = System.Drawing.Color.White
        Me.BtnDetail.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnDetail.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDetail.Size = New System.Drawing.Size(128, 23)
        Me.BtnDetail.TabIndex = 1
        Me.BtnDetail.Text = "Button2"
        Me.BtnDetail.Visible = False
        '
        'BtnToFilter
        '
        Me.BtnToFilter.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BtnToFilter.BorderColor = System.Drawing.Color.Black
        Me.BtnToFilter.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnToFilter.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnToFilter.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnToFilter.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnToFilter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnToFilter.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnToFilter.GradientDebt = CType(1.0!, Decimal)
        Me.BtnToFilter.GradientLocation = CType(0.5!, Decimal)
        Me.BtnToFilter.HoverColor1 = System.Drawing.Color.White
        Me.BtnToFilter.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnToFilter.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnToFilter.Location = New System.Drawing.Point(496, 8)
        Me.BtnToFilter.Name = "BtnToFilter"
        Me.BtnToFilter.NormalColor1 = System.Drawing.Color.White
        Me.BtnToFilter.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnToFilter.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnToFilter.Size = New System.Drawing.Size(128, 23)
        Me.BtnToFilter.TabIndex = 1
        Me.BtnToFilter.Text = "To Filter"
        '
        'BtnClose
        '
        Me.BtnClose.BorderColor = System.Drawing.Color.Black
        Me.BtnClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClose.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClose.GradientDebt = CType(1.0!, Decimal)
        Me.BtnClose.GradientLocation = CType(0.5!, Decimal)
        Me.BtnClose.HoverColor1 = System.Drawing.Color.White
        Me.BtnClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClose.Location = New System.Drawing.Point(328, 8)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.NormalColor1 = System.Drawing.Color.White
        Me.BtnClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.Size = New System.Drawing.Size(128, 23)
        Me.BtnClose.TabIndex = 0
        Me.BtnClose.Tag = "Close"
        Me.BtnClose.Text = "Close"
        Me.BtnClose.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.BtnToFilter)
        Me.Panel1.Controls.Add(Me.BtnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 40)
        Me.Panel1.TabIndex = 5
        '
        'frmIndexes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 470)
        Me.Controls.Add(Me.BtnDetail)
        Me.Controls.Add(Me.BtnMain)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIndexes"
        Me.Text = "frmIndexes"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
#Enable Warning IDE1006 ' Naming Styles
