Namespace UserControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UserControlGradient
    Inherits UserControl

#Region "Windows Form Designer generated code"

    'UserControl overrides dispose to clean up the component list.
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

    Public WithEvents HelpProv As HelpProvider


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.HelpProv = New System.Windows.Forms.HelpProvider()
        Me.HelpProv.HelpNamespace = "MelvoTixHeb.chm"
        '
        'UserControlGradient
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Name = "UserControlGradient"
        Me.Size = New System.Drawing.Size(456, 384)

    End Sub

#End Region

End Class
End Namespace
