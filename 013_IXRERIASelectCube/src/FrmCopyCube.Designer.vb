<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCopyCube
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCopyCube))
        Me.LabSetName = New System.Windows.Forms.Label()
        Me.TxtSetName = New System.Windows.Forms.TextBox()
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnOK = New IXRERIA.UI.Buttons.GradientButton()
        Me.TxtPath = New System.Windows.Forms.TextBox()
        Me.LabCube = New System.Windows.Forms.Label()
        Me.TxtCube = New System.Windows.Forms.TextBox()
        Me.CheckFolder = New System.Windows.Forms.CheckBox()
        Me.BtnFile = New IXRERIA.UI.Buttons.GradientButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabSetName
        '
        Me.LabSetName.BackColor = System.Drawing.Color.Transparent
        Me.LabSetName.Location = New System.Drawing.Point(12, 12)
        Me.LabSetName.Name = "LabSetName"
        Me.LabSetName.Size = New System.Drawing.Size(98, 23)
        Me.LabSetName.TabIndex = 8
        Me.LabSetName.Tag = "Set Name"
        Me.LabSetName.Text = "Set Name"
        '
        'TxtSetName
        '
        Me.TxtSetName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.TxtSetName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSetName.Location = New System.Drawing.Point(131, 12)
        Me.TxtSetName.Name = "TxtSetName"
        Me.TxtSetName.Size = New System.Drawing.Size(297, 20)
        Me.TxtSetName.TabIndex = 5
        Me.TxtSetName.Text = "New Set"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(131, 151)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(137, 24)
        Me.BtnCancel.TabIndex = 7
        Me.BtnCancel.Tag = "Cancel"
        Me.BtnCancel.Text = "Cancel"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.BorderColor = System.Drawing.Color.Black
        Me.BtnOK.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOK.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOK.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOK.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOK.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOK.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOK.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOK.HoverColor1 = System.Drawing.Color.White
        Me.BtnOK.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOK.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOK.Location = New System.Drawing.Point(291, 151)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.NormalColor1 = System.Drawing.Color.White
        Me.BtnOK.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOK.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOK.Size = New System.Drawing.Size(137, 24)
        Me.BtnOK.TabIndex = 6
        Me.BtnOK.Tag = "OK"
        Me.BtnOK.Text = "OK"
        '
        'TxtPath
        '
        Me.TxtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.TxtPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtPath.Location = New System.Drawing.Point(131, 42)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(297, 20)
        Me.TxtPath.TabIndex = 9
        '
        'LabCube
        '
        Me.LabCube.BackColor = System.Drawing.Color.Transparent
        Me.LabCube.Location = New System.Drawing.Point(12, 72)
        Me.LabCube.Name = "LabCube"
        Me.LabCube.Size = New System.Drawing.Size(98, 23)
        Me.LabCube.TabIndex = 12
        Me.LabCube.Tag = "Cube"
        Me.LabCube.Text = "Cube"
        '
        'TxtCube
        '
        Me.TxtCube.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCube.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.TxtCube.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCube.Location = New System.Drawing.Point(131, 72)
        Me.TxtCube.Name = "TxtCube"
        Me.TxtCube.Size = New System.Drawing.Size(297, 20)
        Me.TxtCube.TabIndex = 11
        '
        'CheckFolder
        '
        Me.CheckFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckFolder.Checked = True
        Me.CheckFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckFolder.Location = New System.Drawing.Point(131, 102)
        Me.CheckFolder.Name = "CheckFolder"
        Me.CheckFolder.Size = New System.Drawing.Size(297, 24)
        Me.CheckFolder.TabIndex = 13
        Me.CheckFolder.Tag = "Copy Folder"
        Me.CheckFolder.Text = "Copy Folder"
        Me.CheckFolder.UseVisualStyleBackColor = True
        '
        'BtnFile
        '
        Me.BtnFile.BorderColor = System.Drawing.Color.Black
        Me.BtnFile.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnFile.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnFile.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnFile.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnFile.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnFile.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnFile.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnFile.HoverColor1 = System.Drawing.Color.White
        Me.BtnFile.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnFile.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnFile.Location = New System.Drawing.Point(3, 38)
        Me.BtnFile.Name = "BtnFile"
        Me.BtnFile.NormalColor1 = System.Drawing.Color.White
        Me.BtnFile.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnFile.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnFile.Size = New System.Drawing.Size(107, 23)
        Me.BtnFile.TabIndex = 14
        Me.BtnFile.Tag = "Select file"
        Me.BtnFile.Text = "Select File"
        Me.BtnFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "cub"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmCopyCube
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(440, 190)
        Me.Controls.Add(Me.BtnFile)
        Me.Controls.Add(Me.CheckFolder)
        Me.Controls.Add(Me.LabCube)
        Me.Controls.Add(Me.TxtCube)
        Me.Controls.Add(Me.TxtPath)
        Me.Controls.Add(Me.LabSetName)
        Me.Controls.Add(Me.TxtSetName)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.HelpProv.SetHelpKeyword(Me, "Main12630.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(415, 224)
        Me.Name = "FrmCopyCube"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Tag = "Copy Settings"
        Me.Text = "Copy Settings"
        Me.TopMost = True
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabSetName As System.Windows.Forms.Label
    Friend WithEvents TxtSetName As System.Windows.Forms.TextBox
    Friend WithEvents BtnCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnOK As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TxtPath As System.Windows.Forms.TextBox
    Friend WithEvents LabCube As System.Windows.Forms.Label
    Friend WithEvents TxtCube As System.Windows.Forms.TextBox
    Friend WithEvents CheckFolder As System.Windows.Forms.CheckBox
    Friend WithEvents BtnFile As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
