Partial Class teldenoAccounts
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblAccX = New System.Windows.Forms.Label()
        Me.CmbAccx = New System.Windows.Forms.ComboBox()
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.BtnShowAccount = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnShowIndex = New IXRERIA.UI.Buttons.GradientButton()
        Me.TeldenoFilter1 = New IXRERIA.DefineCubeControls.teldenoFilter()
        Me.CheckIncludeBalance = New System.Windows.Forms.CheckBox()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblAccX
        '
        Me.LblAccX.BackColor = System.Drawing.Color.Transparent
        Me.LblAccX.Location = New System.Drawing.Point(10, 20)
        Me.LblAccX.Name = "LblAccX"
        Me.LblAccX.Size = New System.Drawing.Size(180, 20)
        Me.LblAccX.TabIndex = 10
        Me.LblAccX.Tag = "General Ledger Dimension"
        Me.LblAccX.Text = "General Ledger Dimension"
        '
        'CmbAccx
        '
        Me.CmbAccx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAccx.Location = New System.Drawing.Point(200, 20)
        Me.CmbAccx.Name = "CmbAccx"
        Me.CmbAccx.Size = New System.Drawing.Size(180, 21)
        Me.CmbAccx.TabIndex = 0
        Me.CmbAccx.Tag = ""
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
        Me.GridControl1.Location = New System.Drawing.Point(10, 50)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(380, 240)
        Me.GridControl1.TabIndex = 1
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
        'BtnShowAccount
        '
        Me.BtnShowAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnShowAccount.BackColor = System.Drawing.Color.SkyBlue
        Me.BtnShowAccount.BorderColor = System.Drawing.Color.Black
        Me.BtnShowAccount.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnShowAccount.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnShowAccount.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnShowAccount.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowAccount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnShowAccount.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnShowAccount.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnShowAccount.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnShowAccount.HoverColor1 = System.Drawing.Color.White
        Me.BtnShowAccount.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnShowAccount.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnShowAccount.Location = New System.Drawing.Point(210, 340)
        Me.BtnShowAccount.Name = "BtnShowAccount"
        Me.BtnShowAccount.NormalColor1 = System.Drawing.Color.White
        Me.BtnShowAccount.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnShowAccount.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnShowAccount.Size = New System.Drawing.Size(180, 23)
        Me.BtnShowAccount.TabIndex = 4
        Me.BtnShowAccount.Tag = "Show Account Level"
        Me.BtnShowAccount.Text = "Show Account Level"
        '
        'btnShowIndex
        '
        Me.btnShowIndex.BackColor = System.Drawing.Color.SkyBlue
        Me.btnShowIndex.BorderColor = System.Drawing.Color.Black
        Me.btnShowIndex.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnShowIndex.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnShowIndex.DownColor2 = System.Drawing.Color.Lavender
        Me.btnShowIndex.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnShowIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnShowIndex.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnShowIndex.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnShowIndex.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnShowIndex.HoverColor1 = System.Drawing.Color.White
        Me.btnShowIndex.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnShowIndex.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnShowIndex.Location = New System.Drawing.Point(10, 340)
        Me.btnShowIndex.Name = "btnShowIndex"
        Me.btnShowIndex.NormalColor1 = System.Drawing.Color.White
        Me.btnShowIndex.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnShowIndex.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnShowIndex.Size = New System.Drawing.Size(180, 23)
        Me.btnShowIndex.TabIndex = 3
        Me.btnShowIndex.Tag = "Show Sum Group"
        Me.btnShowIndex.Text = "Show Sum Group"
        '
        'TeldenoFilter1
        '
        Me.TeldenoFilter1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeldenoFilter1.BackColor = System.Drawing.SystemColors.Control
        Me.TeldenoFilter1.FormGradientColor1 = System.Drawing.Color.PowderBlue
        Me.TeldenoFilter1.FormGradientColor2 = System.Drawing.Color.White
        Me.TeldenoFilter1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoFilter1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoFilter1.GradientFillForm = True
        Me.TeldenoFilter1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoFilter1.Location = New System.Drawing.Point(10, 300)
        Me.TeldenoFilter1.Name = "TeldenoFilter1"
        Me.TeldenoFilter1.ShowPrefix = False
        Me.TeldenoFilter1.Size = New System.Drawing.Size(380, 30)
        Me.TeldenoFilter1.TabIndex = 2
        '
        'CheckIncludeBalance
        '
        Me.CheckIncludeBalance.BackColor = System.Drawing.Color.Transparent
        Me.CheckIncludeBalance.Location = New System.Drawing.Point(10, 380)
        Me.CheckIncludeBalance.Name = "CheckIncludeBalance"
        Me.CheckIncludeBalance.Size = New System.Drawing.Size(180, 24)
        Me.CheckIncludeBalance.TabIndex = 5
        Me.CheckIncludeBalance.Text = "Include Balance"
        '
        'teldenoAccounts
        '
        Me.Controls.Add(Me.CheckIncludeBalance)
        Me.Controls.Add(Me.TeldenoFilter1)
        Me.Controls.Add(Me.BtnShowAccount)
        Me.Controls.Add(Me.btnShowIndex)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.CmbAccx)
        Me.Controls.Add(Me.LblAccX)
        Me.HelpProv.SetHelpKeyword(Me, "Main1262.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "teldenoAccounts"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(400, 430)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblAccX As System.Windows.Forms.Label
    Public WithEvents CmbAccx As System.Windows.Forms.ComboBox
    Public WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents BtnShowAccount As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnShowIndex As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents TeldenoFilter1 As teldenoFilter
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Public WithEvents CheckIncludeBalance As System.Windows.Forms.CheckBox
End Class
