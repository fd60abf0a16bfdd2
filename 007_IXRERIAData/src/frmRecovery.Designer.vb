<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecovery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecovery))
        Me.ButtonClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelExplain = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonClose
        '
        Me.ButtonClose.BackColor = System.Drawing.Color.LightSalmon
        Me.ButtonClose.BorderColor = System.Drawing.Color.Black
        Me.ButtonClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonClose.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonClose.HoverColor1 = System.Drawing.Color.White
        Me.ButtonClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonClose.Location = New System.Drawing.Point(145, 66)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.NormalColor1 = System.Drawing.Color.White
        Me.ButtonClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonClose.Size = New System.Drawing.Size(126, 23)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Tag = "Set Simple Mode"
        Me.ButtonClose.Text = "Set Simple Mode"
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.LightSalmon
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
        Me.BtnCancel.Location = New System.Drawing.Point(145, 110)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(126, 23)
        Me.BtnCancel.TabIndex = 1
        Me.BtnCancel.Tag = "Cancel"
        Me.BtnCancel.Text = Global.Microsoft.VisualBasic.ChrW(8207) & "&" & Global.Microsoft.VisualBasic.ChrW(1505) & Global.Microsoft.VisualBasic.ChrW(1490) & Global.Microsoft.VisualBasic.ChrW(1493) & Global.Microsoft.VisualBasic.ChrW(1512)
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 23)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Present Recovery Model"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(145, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 23)
        Me.Label2.TabIndex = 9
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelExplain
        '
        Me.LabelExplain.BackColor = System.Drawing.Color.White
        Me.LabelExplain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelExplain.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LabelExplain.Location = New System.Drawing.Point(12, 65)
        Me.LabelExplain.Name = "LabelExplain"
        Me.LabelExplain.Size = New System.Drawing.Size(127, 68)
        Me.LabelExplain.TabIndex = 10
        Me.LabelExplain.Text = "We recommend setting the recovery model to simple." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Doing so will save you resources." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'frmRecovery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 142)
        Me.Controls.Add(Me.LabelExplain)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRecovery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recovery Model"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LabelExplain As Label
End Class
