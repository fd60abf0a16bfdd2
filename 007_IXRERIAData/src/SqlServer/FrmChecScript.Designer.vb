Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls
Imports IXRERIA.UI.Buttons

Namespace SqlServer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChecScript
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SmartStatusBar1 As StatusBar.SmartStatusBar
    Friend WithEvents Panel1 As StatusBar.Panel
    Friend WithEvents Panel2 As StatusBar.Panel
    Friend WithEvents BtnChkScripts As GradientButton
    Friend WithEvents BtnRunScripts As GradientButton
    Friend WithEvents BtnClose As GradientButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabLastScript As System.Windows.Forms.Label
    Friend WithEvents LaDate As System.Windows.Forms.Label
    Friend WithEvents LabCreatedDate As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lab9 As System.Windows.Forms.Label
    Friend WithEvents LabDAtabase As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LabServer As System.Windows.Forms.Label
    Friend WithEvents PictureError As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmChecScript))
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.Panel1 = New Xceed.SmartUI.Controls.StatusBar.Panel()
        Me.Panel2 = New Xceed.SmartUI.Controls.StatusBar.Panel()
        Me.BtnChkScripts = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnRunScripts = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabLastScript = New System.Windows.Forms.Label()
        Me.LaDate = New System.Windows.Forms.Label()
        Me.LabCreatedDate = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabServer = New System.Windows.Forms.Label()
        Me.Lab9 = New System.Windows.Forms.Label()
        Me.LabDAtabase = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureError = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.BackColor = System.Drawing.SystemColors.Control
        Me.SmartStatusBar1.Items.AddRange(New Object() {Me.Panel1})
        Me.SmartStatusBar1.Location = New System.Drawing.Point(0, 215)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(376, 23)
        Me.SmartStatusBar1.TabIndex = 10
        Me.SmartStatusBar1.Text = "SmartStatusBar1"
        '
        'BtnChkScripts
        '
        Me.BtnChkScripts.BorderColor = System.Drawing.Color.Black
        Me.BtnChkScripts.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnChkScripts.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnChkScripts.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnChkScripts.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnChkScripts.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnChkScripts.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnChkScripts.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnChkScripts.HoverColor1 = System.Drawing.Color.White
        Me.BtnChkScripts.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnChkScripts.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnChkScripts.Location = New System.Drawing.Point(8, 176)
        Me.BtnChkScripts.Name = "BtnChkScripts"
        Me.BtnChkScripts.NormalColor1 = System.Drawing.Color.White
        Me.BtnChkScripts.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnChkScripts.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnChkScripts.Size = New System.Drawing.Size(96, 24)
        Me.BtnChkScripts.TabIndex = 0
        Me.BtnChkScripts.Text = "Check Scripts"
        '
        'BtnRunScripts
        '
        Me.BtnRunScripts.BorderColor = System.Drawing.Color.Black
        Me.BtnRunScripts.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnRunScripts.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRunScripts.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRunScripts.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRunScripts.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRunScripts.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRunScripts.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRunScripts.HoverColor1 = System.Drawing.Color.White
        Me.BtnRunScripts.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRunScripts.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRunScripts.Location = New System.Drawing.Point(112, 176)
        Me.BtnRunScripts.Name = "BtnRunScripts"
        Me.BtnRunScripts.NormalColor1 = System.Drawing.Color.White
        Me.BtnRunScripts.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRunScripts.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRunScripts.Size = New System.Drawing.Size(96, 24)
        Me.BtnRunScripts.TabIndex = 1
        Me.BtnRunScripts.Text = "Run Scripts"
        '
        'BtnClose
        '
        Me.BtnClose.BorderColor = System.Drawing.Color.Black
        Me.BtnClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClose.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClose.HoverColor1 = System.Drawing.Color.White
        Me.BtnClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClose.Location = New System.Drawing.Point(216, 176)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.NormalColor1 = System.Drawing.Color.White
        Me.BtnClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.Size = New System.Drawing.Size(96, 24)
        Me.BtnClose.TabIndex = 2
        Me.BtnClose.Text = "Close"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 24)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Last Script"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 24)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Update Date"
        '
        'LabLastScript
        '
        Me.LabLastScript.BackColor = System.Drawing.Color.Transparent
        Me.LabLastScript.Location = New System.Drawing.Point(112, 16)
        Me.LabLastScript.Name = "LabLastScript"
        Me.LabLastScript.Size = New System.Drawing.Size(248, 24)
        Me.LabLastScript.TabIndex = 16
        '
        'LaDate
        '
        Me.LaDate.BackColor = System.Drawing.Color.Transparent
        Me.LaDate.Location = New System.Drawing.Point(112, 80)
        Me.LaDate.Name = "LaDate"
        Me.LaDate.Size = New System.Drawing.Size(248, 24)
        Me.LaDate.TabIndex = 17
        '
        'LabCreatedDate
        '
        Me.LabCreatedDate.BackColor = System.Drawing.Color.Transparent
        Me.LabCreatedDate.Location = New System.Drawing.Point(112, 48)
        Me.LabCreatedDate.Name = "LabCreatedDate"
        Me.LabCreatedDate.Size = New System.Drawing.Size(248, 24)
        Me.LabCreatedDate.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Created  Date"
        '
        'LabServer
        '
        Me.LabServer.BackColor = System.Drawing.Color.Transparent
        Me.LabServer.Location = New System.Drawing.Point(112, 112)
        Me.LabServer.Name = "LabServer"
        Me.LabServer.Size = New System.Drawing.Size(248, 24)
        Me.LabServer.TabIndex = 21
        '
        'Lab9
        '
        Me.Lab9.BackColor = System.Drawing.Color.Transparent
        Me.Lab9.Location = New System.Drawing.Point(8, 112)
        Me.Lab9.Name = "Lab9"
        Me.Lab9.Size = New System.Drawing.Size(96, 24)
        Me.Lab9.TabIndex = 20
        Me.Lab9.Text = "Server"
        '
        'LabDAtabase
        '
        Me.LabDAtabase.BackColor = System.Drawing.Color.Transparent
        Me.LabDAtabase.Location = New System.Drawing.Point(112, 144)
        Me.LabDAtabase.Name = "LabDAtabase"
        Me.LabDAtabase.Size = New System.Drawing.Size(248, 24)
        Me.LabDAtabase.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 24)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Database"
        '
        'PictureError
        '
        Me.PictureError.Image = CType(resources.GetObject("PictureError.Image"), System.Drawing.Image)
        Me.PictureError.Location = New System.Drawing.Point(328, 176)
        Me.PictureError.Name = "PictureError"
        Me.PictureError.Size = New System.Drawing.Size(24, 24)
        Me.PictureError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureError.TabIndex = 24
        Me.PictureError.TabStop = False
        Me.PictureError.Visible = False
        '
        'FrmChecScript
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(376, 238)
        Me.Controls.Add(Me.PictureError)
        Me.Controls.Add(Me.LabDAtabase)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LabServer)
        Me.Controls.Add(Me.Lab9)
        Me.Controls.Add(Me.LabCreatedDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LaDate)
        Me.Controls.Add(Me.LabLastScript)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnRunScripts)
        Me.Controls.Add(Me.BtnChkScripts)
        Me.Controls.Add(Me.SmartStatusBar1)
        Me.HelpProv.SetHelpKeyword(Me, "Main1205.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmChecScript"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check Script"
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
