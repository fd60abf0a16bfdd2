<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackup))
        Me.LabelBackupNumbers = New System.Windows.Forms.Label
        Me.TxtQty = New System.Windows.Forms.TextBox
        Me.ButtonSaveNumber = New UI.Buttons.GradientButton
        Me.TxtPath = New System.Windows.Forms.TextBox
        Me.ButtonPath = New UI.Buttons.GradientButton
        Me.BtnRun = New UI.Buttons.GradientButton
        Me.BtnCancel = New UI.Buttons.GradientButton
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.Panel1 = New Xceed.SmartUI.Controls.StatusBar.Panel
        Me.Panel2 = New Xceed.SmartUI.Controls.StatusBar.Panel
        Me.ButtonShrink = New UI.Buttons.GradientButton
        Me.TxtRestore = New System.Windows.Forms.TextBox
        Me.BtnSelREstore = New UI.Buttons.GradientButton
        Me.BtnRestore = New UI.Buttons.GradientButton
        Me.LabelName = New System.Windows.Forms.Label
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BtnWorkFolder = New UI.Buttons.GradientButton
        Me.TxtWorkFolder = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioRestore = New System.Windows.Forms.RadioButton
        Me.RadioBackup = New System.Windows.Forms.RadioButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.LabelServer = New System.Windows.Forms.Label
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelBackupNumbers
        '
        Me.LabelBackupNumbers.BackColor = System.Drawing.Color.Transparent
        Me.LabelBackupNumbers.Location = New System.Drawing.Point(184, 8)
        Me.LabelBackupNumbers.Name = "LabelBackupNumbers"
        Me.LabelBackupNumbers.Size = New System.Drawing.Size(96, 23)
        Me.LabelBackupNumbers.TabIndex = 0
        Me.LabelBackupNumbers.Text = "Backup Numbers"
        '
        'TxtQty
        '
        Me.TxtQty.Location = New System.Drawing.Point(288, 8)
        Me.TxtQty.Name = "TxtQty"
        Me.TxtQty.Size = New System.Drawing.Size(80, 20)
        Me.TxtQty.TabIndex = 1
        '
        'ButtonSaveNumber
        '
        Me.ButtonSaveNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSaveNumber.BorderColor = System.Drawing.Color.Black
        Me.ButtonSaveNumber.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonSaveNumber.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonSaveNumber.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonSaveNumber.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSaveNumber.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonSaveNumber.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonSaveNumber.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonSaveNumber.HoverColor1 = System.Drawing.Color.White
        Me.ButtonSaveNumber.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonSaveNumber.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonSaveNumber.Location = New System.Drawing.Point(384, 8)
        Me.ButtonSaveNumber.Name = "ButtonSaveNumber"
        Me.ButtonSaveNumber.NormalColor1 = System.Drawing.Color.White
        Me.ButtonSaveNumber.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonSaveNumber.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonSaveNumber.Size = New System.Drawing.Size(88, 24)
        Me.ButtonSaveNumber.TabIndex = 2
        Me.ButtonSaveNumber.Text = "Save"
        '
        'TxtPath
        '
        Me.TxtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPath.Location = New System.Drawing.Point(128, 56)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(344, 20)
        Me.TxtPath.TabIndex = 4
        '
        'ButtonPath
        '
        Me.ButtonPath.BorderColor = System.Drawing.Color.Black
        Me.ButtonPath.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonPath.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonPath.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonPath.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonPath.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonPath.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonPath.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonPath.HoverColor1 = System.Drawing.Color.White
        Me.ButtonPath.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonPath.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonPath.Location = New System.Drawing.Point(8, 56)
        Me.ButtonPath.Name = "ButtonPath"
        Me.ButtonPath.NormalColor1 = System.Drawing.Color.White
        Me.ButtonPath.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonPath.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonPath.Size = New System.Drawing.Size(104, 24)
        Me.ButtonPath.TabIndex = 5
        Me.ButtonPath.Text = "Backup Folder"
        '
        'BtnRun
        '
        Me.BtnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRun.BorderColor = System.Drawing.Color.Black
        Me.BtnRun.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnRun.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRun.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRun.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRun.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRun.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRun.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRun.HoverColor1 = System.Drawing.Color.White
        Me.BtnRun.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRun.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRun.Location = New System.Drawing.Point(368, 184)
        Me.BtnRun.Name = "BtnRun"
        Me.BtnRun.NormalColor1 = System.Drawing.Color.White
        Me.BtnRun.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRun.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRun.Size = New System.Drawing.Size(104, 24)
        Me.BtnRun.TabIndex = 6
        Me.BtnRun.Text = "Backup"
        '
        'BtnCancel
        '
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(8, 184)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(104, 24)
        Me.BtnCancel.TabIndex = 7
        Me.BtnCancel.Text = "E&xit"
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.BackColor = System.Drawing.SystemColors.Control
        Me.SmartStatusBar1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Panel1, Me.Panel2})
        Me.SmartStatusBar1.Location = New System.Drawing.Point(0, 223)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(480, 23)
        Me.SmartStatusBar1.TabIndex = 8
        Me.SmartStatusBar1.Text = "SmartStatusBar1"
        '
        'ButtonShrink
        '
        Me.ButtonShrink.BorderColor = System.Drawing.Color.Black
        Me.ButtonShrink.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonShrink.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonShrink.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonShrink.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShrink.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonShrink.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonShrink.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonShrink.HoverColor1 = System.Drawing.Color.White
        Me.ButtonShrink.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonShrink.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonShrink.Location = New System.Drawing.Point(128, 184)
        Me.ButtonShrink.Name = "ButtonShrink"
        Me.ButtonShrink.NormalColor1 = System.Drawing.Color.White
        Me.ButtonShrink.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShrink.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShrink.Size = New System.Drawing.Size(104, 24)
        Me.ButtonShrink.TabIndex = 9
        Me.ButtonShrink.Text = "Shrink"
        '
        'TxtRestore
        '
        Me.TxtRestore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRestore.Location = New System.Drawing.Point(128, 88)
        Me.TxtRestore.Name = "TxtRestore"
        Me.TxtRestore.Size = New System.Drawing.Size(344, 20)
        Me.TxtRestore.TabIndex = 12
        '
        'BtnSelREstore
        '
        Me.BtnSelREstore.BorderColor = System.Drawing.Color.Black
        Me.BtnSelREstore.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSelREstore.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSelREstore.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSelREstore.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelREstore.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSelREstore.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSelREstore.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSelREstore.HoverColor1 = System.Drawing.Color.White
        Me.BtnSelREstore.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSelREstore.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSelREstore.Location = New System.Drawing.Point(8, 88)
        Me.BtnSelREstore.Name = "BtnSelREstore"
        Me.BtnSelREstore.NormalColor1 = System.Drawing.Color.White
        Me.BtnSelREstore.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSelREstore.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSelREstore.Size = New System.Drawing.Size(104, 24)
        Me.BtnSelREstore.TabIndex = 13
        Me.BtnSelREstore.Text = "Select Backup"
        '
        'BtnRestore
        '
        Me.BtnRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRestore.BorderColor = System.Drawing.Color.Black
        Me.BtnRestore.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnRestore.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRestore.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRestore.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRestore.Enabled = False
        Me.BtnRestore.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRestore.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRestore.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRestore.HoverColor1 = System.Drawing.Color.White
        Me.BtnRestore.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRestore.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRestore.Location = New System.Drawing.Point(248, 184)
        Me.BtnRestore.Name = "BtnRestore"
        Me.BtnRestore.NormalColor1 = System.Drawing.Color.White
        Me.BtnRestore.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRestore.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRestore.Size = New System.Drawing.Size(104, 24)
        Me.BtnRestore.TabIndex = 14
        Me.BtnRestore.Text = "Restore"
        '
        'LabelName
        '
        Me.LabelName.Location = New System.Drawing.Point(8, 152)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(104, 23)
        Me.LabelName.TabIndex = 15
        Me.LabelName.Text = "Db Name"
        '
        'TxtName
        '
        Me.TxtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtName.Location = New System.Drawing.Point(128, 152)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(104, 20)
        Me.TxtName.TabIndex = 16
        '
        'BtnWorkFolder
        '
        Me.BtnWorkFolder.BorderColor = System.Drawing.Color.Black
        Me.BtnWorkFolder.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnWorkFolder.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnWorkFolder.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnWorkFolder.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnWorkFolder.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnWorkFolder.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnWorkFolder.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnWorkFolder.HoverColor1 = System.Drawing.Color.White
        Me.BtnWorkFolder.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnWorkFolder.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnWorkFolder.Location = New System.Drawing.Point(8, 120)
        Me.BtnWorkFolder.Name = "BtnWorkFolder"
        Me.BtnWorkFolder.NormalColor1 = System.Drawing.Color.White
        Me.BtnWorkFolder.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnWorkFolder.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnWorkFolder.Size = New System.Drawing.Size(104, 24)
        Me.BtnWorkFolder.TabIndex = 18
        Me.BtnWorkFolder.Text = "Data Folder"
        '
        'TxtWorkFolder
        '
        Me.TxtWorkFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtWorkFolder.Location = New System.Drawing.Point(128, 120)
        Me.TxtWorkFolder.Name = "TxtWorkFolder"
        Me.TxtWorkFolder.Size = New System.Drawing.Size(344, 20)
        Me.TxtWorkFolder.TabIndex = 17
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioRestore)
        Me.GroupBox1.Controls.Add(Me.RadioBackup)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 40)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'RadioRestore
        '
        Me.RadioRestore.Location = New System.Drawing.Point(96, 8)
        Me.RadioRestore.Name = "RadioRestore"
        Me.RadioRestore.Size = New System.Drawing.Size(72, 24)
        Me.RadioRestore.TabIndex = 1
        Me.RadioRestore.Text = "Restore"
        '
        'RadioBackup
        '
        Me.RadioBackup.Checked = True
        Me.RadioBackup.Location = New System.Drawing.Point(16, 8)
        Me.RadioBackup.Name = "RadioBackup"
        Me.RadioBackup.Size = New System.Drawing.Size(72, 24)
        Me.RadioBackup.TabIndex = 0
        Me.RadioBackup.TabStop = True
        Me.RadioBackup.Text = "BackUp"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'LabelServer
        '
        Me.LabelServer.AutoSize = True
        Me.LabelServer.BackColor = System.Drawing.Color.Transparent
        Me.LabelServer.Location = New System.Drawing.Point(245, 155)
        Me.LabelServer.Name = "LabelServer"
        Me.LabelServer.Size = New System.Drawing.Size(38, 13)
        Me.LabelServer.TabIndex = 20
        Me.LabelServer.Text = "Server"
        '
        'frmBackup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(480, 246)
        Me.Controls.Add(Me.LabelServer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnWorkFolder)
        Me.Controls.Add(Me.TxtWorkFolder)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.BtnRestore)
        Me.Controls.Add(Me.BtnSelREstore)
        Me.Controls.Add(Me.TxtRestore)
        Me.Controls.Add(Me.ButtonShrink)
        Me.Controls.Add(Me.SmartStatusBar1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnRun)
        Me.Controls.Add(Me.ButtonPath)
        Me.Controls.Add(Me.TxtPath)
        Me.Controls.Add(Me.TxtQty)
        Me.Controls.Add(Me.ButtonSaveNumber)
        Me.Controls.Add(Me.LabelBackupNumbers)
        Me.HelpProv.SetHelpKeyword(Me, "Main1207.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBackup"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup/Restore"
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtQty As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSaveNumber As UI.Buttons.GradientButton
    Friend WithEvents BtnRun As UI.Buttons.GradientButton
    Friend WithEvents BtnCancel As UI.Buttons.GradientButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TxtPath As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPath As UI.Buttons.GradientButton
    Friend WithEvents SmartStatusBar1 As Xceed.SmartUI.Controls.StatusBar.SmartStatusBar
    Friend WithEvents Panel1 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents Panel2 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents ButtonShrink As UI.Buttons.GradientButton
    Friend WithEvents TxtRestore As System.Windows.Forms.TextBox
    Friend WithEvents BtnSelREstore As UI.Buttons.GradientButton
    Friend WithEvents BtnRestore As UI.Buttons.GradientButton
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TxtWorkFolder As System.Windows.Forms.TextBox
    Friend WithEvents BtnWorkFolder As UI.Buttons.GradientButton
    Friend WithEvents LabelBackupNumbers As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBackup As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRestore As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LabelServer As System.Windows.Forms.Label
End Class
