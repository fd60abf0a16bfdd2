<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddNewUIFields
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TeldenoWizzardBar1 As IXRERIA.DI_Controls.teldenoWizzardBar
    Friend WithEvents TeldenoSelectUIName1 As IXRERIA.DI_Controls.teldenoSelectUIName
    Friend WithEvents TeldenoInputBox1 As IXRERIA.DI_Controls.teldenoInputBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddNewUIFields))
        Me.TeldenoWizzardBar1 = New IXRERIA.DI_Controls.teldenoWizzardBar()
        Me.TeldenoSelectUIName1 = New IXRERIA.DI_Controls.teldenoSelectUIName()
        Me.TeldenoInputBox1 = New IXRERIA.DI_Controls.teldenoInputBox()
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
        Me.TeldenoWizzardBar1.Location = New System.Drawing.Point(0, 104)
        Me.TeldenoWizzardBar1.Name = "TeldenoWizzardBar1"
        Me.TeldenoWizzardBar1.Size = New System.Drawing.Size(594, 40)
        Me.TeldenoWizzardBar1.TabIndex = 0
        '
        'TeldenoSelectUIName1
        '
        Me.TeldenoSelectUIName1.BackColor = System.Drawing.Color.White
        Me.TeldenoSelectUIName1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoSelectUIName1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoSelectUIName1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoSelectUIName1.GradientFillForm = True
        Me.TeldenoSelectUIName1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoSelectUIName1.Location = New System.Drawing.Point(0, 0)
        Me.TeldenoSelectUIName1.Name = "TeldenoSelectUIName1"
        Me.TeldenoSelectUIName1.Size = New System.Drawing.Size(594, 144)
        Me.TeldenoSelectUIName1.TabIndex = 1
        '
        'TeldenoInputBox1
        '
        Me.TeldenoInputBox1.BackColor = System.Drawing.Color.White
        Me.TeldenoInputBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoInputBox1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoInputBox1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoInputBox1.GradientFillForm = True
        Me.TeldenoInputBox1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoInputBox1.Location = New System.Drawing.Point(0, 0)
        Me.TeldenoInputBox1.Name = "TeldenoInputBox1"
        Me.TeldenoInputBox1.Size = New System.Drawing.Size(594, 144)
        Me.TeldenoInputBox1.TabIndex = 2
        Me.TeldenoInputBox1.txtsize = New System.Drawing.Size(192, 20)
        '
        'frmAddNewUIFields
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 144)
        Me.Controls.Add(Me.TeldenoWizzardBar1)
        Me.Controls.Add(Me.TeldenoInputBox1)
        Me.Controls.Add(Me.TeldenoSelectUIName1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddNewUIFields"
        Me.Tag = "New UIFields"
        Me.Text = "New UIFields"
        Me.ResumeLayout(False)

    End Sub
End Class
