Partial Class frmShowFilter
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

    Friend WithEvents BtnReturnAll As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnReturnSelec As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnOneToMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnAllToMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListMeasure As System.Windows.Forms.ListView
    Friend WithEvents BtnSend As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShowFilter))
        Me.BtnReturnAll = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnReturnSelec = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnOneToMeasure = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnAllToMeasure = New IXRERIA.UI.Buttons.GradientButton
        Me.ListMeasure = New System.Windows.Forms.ListView
        Me.BtnSend = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'BtnReturnAll
        '
        Me.BtnReturnAll.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnReturnAll.BackColor = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.BorderColor = System.Drawing.Color.Black
        Me.BtnReturnAll.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnReturnAll.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.DownColor2 = System.Drawing.Color.LightSteelBlue
        Me.BtnReturnAll.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnReturnAll.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnReturnAll.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnReturnAll.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnReturnAll.HoverColor1 = System.Drawing.Color.White
        Me.BtnReturnAll.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnReturnAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnReturnAll.Location = New System.Drawing.Point(188, 136)
        Me.BtnReturnAll.Name = "BtnReturnAll"
        Me.BtnReturnAll.NormalColor1 = System.Drawing.Color.White
        Me.BtnReturnAll.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnReturnAll.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnAll.Size = New System.Drawing.Size(110, 20)
        Me.BtnReturnAll.TabIndex = 25
        Me.BtnReturnAll.Text = "<<"
        '
        'BtnReturnSelec
        '
        Me.BtnReturnSelec.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnReturnSelec.BackColor = System.Drawing.Color.AliceBlue
        Me.BtnReturnSelec.BorderColor = System.Drawing.Color.Black
        Me.BtnReturnSelec.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnReturnSelec.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnReturnSelec.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnReturnSelec.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnSelec.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnReturnSelec.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnReturnSelec.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnReturnSelec.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnReturnSelec.HoverColor1 = System.Drawing.Color.White
        Me.BtnReturnSelec.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnReturnSelec.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnReturnSelec.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnReturnSelec.Location = New System.Drawing.Point(188, 104)
        Me.BtnReturnSelec.Name = "BtnReturnSelec"
        Me.BtnReturnSelec.NormalColor1 = System.Drawing.Color.White
        Me.BtnReturnSelec.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnReturnSelec.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnSelec.Size = New System.Drawing.Size(110, 20)
        Me.BtnReturnSelec.TabIndex = 24
        Me.BtnReturnSelec.Text = "<"
        '
        'BtnOneToMeasure
        '
        Me.BtnOneToMeasure.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnOneToMeasure.BackColor = System.Drawing.Color.AliceBlue
        Me.BtnOneToMeasure.BorderColor = System.Drawing.Color.Black
        Me.BtnOneToMeasure.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOneToMeasure.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOneToMeasure.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOneToMeasure.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOneToMeasure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOneToMeasure.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOneToMeasure.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOneToMeasure.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOneToMeasure.HoverColor1 = System.Drawing.Color.White
        Me.BtnOneToMeasure.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOneToMeasure.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOneToMeasure.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnOneToMeasure.Location = New System.Drawing.Point(188, 72)
        Me.BtnOneToMeasure.Name = "BtnOneToMeasure"
        Me.BtnOneToMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnOneToMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOneToMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOneToMeasure.Size = New System.Drawing.Size(110, 20)
        Me.BtnOneToMeasure.TabIndex = 23
        Me.BtnOneToMeasure.Text = ">"
        '
        'BtnAllToMeasure
        '
        Me.BtnAllToMeasure.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnAllToMeasure.BackColor = System.Drawing.Color.AliceBlue
        Me.BtnAllToMeasure.BorderColor = System.Drawing.Color.Black
        Me.BtnAllToMeasure.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnAllToMeasure.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnAllToMeasure.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnAllToMeasure.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAllToMeasure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAllToMeasure.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnAllToMeasure.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnAllToMeasure.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnAllToMeasure.HoverColor1 = System.Drawing.Color.White
        Me.BtnAllToMeasure.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnAllToMeasure.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnAllToMeasure.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnAllToMeasure.Location = New System.Drawing.Point(188, 40)
        Me.BtnAllToMeasure.Name = "BtnAllToMeasure"
        Me.BtnAllToMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnAllToMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAllToMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAllToMeasure.Size = New System.Drawing.Size(110, 20)
        Me.BtnAllToMeasure.TabIndex = 22
        Me.BtnAllToMeasure.Text = ">>"
        '
        'ListMeasure
        '
        Me.ListMeasure.AllowColumnReorder = True
        Me.ListMeasure.AllowDrop = True
        Me.ListMeasure.HideSelection = False
        Me.ListMeasure.LabelEdit = True
        Me.ListMeasure.Location = New System.Drawing.Point(304, 40)
        Me.ListMeasure.Name = "ListMeasure"
        Me.ListMeasure.Size = New System.Drawing.Size(168, 248)
        Me.ListMeasure.TabIndex = 21
        Me.ListMeasure.View = System.Windows.Forms.View.List
        '
        'BtnSend
        '
        Me.BtnSend.BorderColor = System.Drawing.Color.Black
        Me.BtnSend.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSend.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSend.DownColor2 = System.Drawing.Color.SkyBlue
        Me.BtnSend.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.BtnSend.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSend.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSend.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSend.HoverColor1 = System.Drawing.Color.White
        Me.BtnSend.HoverColor2 = System.Drawing.Color.SteelBlue
        Me.BtnSend.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSend.Location = New System.Drawing.Point(184, 208)
        Me.BtnSend.Name = "BtnSend"
        Me.BtnSend.NormalColor1 = System.Drawing.Color.LightSteelBlue
        Me.BtnSend.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSend.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.BtnSend.Size = New System.Drawing.Size(112, 32)
        Me.BtnSend.TabIndex = 26
        Me.BtnSend.Text = "Send Filter"
        '
        'BtnCancel
        '
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.SkyBlue
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.SteelBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(184, 256)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.LightSteelBlue
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.BtnCancel.Size = New System.Drawing.Size(112, 32)
        Me.BtnCancel.TabIndex = 27
        Me.BtnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 23)
        Me.Label1.TabIndex = 28
        Me.Label1.Tag = "Data List"
        Me.Label1.Text = "Data List"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(304, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 23)
        Me.Label2.TabIndex = 29
        Me.Label2.Tag = "Filter"
        Me.Label2.Text = "Filter"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(8, 40)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListView1.Size = New System.Drawing.Size(160, 238)
        Me.ListView1.TabIndex = 30
        '
        'frmShowFilter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(488, 302)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnSend)
        Me.Controls.Add(Me.BtnReturnAll)
        Me.Controls.Add(Me.BtnReturnSelec)
        Me.Controls.Add(Me.BtnOneToMeasure)
        Me.Controls.Add(Me.BtnAllToMeasure)
        Me.Controls.Add(Me.ListMeasure)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmShowFilter"
        Me.Text = "frmShowFilter"
        Me.ResumeLayout(False)

    End Sub
End Class
