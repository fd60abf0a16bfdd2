Partial Class ch_frmConnection
    Inherits IXRERIA.CubSettings.frmConnection

    Private components As System.ComponentModel.IContainer
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)

    End Sub

    Friend WithEvents BtnSave As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label4 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ch_frmConnection))
        Me.BtnSave = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnClose = New IXRERIA.UI.Buttons.GradientButton
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtMode1
        '
        Me.TxtMode1.Visible = False
        '
        'TxtMode3
        '
        Me.TxtMode3.Visible = False
        '
        'Mode1
        '
        Me.Mode1.Visible = False
        '
        'Mode3
        '
        Me.Mode3.Visible = False
        '
        'BtnAdvanced
        '
        Me.BtnAdvanced.TabIndex = 2
        '
        'BtnBrowse
        '
        Me.BtnBrowse.TabIndex = 1
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSave.BorderColor = System.Drawing.Color.Black
        Me.BtnSave.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSave.CausesValidation = False
        Me.BtnSave.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSave.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSave.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSave.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSave.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSave.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSave.HoverColor1 = System.Drawing.Color.White
        Me.BtnSave.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSave.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnSave.Location = New System.Drawing.Point(390, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.NormalColor1 = System.Drawing.Color.White
        Me.BtnSave.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSave.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSave.Size = New System.Drawing.Size(70, 20)
        Me.BtnSave.TabIndex = 5
        Me.BtnSave.Text = "Save"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.BackColor = System.Drawing.SystemColors.Control
        Me.BtnClose.BorderColor = System.Drawing.Color.Black
        Me.BtnClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnClose.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnClose.HoverColor1 = System.Drawing.Color.White
        Me.BtnClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnClose.Location = New System.Drawing.Point(300, 10)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.NormalColor1 = System.Drawing.Color.White
        Me.BtnClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnClose.Size = New System.Drawing.Size(70, 20)
        Me.BtnClose.TabIndex = 6
        Me.BtnClose.Text = "Close"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'TxtName
        '
        Me.TxtName.Location = New System.Drawing.Point(130, 10)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(160, 20)
        Me.TxtName.TabIndex = 0
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(30, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Name"
        '
        'ch_frmConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(482, 316)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnSave)
        Me.HelpProv.SetHelpKeyword(Me, "Main12608.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ch_frmConnection"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Data Source"
        Me.Controls.SetChildIndex(Me.BtnSave, 0)
        Me.Controls.SetChildIndex(Me.BtnClose, 0)
        Me.Controls.SetChildIndex(Me.TxtName, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
