<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegAddin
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

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnMelvotix17 As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnDisable As IXRERIA.UI.Buttons.GradientButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegAddin))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnMelvotix17 = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnDisable = New IXRERIA.UI.Buttons.GradientButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.BtnMelvotix17)
        Me.Panel2.Controls.Add(Me.BtnDisable)
        Me.Panel2.Location = New System.Drawing.Point(12, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(245, 179)
        Me.Panel2.TabIndex = 0
        '
        'BtnMelvotix17
        '
        Me.BtnMelvotix17.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnMelvotix17.BorderColor = System.Drawing.Color.Black
        Me.BtnMelvotix17.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnMelvotix17.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnMelvotix17.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnMelvotix17.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMelvotix17.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnMelvotix17.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnMelvotix17.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnMelvotix17.HoverColor1 = System.Drawing.Color.White
        Me.BtnMelvotix17.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnMelvotix17.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnMelvotix17.Location = New System.Drawing.Point(12, 20)
        Me.BtnMelvotix17.Name = "BtnMelvotix17"
        Me.BtnMelvotix17.NormalColor1 = System.Drawing.Color.White
        Me.BtnMelvotix17.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnMelvotix17.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMelvotix17.Size = New System.Drawing.Size(104, 120)
        Me.BtnMelvotix17.TabIndex = 0
        Me.BtnMelvotix17.Tag = "Enable"
        Me.BtnMelvotix17.Text = "Enable"
        Me.BtnMelvotix17.UseVisualStyleBackColor = False
        '
        'BtnDisable
        '
        Me.BtnDisable.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnDisable.BorderColor = System.Drawing.Color.Black
        Me.BtnDisable.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnDisable.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnDisable.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnDisable.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDisable.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnDisable.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnDisable.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnDisable.HoverColor1 = System.Drawing.Color.White
        Me.BtnDisable.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnDisable.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnDisable.Location = New System.Drawing.Point(122, 20)
        Me.BtnDisable.Name = "BtnDisable"
        Me.BtnDisable.NormalColor1 = System.Drawing.Color.White
        Me.BtnDisable.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnDisable.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDisable.Size = New System.Drawing.Size(104, 120)
        Me.BtnDisable.TabIndex = 3
        Me.BtnDisable.Tag = "Disable"
        Me.BtnDisable.Text = "Disable All"
        Me.BtnDisable.UseVisualStyleBackColor = False
        '
        'RegAddin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(265, 255)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "RegAddin"
        Me.Text = "Excel Addins"
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
