' Lists the user tables of a SQL Server database in a combo box, loads a chosen table into a grid,
' and writes grid edits back to that table. Loading the form runs IniGrid, which fills the combo
' box. ViewDb_Click and ShowTbl then replace the shared Con, Da and Ds for the chosen table and
' record its name in txtLocation. cmdUpdate reuses that adapter and name, so a table must be
' loaded before saving.
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.LANG.Language

Public Class frmGrid

    Private Con As System.Data.SqlClient.SqlConnection
    Private Da As System.Data.SqlClient.SqlDataAdapter
    Private Ds As New DataSet
    Private sCon As String

    Sub New()
        ' The license key is set before InitializeComponent creates the grid control.
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        InitializeComponent()
        ' Designer captions are passed through txt, and its result replaces the shown text.
        Text = txt(Text, Nothing)
        txtLocation.Text = txt(txtLocation.Text, Nothing)
        txtRowCnt.Text = txt(txtRowCnt.Text, Nothing)
    End Sub
    Public Sub IniGrid()
        ' With no database name there is nothing to list, so the form closes straight away.
        If registration.SQLDBName.Length = 0 Then
            MsgBox(txt("No connection or Sql provided", Nothing))
            Close()
            Exit Sub
        End If
        Dim Con As System.Data.SqlClient.SqlConnection = Nothing
        Dim adapter As System.Data.SqlClient.SqlDataAdapter
        Dim dsTables As New DataSet
        Try
            Con = New System.Data.SqlClient.SqlConnection(registration.SqlConstr(registration.TimeOut.[Long]))
            ' In sysobjects, xtype 'U' selects only user tables, not system objects or views.
            adapter = New System.Data.SqlClient.SqlDataAdapter("SELECT name FROM sysobjects WHERE xtype = N'U'", Con)
            adapter.Fill(dsTables, "sysobjects")

            With cmbDatabases
                .DataSource = dsTables.Tables("sysobjects")
                .DisplayMember = "name"
                .SelectedItem = 0
            End With
        Catch ex As Exception
            MsgBox(ex, False)
            ' State converts to True for any state except Closed, which is zero.
            If Con IsNot Nothing AndAlso Con.State Then
                Con.Close()
                dsTables.Clear()
            End If
        Finally
        End Try
        Refresh()
    End Sub

    Private Sub ViewDb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewDb.Click
        Dim tableName As String = cmbDatabases.Text
        Try
            If tableName.Length = 0 Then Return
            Con = New System.Data.SqlClient.SqlConnection(registration.SqlConstr(registration.TimeOut.[Short]))
            ' Closing brackets are doubled so the name stays one quoted identifier; for example,
            ' a]b becomes [a]]b].
            Da = New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM [" & tableName.Replace("]", "]]") & "]", Con)
            ' The builder writes the UPDATE, INSERT and DELETE that cmdUpdate sends.
            Dim Cb As New System.Data.SqlClient.SqlCommandBuilder(Da)
            ' Emptying a previously loaded copy first means the Fill below starts clean instead of
            ' adding to rows from an earlier load.
            If Ds.Tables.Contains(tableName) Then Ds.Tables(tableName).Clear()
            Da.Fill(Ds, tableName)
            With GridControl1
                .DataSource = Ds.Tables(tableName)
            End With
            ' The count is read back from the grid after binding, shown with the translated word
            ' for rows.
            txtRowCnt.Text = (GridControl1.DataRows.Count & " " & txt("rows", Nothing))
            ' cmdUpdate reads this text to know which DataSet table to save.
            txtLocation.Text = tableName
        Catch ex As Exception
            MsgBox(ex, False)
            If Con IsNot Nothing Then Con.Close()
            If Ds.Tables.Contains(tableName) Then Ds.Tables(tableName).Clear()
        Finally
        End Try
        Refresh()
    End Sub

    Private Sub GridControl1_SelectedRowsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridControl1.SelectedRowsChanged

    End Sub

    Private Sub cmbDatabases_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDatabases.SelectedIndexChanged

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUpdate.Click
        Try
            ' Sends the grid's added, changed and deleted rows through the commands generated for
            ' the most recently loaded adapter.
            Da.Update(Ds, txtLocation.Text)
        Catch ex As Exception
            MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Private Sub frmGrid_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        IniGrid()
    End Sub

    ''' <summary>
    ''' Show a specific table
    ''' </summary>
    ''' <param name="tblName">Name of the table to show</param>
    Public Sub ShowTbl(ByVal tblName As String)
        Try
            If tblName.Length = 0 Then Return 'no table specified
            Con = New System.Data.SqlClient.SqlConnection(registration.SqlConstr(registration.TimeOut.[Short]))
            Da = New System.Data.SqlClient.SqlDataAdapter("SELECT * FROM " & tblName, Con)
            ' The builder writes the UPDATE, INSERT and DELETE that cmdUpdate sends.
            Dim Cb As New System.Data.SqlClient.SqlCommandBuilder(Da)
            ' As in ViewDb_Click, an earlier copy of the table is emptied before refilling.
            If Ds.Tables.Contains(tblName) Then Ds.Tables(tblName).Clear()
            Da.Fill(Ds, tblName)
            With GridControl1
                .DataSource = Ds.Tables(tblName)
            End With
            txtRowCnt.Text = (GridControl1.DataRows.Count & " " & txt("rows", Nothing))
            ' Records the table name that cmdUpdate will use when saving.
            txtLocation.Text = tblName
        Catch ex As Exception
            MsgBox(ex, False)
            If Con IsNot Nothing Then Con.Close()
            If Ds.Tables.Contains(tblName) Then Ds.Tables(tblName).Clear()
        Finally
        End Try
    End Sub
End Class
