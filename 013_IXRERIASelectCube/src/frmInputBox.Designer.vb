Partial Class frmInputBox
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TXTName As System.Windows.Forms.TextBox
	Friend WithEvents BtnCancel As IXRERIA.UI.Buttons.GradientButton
	Friend WithEvents BtnOK As IXRERIA.UI.Buttons.GradientButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmInputBox))
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TXTName = New System.Windows.Forms.TextBox()
		Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton()
		Me.BtnOK = New IXRERIA.UI.Buttons.GradientButton()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label1.Location = New System.Drawing.Point(0, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(250, 23)
		Me.Label1.TabIndex = 0
		'
		'TXTName
		'
		Me.TXTName.Location = New System.Drawing.Point(4, 24)
		Me.TXTName.Name = "TXTName"
		Me.TXTName.Size = New System.Drawing.Size(250, 20)
		Me.TXTName.TabIndex = 1
		Me.TXTName.Text = ""
		'
		'BtnCancel
		'
		Me.BtnCancel.BackColor = System.Drawing.Color.Gainsboro
		Me.BtnCancel.BorderColor = System.Drawing.Color.Black
		Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
		Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
		Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
		Me.BtnCancel.GradientDebt = 1
		Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
		Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.BtnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.BtnCancel.Location = New System.Drawing.Point(8, 56)
		Me.BtnCancel.Name = "BtnCancel"
		Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
		Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.BtnCancel.Size = New System.Drawing.Size(104, 24)
		Me.BtnCancel.TabIndex = 3
		Me.BtnCancel.Tag = "Cancel"
		Me.BtnCancel.Text = "Cancel"
		'
		'BtnOK
		'
		Me.BtnOK.BackColor = System.Drawing.Color.Gainsboro
		Me.BtnOK.BorderColor = System.Drawing.Color.Black
		Me.BtnOK.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
		Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.BtnOK.DownColor1 = System.Drawing.Color.AliceBlue
		Me.BtnOK.DownColor2 = System.Drawing.Color.Lavender
		Me.BtnOK.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.BtnOK.FontHoverColor = System.Drawing.Color.DarkRed
		Me.BtnOK.GradientDebt = 1
		Me.BtnOK.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.BtnOK.HoverColor1 = System.Drawing.Color.White
		Me.BtnOK.HoverColor2 = System.Drawing.Color.AliceBlue
		Me.BtnOK.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
		Me.BtnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.BtnOK.Location = New System.Drawing.Point(144, 56)
		Me.BtnOK.Name = "BtnOK"
		Me.BtnOK.NormalColor1 = System.Drawing.Color.White
		Me.BtnOK.NormalColor2 = System.Drawing.Color.WhiteSmoke
		Me.BtnOK.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.BtnOK.Size = New System.Drawing.Size(104, 24)
		Me.BtnOK.TabIndex = 4
		Me.BtnOK.Tag = "OK"
		Me.BtnOK.Text = "OK"
		'
		'frmInputBox
		'
		Me.AcceptButton = Me.BtnOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.CancelButton = Me.BtnCancel
		Me.ClientSize = New System.Drawing.Size(258, 96)
		Me.Controls.Add(Me.BtnOK)
		Me.Controls.Add(Me.BtnCancel)
		Me.Controls.Add(Me.TXTName)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInputBox"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "InPut"
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub

End Class
