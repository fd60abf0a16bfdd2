Imports IXRERIA.Data
Imports IXRERIA.Melvotix

''' <summary>007's Backup/Restore and Attach/Detach windows.</summary>
<Collection("SQL Server stand-in")>
Public Class BackupRestoreTests
    Inherits StandInTest

    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target), T)
    End Function

    <Fact>
    Public Sub ARestoreOfABackupBringsBackTheDatabaseUnderItsName()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup" & Guid.NewGuid.ToString("N"))
        Registration.BackUPPath = dir
        Dim sent = Statements(Sub() Call New ClDbUtilities(Registration.SQLServerName, Db).BackUp())
        Dim file As String = Text.RegularExpressions.Regex.Match(sent.Single(Function(s) s.Contains("BACKUP DATABASE")), "@p1=N'([^']*)'").Groups(1).Value
        Using f As New frmBackup
            Field(Of TextBox)(f, "TxtRestore").Text = file
            Field(Of TextBox)(f, "TxtWorkFolder").Text = dir
            ' The restore asks first (a box that a silent log doesn't show).
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
            sent = Statements(Sub() AnswerDialogs(Sub() Click(f, "BtnRestore_Click"), fill:=Sub(d) d.DialogResult = DialogResult.Yes))
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Using
        Assert.Contains(sent, Function(s) s.Contains("RESTORE DATABASE @p0 FROM DISK = @p1") AndAlso s.Contains("@p0=N'" & Db & "'"))
    End Sub

    <Fact>
    Public Sub AttachDetachShowsItsButtonsInsideTheWindow()
        Using f As New frmMantenaince
            f.Show()
            For Each b As Button In {"BtnDetach", "BtnBrowse", "BtnAttach"}.Select(Function(n) Field(Of Button)(f, n))
                Assert.InRange(b.Right, b.Width, f.ClientSize.Width)
            Next
        End Using
    End Sub
End Class
