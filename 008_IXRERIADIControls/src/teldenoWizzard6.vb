''' <summary>
''' Empty user control class; its Load handler does nothing.
''' </summary>
Public Class teldenoWizzard6

   Private Sub teldenoWizzard6_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
   End Sub
End Class
