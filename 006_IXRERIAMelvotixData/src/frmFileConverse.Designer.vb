Partial Class frmFileConverse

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ComboFromEncoding = New System.Windows.Forms.ComboBox
        Me.ComboToEncoding = New System.Windows.Forms.ComboBox
        Me.ButtonConverse = New IXRERIA.UI.Buttons.GradientButton
        Me.TextBoxCPfrom = New System.Windows.Forms.TextBox
        Me.TextBoxCPto = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TextBoxFilePath = New System.Windows.Forms.TextBox
        Me.ButtonChooseFile = New IXRERIA.UI.Buttons.GradientButton
        Me.TextBoxMaxLines = New System.Windows.Forms.TextBox
        Me.LabelMaxLines = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ComboFromEncoding
        '
        Me.ComboFromEncoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFromEncoding.Items.AddRange(New Object() {"Ascii \ Ansi", "UTF-7", "UTF-8", "Unicode"})
        Me.ComboFromEncoding.Location = New System.Drawing.Point(24, 48)
        Me.ComboFromEncoding.Name = "ComboFromEncoding"
        Me.ComboFromEncoding.Size = New System.Drawing.Size(184, 21)
        Me.ComboFromEncoding.TabIndex = 0
        '
        'ComboToEncoding
        '
        Me.ComboToEncoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboToEncoding.Items.AddRange(New Object() {"Ascii \ Ansi", "UTF-7", "UTF-8", "Unicode"})
        Me.ComboToEncoding.Location = New System.Drawing.Point(24, 80)
        Me.ComboToEncoding.Name = "ComboToEncoding"
        Me.ComboToEncoding.Size = New System.Drawing.Size(184, 21)
        Me.ComboToEncoding.TabIndex = 1
        '
        'ButtonConverse
        '
        Me.ButtonConverse.BorderColor = System.Drawing.Color.Black
        Me.ButtonConverse.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonConverse.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonConverse.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonConverse.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonConverse.Enabled = False
        Me.ButtonConverse.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonConverse.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonConverse.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonConverse.HoverColor1 = System.Drawing.Color.White
        Me.ButtonConverse.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonConverse.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonConverse.Location = New System.Drawing.Point(272, 56)
        Me.ButtonConverse.Name = "ButtonConverse"
        Me.ButtonConverse.NormalColor1 = System.Drawing.Color.White
        Me.ButtonConverse.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonConverse.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonConverse.Size = New System.Drawing.Size(96, 72)
        Me.ButtonConverse.TabIndex = 2
        Me.ButtonConverse.Text = "Convert File"
        '
        'TextBoxCPfrom
        '
        Me.TextBoxCPfrom.Location = New System.Drawing.Point(208, 48)
        Me.TextBoxCPfrom.Name = "TextBoxCPfrom"
        Me.TextBoxCPfrom.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxCPfrom.TabIndex = 3
        Me.TextBoxCPfrom.Text = "862"
        '
        'TextBoxCPto
        '
        Me.TextBoxCPto.Location = New System.Drawing.Point(208, 80)
        Me.TextBoxCPto.Name = "TextBoxCPto"
        Me.TextBoxCPto.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxCPto.TabIndex = 4
        Me.TextBoxCPto.Text = "1255"
        '
        'TextBoxFilePath
        '
        Me.TextBoxFilePath.Location = New System.Drawing.Point(24, 16)
        Me.TextBoxFilePath.Name = "TextBoxFilePath"
        Me.TextBoxFilePath.Size = New System.Drawing.Size(240, 20)
        Me.TextBoxFilePath.TabIndex = 5
        Me.TextBoxFilePath.Text = ""
        '
        'ButtonChooseFile
        '
        Me.ButtonChooseFile.BorderColor = System.Drawing.Color.Black
        Me.ButtonChooseFile.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonChooseFile.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonChooseFile.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonChooseFile.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChooseFile.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonChooseFile.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonChooseFile.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonChooseFile.HoverColor1 = System.Drawing.Color.White
        Me.ButtonChooseFile.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonChooseFile.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonChooseFile.Location = New System.Drawing.Point(272, 16)
        Me.ButtonChooseFile.Name = "ButtonChooseFile"
        Me.ButtonChooseFile.NormalColor1 = System.Drawing.Color.White
        Me.ButtonChooseFile.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonChooseFile.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonChooseFile.Size = New System.Drawing.Size(96, 23)
        Me.ButtonChooseFile.TabIndex = 6
        Me.ButtonChooseFile.Text = "Select File"
        '
        'TextBoxMaxLines
        '
        Me.TextBoxMaxLines.Location = New System.Drawing.Point(208, 110)
        Me.TextBoxMaxLines.Name = "TextBoxMaxLines"
        Me.TextBoxMaxLines.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxMaxLines.TabIndex = 7
        Me.TextBoxMaxLines.Text = ""
        '
        'LabelMaxLines
        '
        Me.LabelMaxLines.BackColor = System.Drawing.Color.Transparent
        Me.LabelMaxLines.Location = New System.Drawing.Point(24, 112)
        Me.LabelMaxLines.Name = "LabelMaxLines"
        Me.LabelMaxLines.Size = New System.Drawing.Size(176, 16)
        Me.LabelMaxLines.TabIndex = 8
        Me.LabelMaxLines.Text = "Maximum lines"
        '
        'frmFileConverse
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(384, 142)
        Me.Controls.Add(Me.LabelMaxLines)
        Me.Controls.Add(Me.TextBoxMaxLines)
        Me.Controls.Add(Me.TextBoxFilePath)
        Me.Controls.Add(Me.TextBoxCPto)
        Me.Controls.Add(Me.TextBoxCPfrom)
        Me.Controls.Add(Me.ButtonChooseFile)
        Me.Controls.Add(Me.ButtonConverse)
        Me.Controls.Add(Me.ComboToEncoding)
        Me.Controls.Add(Me.ComboFromEncoding)
        Me.HelpProv.SetHelpKeyword(Me, "Main12931.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "frmFileConverse"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "FileConverse"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ComboFromEncoding As System.Windows.Forms.ComboBox
    Friend WithEvents ComboToEncoding As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonConverse As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TextBoxCPfrom As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCPto As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonChooseFile As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TextBoxFilePath As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaxLines As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaxLines As System.Windows.Forms.Label
End Class
