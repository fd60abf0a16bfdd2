<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileTransferor
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileTransferor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnSend = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnBrowse = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnPause = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnStop = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelUserID = New System.Windows.Forms.Label()
        Me.LabelPassWord = New System.Windows.Forms.Label()
        Me.TextBoxUserID = New System.Windows.Forms.TextBox()
        Me.TextBoxPassWord = New System.Windows.Forms.TextBox()
        Me.LabelDestinationFileName = New System.Windows.Forms.Label()
        Me.WsFileClient1 = New IXRERIA.WSFileTransporter.WSFileClient(Me.components)
        Me.ButtonZipFiles = New IXRERIA.UI.Buttons.GradientButton()
        Me.CheckBoxAdvView = New System.Windows.Forms.CheckBox()
        Me.LabelDestinationName = New System.Windows.Forms.Label()
        Me.ButtonQuikSendAllLogs = New IXRERIA.UI.Buttons.GradientButton()
        Me.GradientButtonClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 217)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Web Service URL:"
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.Location = New System.Drawing.Point(144, 214)
        Me.txtURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(433, 23)
        Me.txtURL.TabIndex = 1
        Me.txtURL.Text = "https://service.example/webservices/filetransferer.asmx"
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.Location = New System.Drawing.Point(144, 50)
        Me.txtFileName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(433, 23)
        Me.txtFileName.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtFileName, "File to Send")
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 284)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(634, 10)
        Me.ProgressBar1.TabIndex = 4
        '
        'btnSend
        '
        Me.btnSend.BorderColor = System.Drawing.Color.Black
        Me.btnSend.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSend.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnSend.DownColor2 = System.Drawing.Color.Lavender
        Me.btnSend.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSend.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnSend.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnSend.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnSend.HoverColor1 = System.Drawing.Color.White
        Me.btnSend.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnSend.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnSend.Location = New System.Drawing.Point(16, 50)
        Me.btnSend.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.NormalColor1 = System.Drawing.Color.White
        Me.btnSend.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnSend.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnSend.Size = New System.Drawing.Size(121, 31)
        Me.btnSend.TabIndex = 5
        Me.btnSend.Text = "Send Selected File"
        Me.ToolTip1.SetToolTip(Me.btnSend, "Send the Selected file to the Melvotix Support team")
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.BorderColor = System.Drawing.Color.Black
        Me.btnBrowse.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnBrowse.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnBrowse.DownColor2 = System.Drawing.Color.Lavender
        Me.btnBrowse.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnBrowse.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnBrowse.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnBrowse.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnBrowse.HoverColor1 = System.Drawing.Color.White
        Me.btnBrowse.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnBrowse.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnBrowse.Location = New System.Drawing.Point(585, 50)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.NormalColor1 = System.Drawing.Color.White
        Me.btnBrowse.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnBrowse.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnBrowse.Size = New System.Drawing.Size(36, 23)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnBrowse, "Select File")
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnPause
        '
        Me.btnPause.BorderColor = System.Drawing.Color.Black
        Me.btnPause.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnPause.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnPause.DownColor2 = System.Drawing.Color.Lavender
        Me.btnPause.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnPause.Enabled = False
        Me.btnPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPause.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnPause.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnPause.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnPause.HoverColor1 = System.Drawing.Color.White
        Me.btnPause.HoverColor2 = System.Drawing.Color.Orange
        Me.btnPause.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnPause.Location = New System.Drawing.Point(221, 89)
        Me.btnPause.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.NormalColor1 = System.Drawing.Color.White
        Me.btnPause.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnPause.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnPause.Size = New System.Drawing.Size(64, 28)
        Me.btnPause.TabIndex = 7
        Me.btnPause.Text = "Pause"
        Me.btnPause.UseVisualStyleBackColor = True
        Me.btnPause.Visible = False
        '
        'btnStop
        '
        Me.btnStop.BorderColor = System.Drawing.Color.Black
        Me.btnStop.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnStop.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnStop.DownColor2 = System.Drawing.Color.Lavender
        Me.btnStop.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnStop.Enabled = False
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnStop.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnStop.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnStop.HoverColor1 = System.Drawing.Color.White
        Me.btnStop.HoverColor2 = System.Drawing.Color.Red
        Me.btnStop.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnStop.Location = New System.Drawing.Point(293, 89)
        Me.btnStop.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.NormalColor1 = System.Drawing.Color.White
        Me.btnStop.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnStop.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnStop.Size = New System.Drawing.Size(64, 28)
        Me.btnStop.TabIndex = 8
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        Me.btnStop.Visible = False
        '
        'LabelUserID
        '
        Me.LabelUserID.AutoSize = True
        Me.LabelUserID.Location = New System.Drawing.Point(75, 155)
        Me.LabelUserID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelUserID.Name = "LabelUserID"
        Me.LabelUserID.Size = New System.Drawing.Size(59, 17)
        Me.LabelUserID.TabIndex = 9
        Me.LabelUserID.Text = "User ID:"
        '
        'LabelPassWord
        '
        Me.LabelPassWord.AutoSize = True
        Me.LabelPassWord.Location = New System.Drawing.Point(61, 186)
        Me.LabelPassWord.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPassWord.Name = "LabelPassWord"
        Me.LabelPassWord.Size = New System.Drawing.Size(73, 17)
        Me.LabelPassWord.TabIndex = 10
        Me.LabelPassWord.Text = "Password:"
        '
        'TextBoxUserID
        '
        Me.TextBoxUserID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxUserID.Location = New System.Drawing.Point(144, 152)
        Me.TextBoxUserID.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxUserID.Name = "TextBoxUserID"
        Me.TextBoxUserID.Size = New System.Drawing.Size(433, 23)
        Me.TextBoxUserID.TabIndex = 11
        '
        'TextBoxPassWord
        '
        Me.TextBoxPassWord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPassWord.Location = New System.Drawing.Point(144, 183)
        Me.TextBoxPassWord.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxPassWord.Name = "TextBoxPassWord"
        Me.TextBoxPassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.TextBoxPassWord.Size = New System.Drawing.Size(433, 23)
        Me.TextBoxPassWord.TabIndex = 12
        Me.TextBoxPassWord.Text = "PASSWORD_PLACEHOLDER"
        '
        'LabelDestinationFileName
        '
        Me.LabelDestinationFileName.AutoSize = True
        Me.LabelDestinationFileName.Location = New System.Drawing.Point(141, 131)
        Me.LabelDestinationFileName.Name = "LabelDestinationFileName"
        Me.LabelDestinationFileName.Size = New System.Drawing.Size(0, 17)
        Me.LabelDestinationFileName.TabIndex = 13
        '
        'WsFileClient1
        '
        Me.WsFileClient1.ChunkSize = 24000
        Me.WsFileClient1.DestinationFileName = Nothing
        Me.WsFileClient1.LastChunkID = 0
        Me.WsFileClient1.PassWord = ""
        Me.WsFileClient1.SourceStream = Nothing
        Me.WsFileClient1.State = IXRERIA.WSFileTransporter.State.None
        Me.WsFileClient1.URL = Nothing
        Me.WsFileClient1.UserName = ""
        '
        'ButtonZipFiles
        '
        Me.ButtonZipFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonZipFiles.BorderColor = System.Drawing.Color.Black
        Me.ButtonZipFiles.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonZipFiles.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonZipFiles.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonZipFiles.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonZipFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonZipFiles.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonZipFiles.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonZipFiles.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonZipFiles.HoverColor1 = System.Drawing.Color.White
        Me.ButtonZipFiles.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonZipFiles.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonZipFiles.Location = New System.Drawing.Point(364, 12)
        Me.ButtonZipFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonZipFiles.Name = "ButtonZipFiles"
        Me.ButtonZipFiles.NormalColor1 = System.Drawing.Color.White
        Me.ButtonZipFiles.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonZipFiles.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonZipFiles.Size = New System.Drawing.Size(213, 30)
        Me.ButtonZipFiles.TabIndex = 14
        Me.ButtonZipFiles.Text = "&Create\Prepare custom ZipFile"
        Me.ButtonZipFiles.UseVisualStyleBackColor = True
        '
        'CheckBoxAdvView
        '
        Me.CheckBoxAdvView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAdvView.AutoSize = True
        Me.CheckBoxAdvView.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvView.Location = New System.Drawing.Point(531, 256)
        Me.CheckBoxAdvView.Name = "CheckBoxAdvView"
        Me.CheckBoxAdvView.Size = New System.Drawing.Size(90, 21)
        Me.CheckBoxAdvView.TabIndex = 15
        Me.CheckBoxAdvView.Text = "Advanced"
        Me.CheckBoxAdvView.UseVisualStyleBackColor = False
        '
        'LabelDestinationName
        '
        Me.LabelDestinationName.AutoSize = True
        Me.LabelDestinationName.Location = New System.Drawing.Point(10, 131)
        Me.LabelDestinationName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDestinationName.Name = "LabelDestinationName"
        Me.LabelDestinationName.Size = New System.Drawing.Size(124, 17)
        Me.LabelDestinationName.TabIndex = 16
        Me.LabelDestinationName.Text = "Destination Name:"
        Me.LabelDestinationName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonQuikSendAllLogs
        '
        Me.ButtonQuikSendAllLogs.BorderColor = System.Drawing.Color.Black
        Me.ButtonQuikSendAllLogs.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonQuikSendAllLogs.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonQuikSendAllLogs.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonQuikSendAllLogs.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonQuikSendAllLogs.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonQuikSendAllLogs.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonQuikSendAllLogs.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonQuikSendAllLogs.HoverColor1 = System.Drawing.Color.White
        Me.ButtonQuikSendAllLogs.HoverColor2 = System.Drawing.Color.Aquamarine
        Me.ButtonQuikSendAllLogs.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonQuikSendAllLogs.Location = New System.Drawing.Point(13, 12)
        Me.ButtonQuikSendAllLogs.Name = "ButtonQuikSendAllLogs"
        Me.ButtonQuikSendAllLogs.NormalColor1 = System.Drawing.Color.White
        Me.ButtonQuikSendAllLogs.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonQuikSendAllLogs.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonQuikSendAllLogs.Size = New System.Drawing.Size(344, 30)
        Me.ButtonQuikSendAllLogs.TabIndex = 18
        Me.ButtonQuikSendAllLogs.Text = "&Send Logs to Support (One click Zip logs and Send)"
        Me.ToolTip1.SetToolTip(Me.ButtonQuikSendAllLogs, "One button Auto Select, Zip and Send Files to support.")
        Me.ButtonQuikSendAllLogs.UseVisualStyleBackColor = True
        '
        'GradientButtonClose
        '
        Me.GradientButtonClose.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GradientButtonClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonClose.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GradientButtonClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonClose.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonClose.HoverColor2 = System.Drawing.Color.Red
        Me.GradientButtonClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonClose.Location = New System.Drawing.Point(16, 89)
        Me.GradientButtonClose.Margin = New System.Windows.Forms.Padding(4)
        Me.GradientButtonClose.Name = "GradientButtonClose"
        Me.GradientButtonClose.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonClose.Size = New System.Drawing.Size(121, 28)
        Me.GradientButtonClose.TabIndex = 19
        Me.GradientButtonClose.Text = "&Close"
        Me.GradientButtonClose.UseVisualStyleBackColor = True
        '
        'frmFileTransferor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(634, 294)
        Me.Controls.Add(Me.GradientButtonClose)
        Me.Controls.Add(Me.ButtonQuikSendAllLogs)
        Me.Controls.Add(Me.LabelDestinationName)
        Me.Controls.Add(Me.CheckBoxAdvView)
        Me.Controls.Add(Me.ButtonZipFiles)
        Me.Controls.Add(Me.LabelDestinationFileName)
        Me.Controls.Add(Me.TextBoxPassWord)
        Me.Controls.Add(Me.TextBoxUserID)
        Me.Controls.Add(Me.LabelPassWord)
        Me.Controls.Add(Me.LabelUserID)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmFileTransferor"
        Me.Text = "File Transfer to Melvotix Support"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents WsFileClient1 As IXRERIA.WSFileTransporter.WSFileClient
    Friend WithEvents LabelUserID As System.Windows.Forms.Label
    Friend WithEvents LabelPassWord As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserID As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassWord As System.Windows.Forms.TextBox
    Friend WithEvents LabelDestinationFileName As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAdvView As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDestinationName As System.Windows.Forms.Label
    Friend WithEvents ButtonQuikSendAllLogs As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnSend As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnBrowse As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnPause As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnStop As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonZipFiles As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
