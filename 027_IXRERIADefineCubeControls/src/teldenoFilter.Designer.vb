<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoFilter
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnFilter = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TxtLabel = New System.Windows.Forms.TextBox()
        Me.TxtMember = New System.Windows.Forms.TextBox()
        Me.TxtPrefix = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnFilter
        '
        Me.BtnFilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnFilter.Name = "BtnFilter"
        Me.BtnFilter.Size = New System.Drawing.Size(30, 30)
        Me.BtnFilter.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TxtPrefix)
        Me.Panel2.Controls.Add(Me.TxtMember)
        Me.Panel2.Controls.Add(Me.TxtLabel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Name = "Panel2"
        Me.Panel2.TabIndex = 1
        '
        'TxtLabel
        '
        Me.TxtLabel.Location = New System.Drawing.Point(4, 4)
        Me.TxtLabel.Name = "TxtLabel"
        Me.TxtLabel.ReadOnly = True
        Me.TxtLabel.Size = New System.Drawing.Size(40, 20)
        Me.TxtLabel.TabIndex = 0
        '
        'TxtMember
        '
        Me.TxtMember.Location = New System.Drawing.Point(48, 4)
        Me.TxtMember.Name = "TxtMember"
        Me.TxtMember.ReadOnly = True
        Me.TxtMember.Size = New System.Drawing.Size(240, 20)
        Me.TxtMember.TabIndex = 1
        '
        'TxtPrefix
        '
        Me.TxtPrefix.Location = New System.Drawing.Point(292, 4)
        Me.TxtPrefix.Name = "TxtPrefix"
        Me.TxtPrefix.Size = New System.Drawing.Size(40, 20)
        Me.TxtPrefix.TabIndex = 2
        '
        'teldenoFilter
        '
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.BtnFilter)
        Me.Name = "teldenoFilter"
        Me.Size = New System.Drawing.Size(370, 30)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Public WithEvents BtnFilter As System.Windows.Forms.Button
    Public WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents TxtLabel As System.Windows.Forms.TextBox
    Public WithEvents TxtMember As System.Windows.Forms.TextBox
    Public WithEvents TxtPrefix As System.Windows.Forms.TextBox
End Class
