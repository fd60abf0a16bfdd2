<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPowerPivotSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPowerPivotSettings))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelHeader = New System.Windows.Forms.Label
        Me.RadioButtonDisablePPR = New System.Windows.Forms.RadioButton
        Me.RadioButtonEnablePPR = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelHeader)
        Me.Panel1.Controls.Add(Me.RadioButtonDisablePPR)
        Me.Panel1.Controls.Add(Me.RadioButtonEnablePPR)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 94)
        Me.Panel1.TabIndex = 0
        '
        'LabelHeader
        '
        Me.LabelHeader.AutoSize = True
        Me.LabelHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelHeader.Location = New System.Drawing.Point(4, 4)
        Me.LabelHeader.Name = "LabelHeader"
        Me.LabelHeader.Size = New System.Drawing.Size(216, 18)
        Me.LabelHeader.TabIndex = 2
        Me.LabelHeader.Text = "Auto refresh of Power Pivot"
        '
        'RadioButtonDisablePPR
        '
        Me.RadioButtonDisablePPR.AutoSize = True
        Me.RadioButtonDisablePPR.Location = New System.Drawing.Point(3, 64)
        Me.RadioButtonDisablePPR.Name = "RadioButtonDisablePPR"
        Me.RadioButtonDisablePPR.Size = New System.Drawing.Size(66, 17)
        Me.RadioButtonDisablePPR.TabIndex = 1
        Me.RadioButtonDisablePPR.TabStop = True
        Me.RadioButtonDisablePPR.Text = "Disabled"
        Me.RadioButtonDisablePPR.UseVisualStyleBackColor = True
        '
        'RadioButtonEnablePPR
        '
        Me.RadioButtonEnablePPR.AutoSize = True
        Me.RadioButtonEnablePPR.Location = New System.Drawing.Point(3, 41)
        Me.RadioButtonEnablePPR.Name = "RadioButtonEnablePPR"
        Me.RadioButtonEnablePPR.Size = New System.Drawing.Size(64, 17)
        Me.RadioButtonEnablePPR.TabIndex = 0
        Me.RadioButtonEnablePPR.TabStop = True
        Me.RadioButtonEnablePPR.Text = "Enabled"
        Me.RadioButtonEnablePPR.UseVisualStyleBackColor = True
        '
        'frmPowerPivotSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(275, 126)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPowerPivotSettings"
        Me.Text = "Power Pivot Settings"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelHeader As System.Windows.Forms.Label
    Friend WithEvents RadioButtonDisablePPR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonEnablePPR As System.Windows.Forms.RadioButton
End Class
