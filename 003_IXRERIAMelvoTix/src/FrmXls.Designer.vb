<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmXls
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.BtnRefreshFlatPlan = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnRefresh = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnZipXlsFile = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnConvertXlstoPDF = New IXRERIA.UI.Buttons.GradientButton()
        Me.BtnTikReports = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnFreezeTikHeaders = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnManageAddIns = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "MelvoTixHeb.chm"
        '
        'BtnRefreshFlatPlan
        '
        Me.BtnRefreshFlatPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRefreshFlatPlan.BorderColor = System.Drawing.Color.Red
        Me.BtnRefreshFlatPlan.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnRefreshFlatPlan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnRefreshFlatPlan.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRefreshFlatPlan.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRefreshFlatPlan.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRefreshFlatPlan.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRefreshFlatPlan.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnRefreshFlatPlan.GradientDebt = 1
        Me.BtnRefreshFlatPlan.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRefreshFlatPlan.HoverColor1 = System.Drawing.Color.White
        Me.BtnRefreshFlatPlan.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRefreshFlatPlan.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRefreshFlatPlan.Location = New System.Drawing.Point(0, 23)
        Me.BtnRefreshFlatPlan.Name = "BtnRefreshFlatPlan"
        Me.BtnRefreshFlatPlan.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnRefreshFlatPlan.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRefreshFlatPlan.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRefreshFlatPlan.Size = New System.Drawing.Size(371, 24)
        Me.BtnRefreshFlatPlan.TabIndex = 8
        Me.BtnRefreshFlatPlan.TabStop = False
        Me.BtnRefreshFlatPlan.Tag = "Refresh Flat Plan"
        Me.BtnRefreshFlatPlan.Text = "‏רענן שיטוח גליונות"
        '
        'BtnRefresh
        '
        Me.BtnRefresh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnRefresh.BorderColor = System.Drawing.Color.Red
        Me.BtnRefresh.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnRefresh.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRefresh.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRefresh.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRefresh.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRefresh.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnRefresh.GradientDebt = 1
        Me.BtnRefresh.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRefresh.HoverColor1 = System.Drawing.Color.White
        Me.BtnRefresh.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRefresh.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRefresh.Location = New System.Drawing.Point(0, 0)
        Me.BtnRefresh.Name = "BtnRefresh"
        Me.BtnRefresh.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnRefresh.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRefresh.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRefresh.Size = New System.Drawing.Size(371, 24)
        Me.BtnRefresh.TabIndex = 7
        Me.BtnRefresh.TabStop = False
        Me.BtnRefresh.Tag = "R&efresh Excel"
        Me.BtnRefresh.Text = "‏Excel רענן"
        '
        'BtnZipXlsFile
        '
        Me.BtnZipXlsFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnZipXlsFile.BorderColor = System.Drawing.Color.Red
        Me.BtnZipXlsFile.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnZipXlsFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnZipXlsFile.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnZipXlsFile.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnZipXlsFile.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnZipXlsFile.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnZipXlsFile.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnZipXlsFile.GradientDebt = 1
        Me.BtnZipXlsFile.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnZipXlsFile.HoverColor1 = System.Drawing.Color.White
        Me.BtnZipXlsFile.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnZipXlsFile.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnZipXlsFile.Location = New System.Drawing.Point(0, 44)
        Me.BtnZipXlsFile.Name = "BtnZipXlsFile"
        Me.BtnZipXlsFile.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnZipXlsFile.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnZipXlsFile.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnZipXlsFile.Size = New System.Drawing.Size(371, 24)
        Me.BtnZipXlsFile.TabIndex = 9
        Me.BtnZipXlsFile.TabStop = False
        Me.BtnZipXlsFile.Tag = "Remove Power Pivot DB and Slicers"
        Me.BtnZipXlsFile.Text = "‏הסר רכיבי פוור פיווט מאקסל"
        '
        'BtnConvertXlstoPDF
        '
        Me.BtnConvertXlstoPDF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnConvertXlstoPDF.BorderColor = System.Drawing.Color.Red
        Me.BtnConvertXlstoPDF.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnConvertXlstoPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnConvertXlstoPDF.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnConvertXlstoPDF.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnConvertXlstoPDF.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnConvertXlstoPDF.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnConvertXlstoPDF.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnConvertXlstoPDF.GradientDebt = 1
        Me.BtnConvertXlstoPDF.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnConvertXlstoPDF.HoverColor1 = System.Drawing.Color.White
        Me.BtnConvertXlstoPDF.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnConvertXlstoPDF.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnConvertXlstoPDF.Location = New System.Drawing.Point(0, 67)
        Me.BtnConvertXlstoPDF.Name = "BtnConvertXlstoPDF"
        Me.BtnConvertXlstoPDF.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnConvertXlstoPDF.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnConvertXlstoPDF.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnConvertXlstoPDF.Size = New System.Drawing.Size(371, 24)
        Me.BtnConvertXlstoPDF.TabIndex = 10
        Me.BtnConvertXlstoPDF.TabStop = False
        Me.BtnConvertXlstoPDF.Tag = "Convert Excel to PDF"
        Me.BtnConvertXlstoPDF.Text = "‏PDF שמור בפורמט"
        '
        'BtnTikReports
        '
        Me.BtnTikReports.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnTikReports.BorderColor = System.Drawing.Color.Red
        Me.BtnTikReports.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.BtnTikReports.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnTikReports.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnTikReports.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnTikReports.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnTikReports.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnTikReports.ForeColor = System.Drawing.Color.MidnightBlue
        Me.BtnTikReports.GradientDebt = 1
        Me.BtnTikReports.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnTikReports.HoverColor1 = System.Drawing.Color.White
        Me.BtnTikReports.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnTikReports.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnTikReports.Location = New System.Drawing.Point(0, 90)
        Me.BtnTikReports.Name = "BtnTikReports"
        Me.BtnTikReports.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnTikReports.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnTikReports.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnTikReports.Size = New System.Drawing.Size(371, 30)
        Me.BtnTikReports.TabIndex = 12
        Me.BtnTikReports.TabStop = False
        Me.BtnTikReports.Tag = "Refresh tik reports"
        Me.BtnTikReports.Text = "‏רענון חוברות תיק"
        '
        'btnFreezeTikHeaders
        '
        Me.btnFreezeTikHeaders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFreezeTikHeaders.BorderColor = System.Drawing.Color.Red
        Me.btnFreezeTikHeaders.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.btnFreezeTikHeaders.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFreezeTikHeaders.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnFreezeTikHeaders.DownColor2 = System.Drawing.Color.Lavender
        Me.btnFreezeTikHeaders.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnFreezeTikHeaders.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnFreezeTikHeaders.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnFreezeTikHeaders.GradientDebt = 1
        Me.btnFreezeTikHeaders.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnFreezeTikHeaders.HoverColor1 = System.Drawing.Color.White
        Me.btnFreezeTikHeaders.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnFreezeTikHeaders.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnFreezeTikHeaders.Location = New System.Drawing.Point(0, 119)
        Me.btnFreezeTikHeaders.Name = "btnFreezeTikHeaders"
        Me.btnFreezeTikHeaders.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.btnFreezeTikHeaders.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnFreezeTikHeaders.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnFreezeTikHeaders.Size = New System.Drawing.Size(371, 30)
        Me.btnFreezeTikHeaders.TabIndex = 13
        Me.btnFreezeTikHeaders.TabStop = False
        Me.btnFreezeTikHeaders.Tag = "Freeze Tik Reports Headers"
        Me.btnFreezeTikHeaders.Text = "‏הקפא כותרות בדוחות תיק"
        '
        'btnManageAddIns
        '
        Me.btnManageAddIns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageAddIns.BorderColor = System.Drawing.Color.Red
        Me.btnManageAddIns.BorderFocusColor = System.Drawing.Color.BlueViolet
        Me.btnManageAddIns.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnManageAddIns.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnManageAddIns.DownColor2 = System.Drawing.Color.Lavender
        Me.btnManageAddIns.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnManageAddIns.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnManageAddIns.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnManageAddIns.GradientDebt = 1
        Me.btnManageAddIns.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnManageAddIns.HoverColor1 = System.Drawing.Color.White
        Me.btnManageAddIns.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnManageAddIns.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnManageAddIns.Location = New System.Drawing.Point(0, 148)
        Me.btnManageAddIns.Name = "btnManageAddIns"
        Me.btnManageAddIns.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.btnManageAddIns.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnManageAddIns.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnManageAddIns.Size = New System.Drawing.Size(371, 30)
        Me.btnManageAddIns.TabIndex = 14
        Me.btnManageAddIns.TabStop = False
        Me.btnManageAddIns.Tag = "Manage AddIns"
        Me.btnManageAddIns.Text = "Manage AddIns"
        '
        'FrmXls
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(371, 181)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnManageAddIns)
        Me.Controls.Add(Me.btnFreezeTikHeaders)
        Me.Controls.Add(Me.BtnTikReports)
        Me.Controls.Add(Me.BtnConvertXlstoPDF)
        Me.Controls.Add(Me.BtnZipXlsFile)
        Me.Controls.Add(Me.BtnRefreshFlatPlan)
        Me.Controls.Add(Me.BtnRefresh)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpProvider1.SetHelpKeyword(Me, "Main1293.htm")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmXls"
        Me.HelpProvider1.SetShowHelp(Me, False)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents BtnRefreshFlatPlan As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnZipXlsFile As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnConvertXlstoPDF As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnTikReports As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnFreezeTikHeaders As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnManageAddIns As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents BtnRefresh As IXRERIA.UI.Buttons.GradientButton
End Class
