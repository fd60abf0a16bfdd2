Partial Class frmPopupDataBase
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonSelectDB As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCreateDataBase As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonSetWorkFolder As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonAdvanced As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonShowTables As IXRERIA.UI.Buttons.GradientButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButtonTimeOut As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonDetach As IXRERIA.UI.Buttons.GradientButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopupDataBase))
        Me.ButtonSelectDB = New IXRERIA.UI.Buttons.GradientButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonCreateDataBase = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonSetWorkFolder = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonShowTables = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonTimeOut = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonDetach = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonBackup = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonCopyRename = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonCheckScripts = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnStartMelvotix = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnRecovery = New IXRERIA.UI.Buttons.GradientButton
        Me.SuspendLayout()
        '
        'ButtonSelectDB
        '
        Me.ButtonSelectDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectDB.BorderColor = System.Drawing.Color.Orange
        Me.ButtonSelectDB.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonSelectDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonSelectDB.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonSelectDB.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonSelectDB.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSelectDB.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonSelectDB.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonSelectDB.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonSelectDB.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.HelpProv.SetHelpKeyword(Me.ButtonSelectDB, "")
        Me.ButtonSelectDB.HoverColor1 = System.Drawing.Color.White
        Me.ButtonSelectDB.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonSelectDB.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonSelectDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSelectDB.ImageIndex = 4
        Me.ButtonSelectDB.ImageList = Me.ImageList1
        Me.ButtonSelectDB.Location = New System.Drawing.Point(0, 0)
        Me.ButtonSelectDB.Name = "ButtonSelectDB"
        Me.ButtonSelectDB.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonSelectDB.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonSelectDB.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.HelpProv.SetShowHelp(Me.ButtonSelectDB, False)
        Me.ButtonSelectDB.Size = New System.Drawing.Size(200, 24)
        Me.ButtonSelectDB.TabIndex = 0
        Me.ButtonSelectDB.Tag = "Select &DataBase"
        Me.ButtonSelectDB.Text = "Select &Database"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        '
        'ButtonCreateDataBase
        '
        Me.ButtonCreateDataBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCreateDataBase.BorderColor = System.Drawing.Color.Red
        Me.ButtonCreateDataBase.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonCreateDataBase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCreateDataBase.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCreateDataBase.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCreateDataBase.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCreateDataBase.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCreateDataBase.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonCreateDataBase.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCreateDataBase.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCreateDataBase.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCreateDataBase.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCreateDataBase.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCreateDataBase.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCreateDataBase.ImageIndex = 11
        Me.ButtonCreateDataBase.ImageList = Me.ImageList1
        Me.ButtonCreateDataBase.Location = New System.Drawing.Point(0, 72)
        Me.ButtonCreateDataBase.Name = "ButtonCreateDataBase"
        Me.ButtonCreateDataBase.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonCreateDataBase.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCreateDataBase.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCreateDataBase.Size = New System.Drawing.Size(200, 24)
        Me.ButtonCreateDataBase.TabIndex = 4
        Me.ButtonCreateDataBase.TabStop = False
        Me.ButtonCreateDataBase.Tag = "&Create Database"
        Me.ButtonCreateDataBase.Text = "&Create Database"
        '
        'ButtonSetWorkFolder
        '
        Me.ButtonSetWorkFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSetWorkFolder.BorderColor = System.Drawing.Color.Orange
        Me.ButtonSetWorkFolder.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonSetWorkFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonSetWorkFolder.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonSetWorkFolder.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonSetWorkFolder.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSetWorkFolder.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonSetWorkFolder.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonSetWorkFolder.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonSetWorkFolder.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonSetWorkFolder.HoverColor1 = System.Drawing.Color.White
        Me.ButtonSetWorkFolder.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonSetWorkFolder.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonSetWorkFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSetWorkFolder.ImageIndex = 0
        Me.ButtonSetWorkFolder.ImageList = Me.ImageList1
        Me.ButtonSetWorkFolder.Location = New System.Drawing.Point(0, 24)
        Me.ButtonSetWorkFolder.Name = "ButtonSetWorkFolder"
        Me.ButtonSetWorkFolder.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonSetWorkFolder.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonSetWorkFolder.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSetWorkFolder.Size = New System.Drawing.Size(200, 24)
        Me.ButtonSetWorkFolder.TabIndex = 1
        Me.ButtonSetWorkFolder.Tag = "Set &Work Directory"
        Me.ButtonSetWorkFolder.Text = "Set &Work Directory"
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
        Me.ButtonAdvanced.ImageIndex = 7
        Me.ButtonAdvanced.ImageList = Me.ImageList1
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 48)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 24)
        Me.ButtonAdvanced.TabIndex = 2
        Me.ButtonAdvanced.Tag = "&Advanced"
        Me.ButtonAdvanced.Text = "&Advanced"
        '
        'ButtonShowTables
        '
        Me.ButtonShowTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowTables.BorderColor = System.Drawing.Color.Red
        Me.ButtonShowTables.BorderFocusColor = System.Drawing.Color.BlueViolet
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
        Me.ButtonShowTables.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonShowTables.ImageIndex = 10
        Me.ButtonShowTables.ImageList = Me.ImageList1
        Me.ButtonShowTables.Location = New System.Drawing.Point(0, 48)
        Me.ButtonShowTables.Name = "ButtonShowTables"
        Me.ButtonShowTables.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonShowTables.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShowTables.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShowTables.Size = New System.Drawing.Size(200, 24)
        Me.ButtonShowTables.TabIndex = 3
        Me.ButtonShowTables.TabStop = False
        Me.ButtonShowTables.Text = "&Show Tables"
        '
        'ButtonTimeOut
        '
        Me.ButtonTimeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTimeOut.BorderColor = System.Drawing.Color.Red
        Me.ButtonTimeOut.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonTimeOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTimeOut.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonTimeOut.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonTimeOut.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonTimeOut.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonTimeOut.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonTimeOut.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonTimeOut.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonTimeOut.HoverColor1 = System.Drawing.Color.White
        Me.ButtonTimeOut.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonTimeOut.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonTimeOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonTimeOut.ImageIndex = 8
        Me.ButtonTimeOut.ImageList = Me.ImageList1
        Me.ButtonTimeOut.Location = New System.Drawing.Point(0, 168)
        Me.ButtonTimeOut.Name = "ButtonTimeOut"
        Me.ButtonTimeOut.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonTimeOut.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonTimeOut.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonTimeOut.Size = New System.Drawing.Size(200, 24)
        Me.ButtonTimeOut.TabIndex = 8
        Me.ButtonTimeOut.TabStop = False
        Me.ButtonTimeOut.Tag = "&Connection Settings"
        Me.ButtonTimeOut.Text = "&Connection Settings"
        '
        'ButtonDetach
        '
        Me.ButtonDetach.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDetach.BorderColor = System.Drawing.Color.Red
        Me.ButtonDetach.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonDetach.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDetach.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonDetach.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonDetach.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDetach.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonDetach.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonDetach.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonDetach.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonDetach.HoverColor1 = System.Drawing.Color.White
        Me.ButtonDetach.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonDetach.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonDetach.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDetach.ImageIndex = 2
        Me.ButtonDetach.ImageList = Me.ImageList1
        Me.ButtonDetach.Location = New System.Drawing.Point(0, 120)
        Me.ButtonDetach.Name = "ButtonDetach"
        Me.ButtonDetach.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonDetach.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonDetach.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDetach.Size = New System.Drawing.Size(200, 24)
        Me.ButtonDetach.TabIndex = 6
        Me.ButtonDetach.TabStop = False
        Me.ButtonDetach.Tag = "&Attach/Dettach"
        Me.ButtonDetach.Text = "&Attach/Dettach"
        '
        'ButtonBackup
        '
        Me.ButtonBackup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBackup.BorderColor = System.Drawing.Color.Red
        Me.ButtonBackup.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonBackup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonBackup.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonBackup.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonBackup.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonBackup.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonBackup.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonBackup.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonBackup.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonBackup.HoverColor1 = System.Drawing.Color.White
        Me.ButtonBackup.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonBackup.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonBackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonBackup.ImageIndex = 9
        Me.ButtonBackup.ImageList = Me.ImageList1
        Me.ButtonBackup.Location = New System.Drawing.Point(0, 144)
        Me.ButtonBackup.Name = "ButtonBackup"
        Me.ButtonBackup.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonBackup.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonBackup.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonBackup.Size = New System.Drawing.Size(200, 24)
        Me.ButtonBackup.TabIndex = 7
        Me.ButtonBackup.TabStop = False
        Me.ButtonBackup.Tag = "&BackUP/Restore"
        Me.ButtonBackup.Text = "&Backup/Restore"
        '
        'ButtonCopyRename
        '
        Me.ButtonCopyRename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCopyRename.BorderColor = System.Drawing.Color.Red
        Me.ButtonCopyRename.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonCopyRename.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCopyRename.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCopyRename.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCopyRename.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCopyRename.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCopyRename.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonCopyRename.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCopyRename.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCopyRename.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCopyRename.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCopyRename.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCopyRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCopyRename.ImageIndex = 3
        Me.ButtonCopyRename.ImageList = Me.ImageList1
        Me.ButtonCopyRename.Location = New System.Drawing.Point(0, 192)
        Me.ButtonCopyRename.Name = "ButtonCopyRename"
        Me.ButtonCopyRename.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonCopyRename.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCopyRename.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCopyRename.Size = New System.Drawing.Size(200, 24)
        Me.ButtonCopyRename.TabIndex = 9
        Me.ButtonCopyRename.TabStop = False
        Me.ButtonCopyRename.Tag = "&Copy/Rename"
        Me.ButtonCopyRename.Text = "&Copy/Rename"
        '
        'ButtonCheckScripts
        '
        Me.ButtonCheckScripts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCheckScripts.BorderColor = System.Drawing.Color.Red
        Me.ButtonCheckScripts.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.ButtonCheckScripts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCheckScripts.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCheckScripts.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCheckScripts.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCheckScripts.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCheckScripts.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ButtonCheckScripts.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCheckScripts.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCheckScripts.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCheckScripts.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCheckScripts.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCheckScripts.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCheckScripts.ImageIndex = 6
        Me.ButtonCheckScripts.ImageList = Me.ImageList1
        Me.ButtonCheckScripts.Location = New System.Drawing.Point(0, 96)
        Me.ButtonCheckScripts.Name = "ButtonCheckScripts"
        Me.ButtonCheckScripts.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.ButtonCheckScripts.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCheckScripts.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCheckScripts.Size = New System.Drawing.Size(200, 24)
        Me.ButtonCheckScripts.TabIndex = 5
        Me.ButtonCheckScripts.TabStop = False
        Me.ButtonCheckScripts.Tag = "C&heck Scripts"
        Me.ButtonCheckScripts.Text = "C&heck Scripts"
        '
        'BtnStartMelvotix
        '
        Me.BtnStartMelvotix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnStartMelvotix.BorderColor = System.Drawing.Color.Red
        Me.BtnStartMelvotix.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnStartMelvotix.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnStartMelvotix.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnStartMelvotix.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnStartMelvotix.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnStartMelvotix.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnStartMelvotix.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnStartMelvotix.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnStartMelvotix.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnStartMelvotix.HoverColor1 = System.Drawing.Color.White
        Me.BtnStartMelvotix.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnStartMelvotix.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnStartMelvotix.Image = CType(resources.GetObject("BtnStartMelvotix.Image"), System.Drawing.Image)
        Me.BtnStartMelvotix.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BtnStartMelvotix.Location = New System.Drawing.Point(0, 216)
        Me.BtnStartMelvotix.Name = "BtnStartMelvotix"
        Me.BtnStartMelvotix.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnStartMelvotix.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnStartMelvotix.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnStartMelvotix.Size = New System.Drawing.Size(200, 24)
        Me.BtnStartMelvotix.TabIndex = 10
        Me.BtnStartMelvotix.TabStop = False
        Me.BtnStartMelvotix.Tag = "&New"
        Me.BtnStartMelvotix.Text = "New"
        '
        'BtnRecovery
        '
        Me.BtnRecovery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRecovery.BorderColor = System.Drawing.Color.Red
        Me.BtnRecovery.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnRecovery.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnRecovery.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRecovery.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRecovery.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRecovery.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRecovery.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnRecovery.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRecovery.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRecovery.HoverColor1 = System.Drawing.Color.White
        Me.BtnRecovery.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRecovery.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRecovery.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRecovery.ImageIndex = 1
        Me.BtnRecovery.ImageList = Me.ImageList1
        Me.BtnRecovery.Location = New System.Drawing.Point(0, 240)
        Me.BtnRecovery.Name = "BtnRecovery"
        Me.BtnRecovery.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnRecovery.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRecovery.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRecovery.Size = New System.Drawing.Size(200, 24)
        Me.BtnRecovery.TabIndex = 12
        Me.BtnRecovery.TabStop = False
        Me.BtnRecovery.Tag = "&Database Properties"
        Me.BtnRecovery.Text = "&Database Properties"
        '
        'frmPopupDataBase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(200, 263)
        Me.ControlBox = False
        Me.Controls.Add(Me.BtnRecovery)
        Me.Controls.Add(Me.BtnStartMelvotix)
        Me.Controls.Add(Me.ButtonCheckScripts)
        Me.Controls.Add(Me.ButtonCopyRename)
        Me.Controls.Add(Me.ButtonBackup)
        Me.Controls.Add(Me.ButtonDetach)
        Me.Controls.Add(Me.ButtonTimeOut)
        Me.Controls.Add(Me.ButtonSetWorkFolder)
        Me.Controls.Add(Me.ButtonSelectDB)
        Me.Controls.Add(Me.ButtonCreateDataBase)
        Me.Controls.Add(Me.ButtonAdvanced)
        Me.Controls.Add(Me.ButtonShowTables)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.GradientFillForm = False
        Me.HelpProv.SetHelpKeyword(Me, "Main1201.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopupDataBase"
        Me.HelpProv.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButtonBackup As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCopyRename As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCheckScripts As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnStartMelvotix As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnRecovery As IXRERIA.UI.Buttons.GradientButton
End Class
