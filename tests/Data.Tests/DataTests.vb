Imports IXRERIA.Data
Imports IXRERIA.Data.SqlServer
Imports IXRERIA.Melvotix

''' <summary>007's database dialogs against the SQL Server stand-in: what each job leaves in the database or its files.</summary>
<Collection("SQL Server stand-in")>
Public Class DataTests
    Inherits StandInTest

    <Fact>
    Public Sub BackupBacksUpTheCurrentDatabase()
        ' A GUID folder is created before the backup runs and deleted after the asserts.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "backup" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Registration.BackUPPath = folder
        Using f As New frmBackup
            AnswerDialogs(Sub() Click(f, "BtnRun_Click"))
        End Using
        ' The backup must be named after the current database plus _Data.bak. It must be found
        ' exactly once below the folder and hold at least one byte.
        Assert.NotEqual(0L, New IO.FileInfo(Assert.Single(IO.Directory.GetFiles(folder, Db & "_Data.bak", IO.SearchOption.AllDirectories))).Length)
        IO.Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub RecoveryModelIsSetToSimple()
        Using f As New frmRecovery
            ' Only the close handler runs. The assert below shows it leaves the database in SIMPLE
            ' recovery.
            Click(f, "ButtonClose_Click")
        End Using
        ' DATABASEPROPERTYEX returns sql_variant, so it is converted to nvarchar to compare as a
        ' string.
        Assert.Equal("SIMPLE", Rows("SELECT CONVERT(nvarchar(60), DATABASEPROPERTYEX(@p0, 'Recovery')) AS r", Db)(0)("r"))
    End Sub

    ''' <summary>Scripts 1.0.0.1, 1.0.0.2 and 1.0.0.10 that each add their number to the name of a delete set.</summary>
    Private Shared Sub WriteScripts()
        Registration.GetInstallPath = ""
        Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scripts", "UpdateDB")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        ' Files are written in the order 10, 2, 1, so creation order does not match version order.
        ' Each file holds one UPDATE, then a GO line, with LF line ends.
        For Each n As Integer In {10, 2, 1}
            ' Each script appends a comma and its number. Run in version order 1, 2, 10, the
            ' starting "0" becomes "0,1,2,10".
            IO.File.WriteAllText(IO.Path.Combine(folder, "1.0.0." & n & ".sql"), "UPDATE tblDeleteData SET Name = Name + '," & n & "'" & vbLf & "GO" & vbLf)
        Next
        ' One row named "0" gives the scripts their starting value.
        Insert("tblDeleteData", "Name", {"0"})
    End Sub

    <Fact>
    Public Sub AutoScriptRunsTheFolderInOrderAndRecordsEachScript()
        WriteScripts()
        Using a As New AutoScript
            a.CheckScript(True)
        End Using
        Assert.Equal("0,1,2,10", Rows("SELECT Name FROM tblDeleteData")(0)("Name"))
        ' The history is read back sorted as text, so here 10 comes before 2. Each script is
        ' recorded once.
        Assert.Equal({"1.0.0.1.sql", "1.0.0.10.sql", "1.0.0.2.sql"}, Rows("SELECT ScriptName FROM tblScriptHistory1 ORDER BY ScriptName").Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub AutoScriptSkipsScriptsUpToTheLastRecordedOne()
        WriteScripts()
        Using a As New AutoScript
            a.FileProp = New AutoScript.FilesList("1.0.0.2", Now, Now)
            a.CheckScript(True)
        End Using
        Assert.Equal("0,10", Rows("SELECT Name FROM tblDeleteData")(0)("Name"))
    End Sub

    ''' <summary>Script 1.0.0.2 written again with no GO after its last batch: that batch runs as well.</summary>
    <Fact>
    Public Sub AutoScriptRunsTheLastBatchWithNoGoAfterIt()
        WriteScripts()
        ' If the final batch were dropped, this file would add nothing and the result would be
        ' "0,1,10".
        IO.File.WriteAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scripts", "UpdateDB", "1.0.0.2.sql"), "UPDATE tblDeleteData SET Name = Name + ',2'" & vbLf)
        Using a As New AutoScript
            a.CheckScript(True)
        End Using
        Assert.Equal("0,1,2,10", Rows("SELECT Name FROM tblDeleteData")(0)("Name"))
    End Sub

    ''' <summary>A script that fails: CheckScript answers True (scripts left unrecorded), which shows the error icon.</summary>
    <Fact>
    Public Sub AutoScriptAnswersTrueWhenAScriptFails()
        WriteScripts()
        ' The second script now updates a table that does not exist, so its batch fails on the
        ' server.
        IO.File.WriteAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scripts", "UpdateDB", "1.0.0.2.sql"), "UPDATE tblNoSuchTable SET Name = 'x'" & vbLf & "GO" & vbLf)
        Dim failed As Boolean
        Using a As New AutoScript
            ' CheckScript runs inside AnswerDialogs so that a box raised by the failure cannot
            ' block the run.
            AnswerDialogs(Sub() failed = a.CheckScript(True))
        End Using
        Assert.True(failed)
    End Sub

    <Fact>
    Public Sub SqlLogonGoesBackToThePreviousDatabaseWhenTheChosenOneIsNotCompatible()
        ' The current server is kept so that the login form can be pointed at the same one.
        Dim server As String = Registration.SQLServerName
        ' A database without the suite's tables (no tblCrCCreateCube): not compatible.
        Using con As New SqlClient.SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, server, "master")),
              cmd As New SqlClient.SqlCommand("IF DB_ID('OtherDb') IS NULL CREATE DATABASE OtherDb", con)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' The fill acts only on frmSQLServersLogin. Other forms shown along the way are left to
        ' AnswerDialogs.
        AnswerDialogs(Sub() SqlLogon.ShowSQLLogonSettings(),
                      fill:=Sub(f)
                                If f.GetType.Name <> "frmSQLServersLogin" Then Return
                                Find(Of ComboBox)(f, "txtServer").Text = server
                                Find(Of ComboBox)(f, "txtDataBases").Text = "OtherDb"
                                Click(f, "cmdSelect_Click")
                            End Sub)
        ' Both the settings name and the live connection string must still name the original
        ' database. The trailing semicolon keeps a longer name with the same start from passing.
        Assert.Equal(Db, Registration.SQLDBNameSettings)
        Assert.Contains("Initial Catalog=" & Db & ";", Registration.SqlConstr)
    End Sub

    <Fact>
    Public Sub DeleteSetSavesTheSetAndItsConditions()
        Using d As New DeleteSetts
            Assert.Equal(0, d.LoadData())
            ' The set's own row comes first, and SearchLine("Old Files") then gives the view that
            ' the condition line is added to.
            d.DsDeleteSettings1.tblDeleteData.Rows.Add("Old Files")
            Dim line As DataRowView = d.SearchLine("Old Files").AddNew
            line("Name") = "Old Files" : line("TblName") = "tblDataAttributes" : line("ColumName") = "ID_Data"
            ' A condition is stored in parts: operator in Prefix1, value as text in ID_Data1, and
            ' a type from DeleteSetts.DataTypes.
            line("Prefix1") = "=" : line("ID_Data1") = "12" : line("TypeData") = DeleteSetts.DataTypes.eNumeric
            ' A row from DataRowView.AddNew joins its table only on EndEdit. Without it,
            ' SaveSettings would not see the line.
            line.EndEdit()
            d.SaveSettings()
        End Using
        Assert.Equal("Old Files", Assert.Single(Rows("SELECT Name FROM tblDeleteData"))("Name"))
        Dim condition As DataRow = Assert.Single(Rows("SELECT * FROM tblDeleteDataDetails"))
        ' The five text columns of the saved condition are compared by name in one assert.
        Assert.Equal({"Old Files", "tblDataAttributes", "ID_Data", "=", "12"}, {"Name", "TblName", "ColumName", "Prefix1", "ID_Data1"}.Select(Function(c) CStr(condition(c))))
    End Sub

    <Fact>
    Public Sub DataLinkSetsTheChosenServerAndDatabase()
        AnswerDialogs(Sub()
                          ' Only reading ConnectionString matters here, for what it does to
                          ' Registration. The value itself is unused.
                          Dim chosen = New DataLink().ConnectionString
                      End Sub, accept:=True,
                      fill:=Sub(f) f.Controls.OfType(Of TextBox).First.Text = "Provider=SQLOLEDB.1;Initial Catalog=Sales;Data Source=SRV1")
        ' The typed string sets the server from Data Source and the database from Initial Catalog.
        Assert.Equal("SRV1", Registration.SQLServerName)
        Assert.Equal("Sales", Registration.SQLDBName)
    End Sub

    <Fact>
    Public Sub DataLinkKeepsTheServerAndDatabaseWhenTheDialogIsCancelled()
        Dim server As String = Registration.SQLServerName
        ' With no accept and no fill, the dialog ends without OK, and Registration keeps its
        ' server and database.
        AnswerDialogs(Sub()
                          Dim chosen = New DataLink().ConnectionString
                      End Sub)
        Assert.Equal(server, Registration.SQLServerName)
        Assert.Equal(Db, Registration.SQLDBName)
    End Sub
End Class
