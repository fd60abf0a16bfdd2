<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoWizzardBar
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents BtnMinus As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents BtnMore As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents BtnFinsih As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents BtnCancel As IXRERIA.UI.Buttons.GradientButton
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnMinus = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnMore = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnFinsih = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.SuspendLayout()
        '
        'BtnMinus
        '
        Me.BtnMinus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnMinus.BackColor = System.Drawing.SystemColors.Control
        Me.BtnMinus.BorderColor = System.Drawing.Color.Black
        Me.BtnMinus.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnMinus.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnMinus.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnMinus.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMinus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnMinus.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnMinus.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnMinus.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnMinus.HoverColor1 = System.Drawing.Color.White
        Me.BtnMinus.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnMinus.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnMinus.Location = New System.Drawing.Point(124, 8)
        Me.BtnMinus.Name = "BtnMinus"
        Me.BtnMinus.NormalColor1 = System.Drawing.Color.White
        Me.BtnMinus.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnMinus.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMinus.Size = New System.Drawing.Size(72, 24)
        Me.BtnMinus.TabIndex = 0
        Me.BtnMinus.Text = "<"
        '
        'BtnMore
        '
        Me.BtnMore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnMore.BackColor = System.Drawing.SystemColors.Control
        Me.BtnMore.BorderColor = System.Drawing.Color.Black
        Me.BtnMore.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnMore.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnMore.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnMore.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMore.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnMore.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnMore.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnMore.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnMore.HoverColor1 = System.Drawing.Color.White
        Me.BtnMore.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnMore.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnMore.Location = New System.Drawing.Point(276, 8)
        Me.BtnMore.Name = "BtnMore"
        Me.BtnMore.NormalColor1 = System.Drawing.Color.White
        Me.BtnMore.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnMore.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMore.Size = New System.Drawing.Size(72, 24)
        Me.BtnMore.TabIndex = 1
        Me.BtnMore.Text = ">"
        '
        'BtnFinsih
        '
        Me.BtnFinsih.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnFinsih.BackColor = System.Drawing.SystemColors.Control
        Me.BtnFinsih.BorderColor = System.Drawing.Color.Black
        Me.BtnFinsih.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnFinsih.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnFinsih.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnFinsih.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnFinsih.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnFinsih.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnFinsih.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnFinsih.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnFinsih.HoverColor1 = System.Drawing.Color.White
        Me.BtnFinsih.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnFinsih.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnFinsih.Location = New System.Drawing.Point(368, 8)
        Me.BtnFinsih.Name = "BtnFinsih"
        Me.BtnFinsih.NormalColor1 = System.Drawing.Color.White
        Me.BtnFinsih.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnFinsih.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnFinsih.Size = New System.Drawing.Size(72, 24)
        Me.BtnFinsih.TabIndex = 2
        Me.BtnFinsih.Tag = "Finish"
        Me.BtnFinsih.Text = "Finish"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(200, 8)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(72, 24)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Tag = "Cancel"
        Me.BtnCancel.Text = "Cancel"
        '
        'teldenoWizzardBar
        '
        Me.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnFinsih)
        Me.Controls.Add(Me.BtnMore)
        Me.Controls.Add(Me.BtnMinus)
        Me.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Name = "teldenoWizzardBar"
        Me.Size = New System.Drawing.Size(472, 40)
        Me.ResumeLayout(False)

    End Sub

End Class
