<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWizzard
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

    Protected WithEvents CmbUserNameFunc As System.Windows.Forms.ComboBox
    Protected WithEvents SmartTreeView1 As Xceed.SmartUI.Controls.TreeView.SmartTreeView
    Protected WithEvents TeldenoEditBar1 As teldenoEditBar
    Protected WithEvents BtnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWizzard))
        Me.CmbUserNameFunc = New System.Windows.Forms.ComboBox()
        Me.SmartTreeView1 = New Xceed.SmartUI.Controls.TreeView.SmartTreeView(Me.components)
        Me.TeldenoEditBar1 = New IXRERIA.DI_Controls.teldenoEditBar()
        Me.BtnClose = New System.Windows.Forms.Button()
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmbUserNameFunc
        '
        Me.CmbUserNameFunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUserNameFunc.Location = New System.Drawing.Point(8, 4)
        Me.CmbUserNameFunc.Name = "CmbUserNameFunc"
        Me.CmbUserNameFunc.Size = New System.Drawing.Size(168, 21)
        Me.CmbUserNameFunc.TabIndex = 0
        '
        'SmartTreeView1
        '
        Me.SmartTreeView1.AllowDrop = True
        Me.SmartTreeView1.Location = New System.Drawing.Point(8, 36)
        Me.SmartTreeView1.Name = "SmartTreeView1"
        Me.SmartTreeView1.Size = New System.Drawing.Size(168, 64)
        Me.SmartTreeView1.TabIndex = 1
        Me.SmartTreeView1.Text = "SmartTreeView1"
        '
        'TeldenoEditBar1
        '
        Me.TeldenoEditBar1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.TeldenoEditBar1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoEditBar1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoEditBar1.GradientFillForm = True
        Me.TeldenoEditBar1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoEditBar1.Location = New System.Drawing.Point(0, 112)
        Me.TeldenoEditBar1.Name = "TeldenoEditBar1"
        Me.TeldenoEditBar1.Size = New System.Drawing.Size(456, 40)
        Me.TeldenoEditBar1.TabIndex = 2
        Me.TeldenoEditBar1.TabStop = False
        Me.TeldenoEditBar1.TopButtons = 0
        '
        'BtnClose
        '
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.Location = New System.Drawing.Point(208, 56)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(75, 23)
        Me.BtnClose.TabIndex = 40
        Me.BtnClose.Text = "Button1"
        Me.BtnClose.Visible = False
        '
        'FrmWizzard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(456, 150)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.TeldenoEditBar1)
        Me.Controls.Add(Me.CmbUserNameFunc)
        Me.Controls.Add(Me.SmartTreeView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWizzard"
        CType(Me.SmartTreeView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
