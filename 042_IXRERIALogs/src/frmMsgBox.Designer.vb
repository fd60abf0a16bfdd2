Partial Class frmMsgBox
    Inherits IXRERIA.UI.Forms.frmGradient

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBoxInternet As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonOk As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonRetry As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonAbort As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonNo As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonIgnore As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelButtons As System.Windows.Forms.Panel
    Friend WithEvents ButtonYes As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ContextMenuError As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemBasicErr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemDetailedErr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBaseErr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemInnerErr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSource As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemStackTrace As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemTargetSite As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemHelpLink As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOpenLogFile As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItemShowHistory As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemRestoreText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSeparatorError As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSeparatorOriginalText As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBoxError As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsgBox))
        Me.PictureBoxInternet = New System.Windows.Forms.PictureBox
        Me.PanelButtons = New System.Windows.Forms.Panel
        Me.ButtonYes = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonIgnore = New IXRERIA.UI.Buttons.GradientButton
        Me.PictureBoxError = New System.Windows.Forms.PictureBox
        Me.ButtonNo = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonAbort = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonRetry = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonOk = New IXRERIA.UI.Buttons.GradientButton
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.ContextMenuError = New System.Windows.Forms.ContextMenu
        Me.MenuItemShowHistory = New System.Windows.Forms.MenuItem
        Me.MenuItemOpenLogFile = New System.Windows.Forms.MenuItem
        Me.MenuItemSeparatorError = New System.Windows.Forms.MenuItem
        Me.MenuItemBasicErr = New System.Windows.Forms.MenuItem
        Me.MenuItemDetailedErr = New System.Windows.Forms.MenuItem
        Me.MenuItemBaseErr = New System.Windows.Forms.MenuItem
        Me.MenuItemInnerErr = New System.Windows.Forms.MenuItem
        Me.MenuItemSource = New System.Windows.Forms.MenuItem
        Me.MenuItemStackTrace = New System.Windows.Forms.MenuItem
        Me.MenuItemTargetSite = New System.Windows.Forms.MenuItem
        Me.MenuItemHelpLink = New System.Windows.Forms.MenuItem
        Me.MenuItemSeparatorOriginalText = New System.Windows.Forms.MenuItem
        Me.MenuItemRestoreText = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBoxInternet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelButtons.SuspendLayout()
        CType(Me.PictureBoxError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxInternet
        '
        Me.PictureBoxInternet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxInternet.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxInternet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxInternet.Image = CType(resources.GetObject("PictureBoxInternet.Image"), System.Drawing.Image)
        Me.PictureBoxInternet.Location = New System.Drawing.Point(352, 179)
        Me.PictureBoxInternet.Name = "PictureBoxInternet"
        Me.PictureBoxInternet.Size = New System.Drawing.Size(40, 40)
        Me.PictureBoxInternet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxInternet.TabIndex = 0
        Me.PictureBoxInternet.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBoxInternet, "Send Files to Support")
        '
        'PanelButtons
        '
        Me.PanelButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelButtons.BackColor = System.Drawing.Color.Transparent
        Me.PanelButtons.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelButtons.Controls.Add(Me.ButtonYes)
        Me.PanelButtons.Controls.Add(Me.ButtonIgnore)
        Me.PanelButtons.Controls.Add(Me.PictureBoxError)
        Me.PanelButtons.Controls.Add(Me.ButtonNo)
        Me.PanelButtons.Controls.Add(Me.ButtonAbort)
        Me.PanelButtons.Controls.Add(Me.ButtonRetry)
        Me.PanelButtons.Controls.Add(Me.ButtonCancel)
        Me.PanelButtons.Controls.Add(Me.ButtonOk)
        Me.PanelButtons.Location = New System.Drawing.Point(8, 179)
        Me.PanelButtons.Name = "PanelButtons"
        Me.PanelButtons.Size = New System.Drawing.Size(336, 40)
        Me.PanelButtons.TabIndex = 2
        '
        'ButtonYes
        '
        Me.ButtonYes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonYes.BorderColor = System.Drawing.Color.Black
        Me.ButtonYes.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ButtonYes.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonYes.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonYes.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonYes.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonYes.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonYes.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonYes.HoverColor1 = System.Drawing.Color.White
        Me.ButtonYes.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonYes.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonYes.Location = New System.Drawing.Point(248, 8)
        Me.ButtonYes.Name = "ButtonYes"
        Me.ButtonYes.NormalColor1 = System.Drawing.Color.White
        Me.ButtonYes.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonYes.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonYes.Size = New System.Drawing.Size(40, 23)
        Me.ButtonYes.TabIndex = 6
        Me.ButtonYes.TabStop = False
        Me.ButtonYes.Text = "&Yes"
        Me.ButtonYes.Visible = False
        '
        'ButtonIgnore
        '
        Me.ButtonIgnore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonIgnore.BorderColor = System.Drawing.Color.Black
        Me.ButtonIgnore.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.ButtonIgnore.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonIgnore.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonIgnore.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonIgnore.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonIgnore.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonIgnore.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonIgnore.HoverColor1 = System.Drawing.Color.White
        Me.ButtonIgnore.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonIgnore.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonIgnore.Location = New System.Drawing.Point(208, 8)
        Me.ButtonIgnore.Name = "ButtonIgnore"
        Me.ButtonIgnore.NormalColor1 = System.Drawing.Color.White
        Me.ButtonIgnore.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonIgnore.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonIgnore.Size = New System.Drawing.Size(40, 23)
        Me.ButtonIgnore.TabIndex = 5
        Me.ButtonIgnore.TabStop = False
        Me.ButtonIgnore.Text = "&Ignore"
        Me.ButtonIgnore.Visible = False
        '
        'PictureBoxError
        '
        Me.PictureBoxError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxError.Image = CType(resources.GetObject("PictureBoxError.Image"), System.Drawing.Image)
        Me.PictureBoxError.Location = New System.Drawing.Point(312, 10)
        Me.PictureBoxError.Name = "PictureBoxError"
        Me.PictureBoxError.Size = New System.Drawing.Size(24, 23)
        Me.PictureBoxError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxError.TabIndex = 4
        Me.PictureBoxError.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBoxError, "Click to view error log")
        '
        'ButtonNo
        '
        Me.ButtonNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonNo.BorderColor = System.Drawing.Color.Black
        Me.ButtonNo.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.ButtonNo.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonNo.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonNo.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonNo.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonNo.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonNo.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonNo.HoverColor1 = System.Drawing.Color.White
        Me.ButtonNo.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonNo.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonNo.Location = New System.Drawing.Point(48, 8)
        Me.ButtonNo.Name = "ButtonNo"
        Me.ButtonNo.NormalColor1 = System.Drawing.Color.White
        Me.ButtonNo.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonNo.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonNo.Size = New System.Drawing.Size(40, 23)
        Me.ButtonNo.TabIndex = 4
        Me.ButtonNo.TabStop = False
        Me.ButtonNo.Text = "&No"
        Me.ButtonNo.Visible = False
        '
        'ButtonAbort
        '
        Me.ButtonAbort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAbort.BorderColor = System.Drawing.Color.Black
        Me.ButtonAbort.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonAbort.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.ButtonAbort.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonAbort.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonAbort.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAbort.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonAbort.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonAbort.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonAbort.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAbort.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonAbort.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAbort.Location = New System.Drawing.Point(168, 8)
        Me.ButtonAbort.Name = "ButtonAbort"
        Me.ButtonAbort.NormalColor1 = System.Drawing.Color.White
        Me.ButtonAbort.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAbort.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAbort.Size = New System.Drawing.Size(40, 23)
        Me.ButtonAbort.TabIndex = 3
        Me.ButtonAbort.TabStop = False
        Me.ButtonAbort.Text = "&Abort"
        Me.ButtonAbort.Visible = False
        '
        'ButtonRetry
        '
        Me.ButtonRetry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonRetry.BorderColor = System.Drawing.Color.Black
        Me.ButtonRetry.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonRetry.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.ButtonRetry.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonRetry.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonRetry.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonRetry.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonRetry.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonRetry.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonRetry.HoverColor1 = System.Drawing.Color.White
        Me.ButtonRetry.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonRetry.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonRetry.Location = New System.Drawing.Point(128, 8)
        Me.ButtonRetry.Name = "ButtonRetry"
        Me.ButtonRetry.NormalColor1 = System.Drawing.Color.White
        Me.ButtonRetry.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonRetry.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonRetry.Size = New System.Drawing.Size(40, 23)
        Me.ButtonRetry.TabIndex = 2
        Me.ButtonRetry.TabStop = False
        Me.ButtonRetry.Text = "&Retry"
        Me.ButtonRetry.Visible = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.ButtonCancel.Location = New System.Drawing.Point(88, 8)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancel.Size = New System.Drawing.Size(40, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.Visible = False
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.BorderColor = System.Drawing.Color.Black
        Me.ButtonOk.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOk.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonOk.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonOk.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonOk.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonOk.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonOk.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonOk.HoverColor1 = System.Drawing.Color.White
        Me.ButtonOk.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonOk.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonOk.Location = New System.Drawing.Point(8, 8)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.NormalColor1 = System.Drawing.Color.White
        Me.ButtonOk.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonOk.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonOk.Size = New System.Drawing.Size(40, 23)
        Me.ButtonOk.TabIndex = 0
        Me.ButtonOk.TabStop = False
        Me.ButtonOk.Text = "&Ok"
        Me.ButtonOk.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox1.ContextMenu = Me.ContextMenuError
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 8)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(384, 163)
        Me.RichTextBox1.TabIndex = 3
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Text = ""
        '
        'ContextMenuError
        '
        Me.ContextMenuError.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemShowHistory, Me.MenuItemOpenLogFile, Me.MenuItemSeparatorError, Me.MenuItemBasicErr, Me.MenuItemDetailedErr, Me.MenuItemBaseErr, Me.MenuItemInnerErr, Me.MenuItemSource, Me.MenuItemStackTrace, Me.MenuItemTargetSite, Me.MenuItemHelpLink, Me.MenuItemSeparatorOriginalText, Me.MenuItemRestoreText})
        '
        'MenuItemShowHistory
        '
        Me.MenuItemShowHistory.Index = 0
        Me.MenuItemShowHistory.Text = "Show Log History"
        '
        'MenuItemOpenLogFile
        '
        Me.MenuItemOpenLogFile.Index = 1
        Me.MenuItemOpenLogFile.Text = "Open Log File"
        '
        'MenuItemSeparatorError
        '
        Me.MenuItemSeparatorError.Index = 2
        Me.MenuItemSeparatorError.Text = "-"
        '
        'MenuItemBasicErr
        '
        Me.MenuItemBasicErr.Index = 3
        Me.MenuItemBasicErr.Text = "Basic (Default)"
        '
        'MenuItemDetailedErr
        '
        Me.MenuItemDetailedErr.Index = 4
        Me.MenuItemDetailedErr.Text = "Detailed"
        '
        'MenuItemBaseErr
        '
        Me.MenuItemBaseErr.Index = 5
        Me.MenuItemBaseErr.Text = "Base Exception"
        '
        'MenuItemInnerErr
        '
        Me.MenuItemInnerErr.Index = 6
        Me.MenuItemInnerErr.Text = "Inner Exception"
        '
        'MenuItemSource
        '
        Me.MenuItemSource.Index = 7
        Me.MenuItemSource.Text = "Source"
        '
        'MenuItemStackTrace
        '
        Me.MenuItemStackTrace.Index = 8
        Me.MenuItemStackTrace.Text = "Stack Trace"
        '
        'MenuItemTargetSite
        '
        Me.MenuItemTargetSite.Index = 9
        Me.MenuItemTargetSite.Text = "Target Site"
        '
        'MenuItemHelpLink
        '
        Me.MenuItemHelpLink.Index = 10
        Me.MenuItemHelpLink.Text = "Help Link"
        '
        'MenuItemSeparatorOriginalText
        '
        Me.MenuItemSeparatorOriginalText.Index = 11
        Me.MenuItemSeparatorOriginalText.Text = "-"
        '
        'MenuItemRestoreText
        '
        Me.MenuItemRestoreText.Index = 12
        Me.MenuItemRestoreText.Text = "Restore Original Text"
        Me.MenuItemRestoreText.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "*.txt"
        Me.OpenFileDialog1.Filter = "Log Files|*.log;*.txt"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Open Log File"
        '
        'frmMsgBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 225)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.PictureBoxInternet)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(408, 224)
        Me.Name = "frmMsgBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MsgBox"
        CType(Me.PictureBoxInternet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelButtons.ResumeLayout(False)
        CType(Me.PictureBoxError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
