Imports IXRERIA.Data
Imports IXRERIA.Melvotix

''' <summary>007's Backup/Restore and Attach/Detach windows.</summary>
<Collection("SQL Server stand-in")>
Public Class BackupRestoreTests
    Inherits StandInTest

    ''' <summary>
    ''' Reads a private instance field by prefixing an underscore, so "TxtRestore" reads
    ''' _TxtRestore. If no such field exists, GetField gives Nothing and GetValue then throws
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target), T)
    End Function

    <Fact>
    Public Sub ARestoreOfABackupBringsBackTheDatabaseUnderItsName()
        ' The GUID in "N" form gives a new folder name on each run. It is not created here, yet
        ' the file search below needs it to exist after BackUp.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup" & Guid.NewGuid.ToString("N"))
        Registration.BackUPPath = dir
        ' Row 0 exists at backup time and row 1 is added afterwards. A working restore therefore
        ' leaves before.txt alone.
        Insert("tblDIFile", "ID_File, Path", {0, "/x/before.txt"})
        Assert.Equal(0L, New ClDbUtilities(Registration.SQLServerName, Db).BackUp())
        Insert("tblDIFile", "ID_File, Path", {1, "/x/after.txt"})
        Using f As New frmBackup
            ' Single fails unless exactly one .bak file lies anywhere under the folder.
            Field(Of TextBox)(f, "TxtRestore").Text = IO.Directory.GetFiles(dir, "*.bak", IO.SearchOption.AllDirectories).Single
            Field(Of TextBox)(f, "TxtWorkFolder").Text = dir
            ' The restore asks first (a box that a silent log doesn't show).
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
            ' The confirmation box is answered Yes so that the restore goes ahead.
            AnswerDialogs(Sub() Click(f, "BtnRestore_Click"), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Using
        ' The row added after the backup is gone once the restore has run.
        Assert.Equal({"/x/before.txt"}, Rows("SELECT Path FROM tblDIFile").Select(Function(r) CStr(r(0))))
    End Sub

    ''' <summary>Runs Copy/Rename on the database with one row, to the name given (first dropped when it is there).</summary>
    Private Shared Sub CopyOrRename(ByVal rename As Boolean, ByVal name As String)
        ' A database left under the target name is dropped through master first. DB_ID takes the
        ' name as a parameter, but DROP DATABASE cannot, so there it is spliced in brackets.
        Using con As New SqlClient.SqlConnection(Registration.SqlMasterConstr(Registration.TimeOut.Normal)),
              cmd As New SqlClient.SqlCommand("IF DB_ID(@p0) IS NOT NULL DROP DATABASE [" & name & "]", con)
            cmd.Parameters.AddWithValue("@p0", name)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
        Insert("tblDIFile", "ID_File, Path", {0, "/x/kept.txt"})
        Using f As New FrmCopyAndRename
            Dim shown = f.Controls(0).Controls
            ' The radio buttons come in the order the form's first control lists them: index 0 for
            ' copy, 1 for rename.
            shown.OfType(Of RadioButton)()(If(rename, 1, 0)).Checked = True
            ' Single throws unless that control holds exactly one TextBox.
            shown.OfType(Of TextBox).Single.Text = name
            Click(f, "BtnRun_Click")
            ' DialogResult OK is the window's sign that the job finished.
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub RenameGivesTheDatabaseItsNewNameWithItsRows()
        CopyOrRename(True, Db & "Renamed")
        Assert.Equal(Db & "Renamed", Registration.SQLDBName)
        ' Of the old and new names, only the new one may remain in sys.databases.
        Assert.Equal({Db & "Renamed"}, Rows("SELECT name FROM sys.databases WHERE name IN (@p0, @p1)", Db, Db & "Renamed").Select(Function(r) CStr(r(0))))
        Assert.Equal({"/x/kept.txt"}, Rows("SELECT Path FROM tblDIFile").Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub CopyToAFolderNotMadeYetGivesANewDatabaseWithTheRows()
        Registration.BackUPPath = IO.Path.Combine(IO.Path.GetTempPath(), "backup" & Guid.NewGuid.ToString("N"))
        CopyOrRename(False, Db & "Copy")
        ' The copy leaves Registration on the original, so the test points it at the copy and
        ' rewrites the connection before reading rows.
        Registration.SQLDBName = Db & "Copy"
        Registration.WriteSqlConnection()
        Assert.Equal({"/x/kept.txt"}, Rows("SELECT Path FROM tblDIFile").Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub AttachDetachShowsItsButtonsInsideTheWindow()
        Using f As New frmMantenaince
            f.Show()
            ' Each button must fit the client area. A right edge of at least its width means its
            ' left is not negative, and at most the client width means it is not cut off.
            For Each b As Button In {"BtnDetach", "BtnBrowse", "BtnAttach"}.Select(Function(n) Field(Of Button)(f, n))
                Assert.InRange(b.Right, b.Width, f.ClientSize.Width)
            Next
        End Using
    End Sub
End Class
