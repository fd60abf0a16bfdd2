<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpEntities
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

    Friend WithEvents ButtonActX As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonAccX As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonMoneySets As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonOBS As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonDates As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonDataTypes As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonMoneyTypes As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonEntityDeclarations As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopUpEntities))
        Me.ButtonActX = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonAccX = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonMoneySets = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonOBS = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonDates = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonDataTypes = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonMoneyTypes = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonEntityDeclarations = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'ButtonActX
        '
        Me.ButtonActX.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonActX.BorderColor = System.Drawing.Color.Red
        Me.ButtonActX.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonActX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonActX.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonActX.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonActX.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonActX.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonActX.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonActX.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonActX.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonActX.HoverColor1 = System.Drawing.Color.White
        Me.ButtonActX.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonActX.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonActX.Location = New System.Drawing.Point(0, 120)
        Me.ButtonActX.Name = "ButtonActX"
        Me.ButtonActX.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonActX.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonActX.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonActX.Size = New System.Drawing.Size(200, 24)
        Me.ButtonActX.TabIndex = 6
        Me.ButtonActX.Tag = "Ac&tX"
        Me.ButtonActX.Text = "&Dimensions"
        '
        'ButtonAccX
        '
        Me.ButtonAccX.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAccX.BorderColor = System.Drawing.Color.Red
        Me.ButtonAccX.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonAccX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAccX.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonAccX.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonAccX.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAccX.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonAccX.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonAccX.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonAccX.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonAccX.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAccX.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonAccX.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAccX.Location = New System.Drawing.Point(0, 96)
        Me.ButtonAccX.Name = "ButtonAccX"
        Me.ButtonAccX.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAccX.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAccX.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAccX.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAccX.TabIndex = 8
        Me.ButtonAccX.Tag = "Ac&cX"
        Me.ButtonAccX.Text = "&General Ledger Dimensions"
        '
        'ButtonMoneySets
        '
        Me.ButtonMoneySets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMoneySets.BorderColor = System.Drawing.Color.Red
        Me.ButtonMoneySets.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonMoneySets.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonMoneySets.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonMoneySets.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonMoneySets.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonMoneySets.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonMoneySets.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonMoneySets.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonMoneySets.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonMoneySets.HoverColor1 = System.Drawing.Color.White
        Me.ButtonMoneySets.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonMoneySets.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonMoneySets.Location = New System.Drawing.Point(0, 24)
        Me.ButtonMoneySets.Name = "ButtonMoneySets"
        Me.ButtonMoneySets.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonMoneySets.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonMoneySets.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonMoneySets.Size = New System.Drawing.Size(200, 24)
        Me.ButtonMoneySets.TabIndex = 2
        Me.ButtonMoneySets.Tag = "&Money Group"
        Me.ButtonMoneySets.Text = "&Money Sets"
        '
        'ButtonOBS
        '
        Me.ButtonOBS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOBS.BorderColor = System.Drawing.Color.Red
        Me.ButtonOBS.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonOBS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonOBS.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonOBS.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonOBS.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonOBS.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonOBS.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonOBS.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonOBS.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonOBS.HoverColor1 = System.Drawing.Color.White
        Me.ButtonOBS.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonOBS.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonOBS.Location = New System.Drawing.Point(0, 144)
        Me.ButtonOBS.Name = "ButtonOBS"
        Me.ButtonOBS.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonOBS.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonOBS.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonOBS.Size = New System.Drawing.Size(200, 24)
        Me.ButtonOBS.TabIndex = 7
        Me.ButtonOBS.Tag = "&OBS"
        Me.ButtonOBS.Text = "&Hierarchy"
        '
        'ButtonAdvanced
        '
        Me.ButtonAdvanced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvanced.BorderColor = System.Drawing.Color.Red
        Me.ButtonAdvanced.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonAdvanced.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAdvanced.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonAdvanced.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonAdvanced.ForeColor = System.Drawing.Color.Red
        Me.ButtonAdvanced.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonAdvanced.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonAdvanced.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAdvanced.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAdvanced.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ButtonAdvanced.ImageIndex = 0
        Me.ButtonAdvanced.ImageList = Me.ImageList1
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 0
        Me.ButtonAdvanced.Tag = "&Advanced"
        Me.ButtonAdvanced.Text = "&Advanced"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'ButtonDates
        '
        Me.ButtonDates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDates.BorderColor = System.Drawing.Color.Red
        Me.ButtonDates.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonDates.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDates.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonDates.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonDates.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDates.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonDates.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonDates.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonDates.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonDates.HoverColor1 = System.Drawing.Color.White
        Me.ButtonDates.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonDates.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonDates.Location = New System.Drawing.Point(0, 0)
        Me.ButtonDates.Name = "ButtonDates"
        Me.ButtonDates.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonDates.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonDates.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDates.Size = New System.Drawing.Size(200, 24)
        Me.ButtonDates.TabIndex = 1
        Me.ButtonDates.TabStop = False
        Me.ButtonDates.Text = "&Dates"
        '
        'ButtonDataTypes
        '
        Me.ButtonDataTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDataTypes.BorderColor = System.Drawing.Color.Red
        Me.ButtonDataTypes.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonDataTypes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDataTypes.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonDataTypes.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonDataTypes.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDataTypes.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonDataTypes.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonDataTypes.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonDataTypes.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonDataTypes.HoverColor1 = System.Drawing.Color.White
        Me.ButtonDataTypes.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonDataTypes.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonDataTypes.Location = New System.Drawing.Point(0, 48)
        Me.ButtonDataTypes.Name = "ButtonDataTypes"
        Me.ButtonDataTypes.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonDataTypes.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonDataTypes.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDataTypes.Size = New System.Drawing.Size(200, 24)
        Me.ButtonDataTypes.TabIndex = 3
        Me.ButtonDataTypes.Tag = "Current Name"
        Me.ButtonDataTypes.Text = "Convert Name"
        '
        'ButtonMoneyTypes
        '
        Me.ButtonMoneyTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMoneyTypes.BorderColor = System.Drawing.Color.Red
        Me.ButtonMoneyTypes.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonMoneyTypes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonMoneyTypes.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonMoneyTypes.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonMoneyTypes.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonMoneyTypes.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonMoneyTypes.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonMoneyTypes.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonMoneyTypes.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonMoneyTypes.HoverColor1 = System.Drawing.Color.White
        Me.ButtonMoneyTypes.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonMoneyTypes.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonMoneyTypes.Location = New System.Drawing.Point(0, 72)
        Me.ButtonMoneyTypes.Name = "ButtonMoneyTypes"
        Me.ButtonMoneyTypes.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonMoneyTypes.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonMoneyTypes.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonMoneyTypes.Size = New System.Drawing.Size(200, 24)
        Me.ButtonMoneyTypes.TabIndex = 4
        Me.ButtonMoneyTypes.Tag = "&Money Types"
        Me.ButtonMoneyTypes.Text = "&Type"
        '
        'ButtonEntityDeclarations
        '
        Me.ButtonEntityDeclarations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEntityDeclarations.BorderColor = System.Drawing.Color.Red
        Me.ButtonEntityDeclarations.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonEntityDeclarations.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonEntityDeclarations.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonEntityDeclarations.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonEntityDeclarations.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonEntityDeclarations.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonEntityDeclarations.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonEntityDeclarations.GradientDebt = CType(1.0!, Decimal)
        Me.ButtonEntityDeclarations.GradientLocation = CType(0.5!, Decimal)
        Me.ButtonEntityDeclarations.HoverColor1 = System.Drawing.Color.White
        Me.ButtonEntityDeclarations.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonEntityDeclarations.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonEntityDeclarations.Location = New System.Drawing.Point(0, 168)
        Me.ButtonEntityDeclarations.Name = "ButtonEntityDeclarations"
        Me.ButtonEntityDeclarations.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonEntityDeclarations.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonEntityDeclarations.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonEntityDeclarations.Size = New System.Drawing.Size(200, 24)
        Me.ButtonEntityDeclarations.TabIndex = 5
        Me.ButtonEntityDeclarations.Tag = "&Entity Declarations (UI)"
        Me.ButtonEntityDeclarations.Text = "&Import Links"
        '
        'frmPopUpEntities
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 192)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonEntityDeclarations)
        Me.Controls.Add(Me.ButtonMoneyTypes)
        Me.Controls.Add(Me.ButtonDataTypes)
        Me.Controls.Add(Me.ButtonOBS)
        Me.Controls.Add(Me.ButtonMoneySets)
        Me.Controls.Add(Me.ButtonAccX)
        Me.Controls.Add(Me.ButtonActX)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.Controls.Add(Me.ButtonDates)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.GradientFillForm = False
        Me.HelpProv.SetHelpKeyword(Me, "Main1210.htm")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Name = "frmPopUpEntities"
        Me.HelpProv.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
