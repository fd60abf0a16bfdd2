' A ComboBox subclass whose drop-down override only defers to the base behaviour.
Imports System.Windows.Controls

Public Class ComboHelper
    Inherits ComboBox

    Protected Overrides Sub OnDropDownOpened(e As EventArgs)
        MyBase.OnDropDownOpened(e)
    End Sub
End Class
