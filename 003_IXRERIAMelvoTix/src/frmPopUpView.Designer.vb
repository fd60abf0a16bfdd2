<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpView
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonShowLogs As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonShowTables As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonChangeGUI As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonShowLogs = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonShowTables = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonChangeGUI = New IXRERIA.UI.Buttons.GradientButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'ButtonShowLogs
        '
        Me.ButtonShowLogs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowLogs.BorderColor = System.Drawing.Color.Orange
        Me.ButtonShowLogs.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonShowLogs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonShowLogs.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonShowLogs.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonShowLogs.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowLogs.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonShowLogs.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonShowLogs.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonShowLogs.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonShowLogs.HoverColor1 = System.Drawing.Color.White
        Me.ButtonShowLogs.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonShowLogs.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonShowLogs.Location = New System.Drawing.Point(0, 75)
        Me.ButtonShowLogs.Name = "ButtonShowLogs"
        Me.ButtonShowLogs.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonShowLogs.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShowLogs.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowLogs.Size = New System.Drawing.Size(200, 24)
        Me.ButtonShowLogs.TabIndex = 0
        Me.ButtonShowLogs.Tag = ""
        Me.ButtonShowLogs.Text = "Show &Logs"
        Me.ToolTip1.SetToolTip(Me.ButtonShowLogs, "SQL Server")
        Me.ButtonShowLogs.Visible = False
        '
        'ButtonShowTables
        '
        Me.ButtonShowTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowTables.BorderColor = System.Drawing.Color.Orange
        Me.ButtonShowTables.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonShowTables.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonShowTables.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonShowTables.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonShowTables.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowTables.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonShowTables.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonShowTables.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonShowTables.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonShowTables.HoverColor1 = System.Drawing.Color.White
        Me.ButtonShowTables.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonShowTables.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonShowTables.Location = New System.Drawing.Point(0, 25)
        Me.ButtonShowTables.Name = "ButtonShowTables"
        Me.ButtonShowTables.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonShowTables.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShowTables.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowTables.Size = New System.Drawing.Size(200, 24)
        Me.ButtonShowTables.TabIndex = 1
        Me.ButtonShowTables.Tag = ""
        Me.ButtonShowTables.Text = "Show &Tables"
        Me.ButtonShowTables.Visible = False
        '
        'ButtonChangeGUI
        '
        Me.ButtonChangeGUI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonChangeGUI.BorderColor = System.Drawing.Color.Orange
        Me.ButtonChangeGUI.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonChangeGUI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonChangeGUI.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonChangeGUI.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonChangeGUI.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChangeGUI.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonChangeGUI.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonChangeGUI.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonChangeGUI.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonChangeGUI.HoverColor1 = System.Drawing.Color.White
        Me.ButtonChangeGUI.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonChangeGUI.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonChangeGUI.Location = New System.Drawing.Point(0, 0)
        Me.ButtonChangeGUI.Name = "ButtonChangeGUI"
        Me.ButtonChangeGUI.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonChangeGUI.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonChangeGUI.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChangeGUI.Size = New System.Drawing.Size(200, 24)
        Me.ButtonChangeGUI.TabIndex = 5
        Me.ButtonChangeGUI.Tag = ""
        Me.ButtonChangeGUI.Text = "Change &GUI"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "MelvotixHeb.chm"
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
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 25)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 4
        Me.ButtonAdvanced.Text = "&Advanced"
        Me.ButtonAdvanced.Visible = False
        '
        'frmPopUpView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 27)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonChangeGUI)
        Me.Controls.Add(Me.ButtonShowTables)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.Controls.Add(Me.ButtonShowLogs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
