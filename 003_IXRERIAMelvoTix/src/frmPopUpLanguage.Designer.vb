Partial Class frmPopUpLanguage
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
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonHebrew As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonEnglish As IXRERIA.UI.Buttons.GradientButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ButtonEditUItext As IXRERIA.UI.Buttons.GradientButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopUpLanguage))
        Me.ButtonEditUItext = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonHebrew = New IXRERIA.UI.Buttons.GradientButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonEnglish = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton
        Me.GradientButtonGlobalisation = New IXRERIA.UI.Buttons.GradientButton
        Me.SuspendLayout()
        '
        'ButtonEditUItext
        '
        Me.ButtonEditUItext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditUItext.BorderColor = System.Drawing.Color.Red
        Me.ButtonEditUItext.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonEditUItext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonEditUItext.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonEditUItext.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonEditUItext.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonEditUItext.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonEditUItext.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonEditUItext.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonEditUItext.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonEditUItext.HoverColor1 = System.Drawing.Color.White
        Me.ButtonEditUItext.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonEditUItext.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonEditUItext.Location = New System.Drawing.Point(0, 48)
        Me.ButtonEditUItext.Name = "ButtonEditUItext"
        Me.ButtonEditUItext.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonEditUItext.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonEditUItext.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonEditUItext.Size = New System.Drawing.Size(200, 24)
        Me.ButtonEditUItext.TabIndex = 3
        Me.ButtonEditUItext.Tag = "Edit UI Text"
        Me.ButtonEditUItext.Text = "Edit UI Text"
        '
        'ButtonHebrew
        '
        Me.ButtonHebrew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonHebrew.BorderColor = System.Drawing.Color.Orange
        Me.ButtonHebrew.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonHebrew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonHebrew.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonHebrew.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonHebrew.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonHebrew.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonHebrew.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonHebrew.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonHebrew.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonHebrew.HoverColor1 = System.Drawing.Color.White
        Me.ButtonHebrew.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonHebrew.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonHebrew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHebrew.ImageIndex = 1
        Me.ButtonHebrew.ImageList = Me.ImageList1
        Me.ButtonHebrew.Location = New System.Drawing.Point(0, 24)
        Me.ButtonHebrew.Name = "ButtonHebrew"
        Me.ButtonHebrew.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonHebrew.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonHebrew.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonHebrew.Size = New System.Drawing.Size(200, 24)
        Me.ButtonHebrew.TabIndex = 1
        Me.ButtonHebrew.Tag = "Hebrew"
        Me.ButtonHebrew.Text = "&Hebrew"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'ButtonEnglish
        '
        Me.ButtonEnglish.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEnglish.BorderColor = System.Drawing.Color.Orange
        Me.ButtonEnglish.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonEnglish.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonEnglish.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonEnglish.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonEnglish.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonEnglish.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonEnglish.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonEnglish.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonEnglish.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonEnglish.HoverColor1 = System.Drawing.Color.White
        Me.ButtonEnglish.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonEnglish.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonEnglish.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonEnglish.ImageIndex = 2
        Me.ButtonEnglish.ImageList = Me.ImageList1
        Me.ButtonEnglish.Location = New System.Drawing.Point(0, 0)
        Me.ButtonEnglish.Name = "ButtonEnglish"
        Me.ButtonEnglish.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonEnglish.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonEnglish.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonEnglish.Size = New System.Drawing.Size(200, 24)
        Me.ButtonEnglish.TabIndex = 0
        Me.ButtonEnglish.Tag = "English"
        Me.ButtonEnglish.Text = "&English"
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
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 48)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 2
        Me.ButtonAdvanced.Text = "&Advanced"
        '
        'GradientButtonGlobalisation
        '
        Me.GradientButtonGlobalisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonGlobalisation.BorderColor = System.Drawing.Color.Orange
        Me.GradientButtonGlobalisation.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonGlobalisation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonGlobalisation.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonGlobalisation.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonGlobalisation.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonGlobalisation.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonGlobalisation.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonGlobalisation.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonGlobalisation.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonGlobalisation.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonGlobalisation.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonGlobalisation.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonGlobalisation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GradientButtonGlobalisation.ImageList = Me.ImageList1
        Me.GradientButtonGlobalisation.Location = New System.Drawing.Point(0, 72)
        Me.GradientButtonGlobalisation.Name = "GradientButtonGlobalisation"
        Me.GradientButtonGlobalisation.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.GradientButtonGlobalisation.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonGlobalisation.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonGlobalisation.Size = New System.Drawing.Size(200, 24)
        Me.GradientButtonGlobalisation.TabIndex = 4
        Me.GradientButtonGlobalisation.Tag = "English"
        Me.GradientButtonGlobalisation.Text = "&Globalisation"
        '
        'frmPopUpLanguage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 98)
        Me.ControlBox = False
        Me.Controls.Add(Me.GradientButtonGlobalisation)
        Me.Controls.Add(Me.ButtonEnglish)
        Me.Controls.Add(Me.ButtonHebrew)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.Controls.Add(Me.ButtonEditUItext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpProv.SetHelpKeyword(Me, "Main1280.htm")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpLanguage"
        Me.HelpProv.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GradientButtonGlobalisation As IXRERIA.UI.Buttons.GradientButton

End Class
