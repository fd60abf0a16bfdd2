<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewGlobalFuncWizzard
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents TeldenoWizzardBar1 As IXRERIA.DI_Controls.teldenoWizzardBar

    Friend WithEvents TeldenoInputBox1 As IXRERIA.DI_Controls.teldenoInputBox
    Friend WithEvents TeldenoSelectFunction1 As IXRERIA.DI_Controls.teldenoSelectFunction

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewGlobalFuncWizzard))
        Me.TeldenoWizzardBar1 = New IXRERIA.DI_Controls.teldenoWizzardBar()
        Me.TeldenoInputBox1 = New IXRERIA.DI_Controls.teldenoInputBox()
        Me.TeldenoSelectFunction1 = New IXRERIA.DI_Controls.teldenoSelectFunction()
        Me.SuspendLayout()
        '
        'TeldenoWizzardBar1
        '
        Me.TeldenoWizzardBar1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.TeldenoWizzardBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TeldenoWizzardBar1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.TeldenoWizzardBar1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoWizzardBar1.GradientFillForm = True
        Me.TeldenoWizzardBar1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoWizzardBar1.Location = New System.Drawing.Point(0, 162)
        Me.TeldenoWizzardBar1.Name = "TeldenoWizzardBar1"
        Me.TeldenoWizzardBar1.Size = New System.Drawing.Size(618, 40)
        Me.TeldenoWizzardBar1.TabIndex = 0
        '
        'TeldenoInputBox1
        '
        Me.TeldenoInputBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TeldenoInputBox1.BackColor = System.Drawing.Color.White
        Me.TeldenoInputBox1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoInputBox1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoInputBox1.GradientFillForm = True
        Me.TeldenoInputBox1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoInputBox1.Location = New System.Drawing.Point(0, 0)
        Me.TeldenoInputBox1.Name = "TeldenoInputBox1"
        Me.TeldenoInputBox1.Size = New System.Drawing.Size(616, 156)
        Me.TeldenoInputBox1.TabIndex = 2
        Me.TeldenoInputBox1.txtsize = New System.Drawing.Size(432, 20)
        '
        'TeldenoSelectFunction1
        '
        Me.TeldenoSelectFunction1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TeldenoSelectFunction1.BackColor = System.Drawing.Color.White
        Me.TeldenoSelectFunction1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoSelectFunction1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoSelectFunction1.GradientFillForm = True
        Me.TeldenoSelectFunction1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoSelectFunction1.Location = New System.Drawing.Point(0, 0)
        Me.TeldenoSelectFunction1.Name = "TeldenoSelectFunction1"
        Me.TeldenoSelectFunction1.Size = New System.Drawing.Size(618, 167)
        Me.TeldenoSelectFunction1.TabIndex = 1
        '
        'frmNewGlobalFuncWizzard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 202)
        Me.Controls.Add(Me.TeldenoWizzardBar1)
        Me.Controls.Add(Me.TeldenoInputBox1)
        Me.Controls.Add(Me.TeldenoSelectFunction1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmNewGlobalFuncWizzard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Global Function"
        Me.ResumeLayout(False)

    End Sub
End Class
