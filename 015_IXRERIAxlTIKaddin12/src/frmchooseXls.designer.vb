<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmChooseXls
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not terminated Then
                Form_Terminate_Renamed()
                terminated = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CmdOK As System.Windows.Forms.Button
    Public WithEvents CmdCancel As System.Windows.Forms.Button
    Public WithEvents ListObs As System.Windows.Forms.ListBox
    Public WithEvents CmbName As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmChooseXls))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.ListObs = New System.Windows.Forms.ListBox()
        Me.CmbName = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CmdOK
        '
        Me.CmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdOK.Location = New System.Drawing.Point(176, 144)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdOK.Size = New System.Drawing.Size(113, 25)
        Me.CmdOK.TabIndex = 2
        Me.CmdOK.Tag = "1063"
        Me.CmdOK.Text = "&Ok"
        Me.CmdOK.UseVisualStyleBackColor = False
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdCancel.Location = New System.Drawing.Point(8, 144)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdCancel.Size = New System.Drawing.Size(113, 25)
        Me.CmdCancel.TabIndex = 3
        Me.CmdCancel.Tag = "1062"
        Me.CmdCancel.Text = "&Cancel"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'ListObs
        '
        Me.ListObs.BackColor = System.Drawing.SystemColors.Window
        Me.ListObs.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListObs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListObs.Location = New System.Drawing.Point(8, 8)
        Me.ListObs.Name = "ListObs"
        Me.ListObs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListObs.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListObs.Size = New System.Drawing.Size(281, 121)
        Me.ListObs.TabIndex = 1
        '
        'CmbName
        '
        Me.CmbName.BackColor = System.Drawing.SystemColors.Window
        Me.CmbName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbName.Location = New System.Drawing.Point(8, 32)
        Me.CmbName.Name = "CmbName"
        Me.CmbName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbName.Size = New System.Drawing.Size(281, 21)
        Me.CmbName.TabIndex = 0
        Me.CmbName.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(281, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "List Files"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(281, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Set Names"
        Me.Label1.Visible = False
        '
        'FrmChooseXls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(297, 181)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.ListObs)
        Me.Controls.Add(Me.CmbName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProv.SetHelpKeyword(Me, "Main13002.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "FrmChooseXls"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProv.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Excel Files"
        Me.ResumeLayout(False)

    End Sub
End Class
