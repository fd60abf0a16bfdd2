<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvanced
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvanced))
        Me.TextBoxPW = New System.Windows.Forms.TextBox()
        Me.GradientButtonEnterPass = New IXRERIA.UI.Buttons.GradientButton()
        Me.butValidateManual = New IXRERIA.UI.Buttons.GradientButton()
        Me.TextBoxValidationCode = New System.Windows.Forms.TextBox()
        Me.LabelLabelLastVerified = New System.Windows.Forms.Label()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.TextBoxHostDSNIP = New System.Windows.Forms.TextBox()
        Me.LabelHostDSNIP = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TextBoxPW
        '
        Me.TextBoxPW.Location = New System.Drawing.Point(16, 42)
        Me.TextBoxPW.Name = "TextBoxPW"
        Me.TextBoxPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPW.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxPW.TabIndex = 0
        '
        'GradientButtonEnterPass
        '
        Me.GradientButtonEnterPass.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonEnterPass.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonEnterPass.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonEnterPass.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonEnterPass.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonEnterPass.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonEnterPass.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonEnterPass.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonEnterPass.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonEnterPass.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonEnterPass.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonEnterPass.Location = New System.Drawing.Point(152, 42)
        Me.GradientButtonEnterPass.Name = "GradientButtonEnterPass"
        Me.GradientButtonEnterPass.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonEnterPass.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonEnterPass.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonEnterPass.Size = New System.Drawing.Size(130, 20)
        Me.GradientButtonEnterPass.TabIndex = 1
        Me.GradientButtonEnterPass.Text = "Manual Validation 1"
        Me.GradientButtonEnterPass.UseVisualStyleBackColor = True
        '
        'butValidateManual
        '
        Me.butValidateManual.BorderColor = System.Drawing.Color.Black
        Me.butValidateManual.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.butValidateManual.DownColor1 = System.Drawing.Color.AliceBlue
        Me.butValidateManual.DownColor2 = System.Drawing.Color.Lavender
        Me.butValidateManual.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.butValidateManual.FontHoverColor = System.Drawing.Color.DarkRed
        Me.butValidateManual.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.butValidateManual.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.butValidateManual.HoverColor1 = System.Drawing.Color.White
        Me.butValidateManual.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.butValidateManual.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.butValidateManual.Location = New System.Drawing.Point(152, 70)
        Me.butValidateManual.Name = "butValidateManual"
        Me.butValidateManual.NormalColor1 = System.Drawing.Color.White
        Me.butValidateManual.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.butValidateManual.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.butValidateManual.Size = New System.Drawing.Size(130, 20)
        Me.butValidateManual.TabIndex = 2
        Me.butValidateManual.Text = "Manual Validation 2"
        Me.butValidateManual.UseVisualStyleBackColor = True
        Me.butValidateManual.Visible = False
        '
        'TextBoxValidationCode
        '
        Me.TextBoxValidationCode.Location = New System.Drawing.Point(16, 70)
        Me.TextBoxValidationCode.Name = "TextBoxValidationCode"
        Me.TextBoxValidationCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxValidationCode.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxValidationCode.TabIndex = 3
        Me.TextBoxValidationCode.Visible = False
        '
        'LabelLabelLastVerified
        '
        Me.LabelLabelLastVerified.AutoSize = True
        Me.LabelLabelLastVerified.Location = New System.Drawing.Point(12, 63)
        Me.LabelLabelLastVerified.Name = "LabelLabelLastVerified"
        Me.LabelLabelLastVerified.Size = New System.Drawing.Size(0, 13)
        Me.LabelLabelLastVerified.TabIndex = 4
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoSize = True
        Me.LabelInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelInfo.Location = New System.Drawing.Point(16, 13)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(85, 15)
        Me.LabelInfo.TabIndex = 5
        Me.LabelInfo.Text = "Service Codes"
        '
        'TextBoxHostDSNIP
        '
        Me.TextBoxHostDSNIP.Location = New System.Drawing.Point(152, 111)
        Me.TextBoxHostDSNIP.Name = "TextBoxHostDSNIP"
        Me.TextBoxHostDSNIP.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxHostDSNIP.TabIndex = 7
        '
        'LabelHostDSNIP
        '
        Me.LabelHostDSNIP.AutoSize = True
        Me.LabelHostDSNIP.BackColor = System.Drawing.Color.Transparent
        Me.LabelHostDSNIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelHostDSNIP.Location = New System.Drawing.Point(16, 112)
        Me.LabelHostDSNIP.Name = "LabelHostDSNIP"
        Me.LabelHostDSNIP.Size = New System.Drawing.Size(81, 15)
        Me.LabelHostDSNIP.TabIndex = 8
        Me.LabelHostDSNIP.Text = "Host DSN | IP"
        '
        'frmAdvanced
        '
        Me.ClientSize = New System.Drawing.Size(294, 156)
        Me.Controls.Add(Me.LabelHostDSNIP)
        Me.Controls.Add(Me.TextBoxHostDSNIP)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.LabelLabelLastVerified)
        Me.Controls.Add(Me.TextBoxValidationCode)
        Me.Controls.Add(Me.butValidateManual)
        Me.Controls.Add(Me.GradientButtonEnterPass)
        Me.Controls.Add(Me.TextBoxPW)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAdvanced"
        Me.Text = "Advanced Melvotix Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxPW As System.Windows.Forms.TextBox
    Friend WithEvents GradientButtonEnterPass As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents butValidateManual As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TextBoxValidationCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelLabelLastVerified As System.Windows.Forms.Label
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents TextBoxHostDSNIP As System.Windows.Forms.TextBox
    Friend WithEvents LabelHostDSNIP As System.Windows.Forms.Label
End Class
