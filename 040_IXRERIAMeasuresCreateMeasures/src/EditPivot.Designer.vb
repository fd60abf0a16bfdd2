<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditPivot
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EditPivot))
        Me.BtnToPivot = New IXRERIA.UI.Buttons.GradientButton
        Me.btnCanc = New IXRERIA.UI.Buttons.GradientButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnNewMeasure = New IXRERIA.UI.Buttons.GradientButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ListMeasure = New System.Windows.Forms.ListView
        Me.BtnReturnAll = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnReturnSelec = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnOneToMeasure = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnAllToMeasure = New IXRERIA.UI.Buttons.GradientButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnToCube = New IXRERIA.UI.Buttons.GradientButton
        Me.SuspendLayout()
        '
        'BtnToPivot
        '
        Me.BtnToPivot.BorderColor = System.Drawing.Color.Black
        Me.BtnToPivot.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnToPivot.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnToPivot.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnToPivot.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnToPivot.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnToPivot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnToPivot.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnToPivot.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnToPivot.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnToPivot.HoverColor1 = System.Drawing.Color.White
        Me.BtnToPivot.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnToPivot.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnToPivot.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnToPivot.Location = New System.Drawing.Point(285, 290)
        Me.BtnToPivot.Name = "BtnToPivot"
        Me.BtnToPivot.NormalColor1 = System.Drawing.Color.White
        Me.BtnToPivot.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnToPivot.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnToPivot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnToPivot.Size = New System.Drawing.Size(140, 20)
        Me.BtnToPivot.TabIndex = 1
        Me.BtnToPivot.Text = "To Pivot"
        '
        'btnCanc
        '
        Me.btnCanc.BorderColor = System.Drawing.Color.Black
        Me.btnCanc.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnCanc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCanc.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnCanc.DownColor2 = System.Drawing.Color.Lavender
        Me.btnCanc.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnCanc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCanc.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnCanc.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnCanc.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnCanc.HoverColor1 = System.Drawing.Color.White
        Me.btnCanc.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnCanc.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnCanc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCanc.Location = New System.Drawing.Point(160, 290)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.NormalColor1 = System.Drawing.Color.White
        Me.btnCanc.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnCanc.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnCanc.Size = New System.Drawing.Size(110, 20)
        Me.btnCanc.TabIndex = 4
        Me.btnCanc.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Measure List"
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(285, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Measure in Pivot"
        '
        'BtnNewMeasure
        '
        Me.BtnNewMeasure.BorderColor = System.Drawing.Color.Black
        Me.BtnNewMeasure.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnNewMeasure.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnNewMeasure.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnNewMeasure.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnNewMeasure.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnNewMeasure.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnNewMeasure.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnNewMeasure.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnNewMeasure.HoverColor1 = System.Drawing.Color.White
        Me.BtnNewMeasure.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnNewMeasure.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnNewMeasure.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnNewMeasure.Location = New System.Drawing.Point(10, 290)
        Me.BtnNewMeasure.Name = "BtnNewMeasure"
        Me.BtnNewMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnNewMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnNewMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnNewMeasure.Size = New System.Drawing.Size(140, 20)
        Me.BtnNewMeasure.TabIndex = 7
        Me.BtnNewMeasure.Text = "New Measure"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ListView1
        '
        Me.ListView1.AllowColumnReorder = True
        Me.ListView1.AllowDrop = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(10, 40)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(140, 240)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.StateImageList = Me.ImageList1
        Me.ListView1.TabIndex = 14
        Me.ListView1.View = System.Windows.Forms.View.List
        '
        'ListMeasure
        '
        Me.ListMeasure.AllowColumnReorder = True
        Me.ListMeasure.AllowDrop = True
        Me.ListMeasure.FullRowSelect = True
        Me.ListMeasure.LargeImageList = Me.ImageList1
        Me.ListMeasure.Location = New System.Drawing.Point(285, 40)
        Me.ListMeasure.Name = "ListMeasure"
        Me.ListMeasure.Size = New System.Drawing.Size(140, 240)
        Me.ListMeasure.SmallImageList = Me.ImageList1
        Me.ListMeasure.StateImageList = Me.ImageList1
        Me.ListMeasure.TabIndex = 15
        Me.ListMeasure.View = System.Windows.Forms.View.List
        '
        'BtnReturnAll
        '
        Me.BtnReturnAll.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnReturnAll.BackColor = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.BorderColor = System.Drawing.Color.Black
        Me.BtnReturnAll.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnReturnAll.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnReturnAll.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnReturnAll.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnReturnAll.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnReturnAll.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnReturnAll.HoverColor1 = System.Drawing.Color.White
        Me.BtnReturnAll.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnReturnAll.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnReturnAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnReturnAll.Location = New System.Drawing.Point(160, 130)
        Me.BtnReturnAll.Name = "BtnReturnAll"
        Me.BtnReturnAll.NormalColor1 = System.Drawing.Color.White
        Me.BtnReturnAll.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnReturnAll.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnAll.Size = New System.Drawing.Size(110, 20)
        Me.BtnReturnAll.TabIndex = 19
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
        Me.BtnReturnSelec.Location = New System.Drawing.Point(160, 100)
        Me.BtnReturnSelec.Name = "BtnReturnSelec"
        Me.BtnReturnSelec.NormalColor1 = System.Drawing.Color.White
        Me.BtnReturnSelec.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnReturnSelec.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnReturnSelec.Size = New System.Drawing.Size(110, 20)
        Me.BtnReturnSelec.TabIndex = 18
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
        Me.BtnOneToMeasure.Location = New System.Drawing.Point(160, 70)
        Me.BtnOneToMeasure.Name = "BtnOneToMeasure"
        Me.BtnOneToMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnOneToMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOneToMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOneToMeasure.Size = New System.Drawing.Size(110, 20)
        Me.BtnOneToMeasure.TabIndex = 17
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
        Me.BtnAllToMeasure.Location = New System.Drawing.Point(160, 40)
        Me.BtnAllToMeasure.Name = "BtnAllToMeasure"
        Me.BtnAllToMeasure.NormalColor1 = System.Drawing.Color.White
        Me.BtnAllToMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAllToMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAllToMeasure.Size = New System.Drawing.Size(110, 20)
        Me.BtnAllToMeasure.TabIndex = 16
        Me.BtnAllToMeasure.Text = ">>"
        '
        'BtnToCube
        '
        Me.BtnToCube.BorderColor = System.Drawing.Color.Black
        Me.BtnToCube.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnToCube.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnToCube.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnToCube.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnToCube.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnToCube.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnToCube.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnToCube.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnToCube.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnToCube.HoverColor1 = System.Drawing.Color.White
        Me.BtnToCube.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnToCube.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnToCube.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnToCube.Location = New System.Drawing.Point(285, 290)
        Me.BtnToCube.Name = "BtnToCube"
        Me.BtnToCube.NormalColor1 = System.Drawing.Color.White
        Me.BtnToCube.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnToCube.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnToCube.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnToCube.Size = New System.Drawing.Size(140, 20)
        Me.BtnToCube.TabIndex = 20
        Me.BtnToCube.Text = "To Cube"
        '
        'EditPivot
        '
        Me.AcceptButton = Me.BtnToPivot
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.btnCanc
        Me.ClientSize = New System.Drawing.Size(440, 314)
        Me.Controls.Add(Me.BtnReturnAll)
        Me.Controls.Add(Me.BtnReturnSelec)
        Me.Controls.Add(Me.BtnOneToMeasure)
        Me.Controls.Add(Me.BtnAllToMeasure)
        Me.Controls.Add(Me.ListMeasure)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.BtnNewMeasure)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCanc)
        Me.Controls.Add(Me.BtnToCube)
        Me.Controls.Add(Me.BtnToPivot)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        HelpProv.SetHelpKeyword(Me, "Main12606.htm")
        HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "EditPivot"
        HelpProv.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate Measure"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BtnToPivot As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnCanc As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListMeasure As System.Windows.Forms.ListView
    Friend WithEvents BtnReturnAll As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnReturnSelec As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnOneToMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnAllToMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnNewMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnToCube As IXRERIA.UI.Buttons.GradientButton
End Class
