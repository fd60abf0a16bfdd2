''' <summary>
''' A workbook of the selected group, as BookSet lists it (the item class is not in the first commit):
''' written from its use, its ViewModel and its path.
''' </summary>
Public Class Workbook
    Public Property vm As ViewModel
    Public Property BookPath As String
End Class
