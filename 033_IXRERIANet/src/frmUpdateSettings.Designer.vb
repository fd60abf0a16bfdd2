<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUpdateSettings
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateSettings))
        Me.CheckBoxCheckAtStartUp = New System.Windows.Forms.CheckBox()
        Me.ButtonCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonCheckNow = New IXRERIA.UI.Buttons.GradientButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PaneSettings = New System.Windows.Forms.Panel()
        Me.RadioButtonTest = New System.Windows.Forms.RadioButton()
        Me.RadioButtonBeta = New System.Windows.Forms.RadioButton()
        Me.RadioButtonRelease = New System.Windows.Forms.RadioButton()
        Me.LabelAdmin = New System.Windows.Forms.Label()
        Me.TextBoxDownloadFolder = New System.Windows.Forms.TextBox()
        Me.LabelDownloadDirectory = New System.Windows.Forms.Label()
        Me.ButtonBrowse = New IXRERIA.UI.Buttons.GradientButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ButtonAdvanced = New IXRERIA.UI.Buttons.GradientButton()
        Me.PanelDownLoad = New System.Windows.Forms.Panel()
        Me.GradientButtonCustom = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.LabelInfo2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelCurVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelAvVersionText = New System.Windows.Forms.Label()
        Me.LabelAvVersionNumber = New System.Windows.Forms.Label()
        Me.GradientButtonVerInfo = New IXRERIA.UI.Buttons.GradientButton()
        Me.PanelButtons = New System.Windows.Forms.Panel()
        Me.ButtonDownload = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonCancelDownload = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelProgressInfo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GradientButtonCheckInternet = New IXRERIA.UI.Buttons.GradientButton()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBoxConnection = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PaneSettings.SuspendLayout()
        Me.PanelDownLoad.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.PanelButtons.SuspendLayout()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBoxCheckAtStartUp
        '
        Me.CheckBoxCheckAtStartUp.AutoSize = True
        Me.CheckBoxCheckAtStartUp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCheckAtStartUp.Location = New System.Drawing.Point(3, 4)
        Me.CheckBoxCheckAtStartUp.Name = "CheckBoxCheckAtStartUp"
        Me.CheckBoxCheckAtStartUp.Size = New System.Drawing.Size(271, 20)
        Me.CheckBoxCheckAtStartUp.TabIndex = 0
        Me.CheckBoxCheckAtStartUp.Text = "Check for new Versions at startup (default)"
        Me.CheckBoxCheckAtStartUp.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.BorderColor = System.Drawing.Color.Black
        Me.ButtonCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCancel.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCancel.Location = New System.Drawing.Point(0, 97)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancel.Size = New System.Drawing.Size(200, 25)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "&Close"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonCheckNow
        '
        Me.ButtonCheckNow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCheckNow.BorderColor = System.Drawing.Color.Black
        Me.ButtonCheckNow.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonCheckNow.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCheckNow.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCheckNow.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCheckNow.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCheckNow.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCheckNow.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCheckNow.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCheckNow.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCheckNow.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCheckNow.Location = New System.Drawing.Point(0, 0)
        Me.ButtonCheckNow.Name = "ButtonCheckNow"
        Me.ButtonCheckNow.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCheckNow.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCheckNow.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCheckNow.Size = New System.Drawing.Size(200, 25)
        Me.ButtonCheckNow.TabIndex = 3
        Me.ButtonCheckNow.Text = "Check &Now"
        Me.ButtonCheckNow.UseVisualStyleBackColor = True
        Me.ButtonCheckNow.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(17, 105)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(640, 10)
        Me.ProgressBar1.TabIndex = 4
        Me.ProgressBar1.Visible = False
        '
        'PaneSettings
        '
        Me.PaneSettings.BackColor = System.Drawing.Color.Transparent
        Me.PaneSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PaneSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PaneSettings.Controls.Add(Me.RadioButtonTest)
        Me.PaneSettings.Controls.Add(Me.RadioButtonBeta)
        Me.PaneSettings.Controls.Add(Me.RadioButtonRelease)
        Me.PaneSettings.Controls.Add(Me.CheckBoxCheckAtStartUp)
        Me.PaneSettings.Location = New System.Drawing.Point(12, 243)
        Me.PaneSettings.Name = "PaneSettings"
        Me.PaneSettings.Size = New System.Drawing.Size(429, 122)
        Me.PaneSettings.TabIndex = 5
        '
        'RadioButtonTest
        '
        Me.RadioButtonTest.AutoSize = True
        Me.RadioButtonTest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonTest.Location = New System.Drawing.Point(17, 73)
        Me.RadioButtonTest.Name = "RadioButtonTest"
        Me.RadioButtonTest.Size = New System.Drawing.Size(366, 20)
        Me.RadioButtonTest.TabIndex = 5
        Me.RadioButtonTest.Text = "Test Version - Latest features but hardly tested (very risky )"
        Me.RadioButtonTest.UseVisualStyleBackColor = True
        '
        'RadioButtonBeta
        '
        Me.RadioButtonBeta.AutoSize = True
        Me.RadioButtonBeta.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonBeta.Location = New System.Drawing.Point(17, 50)
        Me.RadioButtonBeta.Name = "RadioButtonBeta"
        Me.RadioButtonBeta.Size = New System.Drawing.Size(376, 20)
        Me.RadioButtonBeta.TabIndex = 2
        Me.RadioButtonBeta.Text = "Beta Version - Improved but passed only basic testing (risky)"
        Me.RadioButtonBeta.UseVisualStyleBackColor = True
        '
        'RadioButtonRelease
        '
        Me.RadioButtonRelease.AutoSize = True
        Me.RadioButtonRelease.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonRelease.Location = New System.Drawing.Point(17, 27)
        Me.RadioButtonRelease.Name = "RadioButtonRelease"
        Me.RadioButtonRelease.Size = New System.Drawing.Size(171, 20)
        Me.RadioButtonRelease.TabIndex = 1
        Me.RadioButtonRelease.Text = "Release Version (Default)"
        Me.RadioButtonRelease.UseVisualStyleBackColor = True
        '
        'LabelAdmin
        '
        Me.LabelAdmin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelAdmin.BackColor = System.Drawing.Color.Transparent
        Me.LabelAdmin.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAdmin.Location = New System.Drawing.Point(555, 7)
        Me.LabelAdmin.Name = "LabelAdmin"
        Me.LabelAdmin.Size = New System.Drawing.Size(85, 15)
        Me.LabelAdmin.TabIndex = 17
        Me.LabelAdmin.Text = "Admin="
        Me.LabelAdmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDownloadFolder
        '
        Me.TextBoxDownloadFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxDownloadFolder.Location = New System.Drawing.Point(6, 87)
        Me.TextBoxDownloadFolder.Name = "TextBoxDownloadFolder"
        Me.TextBoxDownloadFolder.Size = New System.Drawing.Size(554, 22)
        Me.TextBoxDownloadFolder.TabIndex = 6
        '
        'LabelDownloadDirectory
        '
        Me.LabelDownloadDirectory.AutoSize = True
        Me.LabelDownloadDirectory.BackColor = System.Drawing.Color.Transparent
        Me.LabelDownloadDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDownloadDirectory.Location = New System.Drawing.Point(6, 69)
        Me.LabelDownloadDirectory.Name = "LabelDownloadDirectory"
        Me.LabelDownloadDirectory.Size = New System.Drawing.Size(178, 15)
        Me.LabelDownloadDirectory.TabIndex = 7
        Me.LabelDownloadDirectory.Text = "Default download directory"
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBrowse.BorderColor = System.Drawing.Color.Black
        Me.ButtonBrowse.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonBrowse.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonBrowse.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonBrowse.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonBrowse.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonBrowse.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonBrowse.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonBrowse.HoverColor1 = System.Drawing.Color.White
        Me.ButtonBrowse.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonBrowse.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonBrowse.Location = New System.Drawing.Point(566, 87)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.NormalColor1 = System.Drawing.Color.White
        Me.ButtonBrowse.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonBrowse.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 22)
        Me.ButtonBrowse.TabIndex = 8
        Me.ButtonBrowse.Text = "&Browse"
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'ButtonAdvanced
        '
        Me.ButtonAdvanced.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvanced.BorderColor = System.Drawing.Color.Black
        Me.ButtonAdvanced.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonAdvanced.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonAdvanced.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonAdvanced.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonAdvanced.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonAdvanced.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAdvanced.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonAdvanced.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAdvanced.Location = New System.Drawing.Point(0, 62)
        Me.ButtonAdvanced.Name = "ButtonAdvanced"
        Me.ButtonAdvanced.NormalColor1 = System.Drawing.Color.White
        Me.ButtonAdvanced.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAdvanced.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAdvanced.Size = New System.Drawing.Size(200, 25)
        Me.ButtonAdvanced.TabIndex = 9
        Me.ButtonAdvanced.Text = "&Advanced"
        Me.ButtonAdvanced.UseVisualStyleBackColor = True
        Me.ButtonAdvanced.Visible = False
        '
        'PanelDownLoad
        '
        Me.PanelDownLoad.BackColor = System.Drawing.Color.Transparent
        Me.PanelDownLoad.Controls.Add(Me.GradientButtonCustom)
        Me.PanelDownLoad.Controls.Add(Me.LabelInfo)
        Me.PanelDownLoad.Controls.Add(Me.LabelInfo2)
        Me.PanelDownLoad.Controls.Add(Me.LabelAdmin)
        Me.PanelDownLoad.Controls.Add(Me.FlowLayoutPanel1)
        Me.PanelDownLoad.Controls.Add(Me.LabelDownloadDirectory)
        Me.PanelDownLoad.Controls.Add(Me.TextBoxDownloadFolder)
        Me.PanelDownLoad.Controls.Add(Me.ButtonBrowse)
        Me.PanelDownLoad.Location = New System.Drawing.Point(12, 118)
        Me.PanelDownLoad.Name = "PanelDownLoad"
        Me.PanelDownLoad.Size = New System.Drawing.Size(649, 119)
        Me.PanelDownLoad.TabIndex = 10
        '
        'GradientButtonCustom
        '
        Me.GradientButtonCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonCustom.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonCustom.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonCustom.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonCustom.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonCustom.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonCustom.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonCustom.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonCustom.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonCustom.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonCustom.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonCustom.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonCustom.Location = New System.Drawing.Point(566, 62)
        Me.GradientButtonCustom.Name = "GradientButtonCustom"
        Me.GradientButtonCustom.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonCustom.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonCustom.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonCustom.Size = New System.Drawing.Size(75, 22)
        Me.GradientButtonCustom.TabIndex = 18
        Me.GradientButtonCustom.Text = "Cus&tom"
        Me.GradientButtonCustom.UseVisualStyleBackColor = True
        Me.GradientButtonCustom.Visible = False
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.AutoSize = True
        Me.LabelInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelInfo.Location = New System.Drawing.Point(6, 20)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(31, 16)
        Me.LabelInfo.TabIndex = 11
        Me.LabelInfo.Text = "Info"
        '
        'LabelInfo2
        '
        Me.LabelInfo2.AutoSize = True
        Me.LabelInfo2.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelInfo2.Location = New System.Drawing.Point(6, 4)
        Me.LabelInfo2.Name = "LabelInfo2"
        Me.LabelInfo2.Size = New System.Drawing.Size(25, 14)
        Me.LabelInfo2.TabIndex = 16
        Me.LabelInfo2.Text = "Info"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelVersion)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelCurVersion)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelAvVersionText)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelAvVersionNumber)
        Me.FlowLayoutPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 36)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(1, 0, 4, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 2, 2, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(640, 23)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(0, 2)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(132, 16)
        Me.LabelVersion.TabIndex = 9
        Me.LabelVersion.Text = "Your Current Version:"
        '
        'LabelCurVersion
        '
        Me.LabelCurVersion.AutoSize = True
        Me.LabelCurVersion.Location = New System.Drawing.Point(132, 2)
        Me.LabelCurVersion.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelCurVersion.Name = "LabelCurVersion"
        Me.LabelCurVersion.Size = New System.Drawing.Size(75, 16)
        Me.LabelCurVersion.TabIndex = 10
        Me.LabelCurVersion.Text = "5.0.0.0000"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(210, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = ":"
        '
        'LabelAvVersionText
        '
        Me.LabelAvVersionText.AutoSize = True
        Me.LabelAvVersionText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelAvVersionText.Location = New System.Drawing.Point(224, 2)
        Me.LabelAvVersionText.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAvVersionText.Name = "LabelAvVersionText"
        Me.LabelAvVersionText.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.LabelAvVersionText.Size = New System.Drawing.Size(30, 16)
        Me.LabelAvVersionText.TabIndex = 11
        Me.LabelAvVersionText.Text = "       "
        '
        'LabelAvVersionNumber
        '
        Me.LabelAvVersionNumber.AutoSize = True
        Me.LabelAvVersionNumber.Location = New System.Drawing.Point(254, 2)
        Me.LabelAvVersionNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelAvVersionNumber.Name = "LabelAvVersionNumber"
        Me.LabelAvVersionNumber.Size = New System.Drawing.Size(35, 16)
        Me.LabelAvVersionNumber.TabIndex = 12
        Me.LabelAvVersionNumber.Text = "       "
        '
        'GradientButtonVerInfo
        '
        Me.GradientButtonVerInfo.BorderColor = System.Drawing.Color.LightSkyBlue
        Me.GradientButtonVerInfo.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonVerInfo.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonVerInfo.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonVerInfo.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonVerInfo.FontHoverColor = System.Drawing.Color.DarkBlue
        Me.GradientButtonVerInfo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.GradientButtonVerInfo.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonVerInfo.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonVerInfo.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonVerInfo.HoverColor2 = System.Drawing.Color.GreenYellow
        Me.GradientButtonVerInfo.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonVerInfo.Location = New System.Drawing.Point(18, 78)
        Me.GradientButtonVerInfo.Name = "GradientButtonVerInfo"
        Me.GradientButtonVerInfo.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonVerInfo.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonVerInfo.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonVerInfo.Size = New System.Drawing.Size(173, 22)
        Me.GradientButtonVerInfo.TabIndex = 12
        Me.GradientButtonVerInfo.Text = "&Online Version Information"
        Me.ToolTip1.SetToolTip(Me.GradientButtonVerInfo, "Version Release Information")
        Me.GradientButtonVerInfo.UseVisualStyleBackColor = True
        '
        'PanelButtons
        '
        Me.PanelButtons.BackColor = System.Drawing.Color.Transparent
        Me.PanelButtons.Controls.Add(Me.ButtonDownload)
        Me.PanelButtons.Controls.Add(Me.ButtonCheckNow)
        Me.PanelButtons.Controls.Add(Me.ButtonAdvanced)
        Me.PanelButtons.Controls.Add(Me.ButtonCancel)
        Me.PanelButtons.Controls.Add(Me.ButtonCancelDownload)
        Me.PanelButtons.Location = New System.Drawing.Point(462, 243)
        Me.PanelButtons.Name = "PanelButtons"
        Me.PanelButtons.Size = New System.Drawing.Size(200, 122)
        Me.PanelButtons.TabIndex = 12
        '
        'ButtonDownload
        '
        Me.ButtonDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDownload.BorderColor = System.Drawing.Color.Black
        Me.ButtonDownload.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonDownload.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonDownload.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonDownload.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDownload.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonDownload.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonDownload.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonDownload.HoverColor1 = System.Drawing.Color.White
        Me.ButtonDownload.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonDownload.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonDownload.Location = New System.Drawing.Point(0, 31)
        Me.ButtonDownload.Name = "ButtonDownload"
        Me.ButtonDownload.NormalColor1 = System.Drawing.Color.White
        Me.ButtonDownload.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonDownload.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonDownload.Size = New System.Drawing.Size(200, 25)
        Me.ButtonDownload.TabIndex = 10
        Me.ButtonDownload.Text = "&Download"
        Me.ButtonDownload.UseVisualStyleBackColor = True
        Me.ButtonDownload.Visible = False
        '
        'ButtonCancelDownload
        '
        Me.ButtonCancelDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancelDownload.BorderColor = System.Drawing.Color.Black
        Me.ButtonCancelDownload.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonCancelDownload.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCancelDownload.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCancelDownload.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancelDownload.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCancelDownload.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCancelDownload.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCancelDownload.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCancelDownload.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCancelDownload.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCancelDownload.Location = New System.Drawing.Point(0, 31)
        Me.ButtonCancelDownload.Name = "ButtonCancelDownload"
        Me.ButtonCancelDownload.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCancelDownload.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCancelDownload.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancelDownload.Size = New System.Drawing.Size(200, 25)
        Me.ButtonCancelDownload.TabIndex = 11
        Me.ButtonCancelDownload.Text = "Cancel Down&load"
        Me.ButtonCancelDownload.UseVisualStyleBackColor = True
        Me.ButtonCancelDownload.Visible = False
        '
        'LabelProgressInfo
        '
        Me.LabelProgressInfo.AutoSize = True
        Me.LabelProgressInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelProgressInfo.Location = New System.Drawing.Point(441, 437)
        Me.LabelProgressInfo.Name = "LabelProgressInfo"
        Me.LabelProgressInfo.Size = New System.Drawing.Size(0, 16)
        Me.LabelProgressInfo.TabIndex = 13
        '
        'GradientButtonCheckInternet
        '
        Me.GradientButtonCheckInternet.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonCheckInternet.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonCheckInternet.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonCheckInternet.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonCheckInternet.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonCheckInternet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GradientButtonCheckInternet.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonCheckInternet.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonCheckInternet.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonCheckInternet.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonCheckInternet.HoverColor2 = System.Drawing.Color.GreenYellow
        Me.GradientButtonCheckInternet.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GradientButtonCheckInternet.Image = Global.IXRERIA.Net.My.Resources.Resources.software48
        Me.GradientButtonCheckInternet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GradientButtonCheckInternet.Location = New System.Drawing.Point(197, 24)
        Me.GradientButtonCheckInternet.Name = "GradientButtonCheckInternet"
        Me.GradientButtonCheckInternet.NormalColor1 = System.Drawing.Color.SteelBlue
        Me.GradientButtonCheckInternet.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonCheckInternet.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GradientButtonCheckInternet.Size = New System.Drawing.Size(374, 76)
        Me.GradientButtonCheckInternet.TabIndex = 14
        Me.GradientButtonCheckInternet.Text = "Click here to get available Updates"
        Me.GradientButtonCheckInternet.UseVisualStyleBackColor = True
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.Image = Global.IXRERIA.Net.My.Resources.Resources.MelvoTix3dsmalll
        Me.PictureBoxLogo.Location = New System.Drawing.Point(12, 12)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(649, 107)
        Me.PictureBoxLogo.TabIndex = 15
        Me.PictureBoxLogo.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'PictureBoxConnection
        '
        Me.PictureBoxConnection.Image = Global.IXRERIA.Net.My.Resources.Resources.earth
        Me.PictureBoxConnection.Location = New System.Drawing.Point(577, 24)
        Me.PictureBoxConnection.Name = "PictureBoxConnection"
        Me.PictureBoxConnection.Size = New System.Drawing.Size(75, 76)
        Me.PictureBoxConnection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxConnection.TabIndex = 16
        Me.PictureBoxConnection.TabStop = False
        '
        'frmUpdateSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 379)
        Me.Controls.Add(Me.PictureBoxConnection)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GradientButtonVerInfo)
        Me.Controls.Add(Me.GradientButtonCheckInternet)
        Me.Controls.Add(Me.PictureBoxLogo)
        Me.Controls.Add(Me.LabelProgressInfo)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.PanelDownLoad)
        Me.Controls.Add(Me.PaneSettings)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUpdateSettings"
        Me.Text = "Program Version Update Settings"
        Me.ToolTip1.SetToolTip(Me, "Latest Melvotix Version Upgrade Validation.")
        Me.PaneSettings.ResumeLayout(False)
        Me.PaneSettings.PerformLayout()
        Me.PanelDownLoad.ResumeLayout(False)
        Me.PanelDownLoad.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.PanelButtons.ResumeLayout(False)
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxConnection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CheckBoxCheckAtStartUp As CheckBox
    Friend WithEvents ButtonCancel As UI.Buttons.GradientButton
    Friend WithEvents ButtonCheckNow As UI.Buttons.GradientButton
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents PaneSettings As Panel
    Friend WithEvents RadioButtonRelease As RadioButton
    Friend WithEvents RadioButtonBeta As RadioButton
    Friend WithEvents TextBoxDownloadFolder As TextBox
    Friend WithEvents LabelDownloadDirectory As Label
    Friend WithEvents ButtonBrowse As UI.Buttons.GradientButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ButtonAdvanced As UI.Buttons.GradientButton
    Friend WithEvents PanelDownLoad As Panel
    Friend WithEvents PanelButtons As Panel
    Friend WithEvents ButtonDownload As UI.Buttons.GradientButton
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents LabelVersion As Label
    Friend WithEvents LabelCurVersion As Label
    Friend WithEvents LabelAvVersionText As Label
    Friend WithEvents LabelAvVersionNumber As Label
    Friend WithEvents LabelInfo As Label
    Friend WithEvents ButtonCancelDownload As UI.Buttons.GradientButton
    Friend WithEvents LabelProgressInfo As Label
    Friend WithEvents RadioButtonTest As RadioButton
    Friend WithEvents GradientButtonVerInfo As UI.Buttons.GradientButton
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GradientButtonCheckInternet As UI.Buttons.GradientButton
    Friend WithEvents PictureBoxLogo As PictureBox
    Friend WithEvents LabelInfo2 As Label
    Friend WithEvents LabelAdmin As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents PictureBoxConnection As PictureBox
    Friend WithEvents Timer2 As Timer
    Friend WithEvents GradientButtonCustom As UI.Buttons.GradientButton
    Friend WithEvents Label1 As Label
End Class
