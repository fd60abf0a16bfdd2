<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocales
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocales))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxApp = New System.Windows.Forms.ComboBox()
        Me.ComboBoxXlApp = New System.Windows.Forms.ComboBox()
        Me.ComboBoxXlPivot = New System.Windows.Forms.ComboBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.LabelCube = New System.Windows.Forms.Label()
        Me.LabelExcel = New System.Windows.Forms.Label()
        Me.LabelApp = New System.Windows.Forms.Label()
        Me.LabelUICube = New System.Windows.Forms.Label()
        Me.LabelUIExcel = New System.Windows.Forms.Label()
        Me.LabelUIApp = New System.Windows.Forms.Label()
        Me.ComboBoxUIXlPivot = New System.Windows.Forms.ComboBox()
        Me.ComboBoxUIXlApp = New System.Windows.Forms.ComboBox()
        Me.ComboBoxUIApp = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Melvotix"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Excel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Cube\Pivot"
        '
        'ComboBoxApp
        '
        Me.ComboBoxApp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxApp.Enabled = False
        Me.ComboBoxApp.FormattingEnabled = True
        Me.ComboBoxApp.Location = New System.Drawing.Point(90, 31)
        Me.ComboBoxApp.Name = "ComboBoxApp"
        Me.ComboBoxApp.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxApp.Sorted = True
        Me.ComboBoxApp.TabIndex = 3
        '
        'ComboBoxXlApp
        '
        Me.ComboBoxXlApp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxXlApp.FormattingEnabled = True
        Me.ComboBoxXlApp.Location = New System.Drawing.Point(90, 59)
        Me.ComboBoxXlApp.Name = "ComboBoxXlApp"
        Me.ComboBoxXlApp.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxXlApp.Sorted = True
        Me.ComboBoxXlApp.TabIndex = 4
        '
        'ComboBoxXlPivot
        '
        Me.ComboBoxXlPivot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxXlPivot.FormattingEnabled = True
        Me.ComboBoxXlPivot.Location = New System.Drawing.Point(90, 87)
        Me.ComboBoxXlPivot.Name = "ComboBoxXlPivot"
        Me.ComboBoxXlPivot.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxXlPivot.Sorted = True
        Me.ComboBoxXlPivot.TabIndex = 5
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(330, 232)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 10
        Me.ButtonCancel.Text = "&Exit"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(90, 232)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(121, 23)
        Me.ButtonSave.TabIndex = 9
        Me.ButtonSave.Text = "&Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'LabelCube
        '
        Me.LabelCube.AutoSize = True
        Me.LabelCube.BackColor = System.Drawing.Color.Transparent
        Me.LabelCube.Location = New System.Drawing.Point(217, 90)
        Me.LabelCube.Name = "LabelCube"
        Me.LabelCube.Size = New System.Drawing.Size(0, 13)
        Me.LabelCube.TabIndex = 10
        '
        'LabelExcel
        '
        Me.LabelExcel.AutoSize = True
        Me.LabelExcel.BackColor = System.Drawing.Color.Transparent
        Me.LabelExcel.Location = New System.Drawing.Point(217, 62)
        Me.LabelExcel.Name = "LabelExcel"
        Me.LabelExcel.Size = New System.Drawing.Size(0, 13)
        Me.LabelExcel.TabIndex = 9
        '
        'LabelApp
        '
        Me.LabelApp.AutoSize = True
        Me.LabelApp.BackColor = System.Drawing.Color.Transparent
        Me.LabelApp.Location = New System.Drawing.Point(217, 34)
        Me.LabelApp.Name = "LabelApp"
        Me.LabelApp.Size = New System.Drawing.Size(0, 13)
        Me.LabelApp.TabIndex = 8
        '
        'LabelUICube
        '
        Me.LabelUICube.AutoSize = True
        Me.LabelUICube.BackColor = System.Drawing.Color.Transparent
        Me.LabelUICube.Location = New System.Drawing.Point(217, 200)
        Me.LabelUICube.Name = "LabelUICube"
        Me.LabelUICube.Size = New System.Drawing.Size(0, 13)
        Me.LabelUICube.TabIndex = 19
        Me.LabelUICube.Visible = False
        '
        'LabelUIExcel
        '
        Me.LabelUIExcel.AutoSize = True
        Me.LabelUIExcel.BackColor = System.Drawing.Color.Transparent
        Me.LabelUIExcel.Location = New System.Drawing.Point(217, 172)
        Me.LabelUIExcel.Name = "LabelUIExcel"
        Me.LabelUIExcel.Size = New System.Drawing.Size(0, 13)
        Me.LabelUIExcel.TabIndex = 18
        Me.LabelUIExcel.Visible = False
        '
        'LabelUIApp
        '
        Me.LabelUIApp.AutoSize = True
        Me.LabelUIApp.BackColor = System.Drawing.Color.Transparent
        Me.LabelUIApp.Location = New System.Drawing.Point(217, 144)
        Me.LabelUIApp.Name = "LabelUIApp"
        Me.LabelUIApp.Size = New System.Drawing.Size(0, 13)
        Me.LabelUIApp.TabIndex = 17
        '
        'ComboBoxUIXlPivot
        '
        Me.ComboBoxUIXlPivot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUIXlPivot.Enabled = False
        Me.ComboBoxUIXlPivot.FormattingEnabled = True
        Me.ComboBoxUIXlPivot.Location = New System.Drawing.Point(90, 197)
        Me.ComboBoxUIXlPivot.Name = "ComboBoxUIXlPivot"
        Me.ComboBoxUIXlPivot.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxUIXlPivot.Sorted = True
        Me.ComboBoxUIXlPivot.TabIndex = 8
        Me.ComboBoxUIXlPivot.Visible = False
        '
        'ComboBoxUIXlApp
        '
        Me.ComboBoxUIXlApp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUIXlApp.Enabled = False
        Me.ComboBoxUIXlApp.FormattingEnabled = True
        Me.ComboBoxUIXlApp.Location = New System.Drawing.Point(90, 169)
        Me.ComboBoxUIXlApp.Name = "ComboBoxUIXlApp"
        Me.ComboBoxUIXlApp.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxUIXlApp.Sorted = True
        Me.ComboBoxUIXlApp.TabIndex = 7
        Me.ComboBoxUIXlApp.Visible = False
        '
        'ComboBoxUIApp
        '
        Me.ComboBoxUIApp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUIApp.Enabled = False
        Me.ComboBoxUIApp.FormattingEnabled = True
        Me.ComboBoxUIApp.Location = New System.Drawing.Point(90, 141)
        Me.ComboBoxUIApp.Name = "ComboBoxUIApp"
        Me.ComboBoxUIApp.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxUIApp.Sorted = True
        Me.ComboBoxUIApp.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(12, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Cube\Pivot"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(12, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Excel"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(12, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Melvotix"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(87, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "CurrentCulture"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(87, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "CurrentUICulture"
        '
        'frmLocales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(417, 277)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LabelUICube)
        Me.Controls.Add(Me.LabelUIExcel)
        Me.Controls.Add(Me.LabelUIApp)
        Me.Controls.Add(Me.ComboBoxUIXlPivot)
        Me.Controls.Add(Me.ComboBoxUIXlApp)
        Me.Controls.Add(Me.ComboBoxUIApp)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.LabelCube)
        Me.Controls.Add(Me.LabelExcel)
        Me.Controls.Add(Me.LabelApp)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ComboBoxXlPivot)
        Me.Controls.Add(Me.ComboBoxXlApp)
        Me.Controls.Add(Me.ComboBoxApp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmLocales"
        Me.Text = "Globalisation Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxApp As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxXlApp As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxXlPivot As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents LabelCube As System.Windows.Forms.Label
    Friend WithEvents LabelExcel As System.Windows.Forms.Label
    Friend WithEvents LabelApp As System.Windows.Forms.Label
    Friend WithEvents LabelUICube As System.Windows.Forms.Label
    Friend WithEvents LabelUIExcel As System.Windows.Forms.Label
    Friend WithEvents LabelUIApp As System.Windows.Forms.Label
    Friend WithEvents ComboBoxUIXlPivot As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxUIXlApp As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxUIApp As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
