Imports IXRERIA.Melvotix

''' <summary>Database > Create DB with the script that 003 installs, then Database > Show Tables.</summary>
Public Class CreateDbTests
    Inherits StandInTest

    <Fact> Public Sub CreateDbMakesTheScriptsTablesThatShowTablesLists()
        ' The install folder is 003's output folder, which holds the script in Scripts/CreateDB.
        Dim install As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(Script()), "..", "..", "bin", "Release")) & "/"
        Dim installed As String = IO.Path.Combine(install, "Scripts", "CreateDB", "CreateMelvoTixDB.sql")
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\IXRERIA\MelvoTix 17")
            k.SetValue("InstallPath", install)
        End Using
        Const name As String = "CreateDbTests"
        Using con As New SqlClient.SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, Registration.SQLServerName, "master")),
              cmd As New SqlClient.SqlCommand("IF DB_ID(@p0) IS NOT NULL DROP DATABASE [" & name & "]", con)
            cmd.Parameters.AddWithValue("@p0", name)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
        Using f As New IXRERIA.Data.FrmCreateDb
            f.Show()
            Find(Of TextBox)(f, "txtDb").Text = name
            ' The script dialog opens on <InstallPath>\Scripts\CreateDB; the script is picked there.
            AnswerDialogs(Sub() Click(f, "BbtnCreateTwo_Click"), True,
                          Sub(d) d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = IO.Path.GetFileName(installed))
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' Set As Default made it the database that Show Tables lists.
        Assert.Equal(name, Registration.SQLDBName)
        Using grid As New IXRERIA.Melvotix.Data.frmGrid
            grid.IniGrid()
            Dim listed = DirectCast(Find(Of ComboBox)(grid, "cmbDatabases").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name")))
            Dim created = Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(installed), "CREATE TABLE \[dbo\]\.\[(\w+)\]").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
            Assert.Equal(created.OrderBy(Function(n) n), listed.OrderBy(Function(n) n))
        End Using
    End Sub
End Class
