' Sorts ListView rows by the text of one column. When both values are numeric they compare as
' numbers, when both are dates they compare as dates, and anything else compares as culture-aware
' strings. Ascending keeps that order; any other SortOrder, None included, swaps the operands to
' reverse it.
Imports System.Windows.Forms

Public Class ListViewColumnComparer
  Implements IComparer

  ''' <summary>
  ''' Zero-based sub-item index, where 0 is the item's own text.
  ''' </summary>
  Private m_ColumnNumber As Integer
  Private m_SortOrder As SortOrder

  Sub New(column_number As Integer, sort_order As SortOrder)
    Me.m_ColumnNumber = column_number
    Me.m_SortOrder = sort_order
  End Sub
  Public Function Compare(x As Object, y As Object) _
  As Integer Implements IComparer.Compare
    ' Get the items.
    Dim lvi_x As ListViewItem = DirectCast(x, ListViewItem)
    Dim lvi_y As ListViewItem = DirectCast(y, ListViewItem)

    ' Get the sub-item values.
    Dim string_x As String
    ' A row with fewer sub-items reads as "", which is neither a number nor a date. It therefore
    ' goes to the string comparison and sorts first in ascending order.
    If Not (lvi_x.SubItems.Count >
                    Me.m_ColumnNumber) Then
      string_x = ""
    Else
      string_x =
                        lvi_x.SubItems(Me.m_ColumnNumber).Text
    End If

    Dim string_y As String
    If Not (lvi_y.SubItems.Count >
                   Me.m_ColumnNumber) Then
      string_y = ""
    Else
      string_y =
                        lvi_y.SubItems(Me.m_ColumnNumber).Text
    End If

    ' Compare them.
    If Me.m_SortOrder = SortOrder.Ascending Then
      ' For example, "9" and "10" compare as 9 < 10, whereas as strings "10" would come first.
      If IsNumeric(string_x) And IsNumeric(string_y) Then
        ' CDbl reads the whole number with the current culture, the same one IsNumeric checks against.
        Return CDbl(string_x).CompareTo(CDbl(string_y))
      ElseIf IsDate(string_x) And IsDate(string_y) Then
        Return DateTime.Parse(string_x).
      CompareTo(DateTime.Parse(string_y))
      Else
        Return String.Compare(string_x, string_y)
      End If
    Else
      If IsNumeric(string_x) And IsNumeric(string_y) Then
        Return CDbl(string_y).CompareTo(CDbl(string_x))
      ElseIf IsDate(string_x) And IsDate(string_y) Then
        Return DateTime.Parse(string_y).
      CompareTo(DateTime.Parse(string_x))
      Else
        Return String.Compare(string_y, string_x)
      End If
    End If
  End Function
End Class
