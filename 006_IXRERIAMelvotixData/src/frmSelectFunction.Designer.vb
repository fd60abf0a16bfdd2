<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectFunction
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectFunction))
        Me.TeldenoSelectFunction1 = New IXRERIA.DI_Controls.teldenoSelectFunction()
        Me.SuspendLayout()
        '
        'TeldenoSelectFunction1
        '
        Me.TeldenoSelectFunction1.BackColor = System.Drawing.Color.White
        Me.TeldenoSelectFunction1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeldenoSelectFunction1.FormGradientType = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.TeldenoSelectFunction1.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TeldenoSelectFunction1.GradientFillForm = True
        Me.TeldenoSelectFunction1.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.TeldenoSelectFunction1.Location = New System.Drawing.Point(0, 0)
        Me.TeldenoSelectFunction1.Name = "TeldenoSelectFunction1"
        Me.TeldenoSelectFunction1.Size = New System.Drawing.Size(504, 158)
        Me.TeldenoSelectFunction1.TabIndex = 0
        '
        'frmSelectFunction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 158)
        Me.Controls.Add(Me.TeldenoSelectFunction1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectFunction"
        Me.Tag = "Select Function"
        Me.Text = "Select Function"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TeldenoSelectFunction1 As IXRERIA.DI_Controls.teldenoSelectFunction
End Class
