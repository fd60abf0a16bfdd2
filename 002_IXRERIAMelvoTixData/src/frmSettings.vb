Imports System.Data.SqlClient
Imports IXRERIA.LANG.Language
''' <summary>
''' The lookup-table editor (written from its callers: frmRates and 003's Entities menu): shows the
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
        ' The rows are put in the field's order once, not through a sorted view: under Mono's DataGridView a
        ' row that re-sorts while it is edited (a renamed or a new row) throws and makes the grid add rows.
        Dim read As DataTable = Table.Clone
        Using da As New SqlDataAdapter(Sql, Me.Settings.SqlConnection1)
            da.Fill(read)
        End Using
        For Each row As DataRow In read.Select("", Field)
            Table.ImportRow(row)
        Next
        AddHandler Table.TableNewRow, AddressOf Table_TableNewRow
        Grid.DataSource = Table.DefaultView
    End Sub

    Private Sub Table_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs)
        Dim last As Object = Table.Compute("MAX(" & PrimaryKey & ")", "")
        If Table.Columns(PrimaryKey).DataType IsNot GetType(String) Then e.Row(PrimaryKey) = If(IsDBNull(last), 1, CInt(last) + 1)
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        Grid.EndEdit()
        Settings.SaveSettings()
    End Sub
End Class
