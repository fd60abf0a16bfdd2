<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefreshPlan
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents BtnRefreshFlatPlan As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBoxPage As System.Windows.Forms.ListBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnRefreshFlatPlan = New IXRERIA.UI.Buttons.GradientButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListBoxPage = New System.Windows.Forms.ListBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.BtnRefreshFlatPlan.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRefreshFlatPlan.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRefreshFlatPlan.HoverColor1 = System.Drawing.Color.White
        Me.BtnRefreshFlatPlan.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRefreshFlatPlan.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRefreshFlatPlan.Location = New System.Drawing.Point(12, 19)
        Me.BtnRefreshFlatPlan.Name = "BtnRefreshFlatPlan"
        Me.BtnRefreshFlatPlan.NormalColor1 = System.Drawing.Color.Cornsilk
        Me.BtnRefreshFlatPlan.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRefreshFlatPlan.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRefreshFlatPlan.Size = New System.Drawing.Size(217, 30)
        Me.BtnRefreshFlatPlan.TabIndex = 9
        Me.BtnRefreshFlatPlan.TabStop = False
        Me.BtnRefreshFlatPlan.Tag = "Refresh Flat Plan"
        Me.BtnRefreshFlatPlan.Text = "Refresh Flat Plan"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Tag = "Consolidate Page List"
        Me.Label1.Text = "Consolidate Page List"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ListBoxPage)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.BtnRefreshFlatPlan)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 327)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'ListBoxPage
        '
        Me.ListBoxPage.FormattingEnabled = True
        Me.ListBoxPage.Location = New System.Drawing.Point(12, 78)
        Me.ListBoxPage.Name = "ListBoxPage"
        Me.ListBoxPage.Size = New System.Drawing.Size(217, 238)
        Me.ListBoxPage.TabIndex = 11
        '
        'frmRefreshPlan
        '
        Me.ClientSize = New System.Drawing.Size(247, 327)
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimumSize = New System.Drawing.Size(265, 374)
        Me.Name = "frmRefreshPlan"
        Me.Text = "Refresh Plan"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
