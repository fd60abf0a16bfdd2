Partial Class frmSelectCell
    Inherits UI.Forms.frmGradient

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtCell As System.Windows.Forms.TextBox
    Friend WithEvents BtnOk As UI.Buttons.GradientButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelectCell))
        Me.TxtCell = New System.Windows.Forms.TextBox
        Me.BtnOk = New IXRERIA.UI.Buttons.GradientButton
        Me.SuspendLayout()
        '
        'TxtCell
        '
        Me.TxtCell.Location = New System.Drawing.Point(10, 10)
        Me.TxtCell.Name = "TxtCell"
        Me.TxtCell.Size = New System.Drawing.Size(180, 20)
        Me.TxtCell.TabIndex = 0
        Me.TxtCell.Text = ""
        '
        'BtnOk
        '
        Me.BtnOk.BorderColor = System.Drawing.Color.Black
        Me.BtnOk.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOk.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOk.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOk.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOk.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOk.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOk.HoverColor1 = System.Drawing.Color.White
        Me.BtnOk.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOk.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnOk.Location = New System.Drawing.Point(200, 10)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.NormalColor1 = System.Drawing.Color.White
        Me.BtnOk.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOk.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.Size = New System.Drawing.Size(70, 20)
        Me.BtnOk.TabIndex = 1
        Me.BtnOk.Text = "ok"
        '
        'frmSelectCell
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(282, 36)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.TxtCell)
        Me.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectCell"
        Me.Text = "Select Cell"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
