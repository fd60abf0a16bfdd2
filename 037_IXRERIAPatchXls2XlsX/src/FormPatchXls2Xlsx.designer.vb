<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPatchXls2Xlsx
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPatchXls2Xlsx))
        Me.ButtonPatch = New System.Windows.Forms.Button()
        Me.ButtonPatchDataImport = New System.Windows.Forms.Button()
        Me.ButtonPatchAll = New System.Windows.Forms.Button()
        Me.ButtonKillExcel = New System.Windows.Forms.Button()
        Me.RadioButtonxls2xlsx = New System.Windows.Forms.RadioButton()
        Me.RadioButtonxlsx2xls = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'ButtonPatch
        '
        Me.ButtonPatch.Location = New System.Drawing.Point(12, 41)
        Me.ButtonPatch.Name = "ButtonPatch"
        Me.ButtonPatch.Size = New System.Drawing.Size(138, 23)
        Me.ButtonPatch.TabIndex = 0
        Me.ButtonPatch.Text = "&Patch MetaData"
        Me.ButtonPatch.UseVisualStyleBackColor = True
        Me.ButtonPatch.Visible = False
        '
        'ButtonPatchDataImport
        '
        Me.ButtonPatchDataImport.Location = New System.Drawing.Point(12, 70)
        Me.ButtonPatchDataImport.Name = "ButtonPatchDataImport"
        Me.ButtonPatchDataImport.Size = New System.Drawing.Size(138, 23)
        Me.ButtonPatchDataImport.TabIndex = 3
        Me.ButtonPatchDataImport.Text = "Patch &Data Import"
        Me.ButtonPatchDataImport.UseVisualStyleBackColor = True
        Me.ButtonPatchDataImport.Visible = False
        '
        'ButtonPatchAll
        '
        Me.ButtonPatchAll.Location = New System.Drawing.Point(12, 12)
        Me.ButtonPatchAll.Name = "ButtonPatchAll"
        Me.ButtonPatchAll.Size = New System.Drawing.Size(138, 23)
        Me.ButtonPatchAll.TabIndex = 4
        Me.ButtonPatchAll.Text = "Patch &All"
        Me.ButtonPatchAll.UseVisualStyleBackColor = True
        '
        'ButtonKillExcel
        '
        Me.ButtonKillExcel.Location = New System.Drawing.Point(197, 70)
        Me.ButtonKillExcel.Name = "ButtonKillExcel"
        Me.ButtonKillExcel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonKillExcel.TabIndex = 1
        Me.ButtonKillExcel.Text = "&Kill Excel"
        Me.ButtonKillExcel.UseVisualStyleBackColor = True
        Me.ButtonKillExcel.Visible = False
        '
        'RadioButtonxls2xlsx
        '
        Me.RadioButtonxls2xlsx.AutoSize = True
        Me.RadioButtonxls2xlsx.Checked = True
        Me.RadioButtonxls2xlsx.Location = New System.Drawing.Point(189, 12)
        Me.RadioButtonxls2xlsx.Name = "RadioButtonxls2xlsx"
        Me.RadioButtonxls2xlsx.Size = New System.Drawing.Size(83, 17)
        Me.RadioButtonxls2xlsx.TabIndex = 5
        Me.RadioButtonxls2xlsx.Text = "*.xls to *.xlsx"
        Me.RadioButtonxls2xlsx.UseVisualStyleBackColor = True
        '
        'RadioButtonxlsx2xls
        '
        Me.RadioButtonxlsx2xls.AutoSize = True
        Me.RadioButtonxlsx2xls.Location = New System.Drawing.Point(188, 35)
        Me.RadioButtonxlsx2xls.Name = "RadioButtonxlsx2xls"
        Me.RadioButtonxlsx2xls.Size = New System.Drawing.Size(83, 17)
        Me.RadioButtonxlsx2xls.TabIndex = 6
        Me.RadioButtonxlsx2xls.Text = "*.xlsx to *.xls"
        Me.RadioButtonxlsx2xls.UseVisualStyleBackColor = True
        '
        'FormPatchXls2Xlsx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 114)
        Me.Controls.Add(Me.RadioButtonxlsx2xls)
        Me.Controls.Add(Me.RadioButtonxls2xlsx)
        Me.Controls.Add(Me.ButtonPatchAll)
        Me.Controls.Add(Me.ButtonPatchDataImport)
        Me.Controls.Add(Me.ButtonKillExcel)
        Me.Controls.Add(Me.ButtonPatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormPatchXls2Xlsx"
        Me.Text = "Patch xls to xlsx"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonPatch As System.Windows.Forms.Button
    Friend WithEvents ButtonPatchDataImport As System.Windows.Forms.Button
    Friend WithEvents ButtonPatchAll As Windows.Forms.Button
    Friend WithEvents ButtonKillExcel As Windows.Forms.Button
    Friend WithEvents RadioButtonxls2xlsx As Windows.Forms.RadioButton
    Friend WithEvents RadioButtonxlsx2xls As Windows.Forms.RadioButton
End Class
