Imports IXRERIA.UI.Buttons

Partial Class frmConnection
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Protected WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConnection))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnBrowse = New IXRERIA.UI.Buttons.GradientButton()
        Me.TxtMode3 = New System.Windows.Forms.TextBox()
        Me.TxtMode2 = New System.Windows.Forms.TextBox()
        Me.TxtMode1 = New System.Windows.Forms.TextBox()
        Me.Mode3 = New System.Windows.Forms.RadioButton()
        Me.Mode2 = New System.Windows.Forms.RadioButton()
        Me.Mode1 = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BtnAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnCheckConnecton = New IXRERIA.UI.Buttons.GradientButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbCube = New System.Windows.Forms.ComboBox()
        Me.CmbCatalog = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.BtnBrowse)
        Me.GroupBox1.Controls.Add(Me.TxtMode3)
        Me.GroupBox1.Controls.Add(Me.TxtMode2)
        Me.GroupBox1.Controls.Add(Me.TxtMode1)
        Me.GroupBox1.Controls.Add(Me.Mode3)
        Me.GroupBox1.Controls.Add(Me.Mode2)
        Me.GroupBox1.Controls.Add(Me.Mode1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(20, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 140)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'BtnBrowse
        '
        Me.BtnBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.BtnBrowse.BorderColor = System.Drawing.Color.Black
        Me.BtnBrowse.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnBrowse.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnBrowse.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnBrowse.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnBrowse.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnBrowse.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnBrowse.HoverColor1 = System.Drawing.Color.White
        Me.BtnBrowse.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnBrowse.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnBrowse.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnBrowse.Location = New System.Drawing.Point(310, 60)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.NormalColor1 = System.Drawing.Color.White
        Me.BtnBrowse.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnBrowse.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnBrowse.Size = New System.Drawing.Size(90, 20)
        Me.BtnBrowse.TabIndex = 6
        Me.BtnBrowse.Text = "Select"
        '
        'TxtMode3
        '
        Me.TxtMode3.Location = New System.Drawing.Point(100, 100)
        Me.TxtMode3.Name = "TxtMode3"
        Me.TxtMode3.Size = New System.Drawing.Size(200, 20)
        Me.TxtMode3.TabIndex = 5
        Me.TxtMode3.Text = ""
        '
        'TxtMode2
        '
        Me.TxtMode2.Location = New System.Drawing.Point(100, 60)
        Me.TxtMode2.Name = "TxtMode2"
        Me.TxtMode2.Size = New System.Drawing.Size(200, 20)
        Me.TxtMode2.TabIndex = 4
        Me.TxtMode2.Text = ""
        '
        'TxtMode1
        '
        Me.TxtMode1.Location = New System.Drawing.Point(100, 20)
        Me.TxtMode1.Name = "TxtMode1"
        Me.TxtMode1.Size = New System.Drawing.Size(200, 20)
        Me.TxtMode1.TabIndex = 3
        Me.TxtMode1.Text = ""
        '
        'Mode3
        '
        Me.Mode3.BackColor = System.Drawing.Color.Transparent
        Me.Mode3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Mode3.Location = New System.Drawing.Point(10, 100)
        Me.Mode3.Name = "Mode3"
        Me.Mode3.Size = New System.Drawing.Size(80, 20)
        Me.Mode3.TabIndex = 2
        Me.Mode3.Text = "http:"
        '
        'Mode2
        '
        Me.Mode2.BackColor = System.Drawing.Color.Transparent
        Me.Mode2.Checked = True
        Me.Mode2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Mode2.Location = New System.Drawing.Point(10, 60)
        Me.Mode2.Name = "Mode2"
        Me.Mode2.Size = New System.Drawing.Size(80, 20)
        Me.Mode2.TabIndex = 1
        Me.Mode2.TabStop = True
        Me.Mode2.Text = "Cube File"
        '
        'Mode1
        '
        Me.Mode1.BackColor = System.Drawing.Color.Transparent
        Me.Mode1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Mode1.Location = New System.Drawing.Point(10, 20)
        Me.Mode1.Name = "Mode1"
        Me.Mode1.Size = New System.Drawing.Size(80, 20)
        Me.Mode1.TabIndex = 0
        Me.Mode1.Text = "Server"
        '
        'BtnAdvanced
        '
        Me.BtnAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAdvanced.BorderColor = System.Drawing.Color.Black
        Me.BtnAdvanced.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnAdvanced.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnAdvanced.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnAdvanced.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAdvanced.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnAdvanced.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnAdvanced.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnAdvanced.HoverColor1 = System.Drawing.Color.White
        Me.BtnAdvanced.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnAdvanced.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnAdvanced.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnAdvanced.Location = New System.Drawing.Point(310, 20)
        Me.BtnAdvanced.Name = "BtnAdvanced"
        Me.BtnAdvanced.NormalColor1 = System.Drawing.Color.White
        Me.BtnAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAdvanced.Size = New System.Drawing.Size(90, 20)
        Me.BtnAdvanced.TabIndex = 1
        Me.BtnAdvanced.Text = "Advanced"
        '
        'BtnCheckConnecton
        '
        Me.BtnCheckConnecton.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCheckConnecton.BorderColor = System.Drawing.Color.Black
        Me.BtnCheckConnecton.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCheckConnecton.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCheckConnecton.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCheckConnecton.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCheckConnecton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCheckConnecton.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCheckConnecton.ForeColor = System.Drawing.Color.Black
        Me.BtnCheckConnecton.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCheckConnecton.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCheckConnecton.HoverColor1 = System.Drawing.Color.White
        Me.BtnCheckConnecton.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCheckConnecton.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCheckConnecton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnCheckConnecton.Location = New System.Drawing.Point(310, 50)
        Me.BtnCheckConnecton.Name = "BtnCheckConnecton"
        Me.BtnCheckConnecton.NormalColor1 = System.Drawing.Color.White
        Me.BtnCheckConnecton.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCheckConnecton.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCheckConnecton.Size = New System.Drawing.Size(90, 20)
        Me.BtnCheckConnecton.TabIndex = 2
        Me.BtnCheckConnecton.Text = "Connect"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CmbCube)
        Me.GroupBox2.Controls.Add(Me.CmbCatalog)
        Me.GroupBox2.Controls.Add(Me.BtnAdvanced)
        Me.GroupBox2.Controls.Add(Me.BtnCheckConnecton)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 190)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(430, 100)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Cube"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Catalog"
        '
        'CmbCube
        '
        Me.CmbCube.ItemHeight = 13
        Me.CmbCube.Location = New System.Drawing.Point(100, 50)
        Me.CmbCube.Name = "CmbCube"
        Me.CmbCube.Size = New System.Drawing.Size(200, 21)
        Me.CmbCube.TabIndex = 1
        '
        'CmbCatalog
        '
        Me.CmbCatalog.ItemHeight = 13
        Me.CmbCatalog.Location = New System.Drawing.Point(100, 20)
        Me.CmbCatalog.Name = "CmbCatalog"
        Me.CmbCatalog.Size = New System.Drawing.Size(200, 21)
        Me.CmbCatalog.TabIndex = 0
        '
        'frmConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(472, 336)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConnection"
        Me.Text = "Connection"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents TxtMode1 As System.Windows.Forms.TextBox
    Protected WithEvents TxtMode2 As System.Windows.Forms.TextBox
    Protected WithEvents TxtMode3 As System.Windows.Forms.TextBox
    Protected WithEvents CmbCatalog As System.Windows.Forms.ComboBox
    Protected WithEvents CmbCube As System.Windows.Forms.ComboBox
    Protected WithEvents Mode1 As System.Windows.Forms.RadioButton
    Protected WithEvents Mode2 As System.Windows.Forms.RadioButton
    Protected WithEvents Mode3 As System.Windows.Forms.RadioButton
    Protected WithEvents BtnCheckConnecton As IXRERIA.UI.Buttons.GradientButton
    Protected WithEvents BtnAdvanced As IXRERIA.UI.Buttons.GradientButton
    Protected WithEvents BtnBrowse As IXRERIA.UI.Buttons.GradientButton

End Class
