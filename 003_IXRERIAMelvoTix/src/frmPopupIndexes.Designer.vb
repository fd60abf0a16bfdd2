<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopupIndexes
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents ButtonServerIndexes As IXRERIA.UI.Buttons.GradientButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopupIndexes))
        Me.ButtonServerIndexes = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonMelvoTixIndexes = New IXRERIA.UI.Buttons.GradientButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonImpExpSettings = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnDateDefinition = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'ButtonServerIndexes
        '
        Me.ButtonServerIndexes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonServerIndexes.BorderColor = System.Drawing.Color.Orange
        Me.ButtonServerIndexes.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonServerIndexes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonServerIndexes.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonServerIndexes.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonServerIndexes.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonServerIndexes.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonServerIndexes.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonServerIndexes.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonServerIndexes.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonServerIndexes.HoverColor1 = System.Drawing.Color.White
        Me.ButtonServerIndexes.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonServerIndexes.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonServerIndexes.Location = New System.Drawing.Point(0, 0)
        Me.ButtonServerIndexes.Name = "ButtonServerIndexes"
        Me.ButtonServerIndexes.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonServerIndexes.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonServerIndexes.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonServerIndexes.Size = New System.Drawing.Size(200, 24)
        Me.ButtonServerIndexes.TabIndex = 0
        Me.ButtonServerIndexes.Tag = "Open Server Indexes"
        Me.ButtonServerIndexes.Text = ChrW(&H200F) & "פתח מימדים בשרת"
        Me.ToolTip1.SetToolTip(Me.ButtonServerIndexes, "SQL Server")
        '
        'ButtonMelvoTixIndexes
        '
        Me.ButtonMelvoTixIndexes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMelvoTixIndexes.BorderColor = System.Drawing.Color.Orange
        Me.ButtonMelvoTixIndexes.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonMelvoTixIndexes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonMelvoTixIndexes.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonMelvoTixIndexes.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonMelvoTixIndexes.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonMelvoTixIndexes.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonMelvoTixIndexes.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonMelvoTixIndexes.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonMelvoTixIndexes.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonMelvoTixIndexes.HoverColor1 = System.Drawing.Color.White
        Me.ButtonMelvoTixIndexes.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonMelvoTixIndexes.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonMelvoTixIndexes.Location = New System.Drawing.Point(0, 24)
        Me.ButtonMelvoTixIndexes.Name = "ButtonMelvoTixIndexes"
        Me.ButtonMelvoTixIndexes.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonMelvoTixIndexes.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonMelvoTixIndexes.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonMelvoTixIndexes.Size = New System.Drawing.Size(200, 24)
        Me.ButtonMelvoTixIndexes.TabIndex = 1
        Me.ButtonMelvoTixIndexes.Tag = "Open MelvoTix Indexes"
        Me.ButtonMelvoTixIndexes.Text = ChrW(&H200F) & "פתח מימדים ב Excel"
        Me.ToolTip1.SetToolTip(Me.ButtonMelvoTixIndexes, "Excel")
        '
        'ButtonImpExpSettings
        '
        Me.ButtonImpExpSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImpExpSettings.BorderColor = System.Drawing.Color.Orange
        Me.ButtonImpExpSettings.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonImpExpSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonImpExpSettings.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonImpExpSettings.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonImpExpSettings.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonImpExpSettings.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonImpExpSettings.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonImpExpSettings.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonImpExpSettings.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonImpExpSettings.HoverColor1 = System.Drawing.Color.White
        Me.ButtonImpExpSettings.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonImpExpSettings.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonImpExpSettings.Location = New System.Drawing.Point(0, 48)
        Me.ButtonImpExpSettings.Name = "ButtonImpExpSettings"
        Me.ButtonImpExpSettings.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonImpExpSettings.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonImpExpSettings.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonImpExpSettings.Size = New System.Drawing.Size(200, 24)
        Me.ButtonImpExpSettings.TabIndex = 2
        Me.ButtonImpExpSettings.Tag = ""
        Me.ButtonImpExpSettings.Text = ChrW(&H200F) & "&הגדרות יבוא יצוא מימדים לאקסל"
        Me.ToolTip1.SetToolTip(Me.ButtonImpExpSettings, "Import Export Settings (xml)")
        '
        'ButtonAdvanced
        '
        Me.ButtonAdvanced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvanced.BorderColor = System.Drawing.Color.Red
        Me.ButtonAdvanced.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonAdvanced.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAdvanced.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonAdvanced.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonAdvanced.ForeColor = System.Drawing.Color.Red
        Me.ButtonAdvanced.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonAdvanced.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonAdvanced.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAdvanced.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAdvanced.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAdvanced.ImageIndex = 0
        Me.ButtonAdvanced.ImageList = Me.ImageList1
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 48)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 4
        Me.ButtonAdvanced.Text = ChrW(&H200F) & "&מתקדם"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "MelvoTixHeb.chm"
        '
        'btnDateDefinition
        '
        Me.btnDateDefinition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDateDefinition.BorderColor = System.Drawing.Color.Orange
        Me.btnDateDefinition.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnDateDefinition.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDateDefinition.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnDateDefinition.DownColor2 = System.Drawing.Color.Lavender
        Me.btnDateDefinition.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnDateDefinition.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnDateDefinition.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnDateDefinition.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnDateDefinition.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnDateDefinition.HoverColor1 = System.Drawing.Color.White
        Me.btnDateDefinition.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnDateDefinition.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnDateDefinition.Location = New System.Drawing.Point(0, 72)
        Me.btnDateDefinition.Name = "btnDateDefinition"
        Me.btnDateDefinition.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.btnDateDefinition.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnDateDefinition.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnDateDefinition.Size = New System.Drawing.Size(200, 24)
        Me.btnDateDefinition.TabIndex = 5
        Me.btnDateDefinition.Tag = "Dates Definition"
        Me.btnDateDefinition.Text = "Dates Definition"
        Me.ToolTip1.SetToolTip(Me.btnDateDefinition, "Import Export Settings (xml)")
        '
        'frmPopupIndexes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 103)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDateDefinition)
        Me.Controls.Add(Me.ButtonMelvoTixIndexes)
        Me.Controls.Add(Me.ButtonServerIndexes)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.Controls.Add(Me.ButtonImpExpSettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpProvider1.SetHelpKeyword(Me, "Main1220.htm")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopupIndexes"
        Me.HelpProvider1.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonMelvoTixIndexes As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonImpExpSettings As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDateDefinition As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
