Partial Class frmStart
    Inherits IXRERIA.UI.Forms.frmGradient

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Group2 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CubeList1 As CubeList
    Friend WithEvents Button1 As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CmdTskMeasure As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CmdTskEdit As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CmdTskNew As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CmdtskCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents CmdTskClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStart))
        Me.CubeList1 = New CubeList
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.CmdTskMeasure = New IXRERIA.UI.Buttons.GradientButton
        Me.CmdTskEdit = New IXRERIA.UI.Buttons.GradientButton
        Me.CmdTskNew = New IXRERIA.UI.Buttons.GradientButton
        Me.CmdtskCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.CmdTskClose = New IXRERIA.UI.Buttons.GradientButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Group2 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group(0)
        CType(Me.CubeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CubeList1
        '
        Me.CubeList1.DataSetName = "CubeList"
        Me.CubeList1.EnforceConstraints = False
        Me.CubeList1.Locale = New System.Globalization.CultureInfo("")
        '
        'Splitter1
        '
        Me.Splitter1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter1.Location = New System.Drawing.Point(0, 70)
        Me.Splitter1.MinExtra = 0
        Me.Splitter1.MinSize = 0
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Splitter1.Size = New System.Drawing.Size(3, 246)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'CmdTskMeasure
        '
        Me.CmdTskMeasure.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmdTskMeasure.BackColor = System.Drawing.Color.LightSalmon
        Me.CmdTskMeasure.BorderColor = System.Drawing.Color.Black
        Me.CmdTskMeasure.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.CmdTskMeasure.DownColor1 = System.Drawing.Color.AliceBlue
        Me.CmdTskMeasure.DownColor2 = System.Drawing.Color.Lavender
        Me.CmdTskMeasure.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskMeasure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdTskMeasure.FontHoverColor = System.Drawing.Color.DarkRed
        Me.CmdTskMeasure.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CmdTskMeasure.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CmdTskMeasure.HoverColor1 = System.Drawing.Color.White
        Me.CmdTskMeasure.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.CmdTskMeasure.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.CmdTskMeasure.ImageIndex = 0
        Me.CmdTskMeasure.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdTskMeasure.Location = New System.Drawing.Point(390, 10)
        Me.CmdTskMeasure.Name = "CmdTskMeasure"
        Me.CmdTskMeasure.NormalColor1 = System.Drawing.Color.White
        Me.CmdTskMeasure.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.CmdTskMeasure.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskMeasure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdTskMeasure.Size = New System.Drawing.Size(121, 45)
        Me.CmdTskMeasure.TabIndex = 0
        Me.CmdTskMeasure.Text = "Measure"
        '
        'CmdTskEdit
        '
        Me.CmdTskEdit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmdTskEdit.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.CmdTskEdit.BorderColor = System.Drawing.Color.Black
        Me.CmdTskEdit.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.CmdTskEdit.DownColor1 = System.Drawing.Color.AliceBlue
        Me.CmdTskEdit.DownColor2 = System.Drawing.Color.Lavender
        Me.CmdTskEdit.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdTskEdit.FontHoverColor = System.Drawing.Color.DarkRed
        Me.CmdTskEdit.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CmdTskEdit.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CmdTskEdit.HoverColor1 = System.Drawing.Color.White
        Me.CmdTskEdit.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.CmdTskEdit.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.CmdTskEdit.ImageIndex = 0
        Me.CmdTskEdit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdTskEdit.Location = New System.Drawing.Point(280, 12)
        Me.CmdTskEdit.Name = "CmdTskEdit"
        Me.CmdTskEdit.NormalColor1 = System.Drawing.Color.White
        Me.CmdTskEdit.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.CmdTskEdit.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdTskEdit.Size = New System.Drawing.Size(80, 25)
        Me.CmdTskEdit.TabIndex = 0
        Me.CmdTskEdit.Text = "Edit"
        '
        'CmdTskNew
        '
        Me.CmdTskNew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmdTskNew.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.CmdTskNew.BorderColor = System.Drawing.Color.Black
        Me.CmdTskNew.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.CmdTskNew.DownColor1 = System.Drawing.Color.AliceBlue
        Me.CmdTskNew.DownColor2 = System.Drawing.Color.Lavender
        Me.CmdTskNew.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdTskNew.FontHoverColor = System.Drawing.Color.DarkRed
        Me.CmdTskNew.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CmdTskNew.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CmdTskNew.HoverColor1 = System.Drawing.Color.White
        Me.CmdTskNew.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.CmdTskNew.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.CmdTskNew.ImageIndex = 0
        Me.CmdTskNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdTskNew.Location = New System.Drawing.Point(10, 12)
        Me.CmdTskNew.Name = "CmdTskNew"
        Me.CmdTskNew.NormalColor1 = System.Drawing.Color.White
        Me.CmdTskNew.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.CmdTskNew.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdTskNew.Size = New System.Drawing.Size(80, 25)
        Me.CmdTskNew.TabIndex = 0
        Me.CmdTskNew.Text = "New"
        '
        'CmdtskCancel
        '
        Me.CmdtskCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmdtskCancel.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.CmdtskCancel.BorderColor = System.Drawing.Color.Black
        Me.CmdtskCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.CmdtskCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdtskCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.CmdtskCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.CmdtskCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdtskCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdtskCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.CmdtskCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CmdtskCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CmdtskCancel.HoverColor1 = System.Drawing.Color.White
        Me.CmdtskCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.CmdtskCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.CmdtskCancel.ImageIndex = 0
        Me.CmdtskCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdtskCancel.Location = New System.Drawing.Point(100, 12)
        Me.CmdtskCancel.Name = "CmdtskCancel"
        Me.CmdtskCancel.NormalColor1 = System.Drawing.Color.White
        Me.CmdtskCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.CmdtskCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdtskCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdtskCancel.Size = New System.Drawing.Size(80, 25)
        Me.CmdtskCancel.TabIndex = 0
        Me.CmdtskCancel.Text = "Cancel"
        '
        'CmdTskClose
        '
        Me.CmdTskClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CmdTskClose.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.CmdTskClose.BorderColor = System.Drawing.Color.Black
        Me.CmdTskClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.CmdTskClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdTskClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.CmdTskClose.DownColor2 = System.Drawing.Color.Lavender
        Me.CmdTskClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdTskClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.CmdTskClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CmdTskClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.CmdTskClose.HoverColor1 = System.Drawing.Color.White
        Me.CmdTskClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.CmdTskClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.CmdTskClose.ImageIndex = 0
        Me.CmdTskClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdTskClose.Location = New System.Drawing.Point(190, 12)
        Me.CmdTskClose.Name = "CmdTskClose"
        Me.CmdTskClose.NormalColor1 = System.Drawing.Color.White
        Me.CmdTskClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.CmdTskClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.CmdTskClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdTskClose.Size = New System.Drawing.Size(80, 25)
        Me.CmdTskClose.TabIndex = 0
        Me.CmdTskClose.Text = "Close"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.CmdTskMeasure)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(532, 70)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel3.Controls.Add(Me.CmdtskCancel)
        Me.Panel3.Controls.Add(Me.CmdTskNew)
        Me.Panel3.Controls.Add(Me.CmdTskClose)
        Me.Panel3.Controls.Add(Me.CmdTskEdit)
        Me.Panel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel3.Size = New System.Drawing.Size(370, 45)
        Me.Panel3.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Panel2.Controls.Add(Me.DataGrid1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Panel2.Location = New System.Drawing.Point(3, 70)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel2.Size = New System.Drawing.Size(529, 246)
        Me.Panel2.TabIndex = 0
        '
        'DataGrid1
        '
        Me.DataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DataGrid1.BackColor = System.Drawing.Color.GhostWhite
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Lavender
        Me.DataGrid1.CaptionBackColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid1.CaptionForeColor = System.Drawing.Color.White
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.DataSource = Me.CubeList1.NameList
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid1.GridLineColor = System.Drawing.Color.RoyalBlue
        Me.DataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DataGrid1.HeaderForeColor = System.Drawing.Color.Lavender
        Me.DataGrid1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.DataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ParentRowsBackColor = System.Drawing.Color.Lavender
        Me.DataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGrid1.PreferredColumnWidth = 100
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DataGrid1.RowHeaderWidth = 20
        Me.DataGrid1.SelectionBackColor = System.Drawing.Color.Teal
        Me.DataGrid1.SelectionForeColor = System.Drawing.Color.PaleGreen
        Me.DataGrid1.Size = New System.Drawing.Size(529, 246)
        Me.DataGrid1.TabIndex = 0
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter2.Location = New System.Drawing.Point(3, 306)
        Me.Splitter2.MinExtra = 0
        Me.Splitter2.MinSize = 0
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Splitter2.Size = New System.Drawing.Size(529, 10)
        Me.Splitter2.TabIndex = 0
        Me.Splitter2.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Group2
        '
        Me.Group2.DisabledImageIndex = 0
        Me.Group2.DownImageIndex = 0
        Me.Group2.Expanded = False
        Me.Group2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Group2.ImageIndex = 0
        Me.Group2.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group2.OverImageIndex = 0
        Me.Group2.ToolTipText = Nothing
        '
        'frmStart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.CancelButton = Me.CmdTskClose
        Me.ClientSize = New System.Drawing.Size(532, 316)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.HelpProv.SetHelpKeyword(Me, "Main12607.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmStart"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProv.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Cube"
        Me.TopMost = True
        CType(Me.CubeList1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
