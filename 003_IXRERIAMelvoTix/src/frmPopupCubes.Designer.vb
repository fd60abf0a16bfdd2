<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPopupCubes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCubeBuilder As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonShowPivot As IXRERIA.UI.Buttons.GradientButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ButtonCubeBuilder = New IXRERIA.UI.Buttons.GradientButton()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonShowPivot = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'ButtonCubeBuilder
        '
        Me.ButtonCubeBuilder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCubeBuilder.BorderColor = System.Drawing.Color.Orange
        Me.ButtonCubeBuilder.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonCubeBuilder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCubeBuilder.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCubeBuilder.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCubeBuilder.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCubeBuilder.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCubeBuilder.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonCubeBuilder.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCubeBuilder.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCubeBuilder.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCubeBuilder.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCubeBuilder.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCubeBuilder.Location = New System.Drawing.Point(0, 0)
        Me.ButtonCubeBuilder.Name = "ButtonCubeBuilder"
        Me.ButtonCubeBuilder.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonCubeBuilder.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCubeBuilder.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCubeBuilder.Size = New System.Drawing.Size(200, 24)
        Me.ButtonCubeBuilder.TabIndex = 0
        Me.ButtonCubeBuilder.Tag = "&Cube Builder"
        Me.ButtonCubeBuilder.Text = "&Cube Builder"
        Me.ToolTip1.SetToolTip(Me.ButtonCubeBuilder, "SQL Server")
        '
        'ButtonShowPivot
        '
        Me.ButtonShowPivot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowPivot.BorderColor = System.Drawing.Color.Orange
        Me.ButtonShowPivot.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonShowPivot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonShowPivot.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonShowPivot.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonShowPivot.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowPivot.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonShowPivot.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonShowPivot.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonShowPivot.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonShowPivot.HoverColor1 = System.Drawing.Color.White
        Me.ButtonShowPivot.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonShowPivot.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonShowPivot.Location = New System.Drawing.Point(0, 24)
        Me.ButtonShowPivot.Name = "ButtonShowPivot"
        Me.ButtonShowPivot.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonShowPivot.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShowPivot.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowPivot.Size = New System.Drawing.Size(200, 24)
        Me.ButtonShowPivot.TabIndex = 2
        Me.ButtonShowPivot.Tag = "Show Excel Pivot"
        Me.ButtonShowPivot.Text = "Show Excel Pivot"
        Me.ToolTip1.SetToolTip(Me.ButtonShowPivot, "Excel")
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
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 4
        Me.ButtonAdvanced.Text = "&Advanced"
        '
        'frmPopupCubes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 57)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonShowPivot)
        Me.Controls.Add(Me.ButtonCubeBuilder)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopupCubes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
