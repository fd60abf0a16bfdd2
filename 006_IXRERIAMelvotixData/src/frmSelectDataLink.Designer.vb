<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectDataLink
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
    Friend WithEvents BtnCancel As UI.Buttons.GradientButton
    Friend WithEvents BtnOk As UI.Buttons.GradientButton
    Friend WithEvents LabName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents CmbIndex As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelectDataLink))
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnOk = New IXRERIA.UI.Buttons.GradientButton
        Me.LabName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.CmbIndex = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'BtnCancel
        '
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(16, 80)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(128, 20)
        Me.BtnCancel.TabIndex = 0
        Me.BtnCancel.Tag = "Cancel"
        Me.BtnCancel.Text = "Cancel"
        '
        'BtnOk
        '
        Me.BtnOk.BorderColor = System.Drawing.Color.Black
        Me.BtnOk.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnOk.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnOk.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnOk.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnOk.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnOk.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnOk.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnOk.HoverColor1 = System.Drawing.Color.White
        Me.BtnOk.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnOk.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnOk.Location = New System.Drawing.Point(152, 80)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.NormalColor1 = System.Drawing.Color.White
        Me.BtnOk.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnOk.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnOk.Size = New System.Drawing.Size(128, 21)
        Me.BtnOk.TabIndex = 1
        Me.BtnOk.Tag = "OK"
        Me.BtnOk.Text = "OK"
        '
        'LabName
        '
        Me.LabName.BackColor = System.Drawing.Color.Transparent
        Me.LabName.Location = New System.Drawing.Point(16, 8)
        Me.LabName.Name = "LabName"
        Me.LabName.Size = New System.Drawing.Size(128, 20)
        Me.LabName.TabIndex = 2
        Me.LabName.Text = "Insert Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(152, 8)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 20)
        Me.txtName.TabIndex = 3
        Me.txtName.Text = ""
        '
        'CmbIndex
        '
        Me.CmbIndex.Items.AddRange(New Object() {"Data Only", "Metadata Only"})
        Me.CmbIndex.Location = New System.Drawing.Point(152, 40)
        Me.CmbIndex.Name = "CmbIndex"
        Me.CmbIndex.Size = New System.Drawing.Size(128, 21)
        Me.CmbIndex.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Index Type"
        '
        'frmSelectDataLink
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(296, 118)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.LabName)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.CmbIndex)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSelectDataLink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Data Link"
        Me.ResumeLayout(False)

    End Sub

End Class
