Namespace Forms
    Partial Class frmGradient
        Inherits System.Windows.Forms.Form

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                If (Not (components) Is Nothing) Then
                    components.Dispose()
                End If
                If (Not FormBitmap Is Nothing) Then
                    FormBitmap.Dispose()
                End If
            End If
            GC.SuppressFinalize(Me)
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Public WithEvents HelpProv As System.Windows.Forms.HelpProvider
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGradient))
            Me.HelpProv = New System.Windows.Forms.HelpProvider()
            Me.SuspendLayout()
            '
            'HelpProv
            '
            Me.HelpProv.HelpNamespace = "MelvoTixHeb.chm"
            '
            'frmGradient
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.BackColor = System.Drawing.Color.White
            Me.ClientSize = New System.Drawing.Size(304, 266)
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.Name = "frmGradient"
            Me.Text = "frmGradient"
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
