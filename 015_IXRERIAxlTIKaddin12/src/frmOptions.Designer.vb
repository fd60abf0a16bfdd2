Imports IXRERIA.UI.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdSaveIni As System.Windows.Forms.Button
    Public WithEvents cmdTikLocation As System.Windows.Forms.Button
    Public WithEvents txtTiKiniLocation As System.Windows.Forms.TextBox
    Public WithEvents cmboLanguage As System.Windows.Forms.ComboBox
    Public WithEvents txtChesLen As System.Windows.Forms.TextBox
    Public WithEvents txtPalLen As System.Windows.Forms.TextBox
    Public WithEvents lblChesLen As System.Windows.Forms.Label
    Public WithEvents lblPalLen As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSaveIni = New System.Windows.Forms.Button()
        Me.cmdTikLocation = New System.Windows.Forms.Button()
        Me.txtTiKiniLocation = New System.Windows.Forms.TextBox()
        Me.cmboLanguage = New System.Windows.Forms.ComboBox()
        Me.txtChesLen = New System.Windows.Forms.TextBox()
        Me.txtPalLen = New System.Windows.Forms.TextBox()
        Me.lblChesLen = New System.Windows.Forms.Label()
        Me.lblPalLen = New System.Windows.Forms.Label()
        Me.GroupBoxTikQuery = New System.Windows.Forms.GroupBox()
        Me.btnCopySettings = New System.Windows.Forms.Button()
        Me.RadioButtonVB6 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNETQ = New System.Windows.Forms.RadioButton()
        Me.txtCSRows = New System.Windows.Forms.TextBox()
        Me.lblCSRows = New System.Windows.Forms.Label()
        Me.GroupBoxTikQuery.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSaveIni
        '
        Me.cmdSaveIni.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveIni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveIni.Location = New System.Drawing.Point(8, 293)
        Me.cmdSaveIni.Name = "cmdSaveIni"
        Me.cmdSaveIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveIni.Size = New System.Drawing.Size(185, 25)
        Me.cmdSaveIni.TabIndex = 7
        Me.cmdSaveIni.Text = "&Save"
        Me.cmdSaveIni.UseVisualStyleBackColor = False
        '
        'cmdTikLocation
        '
        Me.cmdTikLocation.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTikLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTikLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTikLocation.Location = New System.Drawing.Point(8, 186)
        Me.cmdTikLocation.Name = "cmdTikLocation"
        Me.cmdTikLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTikLocation.Size = New System.Drawing.Size(115, 25)
        Me.cmdTikLocation.TabIndex = 6
        Me.cmdTikLocation.Text = "TiK(.ini) Location"
        Me.cmdTikLocation.UseVisualStyleBackColor = False
        '
        'txtTiKiniLocation
        '
        Me.txtTiKiniLocation.AcceptsReturn = True
        Me.txtTiKiniLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtTiKiniLocation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTiKiniLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTiKiniLocation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTiKiniLocation.Location = New System.Drawing.Point(8, 129)
        Me.txtTiKiniLocation.MaxLength = 0
        Me.txtTiKiniLocation.Multiline = True
        Me.txtTiKiniLocation.Name = "txtTiKiniLocation"
        Me.txtTiKiniLocation.ReadOnly = True
        Me.txtTiKiniLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTiKiniLocation.Size = New System.Drawing.Size(185, 49)
        Me.txtTiKiniLocation.TabIndex = 5
        Me.txtTiKiniLocation.Tag = "Tik.ini location"
        '
        'cmboLanguage
        '
        Me.cmboLanguage.BackColor = System.Drawing.SystemColors.Window
        Me.cmboLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboLanguage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmboLanguage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmboLanguage.Location = New System.Drawing.Point(8, 8)
        Me.cmboLanguage.Name = "cmboLanguage"
        Me.cmboLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmboLanguage.Size = New System.Drawing.Size(185, 22)
        Me.cmboLanguage.TabIndex = 2
        '
        'txtChesLen
        '
        Me.txtChesLen.AcceptsReturn = True
        Me.txtChesLen.BackColor = System.Drawing.SystemColors.Window
        Me.txtChesLen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChesLen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChesLen.Location = New System.Drawing.Point(8, 69)
        Me.txtChesLen.MaxLength = 0
        Me.txtChesLen.Name = "txtChesLen"
        Me.txtChesLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChesLen.Size = New System.Drawing.Size(47, 20)
        Me.txtChesLen.TabIndex = 1
        Me.txtChesLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPalLen
        '
        Me.txtPalLen.AcceptsReturn = True
        Me.txtPalLen.BackColor = System.Drawing.SystemColors.Window
        Me.txtPalLen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPalLen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPalLen.Location = New System.Drawing.Point(8, 40)
        Me.txtPalLen.MaxLength = 0
        Me.txtPalLen.Name = "txtPalLen"
        Me.txtPalLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPalLen.Size = New System.Drawing.Size(47, 20)
        Me.txtPalLen.TabIndex = 0
        Me.txtPalLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblChesLen
        '
        Me.lblChesLen.BackColor = System.Drawing.Color.Transparent
        Me.lblChesLen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChesLen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChesLen.Location = New System.Drawing.Point(61, 72)
        Me.lblChesLen.Name = "lblChesLen"
        Me.lblChesLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChesLen.Size = New System.Drawing.Size(129, 21)
        Me.lblChesLen.TabIndex = 4
        Me.lblChesLen.Text = "Account number lenght"
        '
        'lblPalLen
        '
        Me.lblPalLen.BackColor = System.Drawing.Color.Transparent
        Me.lblPalLen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPalLen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPalLen.Location = New System.Drawing.Point(61, 43)
        Me.lblPalLen.Name = "lblPalLen"
        Me.lblPalLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPalLen.Size = New System.Drawing.Size(129, 21)
        Me.lblPalLen.TabIndex = 3
        Me.lblPalLen.Text = "Dimension number lenght"
        '
        'GroupBoxTikQuery
        '
        Me.GroupBoxTikQuery.Controls.Add(Me.btnCopySettings)
        Me.GroupBoxTikQuery.Controls.Add(Me.RadioButtonVB6)
        Me.GroupBoxTikQuery.Controls.Add(Me.RadioButtonNETQ)
        Me.GroupBoxTikQuery.Location = New System.Drawing.Point(8, 217)
        Me.GroupBoxTikQuery.Name = "GroupBoxTikQuery"
        Me.GroupBoxTikQuery.Size = New System.Drawing.Size(185, 70)
        Me.GroupBoxTikQuery.TabIndex = 8
        Me.GroupBoxTikQuery.TabStop = False
        Me.GroupBoxTikQuery.Text = "Tik Query Version"
        '
        'btnCopySettings
        '
        Me.btnCopySettings.Location = New System.Drawing.Point(6, 43)
        Me.btnCopySettings.Name = "btnCopySettings"
        Me.btnCopySettings.Size = New System.Drawing.Size(171, 23)
        Me.btnCopySettings.TabIndex = 2
        Me.btnCopySettings.Text = "Copy Settings From VB6"
        Me.btnCopySettings.UseVisualStyleBackColor = True
        '
        'RadioButtonVB6
        '
        Me.RadioButtonVB6.AutoSize = True
        Me.RadioButtonVB6.Location = New System.Drawing.Point(24, 20)
        Me.RadioButtonVB6.Name = "RadioButtonVB6"
        Me.RadioButtonVB6.Size = New System.Drawing.Size(53, 17)
        Me.RadioButtonVB6.TabIndex = 0
        Me.RadioButtonVB6.TabStop = True
        Me.RadioButtonVB6.Text = "VB6Q"
        Me.RadioButtonVB6.UseVisualStyleBackColor = True
        '
        'RadioButtonNETQ
        '
        Me.RadioButtonNETQ.AutoSize = True
        Me.RadioButtonNETQ.Location = New System.Drawing.Point(106, 20)
        Me.RadioButtonNETQ.Name = "RadioButtonNETQ"
        Me.RadioButtonNETQ.Size = New System.Drawing.Size(55, 17)
        Me.RadioButtonNETQ.TabIndex = 1
        Me.RadioButtonNETQ.Text = "NETQ"
        Me.RadioButtonNETQ.UseVisualStyleBackColor = True
        '
        'txtCSRows
        '
        Me.txtCSRows.Location = New System.Drawing.Point(8, 98)
        Me.txtCSRows.Name = "txtCSRows"
        Me.txtCSRows.Size = New System.Drawing.Size(47, 20)
        Me.txtCSRows.TabIndex = 9
        '
        'lblCSRows
        '
        Me.lblCSRows.BackColor = System.Drawing.Color.Transparent
        Me.lblCSRows.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCSRows.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCSRows.Location = New System.Drawing.Point(62, 100)
        Me.lblCSRows.Name = "lblCSRows"
        Me.lblCSRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCSRows.Size = New System.Drawing.Size(129, 21)
        Me.lblCSRows.TabIndex = 10
        Me.lblCSRows.Text = "Cost Centers Max Rows"
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(202, 327)
        Me.Controls.Add(Me.lblCSRows)
        Me.Controls.Add(Me.txtCSRows)
        Me.Controls.Add(Me.GroupBoxTikQuery)
        Me.Controls.Add(Me.cmdSaveIni)
        Me.Controls.Add(Me.cmdTikLocation)
        Me.Controls.Add(Me.txtTiKiniLocation)
        Me.Controls.Add(Me.cmboLanguage)
        Me.Controls.Add(Me.txtChesLen)
        Me.Controls.Add(Me.txtPalLen)
        Me.Controls.Add(Me.lblChesLen)
        Me.Controls.Add(Me.lblPalLen)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        HelpProv.SetHelpKeyword(Me, "Main13013.htm")
        HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        HelpProv.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.GroupBoxTikQuery.ResumeLayout(False)
        Me.GroupBoxTikQuery.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxTikQuery As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonVB6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNETQ As System.Windows.Forms.RadioButton
    Friend WithEvents btnCopySettings As System.Windows.Forms.Button
    Friend WithEvents txtCSRows As System.Windows.Forms.TextBox
    Public WithEvents lblCSRows As Label
End Class
