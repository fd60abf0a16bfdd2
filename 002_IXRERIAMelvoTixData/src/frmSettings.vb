Imports System.Data.SqlClient
Imports IXRERIA.LANG.Language
''' <summary>
''' The lookup-table editor (opened by frmRates and 003's Entities menu): shows the
''' rows that the select text gives of one table of RatesSettings' Rates, sorted by the field, and
''' saves the edits with RatesSettings.SaveSettings. A new row takes the next number as its key.
''' </summary>
Public Class frmSettings
    Inherits IXRERIA.UI.Forms.frmGradient
    Private ReadOnly Settings As RatesSettings
    Private ReadOnly Table As DataTable
    Private ReadOnly PrimaryKey As String
    Friend Grid As New DataGridView With {.Dock = DockStyle.Fill}
    Friend WithEvents BtnSave As New Button With {.Text = ModLang.TXT("Save", Nothing), .Dock = DockStyle.Bottom}

    Public Sub New(ByVal Sql As String, ByVal TableName As String, ByVal Field As String, ByVal PrimaryKey As String, ByVal Settings As RatesSettings)
        Me.Settings = If(Settings, New RatesSettings)
        Me.PrimaryKey = PrimaryKey
        Text = ModLang.TXT(TableName, Nothing)
        ClientSize = New Size(420, 360)
        Controls.Add(Grid)
        Controls.Add(BtnSave)
        Table = Me.Settings.DsRates1.Tables(TableName)
        Table.Clear()
        Table.AcceptChanges()
        Using da As New SqlDataAdapter(Sql, Me.Settings.SqlConnection1)
            da.Fill(Table)
        End Using
        AddHandler Table.TableNewRow, AddressOf Table_TableNewRow
        ' The grid holds its own rows in the field's order, and Save writes them to the table: Mono's DataGridView
        ' bound to a DataView adds a list row each time its new row is entered, drops its editing row while a cell
        ' of it is current, and fails on a row that re-sorts while it is edited.
        For Each column As DataColumn In Table.Columns
            Grid.Columns(Grid.Columns.Add(column.ColumnName, column.ColumnName)).ValueType = column.DataType
        Next
        For Each row As DataRow In Table.Select("", Field)
            Grid.Rows(Grid.Rows.Add(row.ItemArray)).Tag = row
        Next
    End Sub

    Private Sub Table_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs)
        Dim last As Object = Table.Compute("MAX(" & PrimaryKey & ")", "")
        If Table.Columns(PrimaryKey).DataType IsNot GetType(String) Then e.Row(PrimaryKey) = If(IsDBNull(last), 1, CInt(last) + 1)
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        Grid.EndEdit()
        For Each gridRow As DataGridViewRow In Grid.Rows
            If gridRow.IsNewRow Then Continue For
            Dim row As DataRow = If(CType(gridRow.Tag, DataRow), Table.NewRow)
            For Each cell As DataGridViewCell In gridRow.Cells
                If cell.Value IsNot Nothing AndAlso Not Equals(row(cell.ColumnIndex), cell.Value) Then row(cell.ColumnIndex) = cell.Value
            Next
            If gridRow.Tag Is Nothing Then Table.Rows.Add(row) : gridRow.Tag = row : gridRow.SetValues(row.ItemArray)
        Next
        ' A row deleted in the grid is deleted in the table (Mono's DataGridView raises no UserDeletingRow for it); after the new rows
        ' took their keys, so that none takes the key of a row deleted only later in the database.
        For Each row As DataRow In Table.Select()
            If Not Grid.Rows.Cast(Of DataGridViewRow).Any(Function(gridRow) gridRow.Tag Is row) Then row.Delete()
        Next
        Settings.SaveSettings()
    End Sub
End Class
