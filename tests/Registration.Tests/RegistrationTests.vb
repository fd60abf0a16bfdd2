' Settings live in HKCU "Software\IXRERIA\MelvoTix 17"; each test puts back the values it found there.
Public Class RegistrationTests
    Implements IDisposable
    ''' <summary>
    ''' Key is the user's settings key, and SqlKey its subkey for the SQL connection values.
    ''' </summary>
    Private Const Key As String = "Software\IXRERIA\MelvoTix 17"
    Private Const SqlKey As String = Key & "\SqlServer"
    ''' <summary>
    ''' saved maps each key path to the value names and values found there before the test.
    ''' </summary>
    Private ReadOnly saved As New Dictionary(Of String, Dictionary(Of String, Object))

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this snapshot is taken before every test;
    ''' CreateSubKey also opens a key that doesn't exist yet.
    ''' </summary>
    Public Sub New()
        MsgLogBox.LogSilent = True
        For Each k In {Key, SqlKey}
            Dim values As New Dictionary(Of String, Object)
            Using r = Registry.CurrentUser.CreateSubKey(k)
                For Each n In r.GetValueNames() : values(n) = r.GetValue(n) : Next
            End Using
            saved(k) = values
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Values that the test added are deleted first, then each saved value is written back, so
        ' a test leaves no value it created behind.
        For Each k In saved.Keys
            Using r = Registry.CurrentUser.CreateSubKey(k)
                For Each n In r.GetValueNames()
                    If Not saved(k).ContainsKey(n) Then r.DeleteValue(n)
                Next
                For Each v In saved(k) : r.SetValue(v.Key, v.Value) : Next
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Stored reads the raw registry value and bypasses Registration, so a test can check whether
    ''' the value was stored encrypted.
    ''' </summary>
    Private Shared Function Stored(name As String) As Object
        Using r = Registry.CurrentUser.OpenSubKey(SqlKey)
            Return r.GetValue(name)
        End Using
    End Function

    <Fact>
    Public Sub StoresTheSqlLoginAndBuildsSqlConstrForATimeOut()
        Registration.SQLServerName = "127.0.0.1"
        Registration.SQLDBName = "MelvoTixTest"
        Registration.NTAuthentication = False
        Registration.SQLUser = "sa"
        Registration.SQLPwd = "Secret1"
        Registration.TimeOutMedium = "600"
        Registration.WriteSqlConnection()

        Assert.NotEqual("Secret1", Stored("SQLPwd"))
        ' The test expects the Extended timeout to take TimeOutMedium's 600.
        Dim s = Registration.SqlConstr(Registration.TimeOut.Extended)
        Assert.Contains(";Initial Catalog=MelvoTixTest;User ID=sa;Password=Secret1;Data Source=127.0.0.1;", s)
        Assert.EndsWith(";Connect Timeout=600", s)
    End Sub

    ' SqlConstr reads the snapshot that WriteSqlConnection stores; ConnectionString builds from the live values.
    <Fact>
    Public Sub SqlConstrVariants()
        Registration.SQLServerName = "127.0.0.1"
        Registration.SQLDBName = "Db1"
        Registration.NTAuthentication = True
        Registration.TimeOutShort = "15"
        Registration.TimeOutLong = "0"
        ' WriteSqlConnection stores the snapshot that SqlConstr reads; changes made after it reach
        ' SqlConstr only through another write.
        Registration.WriteSqlConnection()

        Dim s = Registration.SqlConstr()
        Assert.Contains(";Trusted_connection=True;Data Source=127.0.0.1;", s)
        Assert.DoesNotContain("User ID", s)
        ' With no argument, SqlConstr ends with TimeOutShort's 15.
        Assert.EndsWith(";Connect Timeout=15", s)
        Assert.EndsWith(";Connect Timeout=0", Registration.SqlConstr(Registration.TimeOut.None))
        Assert.Contains(";Initial Catalog=Master;", Registration.SqlMasterConstr(Registration.TimeOut.Normal))

        Registration.SQLDBName = "Db2"
        ' Db2 was set after the write, so the snapshot still says Db1 while ConnectionString
        ' already uses Db2.
        Assert.Contains(";Initial Catalog=Db1;", Registration.SqlConstr(Registration.TimeOut.Normal))
        Assert.Contains(";Initial Catalog=Db2;", Registration.ConnectionString())

        ' A plain-text snapshot (as a setup script writes it) is used once, then rebuilt encrypted.
        Using r = Registry.CurrentUser.CreateSubKey(SqlKey)
            r.SetValue("ConnectionString", "Data Source=127.0.0.1;Initial Catalog=Plain")
        End Using
        ' The plain value is returned once with the timeout appended; the next call at 266 already
        ' shows Db2, which means the snapshot was rebuilt from the live values.
        Assert.Equal("Data Source=127.0.0.1;Initial Catalog=Plain;Connect Timeout=15", Registration.SqlConstr(Registration.TimeOut.Standard))
        Assert.Contains(";Initial Catalog=Db2;", Registration.SqlConstr(Registration.TimeOut.Standard))
    End Sub

    ' A login written in plain text is read as it is and stored encrypted from then on.
    <Fact>
    Public Sub PlainSqlLoginIsReadAndEncryptedInPlace()
        Using r = Registry.CurrentUser.CreateSubKey(SqlKey)
            r.SetValue("User", "melvo")
        End Using
        Assert.Equal("melvo", Registration.SQLUser)
        ' Reading the plain login rewrote it, so the stored value no longer matches, yet the
        ' second read still decrypts it to "melvo".
        Assert.NotEqual("melvo", Stored("User"))
        Assert.Equal("melvo", Registration.SQLUser)
    End Sub

    Private Shared Function Field(f As Form, name As String) As Control
        ' Find searches nested containers; (0) throws when no control has that name.
        Return f.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub WorkFilesSavesThePathsItShows()
        ' A new GUID-named root means none of the three folders exists before the save.
        Dim root = Path.Combine(Path.GetTempPath(), "wf" & Guid.NewGuid().ToString("N"))
        Using f As New frmWorkFiles
            f.Show()
            Field(f, "TextBoxWorkDir").Text = Path.Combine(root, "Work")
            Field(f, "TextBoxLogs").Text = Path.Combine(root, "Log")
            Field(f, "TextBoxTemps").Text = Path.Combine(root, "Temp")
            CType(Field(f, "CheckBoxUseBulkInsert"), CheckBox).Checked = False
            CType(Field(f, "GradientButtonSave"), Button).PerformClick()
            f.Close()
            ' Closing a form shown with Show disposes it.
            Assert.True(f.IsDisposed)
        End Using
        Assert.Equal(Path.Combine(root, "Work"), Registration.WorkPath)
        Assert.Equal(Path.Combine(root, "Log"), Registration.LogPath)
        Assert.Equal(Path.Combine(root, "Temp"), Registration.TempPath)
        Assert.False(Registration.UseBulkInsert)
        ' Delete throws if the root folder doesn't exist by then, so this also checks that the
        ' folders were made.
        Directory.Delete(root, True)
    End Sub

    ' A folder that can't be written keeps every stored path.
    <Fact>
    Public Sub WorkFilesKeepsTheStoredPathsWhenAFolderCannotBeWritten()
        Dim before = Registration.WorkPath
        Using f As New frmWorkFiles
            f.Show()
            ' On Linux no folder can be made under /proc, so the save has to fail for this path.
            Field(f, "TextBoxWorkDir").Text = "/proc/no-such-dir/Work"
            CType(Field(f, "GradientButtonSave"), Button).PerformClick()
        End Using
        Assert.Equal(before, Registration.WorkPath)
    End Sub

    ' A handler of LanguageChanged reads the language just chosen.
    <Fact>
    Public Sub LanguageChangedHandlersSeeTheNewLanguage()
        ' Starting from "en" makes setting "he" a change from the current value.
        Registration.LangSettings = "en"
        Dim seen As String = Nothing
        ' The handler reads the property itself, which shows that the new value is stored before
        ' the event is raised.
        Dim h As Registration.LanguageChangedEventHandler = Sub() seen = Registration.LangSettings
        AddHandler Registration.LanguageChanged, h
        Try
            Registration.LangSettings = "he"
        Finally
            ' The event is shared, so the handler is removed even when the setter throws;
            ' otherwise it would outlive this test.
            RemoveHandler Registration.LanguageChanged, h
        End Try
        Assert.Equal("he", seen)
    End Sub

    ' A SQL password holding a semicolon and an equals sign reaches SqlClient whole.
    <Fact>
    Public Sub APasswordWithASemicolonStaysOnePassword()
        Registration.SQLServerName = "127.0.0.1"
        Registration.SQLDBName = "MelvoTixTest"
        Registration.NTAuthentication = False
        Registration.SQLUser = "sa"
        Registration.SQLPwd = "Se;cret=1"
        Registration.WriteSqlConnection()
        ' The builder parses the whole connection string again, so getting "Se;cret=1" back shows
        ' that the semicolon and equals sign didn't split the password into another key.
        Dim b As New System.Data.SqlClient.SqlConnectionStringBuilder(Registration.SqlConstr(Registration.TimeOut.Normal))
        Assert.Equal("Se;cret=1", b.Password)
        Assert.Equal("127.0.0.1", b.DataSource)
    End Sub
End Class
