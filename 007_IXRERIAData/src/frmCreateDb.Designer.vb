Partial Class FrmCreateDb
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataBase As System.Windows.Forms.Label
    Friend WithEvents txtDb As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtServer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BbtnCreateTwo As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CheckDefault As System.Windows.Forms.CheckBox
    Friend WithEvents SmartStatusBar1 As Xceed.SmartUI.Controls.StatusBar.SmartStatusBar
    Friend WithEvents Panel1 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents Panel2 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents Panel3 As Xceed.SmartUI.Controls.StatusBar.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCreateDb))
        Me.DataBase = New System.Windows.Forms.Label()
        Me.txtDb = New System.Windows.Forms.TextBox()
        Me.BbtnCreateTwo = New IXRERIA.UI.Buttons.GradientButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckDefault = New System.Windows.Forms.CheckBox()
        Me.TxtServer = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.Panel1 = New Xceed.SmartUI.Controls.StatusBar.Panel()
        Me.Panel2 = New Xceed.SmartUI.Controls.StatusBar.Panel()
        Me.Panel3 = New Xceed.SmartUI.Controls.StatusBar.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataBase
        '
        Me.DataBase.BackColor = System.Drawing.Color.Transparent
        Me.DataBase.Location = New System.Drawing.Point(16, 16)
        Me.DataBase.Name = "DataBase"
        Me.DataBase.Size = New System.Drawing.Size(100, 23)
        Me.DataBase.TabIndex = 1
        Me.DataBase.Tag = "Database"
        Me.DataBase.Text = "Database"
        '
        'txtDb
        '
        Me.txtDb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDb.Location = New System.Drawing.Point(128, 16)
        Me.txtDb.Name = "txtDb"
        Me.txtDb.Size = New System.Drawing.Size(184, 20)
        Me.txtDb.TabIndex = 0
        Me.txtDb.Text = "Melvotix"
        '
        'BbtnCreateTwo
        '
        Me.BbtnCreateTwo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BbtnCreateTwo.BorderColor = System.Drawing.Color.Black
        Me.BbtnCreateTwo.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BbtnCreateTwo.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BbtnCreateTwo.DownColor2 = System.Drawing.Color.Lavender
        Me.BbtnCreateTwo.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BbtnCreateTwo.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BbtnCreateTwo.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BbtnCreateTwo.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BbtnCreateTwo.HoverColor1 = System.Drawing.Color.White
        Me.BbtnCreateTwo.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BbtnCreateTwo.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BbtnCreateTwo.Location = New System.Drawing.Point(184, 144)
        Me.BbtnCreateTwo.Name = "BbtnCreateTwo"
        Me.BbtnCreateTwo.NormalColor1 = System.Drawing.Color.White
        Me.BbtnCreateTwo.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BbtnCreateTwo.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BbtnCreateTwo.Size = New System.Drawing.Size(136, 23)
        Me.BbtnCreateTwo.TabIndex = 4
        Me.BbtnCreateTwo.Text = "Create Database"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CheckDefault)
        Me.GroupBox1.Controls.Add(Me.TxtServer)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 80)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'CheckDefault
        '
        Me.CheckDefault.Checked = True
        Me.CheckDefault.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckDefault.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckDefault.Location = New System.Drawing.Point(8, 48)
        Me.CheckDefault.Name = "CheckDefault"
        Me.CheckDefault.Size = New System.Drawing.Size(272, 24)
        Me.CheckDefault.TabIndex = 18
        Me.CheckDefault.Tag = "Set As Default"
        Me.CheckDefault.Text = "Set As Default"
        '
        'TxtServer
        '
        Me.TxtServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtServer.Location = New System.Drawing.Point(120, 16)
        Me.TxtServer.Name = "TxtServer"
        Me.TxtServer.Size = New System.Drawing.Size(184, 20)
        Me.TxtServer.TabIndex = 2
        Me.TxtServer.Text = "LOCAL"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 23)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Server"
        '
        'BtnCancel
        '
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(16, 144)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(136, 23)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Text = "‏ביטול"
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Panel1, Me.Panel2, Me.Panel3})
        Me.SmartStatusBar1.Location = New System.Drawing.Point(0, 175)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(328, 23)
        Me.SmartStatusBar1.TabIndex = 11
        Me.SmartStatusBar1.Text = "SmartStatusBar1"
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        '
        'FrmCreateDb
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 198)
        Me.Controls.Add(Me.SmartStatusBar1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BbtnCreateTwo)
        Me.Controls.Add(Me.txtDb)
        Me.Controls.Add(Me.DataBase)
        Me.HelpProv.SetHelpKeyword(Me, "Main12051.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmCreateDb"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Create Database"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
