Partial Class frmShowIdxinExcel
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

    Friend WithEvents ButtonShow As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents DsLocalSettings1 As IXRERIA.MelvoTix.Data.dsLocalSettings
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShowIdxinExcel))
        Me.ButtonShow = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonCancel = New IXRERIA.UI.Buttons.GradientButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.DsLocalSettings1 = New IXRERIA.MelvoTix.Data.dsLocalSettings()
        CType(Me.DsLocalSettings1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonShow
        '
        Me.ButtonShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonShow.BorderColor = System.Drawing.Color.Black
        Me.ButtonShow.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonShow.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonShow.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonShow.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShow.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonShow.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonShow.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonShow.HoverColor1 = System.Drawing.Color.White
        Me.ButtonShow.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonShow.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonShow.Location = New System.Drawing.Point(336, 224)
        Me.ButtonShow.Name = "ButtonShow"
        Me.ButtonShow.NormalColor1 = System.Drawing.Color.White
        Me.ButtonShow.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonShow.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonShow.Size = New System.Drawing.Size(176, 32)
        Me.ButtonShow.TabIndex = 1
        Me.ButtonShow.Text = "&Show"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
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
        Me.ButtonCancel.Location = New System.Drawing.Point(16, 224)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancel.Size = New System.Drawing.Size(176, 32)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "&Cancel"
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.DataSource = Me.DsLocalSettings1.tblImExportIDX
        Me.ListBox1.DisplayMember = "FilePath"
        Me.ListBox1.Location = New System.Drawing.Point(15, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBox1.Size = New System.Drawing.Size(496, 186)
        Me.ListBox1.TabIndex = 2
        Me.ListBox1.ValueMember = "FilePath"
        '
        'DsLocalSettings1
        '
        Me.DsLocalSettings1.DataSetName = "dsLocalSettings"
        Me.DsLocalSettings1.Locale = New System.Globalization.CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)
        '
        'frmShowIdxinExcel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(526, 268)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonShow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpProv.SetHelpKeyword(Me, "Main1222.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmShowIdxinExcel"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "Dimensions in Excel"
        CType(Me.DsLocalSettings1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
