' Adds a private RunCube helper that returns a Long default.
Partial Public Class RunCube
   Private Function GetDefaultValue() As Long

      Dim cnt As Long

      ' cnt is never assigned, so this always returns 0.
      Return cnt

   End Function
End Class
