' Exposes one routine that shows the Tik view through MenuActions.ShowTik.
Imports VB = Microsoft.VisualBasic

' ReSharper disable once InconsistentNaming
Module ModOpenTIK

    Private psLastTikPath As String

    Public Function ChckTikOpen() As Integer
        MenuActions.ShowTik()

    End Function

End Module
