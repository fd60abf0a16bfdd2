Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language
''' <summary>
''' Database menu "Copy / Rename" (written from 003's call): renames the current database, or
''' copies it (backup and restore) under a new name beside its own files. OK on success.
''' </summary>
Public Class FrmCopyAndRename
    Inherits IXRERIA.UI.Forms.frmGradient
    Friend TxtName As New TextBox With {.Width = 200}
    Friend RadioCopy As New RadioButton With {.Text = ModLang.TXT("Copy", Nothing), .Checked = True, .AutoSize = True}
    Friend RadioRename As New RadioButton With {.Text = ModLang.TXT("Rename", Nothing), .AutoSize = True}
    ''' <summary>
    ''' WithEvents lets BtnRun_Click take the button's clicks through its Handles clause.
    ''' </summary>
    Friend WithEvents BtnRun As New Button With {.Text = ModLang.TXT("Run", Nothing)}

    Public Sub New()
        Text = ModLang.TXT("Copy / Rename Database", Nothing) & " " & Registration.SQLDBName
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(320, 110)
        ' In two columns the controls fill row by row: the radio pair, then the label and name
        ' box, then an empty label that puts the button under the box.
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
        grid.Controls.Add(RadioCopy) : grid.Controls.Add(RadioRename)
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("New Name", Nothing), .AutoSize = True}) : grid.Controls.Add(TxtName)
        grid.Controls.Add(New Label) : grid.Controls.Add(BtnRun)
        Controls.Add(grid)
    End Sub

    Private Sub BtnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnRun.Click
        ' Only surrounding spaces are trimmed; the name is otherwise used as typed.
        Dim NewName As String = Trim(TxtName.Text)
        If NewName.Length = 0 Then MsgLogBox.MsgBox(ModLang.TXT("Not Allowed Empty Name", Nothing)) : Exit Sub
        Dim OldName As String = Registration.SQLDBName
        Try
            Cursor = Cursors.WaitCursor
            If RadioRename.Checked Then
                Using con As New SqlConnection(Registration.SqlMasterConstr(Registration.TimeOut.Normal))
                    ' ALTER DATABASE takes no parameters: both names are bracketed with each "]" doubled.
                    Using cmd As New SqlCommand("ALTER DATABASE [" & OldName.Replace("]", "]]") & "] MODIFY NAME = [" & NewName.Replace("]", "]]") & "]", con)
                        con.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                ' This is reached only after ALTER DATABASE succeeds, so the stored connection is
                ' switched to the new name only after a real rename.
                Registration.SQLDBName = NewName
                Registration.WriteSqlConnection()
            Else
                ' The directory of one of the source database's files, so the copy's files are
                ' placed beside it.
                Dim folder As String = ""
                Using con As New SqlConnection(Registration.SqlMasterConstr(Registration.TimeOut.Normal))
                    ' TOP 1 with no ORDER BY takes whichever file row the server returns first;
                    ' only its directory is used.
                    Using cmd As New SqlCommand("SELECT TOP 1 physical_name FROM sys.master_files WHERE database_id = DB_ID(@p0)", con)
                        cmd.Parameters.AddWithValue("@p0", OldName)
                        con.Open()
                        Dim file As Object = cmd.ExecuteScalar
                        If file IsNot Nothing AndAlso Not IsDBNull(file) Then folder = IO.Path.GetDirectoryName(CStr(file))
                        ' The server makes the backup's folder, as ClDbUtilities.BackUp does.
                        cmd.CommandText = "EXEC master.dbo.xp_create_subdir @p1"
                        cmd.Parameters.AddWithValue("@p1", Registration.BackUPPath)
                        cmd.ExecuteNonQuery()
                        ' The same command is reused: @p0 still holds the old name, and @p1
                        ' changes from the folder to the backup file.
                        cmd.CommandText = "BACKUP DATABASE @p0 TO DISK = @p1 WITH INIT"
                        ' The file name is fixed for each source database and WITH INIT overwrites
                        ' it, so each copy replaces the previous copy's backup file.
                        cmd.Parameters("@p1").Value = IO.Path.Combine(Registration.BackUPPath, OldName & "_Copy.bak")
                        cmd.CommandTimeout = 0
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                ' RestoreDatabase reports its own errors, so on failure the form just stays open
                ' without OK.
                If New ClDbUtilities(Registration.SQLServerName, OldName).RestoreDatabase(IO.Path.Combine(Registration.BackUPPath, OldName & "_Copy.bak"), NewName, folder) <> 0 Then Exit Sub
            End If
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Finally also runs on the Exit Sub above, so the cursor is reset on every path.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
