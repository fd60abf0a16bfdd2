''' <summary>
''' A workbook of the selected group, as BookSet lists it: its ViewModel and its path.
''' </summary>
Public Class Workbook
    Public Property vm As ViewModel
    Public Property BookPath As String
End Class
