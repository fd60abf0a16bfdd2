<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoWizzard6
   Inherits IXRERIA.UI.UserControls.UserControlGradient

   'UserControl1 overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   Friend WithEvents Label1 As System.Windows.Forms.Label

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(127, 178)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "Press Fiinish to save or cancel to leave"
        Me.Label1.Text = "Press Fiinish to save or cancel to leave"
        '
        'teldenoWizzard6
        '
        Me.Controls.Add(Me.Label1)
        Me.Name = "teldenoWizzard6"
        Me.Size = New System.Drawing.Size(462, 378)
        Me.ResumeLayout(False)

    End Sub

End Class
