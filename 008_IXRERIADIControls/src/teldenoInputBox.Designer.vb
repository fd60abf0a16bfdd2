Partial Class teldenoInputBox
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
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

    'Windows Form Designer generated code
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabName = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.BtnOK = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'LabName
        '
        Me.LabName.BackColor = System.Drawing.Color.Transparent
        Me.LabName.Location = New System.Drawing.Point(24, 24)
        Me.LabName.Name = "LabName"
        Me.LabName.Size = New System.Drawing.Size(376, 23)
        Me.LabName.TabIndex = 2
        Me.LabName.Tag = "Name"
        Me.LabName.Text = "Name"
        '
        'TxtName
        '
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.Location = New System.Drawing.Point(24, 48)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(530, 20)
        Me.TxtName.TabIndex = 0
        Me.TxtName.Text = ""
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.BorderColor = System.Drawing.Color.Black
        Me.BtnOK.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOK.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOK.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOK.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOK.Enabled = False
        Me.BtnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOK.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOK.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOK.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOK.HoverColor1 = System.Drawing.Color.White
        Me.BtnOK.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOK.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOK.Location = New System.Drawing.Point(416, 24)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.NormalColor1 = System.Drawing.Color.White
        Me.BtnOK.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOK.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOK.Size = New System.Drawing.Size(136, 23)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Tag = "OK"
        Me.BtnOK.Text = "OK"
        Me.BtnOK.Visible = False
        '
        'teldenoInputBox
        '
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.LabName)
        Me.Name = "teldenoInputBox"
        Me.Size = New System.Drawing.Size(594, 88)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents LabName As System.Windows.Forms.Label
    Public WithEvents BtnOK As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents TxtName As System.Windows.Forms.TextBox

End Class
