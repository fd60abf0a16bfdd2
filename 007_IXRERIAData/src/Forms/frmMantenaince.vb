Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language
''' <summary>
''' Database menu "Attach / Detach" (written from 003's call): detaches a database from the current
''' server, or attaches a data file to it under a name.
''' </summary>
Public Class frmMantenaince
    Inherits IXRERIA.UI.Forms.frmGradient
    ''' <summary>
    ''' One name serves both Detach and Attach; it starts as the registered database and Browse
    ''' replaces it with the chosen file's name.
    ''' </summary>
    Friend TxtDb As New TextBox With {.Anchor = AnchorStyles.Left Or AnchorStyles.Right}
    Friend TxtFile As New TextBox With {.Anchor = AnchorStyles.Left Or AnchorStyles.Right}
    Friend WithEvents BtnBrowse As New Button With {.Text = "..."}
    Friend WithEvents BtnDetach As New Button With {.Text = ModLang.TXT("Detach", Nothing)}
    Friend WithEvents BtnAttach As New Button With {.Text = ModLang.TXT("Attach", Nothing)}

    Public Sub New()
        Text = ModLang.TXT("Attach / Detach", Nothing)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(340, 130)
        ' Controls fill the three columns row by row, so every row needs exactly three entries to
        ' keep the buttons in the last column.
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .Padding = New Padding(8)}
        ' The names and buttons take their own width, the boxes the rest: all stay inside the window.
        grid.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize)) : grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100)) : grid.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Database", Nothing), .AutoSize = True}) : grid.Controls.Add(TxtDb) : grid.Controls.Add(BtnDetach)
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Data file", Nothing), .AutoSize = True}) : grid.Controls.Add(TxtFile) : grid.Controls.Add(BtnBrowse)
        ' Two empty labels pad the third row so Attach lands under the Detach and browse buttons.
        grid.Controls.Add(New Label With {.AutoSize = True}) : grid.Controls.Add(New Label With {.AutoSize = True}) : grid.Controls.Add(BtnAttach)
        Controls.Add(grid)
        TxtDb.Text = Registration.SQLDBName
    End Sub

    Private Sub Run(ByVal sql As String, ParamArray values() As Object)
        Try
            Cursor = Cursors.WaitCursor
            Using con As New SqlConnection(Registration.SqlMasterConstr(Registration.TimeOut.Normal))
                Using cmd As New SqlCommand(sql, con)
                    ' For Run(sql, "Sales", "D:\Sales.mdf") this adds @p0 = "Sales" and @p1 =
                    ' "D:\Sales.mdf".
                    For i As Integer = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, values(i))
                    Next
                    con.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            MsgLogBox.MsgBox(ModLang.TXT("Finished", Nothing))
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Restored in Finally so the wait cursor ends after success and failure alike.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub BtnDetach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDetach.Click
        ' Only detaching asks first; any answer but Yes leaves the server untouched.
        If MsgBox(ModLang.TXT("Are you Sure?", Nothing), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Run("EXEC sp_detach_db @dbname = @p0", TxtDb.Text)
    End Sub

    Private Sub BtnAttach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAttach.Click
        ' Attaches the one file under the name typed, without asking.
        Run("EXEC sp_attach_db @dbname = @p0, @filename1 = @p1", TxtDb.Text, TxtFile.Text)
    End Sub

    Private Sub BtnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnBrowse.Click
        Using d As New OpenFileDialog With {.Filter = "Data Files|*.mdf"}
            ' Both assignments belong to the single-line If, so Cancel leaves both boxes as they
            ' were; "D:\Data\Sales.mdf" fills the name with "Sales".
            If d.ShowDialog() = DialogResult.OK Then TxtFile.Text = d.FileName : TxtDb.Text = IO.Path.GetFileNameWithoutExtension(d.FileName)
        End Using
    End Sub
End Class
