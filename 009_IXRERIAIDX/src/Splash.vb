' The loading splash that frmIndexes (009) and frmOperations (011) show, with a caption
' and a line of progress text. 003's frmSplash (IXRERIA.MelvoTix.frmSplash) is the program's own splash,
' with no such constructor; it sits above 009 and 011 and cannot be reached from them.
Namespace Global.IXRERIA.Melvotix.Splash
    Public Class frmSplash
        Inherits System.Windows.Forms.Form

        Private ReadOnly LabelInfo As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Fill, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter}

        Public Sub New(ByVal Caption As String)
            MyBase.New()
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.ShowInTaskbar = False
            Me.Size = New System.Drawing.Size(300, 80)
            Me.Text = Caption
            LabelInfo.Text = Caption
            Me.Controls.Add(LabelInfo)
        End Sub

        Public Property InfoText() As String
            Get
                Return LabelInfo.Text
            End Get
            Set(ByVal value As String)
                LabelInfo.Text = value
                LabelInfo.Refresh()
            End Set
        End Property
    End Class
End Namespace
