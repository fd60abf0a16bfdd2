<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmColorGradients
    Inherits IXRERIA.UI.Forms.frmGradient

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonColor1 As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonColor2 As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonOK As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ButtonColor1 = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonColor2 = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonOK = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        Me.ButtonColor1.Location = New System.Drawing.Point(24, 24)
        Me.ButtonColor1.Name = "ButtonColor1"
        Me.ButtonColor1.Size = New System.Drawing.Size(120, 32)
        Me.ButtonColor1.TabIndex = 0
        Me.ButtonColor1.Text = "Color &1..."
        Me.ButtonColor2.Location = New System.Drawing.Point(160, 24)
        Me.ButtonColor2.Name = "ButtonColor2"
        Me.ButtonColor2.Size = New System.Drawing.Size(120, 32)
        Me.ButtonColor2.TabIndex = 1
        Me.ButtonColor2.Text = "Color &2..."
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(24, 200)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(120, 32)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "&OK"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(160, 200)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(120, 32)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "&Cancel"
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(304, 256)
        Me.Controls.Add(Me.ButtonColor1)
        Me.Controls.Add(Me.ButtonColor2)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColorGradients"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Color Gradients"
        Me.ResumeLayout(False)
    End Sub

End Class
