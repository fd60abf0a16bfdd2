Imports System.ComponentModel
Imports System.Net.NetworkInformation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAfterDownload
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAfterDownload))
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.RichTextBoxInfo = New System.Windows.Forms.RichTextBox()
        Me.GradientButtonInstall = New IXRERIA.UI.Buttons.GradientButton()
        Me.RichTextBoxInstallMelvotix = New System.Windows.Forms.RichTextBox()
        Me.ButtonClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxInfo = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCancel = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBoxLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxLogo.Image = CType(resources.GetObject("PictureBoxLogo.Image"), System.Drawing.Image)
        Me.PictureBoxLogo.InitialImage = Nothing
        Me.PictureBoxLogo.Location = New System.Drawing.Point(86, 304)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(515, 68)
        Me.PictureBoxLogo.TabIndex = 0
        Me.PictureBoxLogo.TabStop = False
        '
        'RichTextBoxInfo
        '
        Me.RichTextBoxInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBoxInfo.BackColor = System.Drawing.Color.White
        Me.RichTextBoxInfo.Location = New System.Drawing.Point(12, 9)
        Me.RichTextBoxInfo.Name = "RichTextBoxInfo"
        Me.RichTextBoxInfo.ReadOnly = True
        Me.RichTextBoxInfo.Size = New System.Drawing.Size(604, 271)
        Me.RichTextBoxInfo.TabIndex = 3
        Me.RichTextBoxInfo.TabStop = False
        Me.RichTextBoxInfo.Text = ""
        '
        'GradientButtonInstall
        '
        Me.GradientButtonInstall.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonInstall.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonInstall.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonInstall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GradientButtonInstall.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonInstall.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonInstall.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonInstall.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonInstall.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonInstall.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonInstall.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonInstall.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonInstall.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonInstall.Location = New System.Drawing.Point(12, 289)
        Me.GradientButtonInstall.Name = "GradientButtonInstall"
        Me.GradientButtonInstall.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonInstall.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonInstall.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonInstall.Size = New System.Drawing.Size(604, 97)
        Me.GradientButtonInstall.TabIndex = 0
        Me.GradientButtonInstall.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.GradientButtonInstall.UseVisualStyleBackColor = True
        '
        'RichTextBoxInstallMelvotix
        '
        Me.RichTextBoxInstallMelvotix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RichTextBoxInstallMelvotix.BackColor = System.Drawing.Color.White
        Me.RichTextBoxInstallMelvotix.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxInstallMelvotix.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RichTextBoxInstallMelvotix.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxInstallMelvotix.ForeColor = System.Drawing.Color.Purple
        Me.RichTextBoxInstallMelvotix.Location = New System.Drawing.Point(86, 319)
        Me.RichTextBoxInstallMelvotix.Name = "RichTextBoxInstallMelvotix"
        Me.RichTextBoxInstallMelvotix.ReadOnly = True
        Me.RichTextBoxInstallMelvotix.Size = New System.Drawing.Size(339, 53)
        Me.RichTextBoxInstallMelvotix.TabIndex = 2
        Me.RichTextBoxInstallMelvotix.TabStop = False
        Me.RichTextBoxInstallMelvotix.Text = "Start upgrade to version x.x.x.x now..."
        '
        'ButtonClose
        '
        Me.ButtonClose.BorderColor = System.Drawing.Color.Black
        Me.ButtonClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonClose.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonClose.HoverColor1 = System.Drawing.Color.White
        Me.ButtonClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonClose.Location = New System.Drawing.Point(0, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.NormalColor1 = System.Drawing.Color.White
        Me.ButtonClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonClose.Size = New System.Drawing.Size(96, 24)
        Me.ButtonClose.TabIndex = 1
        Me.ButtonClose.Text = "&Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        Me.ButtonClose.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.Ok
        Me.PictureBox1.ImageLocation = ""
        Me.PictureBox1.Location = New System.Drawing.Point(468, 241)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 39)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'PictureBoxInfo
        '
        Me.PictureBoxInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInfo.Image = My.Resources.Resources.jpgInfo
        Me.PictureBoxInfo.ImageLocation = ""
        Me.PictureBoxInfo.Location = New System.Drawing.Point(514, 241)
        Me.PictureBoxInfo.Name = "PictureBoxInfo"
        Me.PictureBoxInfo.Size = New System.Drawing.Size(40, 39)
        Me.PictureBoxInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxInfo.TabIndex = 6
        Me.PictureBoxInfo.TabStop = False
        '
        'PictureBoxCancel
        '
        Me.PictureBoxCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxCancel.Image = My.Resources.Resources.jpgClose
        Me.PictureBoxCancel.ImageLocation = ""
        Me.PictureBoxCancel.Location = New System.Drawing.Point(560, 241)
        Me.PictureBoxCancel.Name = "PictureBoxCancel"
        Me.PictureBoxCancel.Size = New System.Drawing.Size(40, 39)
        Me.PictureBoxCancel.TabIndex = 7
        Me.PictureBoxCancel.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.Ok
        Me.PictureBox2.ImageLocation = ""
        Me.PictureBox2.Location = New System.Drawing.Point(26, 304)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(42, 42)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'frmAfterDownload
        '
        Me.AcceptButton = Me.GradientButtonInstall
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(628, 398)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBoxCancel)
        Me.Controls.Add(Me.PictureBoxInfo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.RichTextBoxInstallMelvotix)
        Me.Controls.Add(Me.PictureBoxLogo)
        Me.Controls.Add(Me.GradientButtonInstall)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.RichTextBoxInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAfterDownload"
        Me.Text = "Update Available..."
        Me.TopMost = True
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBoxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBoxInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents GradientButtonInstall As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents RichTextBoxInstallMelvotix As System.Windows.Forms.RichTextBox

    Friend WithEvents ButtonClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxInfo As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCancel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
