<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain1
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
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabelMelvoTix As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GradientButtonSettings As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonOperations As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonExcel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonExit As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonHelp As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Info As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStatus As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemRestore As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemMinimize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemClose As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageListfrmMain As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain1))
        Me.ImageListfrmMain = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStatus = New System.Windows.Forms.ContextMenu()
        Me.MenuItemRestore = New System.Windows.Forms.MenuItem()
        Me.MenuItemMinimize = New System.Windows.Forms.MenuItem()
        Me.MenuItemSep1 = New System.Windows.Forms.MenuItem()
        Me.MenuItemClose = New System.Windows.Forms.MenuItem()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GradientButtonHelp = New IXRERIA.UI.Buttons.GradientButton()
        Me.Info = New System.Windows.Forms.Label()
        Me.GradientButtonExit = New IXRERIA.UI.Buttons.GradientButton()
        Me.LinkLabelMelvoTix = New System.Windows.Forms.LinkLabel()
        Me.GradientButtonExcel = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonOperations = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonSettings = New IXRERIA.UI.Buttons.GradientButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageListfrmMain
        '
        Me.ImageListfrmMain.ImageStream = CType(resources.GetObject("ImageListfrmMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListfrmMain.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListfrmMain.Images.SetKeyName(0, "")
        Me.ImageListfrmMain.Images.SetKeyName(1, "")
        Me.ImageListfrmMain.Images.SetKeyName(2, "")
        Me.ImageListfrmMain.Images.SetKeyName(3, "")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "Melvotix17 Financial Olap Tools Pro"
        Me.NotifyIcon1.BalloonTipTitle = "Melvotix17"
        Me.NotifyIcon1.ContextMenu = Me.ContextMenuStatus
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Melvotix17"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStatus
        '
        Me.ContextMenuStatus.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemRestore, Me.MenuItemMinimize, Me.MenuItemSep1, Me.MenuItemClose})
        '
        'MenuItemRestore
        '
        Me.MenuItemRestore.Index = 0
        Me.MenuItemRestore.Text = "Restore"
        '
        'MenuItemMinimize
        '
        Me.MenuItemMinimize.Index = 1
        Me.MenuItemMinimize.Text = "Minimize"
        '
        'MenuItemSep1
        '
        Me.MenuItemSep1.Index = 2
        Me.MenuItemSep1.Text = "-"
        '
        'MenuItemClose
        '
        Me.MenuItemClose.Index = 3
        Me.MenuItemClose.Text = "Close"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.HelpProv.SetHelpString(Me.PictureBox2, "")
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(154, 384)
        Me.PictureBox2.Name = "PictureBox2"
        Me.HelpProv.SetShowHelp(Me.PictureBox2, True)
        Me.PictureBox2.Size = New System.Drawing.Size(25, 24)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'GradientButtonHelp
        '
        Me.GradientButtonHelp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonHelp.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonHelp.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonHelp.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonHelp.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonHelp.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonHelp.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonHelp.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonHelp.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonHelp.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonHelp.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonHelp.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonHelp.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonHelp.Image = CType(resources.GetObject("GradientButtonHelp.Image"), System.Drawing.Image)
        Me.GradientButtonHelp.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.GradientButtonHelp.Location = New System.Drawing.Point(10, 188)
        Me.GradientButtonHelp.Name = "GradientButtonHelp"
        Me.GradientButtonHelp.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonHelp.NormalColor2 = System.Drawing.Color.Azure
        Me.GradientButtonHelp.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonHelp.Size = New System.Drawing.Size(169, 40)
        Me.GradientButtonHelp.TabIndex = 3
        Me.GradientButtonHelp.Tag = "&Help"
        Me.GradientButtonHelp.Text = "&Help"
        '
        'Info
        '
        Me.Info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Info.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Info.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Info.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Info.Location = New System.Drawing.Point(10, 298)
        Me.Info.Name = "Info"
        Me.Info.Size = New System.Drawing.Size(169, 110)
        Me.Info.TabIndex = 6
        Me.Info.Text = "Information:"
        '
        'GradientButtonExit
        '
        Me.GradientButtonExit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonExit.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonExit.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonExit.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonExit.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonExit.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonExit.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonExit.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonExit.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonExit.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonExit.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonExit.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonExit.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonExit.Image = CType(resources.GetObject("GradientButtonExit.Image"), System.Drawing.Image)
        Me.GradientButtonExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.GradientButtonExit.Location = New System.Drawing.Point(10, 234)
        Me.GradientButtonExit.Name = "GradientButtonExit"
        Me.GradientButtonExit.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonExit.NormalColor2 = System.Drawing.Color.Azure
        Me.GradientButtonExit.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonExit.Size = New System.Drawing.Size(169, 40)
        Me.GradientButtonExit.TabIndex = 4
        Me.GradientButtonExit.Tag = "E&xit"
        Me.GradientButtonExit.Text = "E&xit"
        '
        'LinkLabelMelvoTix
        '
        Me.LinkLabelMelvoTix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelMelvoTix.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelMelvoTix.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelMelvoTix.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabelMelvoTix.Location = New System.Drawing.Point(18, 412)
        Me.LinkLabelMelvoTix.Name = "LinkLabelMelvoTix"
        Me.LinkLabelMelvoTix.Size = New System.Drawing.Size(146, 17)
        Me.LinkLabelMelvoTix.TabIndex = 5
        Me.LinkLabelMelvoTix.TabStop = True
        Me.LinkLabelMelvoTix.Text = "www.vendor.example"
        Me.LinkLabelMelvoTix.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GradientButtonExcel
        '
        Me.GradientButtonExcel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonExcel.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonExcel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonExcel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonExcel.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonExcel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonExcel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonExcel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonExcel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonExcel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.HelpProv.SetHelpKeyword(Me.GradientButtonExcel, "Main1300.htm")
        Me.GradientButtonExcel.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonExcel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonExcel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonExcel.Image = CType(resources.GetObject("GradientButtonExcel.Image"), System.Drawing.Image)
        Me.GradientButtonExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GradientButtonExcel.Location = New System.Drawing.Point(10, 143)
        Me.GradientButtonExcel.Name = "GradientButtonExcel"
        Me.GradientButtonExcel.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonExcel.NormalColor2 = System.Drawing.Color.Azure
        Me.GradientButtonExcel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.HelpProv.SetShowHelp(Me.GradientButtonExcel, True)
        Me.GradientButtonExcel.Size = New System.Drawing.Size(169, 40)
        Me.GradientButtonExcel.TabIndex = 2
        Me.GradientButtonExcel.Tag = "&Excel"
        Me.GradientButtonExcel.Text = "&Excel"
        '
        'GradientButtonOperations
        '
        Me.GradientButtonOperations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonOperations.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonOperations.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonOperations.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonOperations.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonOperations.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonOperations.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonOperations.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonOperations.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonOperations.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonOperations.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.HelpProv.SetHelpKeyword(Me.GradientButtonOperations, "Main1100.htm")
        Me.GradientButtonOperations.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonOperations.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonOperations.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonOperations.Image = CType(resources.GetObject("GradientButtonOperations.Image"), System.Drawing.Image)
        Me.GradientButtonOperations.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GradientButtonOperations.Location = New System.Drawing.Point(10, 53)
        Me.GradientButtonOperations.Name = "GradientButtonOperations"
        Me.GradientButtonOperations.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonOperations.NormalColor2 = System.Drawing.Color.Azure
        Me.GradientButtonOperations.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.HelpProv.SetShowHelp(Me.GradientButtonOperations, True)
        Me.GradientButtonOperations.Size = New System.Drawing.Size(169, 40)
        Me.GradientButtonOperations.TabIndex = 0
        Me.GradientButtonOperations.Tag = "&Operations"
        Me.GradientButtonOperations.Text = "&Operations"
        '
        'GradientButtonSettings
        '
        Me.GradientButtonSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonSettings.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonSettings.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonSettings.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonSettings.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonSettings.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonSettings.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonSettings.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonSettings.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonSettings.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.HelpProv.SetHelpKeyword(Me.GradientButtonSettings, "Main1200.htm")
        Me.GradientButtonSettings.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonSettings.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonSettings.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonSettings.Image = CType(resources.GetObject("GradientButtonSettings.Image"), System.Drawing.Image)
        Me.GradientButtonSettings.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.GradientButtonSettings.Location = New System.Drawing.Point(10, 98)
        Me.GradientButtonSettings.Name = "GradientButtonSettings"
        Me.GradientButtonSettings.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonSettings.NormalColor2 = System.Drawing.Color.Azure
        Me.GradientButtonSettings.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.HelpProv.SetShowHelp(Me.GradientButtonSettings, True)
        Me.GradientButtonSettings.Size = New System.Drawing.Size(169, 40)
        Me.GradientButtonSettings.TabIndex = 1
        Me.GradientButtonSettings.Tag = "&Definitions"
        Me.GradientButtonSettings.Text = "&Definitions"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(168, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.Location = New System.Drawing.Point(18, 277)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(146, 17)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "Tutorials"
        Me.LinkLabel1.Text = "Tutorials"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmMain1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(190, 432)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.GradientButtonHelp)
        Me.Controls.Add(Me.Info)
        Me.Controls.Add(Me.GradientButtonExit)
        Me.Controls.Add(Me.LinkLabelMelvoTix)
        Me.Controls.Add(Me.GradientButtonExcel)
        Me.Controls.Add(Me.GradientButtonOperations)
        Me.Controls.Add(Me.GradientButtonSettings)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.GradientDebt = New Decimal(New Integer() {9, 0, 0, 65536})
        Me.HelpProv.SetHelpKeyword(Me, "Main1100.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain1"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Melvotix17"
        Me.TransparencyKey = System.Drawing.Color.Magenta
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
