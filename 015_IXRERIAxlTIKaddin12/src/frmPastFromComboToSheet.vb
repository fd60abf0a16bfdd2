' A dialog where the user picks an item from a list view and writes its text into the current
' Excel selection as literal text. On load it attaches itself as an owned window of the Excel main
' window. When shown, it snapshots the list items, and the filter box rebuilds the list from that
' snapshot, so the list must be filled before Shown fires. Clicking a column header sorts by that
' column.
Option Explicit On

Imports System.IO
Imports System.Diagnostics

Friend Class frmPastFromComboToSheet
    Inherits IXRERIA.UI.Forms.frmGradient

    Dim iPasteColumn As Short

    Public Property InitialItems As List(Of ListViewItem)

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub
    Private Sub cmdPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaste.Click
        If ListView1.FocusedItem Is Nothing Then Exit Sub
        With xlHost.Selection
            ' Setting the text format before the formula keeps the value as typed, e.g. "00123"
            ' keeps its leading zeros instead of becoming 123.
            .NumberFormat = "@"
            .Formula = ListView1.FocusedItem.Text
        End With
        Me.Close()

    End Sub
    Private Sub frmPastFromComboToSheet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A relative help file name is made absolute against the startup folder, but only when the
        ' file actually exists there.
        If File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) Then
            HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace
        End If
        Dim lHdl As Integer
        On Error Resume Next
        ' Failure is ignored; the form then simply stays without an Excel owner.
        lHdl = SetNewParent(Me.Handle.ToInt32, xlHost.Hwnd)
        On Error GoTo 0

    End Sub
    Dim m_SortingColumn As ColumnHeader
    Private m_SortOrder As SortOrder = SortOrder.None


    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        Try
            ' Keeps items where any subitem, including the item's own text, starts with the filter
            ' using a case-sensitive match. An empty filter keeps all items, and deleting
            ' characters brings items back because the source is always the full snapshot.
            Dim filteredItems = (From it As ListViewItem In InitialItems
                                 Where it.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(si) si.Text.StartsWith(txtFilter.Text))).ToArray

            ListView1.Items.Clear()
            ListView1.Items.AddRange(filteredItems)

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub frmPastFromComboToSheet_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        InitialItems = ListView1.Items.Cast(Of ListViewItem)().ToList
    End Sub

    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim clickedCol As ColumnHeader = Me.ListView1.Columns(e.Column)
        ' First click on any column sorts ascending, a repeat click on the same column flips the
        ' direction, and a click on a different column resets it to ascending.
        If Me.m_SortingColumn Is Nothing Then
            Me.m_SortOrder = SortOrder.Ascending
        Else
            If clickedCol.Equals(m_SortingColumn) Then
                If Me.m_SortOrder = SortOrder.Ascending Then
                    Me.m_SortOrder = SortOrder.Descending
                Else
                    Me.m_SortOrder = SortOrder.Ascending
                End If
            Else
                Me.m_SortOrder = SortOrder.Ascending
            End If
        End If
        Me.m_SortingColumn = clickedCol

        Me.ListView1.ListViewItemSorter = New ListViewColumnComparer(e.Column, Me.m_SortOrder)
        Me.ListView1.Sort()
    End Sub
End Class
