<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpImport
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
  Friend WithEvents ButtonImportIdx As IXRERIA.UI.Buttons.GradientButton
  Friend WithEvents ButtonImportSettings As IXRERIA.UI.Buttons.GradientButton
  Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
  Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopUpImport))
    Me.ButtonImportIdx = New IXRERIA.UI.Buttons.GradientButton()
    Me.ButtonImportSettings = New IXRERIA.UI.Buttons.GradientButton()
    Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
    Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
    Me.SuspendLayout()
    '
    'ButtonImportIdx
    '
    Me.ButtonImportIdx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ButtonImportIdx.BorderColor = System.Drawing.Color.Orange
    Me.ButtonImportIdx.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
    Me.ButtonImportIdx.Cursor = System.Windows.Forms.Cursors.Hand
    Me.ButtonImportIdx.DownColor1 = System.Drawing.Color.AliceBlue
    Me.ButtonImportIdx.DownColor2 = System.Drawing.Color.Lavender
    Me.ButtonImportIdx.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.ButtonImportIdx.FontHoverColor = System.Drawing.Color.DarkRed
    Me.ButtonImportIdx.ForeColor = System.Drawing.Color.MidnightBlue
    Me.ButtonImportIdx.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
    Me.ButtonImportIdx.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
    Me.ButtonImportIdx.HoverColor1 = System.Drawing.Color.White
    Me.ButtonImportIdx.HoverColor2 = System.Drawing.Color.AliceBlue
    Me.ButtonImportIdx.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
    Me.ButtonImportIdx.Location = New System.Drawing.Point(0, 24)
    Me.ButtonImportIdx.Name = "ButtonImportIdx"
    Me.ButtonImportIdx.NormalColor1 = System.Drawing.Color.Cornsilk
    Me.ButtonImportIdx.NormalColor2 = System.Drawing.Color.WhiteSmoke
    Me.ButtonImportIdx.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.ButtonImportIdx.Size = New System.Drawing.Size(200, 24)
    Me.ButtonImportIdx.TabIndex = 1
    Me.ButtonImportIdx.Text = "&Dimension"
    '
    'ButtonImportSettings
    '
    Me.ButtonImportSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ButtonImportSettings.BorderColor = System.Drawing.Color.Orange
    Me.ButtonImportSettings.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
    Me.ButtonImportSettings.Cursor = System.Windows.Forms.Cursors.Hand
    Me.ButtonImportSettings.DownColor1 = System.Drawing.Color.AliceBlue
    Me.ButtonImportSettings.DownColor2 = System.Drawing.Color.Lavender
    Me.ButtonImportSettings.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.ButtonImportSettings.FontHoverColor = System.Drawing.Color.DarkRed
    Me.ButtonImportSettings.ForeColor = System.Drawing.Color.MidnightBlue
    Me.ButtonImportSettings.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
    Me.ButtonImportSettings.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
    Me.ButtonImportSettings.HoverColor1 = System.Drawing.Color.White
    Me.ButtonImportSettings.HoverColor2 = System.Drawing.Color.AliceBlue
    Me.ButtonImportSettings.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
    Me.ButtonImportSettings.Location = New System.Drawing.Point(0, 0)
    Me.ButtonImportSettings.Name = "ButtonImportSettings"
    Me.ButtonImportSettings.NormalColor1 = System.Drawing.Color.Cornsilk
    Me.ButtonImportSettings.NormalColor2 = System.Drawing.Color.WhiteSmoke
    Me.ButtonImportSettings.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.ButtonImportSettings.Size = New System.Drawing.Size(200, 24)
    Me.ButtonImportSettings.TabIndex = 0
    Me.ButtonImportSettings.Text = "Import &Settings"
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
    Me.ButtonAdvanced.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.ButtonAdvanced.ImageIndex = 0
    Me.ButtonAdvanced.ImageList = Me.ImageList1
    Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 24)
    Me.ButtonAdvanced.Name = "ButtonAdvanced"
    Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
    Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
    Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
    Me.ButtonAdvanced.TabIndex = 2
    Me.ButtonAdvanced.Text = "&Advanced"
    '
    'ImageList1
    '
    Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList1.Images.SetKeyName(0, "")
    '
    'frmPopUpImport
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(200, 48)
    Me.ControlBox = False
    Me.Controls.Add(Me.ButtonAdvanced)
    Me.Controls.Add(Me.ButtonImportIdx)
    Me.Controls.Add(Me.ButtonImportSettings)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    HelpProv.SetHelpKeyword(Me, "Main1230.htm")
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmPopUpImport"
    HelpProv.SetShowHelp(Me, False)
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.ResumeLayout(False)

  End Sub

End Class
