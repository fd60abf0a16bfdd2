Partial Public Class frmCCedit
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

    Friend WithEvents txbSG3name As System.Windows.Forms.TextBox
    Friend WithEvents txbSG2num As System.Windows.Forms.TextBox
    Friend WithEvents txbSG1name As System.Windows.Forms.TextBox
    Friend WithEvents txbSG1num As System.Windows.Forms.TextBox
    Friend WithEvents txbSG2name As System.Windows.Forms.TextBox
    Friend WithEvents cboSG3 As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonUpdate As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonExit As IXRERIA.UI.Buttons.GradientButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCCedit))
        Me.txbSG3name = New System.Windows.Forms.TextBox()
        Me.txbSG2num = New System.Windows.Forms.TextBox()
        Me.txbSG1name = New System.Windows.Forms.TextBox()
        Me.txbSG1num = New System.Windows.Forms.TextBox()
        Me.txbSG2name = New System.Windows.Forms.TextBox()
        Me.cboSG3 = New System.Windows.Forms.ComboBox()
        Me.ButtonUpdate = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonExit = New IXRERIA.UI.Buttons.GradientButton()
        Me.SuspendLayout()
        '
        'txbSG3name
        '
        Me.txbSG3name.Location = New System.Drawing.Point(72, 16)
        Me.txbSG3name.Name = "txbSG3name"
        Me.txbSG3name.Size = New System.Drawing.Size(152, 20)
        Me.txbSG3name.TabIndex = 1
        Me.txbSG3name.Text = ""
        '
        'txbSG2num
        '
        Me.txbSG2num.Enabled = False
        Me.txbSG2num.Location = New System.Drawing.Point(8, 40)
        Me.txbSG2num.Name = "txbSG2num"
        Me.txbSG2num.Size = New System.Drawing.Size(56, 20)
        Me.txbSG2num.TabIndex = 2
        Me.txbSG2num.TabStop = False
        Me.txbSG2num.Text = ""
        '
        'txbSG1name
        '
        Me.txbSG1name.Location = New System.Drawing.Point(72, 64)
        Me.txbSG1name.Name = "txbSG1name"
        Me.txbSG1name.Size = New System.Drawing.Size(152, 20)
        Me.txbSG1name.TabIndex = 3
        Me.txbSG1name.Text = ""
        '
        'txbSG1num
        '
        Me.txbSG1num.Enabled = False
        Me.txbSG1num.Location = New System.Drawing.Point(8, 64)
        Me.txbSG1num.Name = "txbSG1num"
        Me.txbSG1num.Size = New System.Drawing.Size(56, 20)
        Me.txbSG1num.TabIndex = 4
        Me.txbSG1num.TabStop = False
        Me.txbSG1num.Text = ""
        '
        'txbSG2name
        '
        Me.txbSG2name.Location = New System.Drawing.Point(72, 40)
        Me.txbSG2name.Name = "txbSG2name"
        Me.txbSG2name.Size = New System.Drawing.Size(152, 20)
        Me.txbSG2name.TabIndex = 2
        Me.txbSG2name.Text = ""
        '
        'cboSG3
        '
        Me.cboSG3.Location = New System.Drawing.Point(8, 16)
        Me.cboSG3.Name = "cboSG3"
        Me.cboSG3.Size = New System.Drawing.Size(56, 21)
        Me.cboSG3.TabIndex = 0
        '
        'ButtonUpdate
        '
        Me.ButtonUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonUpdate.Location = New System.Drawing.Point(120, 96)
        Me.ButtonUpdate.Name = "ButtonUpdate"
        Me.ButtonUpdate.Size = New System.Drawing.Size(104, 24)
        Me.ButtonUpdate.TabIndex = 4
        Me.ButtonUpdate.Text = "Up&date"
        '
        'ButtonExit
        '
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonExit.Location = New System.Drawing.Point(8, 96)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(104, 23)
        Me.ButtonExit.TabIndex = 5
        Me.ButtonExit.Text = "&Exit"
        '
        'frmCCedit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(234, 136)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonUpdate)
        Me.Controls.Add(Me.cboSG3)
        Me.Controls.Add(Me.txbSG1name)
        Me.Controls.Add(Me.txbSG1num)
        Me.Controls.Add(Me.txbSG2name)
        Me.Controls.Add(Me.txbSG2num)
        Me.Controls.Add(Me.txbSG3name)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCCedit"
        Me.Text = "Edit SG#"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
