''' <summary>The columns to sort by their key column, table by table, in the model of one workbook.</summary>
Public Class ModelColumnSet
    Public Property Workbook As String
    Public Property ColumnsPerTable As New List(Of TableColumnSet)
End Class

''' <summary>A model table and its columns: each column (Key) with the key column it is sorted by (Value).</summary>
Public Class TableColumnSet
    Public Property Table As String
    Public Property Columns As New Dictionary(Of String, String)
End Class
