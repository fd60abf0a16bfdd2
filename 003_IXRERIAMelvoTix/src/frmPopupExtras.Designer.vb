<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopupExtras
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
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonFileConvert As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonColorControl As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonExcelToText As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Button1RunAdoCommand As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GradientButtonMakeFlat17 As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnMailSettings As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnMailLIst As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonShowTables As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonSendFiles As IXRERIA.UI.Buttons.GradientButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopupExtras))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1RunAdoCommand = New IXRERIA.UI.Buttons.GradientButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.BtnMailLIst = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnMailSettings = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonSendFiles = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonColorControl = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonFileConvert = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonExcelToText = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonMakeFlat17 = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonShowTables = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'Button1RunAdoCommand
        '
        Me.Button1RunAdoCommand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1RunAdoCommand.BorderColor = System.Drawing.Color.Red
        Me.Button1RunAdoCommand.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.Button1RunAdoCommand.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1RunAdoCommand.DownColor1 = System.Drawing.Color.AliceBlue
        Me.Button1RunAdoCommand.DownColor2 = System.Drawing.Color.Lavender
        Me.Button1RunAdoCommand.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Button1RunAdoCommand.FontHoverColor = System.Drawing.Color.DarkRed
        Me.Button1RunAdoCommand.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button1RunAdoCommand.GradientDebt = CType(1, Decimal)
        Me.Button1RunAdoCommand.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Button1RunAdoCommand.HoverColor1 = System.Drawing.Color.White
        Me.Button1RunAdoCommand.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.Button1RunAdoCommand.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.Button1RunAdoCommand.Location = New System.Drawing.Point(0, 120)
        Me.Button1RunAdoCommand.Name = "Button1RunAdoCommand"
        Me.Button1RunAdoCommand.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.Button1RunAdoCommand.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.Button1RunAdoCommand.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Button1RunAdoCommand.Size = New System.Drawing.Size(200, 25)
        Me.Button1RunAdoCommand.TabIndex = 4
        Me.Button1RunAdoCommand.TabStop = False
        Me.Button1RunAdoCommand.Tag = "&Run ADO Command"
        Me.Button1RunAdoCommand.Text = "&Run ADO Command"
        Me.ToolTip1.SetToolTip(Me.Button1RunAdoCommand, "Run ADO command from a text file.")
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
        'BtnMailLIst
        '
        Me.BtnMailLIst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnMailLIst.BorderColor = System.Drawing.Color.Red
        Me.BtnMailLIst.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnMailLIst.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnMailLIst.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnMailLIst.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnMailLIst.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMailLIst.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnMailLIst.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnMailLIst.GradientDebt = CType(1, Decimal)
        Me.BtnMailLIst.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnMailLIst.HoverColor1 = System.Drawing.Color.White
        Me.BtnMailLIst.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnMailLIst.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnMailLIst.Location = New System.Drawing.Point(0, 24)
        Me.BtnMailLIst.Name = "BtnMailLIst"
        Me.BtnMailLIst.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnMailLIst.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnMailLIst.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMailLIst.Size = New System.Drawing.Size(200, 24)
        Me.BtnMailLIst.TabIndex = 11
        Me.BtnMailLIst.TabStop = False
        Me.BtnMailLIst.Tag = "Mail List"
        Me.BtnMailLIst.Text = "Mail List"
        '
        'BtnMailSettings
        '
        Me.BtnMailSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnMailSettings.BorderColor = System.Drawing.Color.Red
        Me.BtnMailSettings.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnMailSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnMailSettings.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnMailSettings.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnMailSettings.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMailSettings.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnMailSettings.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnMailSettings.GradientDebt = CType(1, Decimal)
        Me.BtnMailSettings.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnMailSettings.HoverColor1 = System.Drawing.Color.White
        Me.BtnMailSettings.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnMailSettings.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnMailSettings.Location = New System.Drawing.Point(0, 0)
        Me.BtnMailSettings.Name = "BtnMailSettings"
        Me.BtnMailSettings.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnMailSettings.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnMailSettings.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnMailSettings.Size = New System.Drawing.Size(200, 24)
        Me.BtnMailSettings.TabIndex = 10
        Me.BtnMailSettings.TabStop = False
        Me.BtnMailSettings.Tag = "Mail Settings"
        Me.BtnMailSettings.Text = "Mail Settings"
        '
        'GradientButtonSendFiles
        '
        Me.GradientButtonSendFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonSendFiles.BorderColor = System.Drawing.Color.Red
        Me.GradientButtonSendFiles.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.GradientButtonSendFiles.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonSendFiles.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonSendFiles.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonSendFiles.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonSendFiles.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonSendFiles.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonSendFiles.GradientDebt = CType(1, Decimal)
        Me.GradientButtonSendFiles.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonSendFiles.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonSendFiles.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonSendFiles.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonSendFiles.Location = New System.Drawing.Point(0, 48)
        Me.GradientButtonSendFiles.Name = "GradientButtonSendFiles"
        Me.GradientButtonSendFiles.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.GradientButtonSendFiles.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonSendFiles.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonSendFiles.Size = New System.Drawing.Size(200, 24)
        Me.GradientButtonSendFiles.TabIndex = 9
        Me.GradientButtonSendFiles.TabStop = False
        Me.GradientButtonSendFiles.Tag = "Send &Files to Support"
        Me.GradientButtonSendFiles.Text = "Send &Files to Support"
        '
        'ButtonColorControl
        '
        Me.ButtonColorControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonColorControl.BorderColor = System.Drawing.Color.Red
        Me.ButtonColorControl.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonColorControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonColorControl.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonColorControl.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonColorControl.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonColorControl.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonColorControl.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonColorControl.GradientDebt = CType(1, Decimal)
        Me.ButtonColorControl.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonColorControl.HoverColor1 = System.Drawing.Color.White
        Me.ButtonColorControl.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonColorControl.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonColorControl.Location = New System.Drawing.Point(0, 145)
        Me.ButtonColorControl.Name = "ButtonColorControl"
        Me.ButtonColorControl.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonColorControl.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonColorControl.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonColorControl.Size = New System.Drawing.Size(200, 24)
        Me.ButtonColorControl.TabIndex = 5
        Me.ButtonColorControl.TabStop = False
        Me.ButtonColorControl.Tag = ""
        Me.ButtonColorControl.Text = "Color Contro&l"
        '
        'ButtonFileConvert
        '
        Me.ButtonFileConvert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFileConvert.BorderColor = System.Drawing.Color.Red
        Me.ButtonFileConvert.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonFileConvert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonFileConvert.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonFileConvert.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonFileConvert.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonFileConvert.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonFileConvert.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonFileConvert.GradientDebt = CType(1, Decimal)
        Me.ButtonFileConvert.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonFileConvert.HoverColor1 = System.Drawing.Color.White
        Me.ButtonFileConvert.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonFileConvert.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonFileConvert.Location = New System.Drawing.Point(0, 96)
        Me.ButtonFileConvert.Name = "ButtonFileConvert"
        Me.ButtonFileConvert.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonFileConvert.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonFileConvert.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonFileConvert.Size = New System.Drawing.Size(200, 24)
        Me.ButtonFileConvert.TabIndex = 3
        Me.ButtonFileConvert.TabStop = False
        Me.ButtonFileConvert.Tag = "File &Convert"
        Me.ButtonFileConvert.Text = "File &Convert"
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
        Me.ButtonAdvanced.GradientDebt = CType(1, Decimal)
        Me.ButtonAdvanced.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonAdvanced.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAdvanced.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAdvanced.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAdvanced.ImageIndex = 0
        Me.ButtonAdvanced.ImageList = Me.ImageList1
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 72)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 0
        Me.ButtonAdvanced.Tag = "&Advanced"
        Me.ButtonAdvanced.Text = "&Advanced"
        '
        'ButtonExcelToText
        '
        Me.ButtonExcelToText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExcelToText.BorderColor = System.Drawing.Color.Red
        Me.ButtonExcelToText.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonExcelToText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonExcelToText.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonExcelToText.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonExcelToText.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonExcelToText.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonExcelToText.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonExcelToText.GradientDebt = CType(1, Decimal)
        Me.ButtonExcelToText.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonExcelToText.HoverColor1 = System.Drawing.Color.White
        Me.ButtonExcelToText.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonExcelToText.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonExcelToText.Location = New System.Drawing.Point(0, 193)
        Me.ButtonExcelToText.Name = "ButtonExcelToText"
        Me.ButtonExcelToText.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonExcelToText.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonExcelToText.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonExcelToText.Size = New System.Drawing.Size(200, 24)
        Me.ButtonExcelToText.TabIndex = 2
        Me.ButtonExcelToText.TabStop = False
        Me.ButtonExcelToText.Tag = "&Excel To Text"
        Me.ButtonExcelToText.Text = "&Excel To Text"
        '
        'GradientButtonMakeFlat17
        '
        Me.GradientButtonMakeFlat17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonMakeFlat17.BorderColor = System.Drawing.Color.Red
        Me.GradientButtonMakeFlat17.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.GradientButtonMakeFlat17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonMakeFlat17.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonMakeFlat17.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonMakeFlat17.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonMakeFlat17.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonMakeFlat17.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonMakeFlat17.GradientDebt = CType(1, Decimal)
        Me.GradientButtonMakeFlat17.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonMakeFlat17.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonMakeFlat17.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonMakeFlat17.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonMakeFlat17.Location = New System.Drawing.Point(0, 120)
        Me.GradientButtonMakeFlat17.Name = "GradientButtonMakeFlat17"
        Me.GradientButtonMakeFlat17.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.GradientButtonMakeFlat17.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonMakeFlat17.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonMakeFlat17.Size = New System.Drawing.Size(200, 24)
        Me.GradientButtonMakeFlat17.TabIndex = 7
        Me.GradientButtonMakeFlat17.TabStop = False
        Me.GradientButtonMakeFlat17.Tag = ""
        Me.GradientButtonMakeFlat17.Text = "F&lat"
        Me.GradientButtonMakeFlat17.Visible = False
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
        Me.ButtonShowTables.GradientDebt = CType(1, Decimal)
        Me.ButtonShowTables.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonShowTables.HoverColor1 = System.Drawing.Color.White
        Me.ButtonShowTables.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonShowTables.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonShowTables.Location = New System.Drawing.Point(0, 169)
        Me.ButtonShowTables.Name = "ButtonShowTables"
        Me.ButtonShowTables.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonShowTables.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShowTables.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowTables.Size = New System.Drawing.Size(200, 24)
        Me.ButtonShowTables.TabIndex = 12
        Me.ButtonShowTables.Tag = ""
        Me.ButtonShowTables.Text = "Show &Tables"
        '
        'frmPopupExtras
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonShowTables)
        Me.Controls.Add(Me.BtnMailLIst)
        Me.Controls.Add(Me.BtnMailSettings)
        Me.Controls.Add(Me.GradientButtonSendFiles)
        Me.Controls.Add(Me.Button1RunAdoCommand)
        Me.Controls.Add(Me.ButtonColorControl)
        Me.Controls.Add(Me.ButtonFileConvert)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.Controls.Add(Me.ButtonExcelToText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpProvider1.SetHelpKeyword(Me, "Main1293.htm")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopupExtras"
        Me.HelpProvider1.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
