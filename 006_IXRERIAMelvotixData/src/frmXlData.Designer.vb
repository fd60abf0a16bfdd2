Partial Public Class frmXlData
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButtonOpenWB As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ListBoxXlSheets As System.Windows.Forms.ListBox
    Friend WithEvents ButtonToCSV As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents TextBoxPath As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmXlData))
        Me.ButtonOpenWB = New IXRERIA.UI.Buttons.GradientButton
        Me.ListBoxXlSheets = New System.Windows.Forms.ListBox
        Me.ButtonToCSV = New IXRERIA.UI.Buttons.GradientButton
        Me.TextBoxPath = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.SuspendLayout()
        '
        'ButtonOpenWB
        '
        Me.ButtonOpenWB.BorderColor = System.Drawing.Color.Black
        Me.ButtonOpenWB.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonOpenWB.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonOpenWB.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonOpenWB.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonOpenWB.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonOpenWB.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonOpenWB.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonOpenWB.HoverColor1 = System.Drawing.Color.White
        Me.ButtonOpenWB.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonOpenWB.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonOpenWB.Location = New System.Drawing.Point(16, 16)
        Me.ButtonOpenWB.Name = "ButtonOpenWB"
        Me.ButtonOpenWB.NormalColor1 = System.Drawing.Color.White
        Me.ButtonOpenWB.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonOpenWB.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonOpenWB.Size = New System.Drawing.Size(224, 23)
        Me.ButtonOpenWB.TabIndex = 0
        Me.ButtonOpenWB.Text = "Choose WorkBook"
        '
        'ListBoxXlSheets
        '
        Me.ListBoxXlSheets.Location = New System.Drawing.Point(16, 72)
        Me.ListBoxXlSheets.Name = "ListBoxXlSheets"
        Me.ListBoxXlSheets.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxXlSheets.Size = New System.Drawing.Size(224, 238)
        Me.ListBoxXlSheets.TabIndex = 1
        '
        'ButtonToCSV
        '
        Me.ButtonToCSV.BorderColor = System.Drawing.Color.Black
        Me.ButtonToCSV.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonToCSV.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonToCSV.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonToCSV.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonToCSV.Enabled = False
        Me.ButtonToCSV.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonToCSV.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonToCSV.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonToCSV.HoverColor1 = System.Drawing.Color.White
        Me.ButtonToCSV.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonToCSV.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonToCSV.Location = New System.Drawing.Point(16, 328)
        Me.ButtonToCSV.Name = "ButtonToCSV"
        Me.ButtonToCSV.NormalColor1 = System.Drawing.Color.White
        Me.ButtonToCSV.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonToCSV.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonToCSV.Size = New System.Drawing.Size(224, 23)
        Me.ButtonToCSV.TabIndex = 2
        Me.ButtonToCSV.Text = "To TXT"
        '
        'TextBoxPath
        '
        Me.TextBoxPath.Location = New System.Drawing.Point(16, 48)
        Me.TextBoxPath.Name = "TextBoxPath"
        Me.TextBoxPath.ReadOnly = True
        Me.TextBoxPath.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxPath.TabIndex = 3
        Me.TextBoxPath.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 376)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(256, 8)
        Me.ProgressBar1.TabIndex = 4
        Me.ProgressBar1.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 384)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(256, 22)
        Me.StatusBar1.TabIndex = 5
        '
        'frmXlData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(256, 406)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TextBoxPath)
        Me.Controls.Add(Me.ButtonToCSV)
        Me.Controls.Add(Me.ListBoxXlSheets)
        Me.Controls.Add(Me.ButtonOpenWB)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpProv.SetHelpKeyword(Me, "Main12931.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmXlData"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Text = "frmXlData"
        Me.ResumeLayout(False)

    End Sub

End Class
