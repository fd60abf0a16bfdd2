Imports IXRERIA.Data
Imports IXRERIA.Data.SqlServer
Imports IXRERIA.Melvotix

''' <summary>007's database dialogs against the SQL Server stand-in: the SQL that each job sends.</summary>
<Collection("SQL Server stand-in")>
Public Class DataTests
    Inherits StandInTest

    <Fact>
    Public Sub FormsOpenWithTheirResources()
        AnswerDialogs(Sub()
                          For Each make As Func(Of Form) In New Func(Of Form)() {
                                  Function() New frmBackup, Function() New FrmCreateDb, Function() New FrmChecScript,
                                  Function() New frmDeleteSettings, Function() New frmViewData(New DataView(New DataTable)),
                                  Function() New frmConnectionSetting, Function() New frmMantenaince, Function() New FrmCopyAndRename,
                                  Function() New frmStartMelvotix, Function() New frmAdvDbSettings}
                              Using f As Form = make()
                                  f.Show()
                                  Assert.True(f.Visible, f.Name)
                              End Using
                          Next
                      End Sub)
    End Sub

    <Fact>
    Public Sub BackupBacksUpTheCurrentDatabase()
        Using f As New frmBackup
            Dim sent = Statements(Sub() AnswerDialogs(Sub() Click(f, "BtnRun_Click")))
            Assert.Contains(sent, Function(s) s.Contains("BACKUP DATABASE @p0 TO DISK = @p1") AndAlso s.Contains(Db))
        End Using
    End Sub

    <Fact>
    Public Sub RecoveryModelIsSetToSimple()
        Using f As New frmRecovery
            Dim sent = Statements(Sub() Click(f, "ButtonClose_Click"))
            Assert.Contains("ALTER DATABASE [" & Db & "] SET RECOVERY SIMPLE", sent)
        End Using
    End Sub

    Private Shared Function WriteScripts() As String
        Registration.GetInstallPath = ""
        Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scripts", "UpdateDB")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        For Each n As Integer In {10, 2, 1}
            IO.File.WriteAllText(IO.Path.Combine(folder, "1.0.0." & n & ".sql"), "UPDATE tblX SET A = " & n & vbLf & "GO" & vbLf)
        Next
        Return folder
    End Function

    <Fact>
    Public Sub AutoScriptRunsTheFolderInOrderAndRecordsEachScript()
        WriteScripts()
        Using a As New AutoScript
            Dim sent = Statements(Sub() a.CheckScript(True)).Select(Function(s) s.Trim).ToArray
            Dim order As New List(Of Integer)
            For Each n As Integer In {1, 2, 10}
                Dim run As Integer = Array.FindIndex(sent, Function(s) s = "UPDATE tblX SET A = " & n)
                Dim recorded As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO tblScriptHistory1") AndAlso s.Contains("1.0.0." & n & ".sql"))
                Assert.True(run >= 0 AndAlso recorded > run, "script " & n)
                order.Add(run)
            Next
            Assert.Equal(order.OrderBy(Function(i) i), order)
        End Using
    End Sub

    <Fact>
    Public Sub AutoScriptSkipsScriptsUpToTheLastRecordedOne()
        WriteScripts()
        Using a As New AutoScript
            a.FileProp = New AutoScript.FilesList("1.0.0.2", Now, Now)
            Dim sent = Statements(Sub() a.CheckScript(True)).Select(Function(s) s.Trim).ToArray
            Assert.Contains("UPDATE tblX SET A = 10", sent)
            Assert.DoesNotContain("UPDATE tblX SET A = 1", sent)
            Assert.DoesNotContain("UPDATE tblX SET A = 2", sent)
        End Using
    End Sub

    <Fact>
    Public Sub SqlLogonGoesBackToThePreviousDatabaseWhenTheChosenOneIsNotCompatible()
        Dim server As String = Registration.SQLServerName
        Dim sent = Statements(Sub() AnswerDialogs(Sub() SqlLogon.ShowSQLLogonSettings(),
                      fill:=Sub(f)
                                If f.GetType.Name <> "frmSQLServersLogin" Then Return
                                Find(Of ComboBox)(f, "txtServer").Text = server
                                Find(Of ComboBox)(f, "txtDataBases").Text = "OtherDb"
                                Click(f, "cmdSelect_Click")
                            End Sub))
        ' The stand-in has no tblCrCCreateCube, so the chosen database is not compatible.
        Assert.Contains("EXEC sp_tables 'tblCrCCreateCube'", sent)
        Assert.Equal(Db, Registration.SQLDBNameSettings)
        Assert.Contains("Initial Catalog=" & Db & ";", Registration.SqlConstr)
    End Sub

    <Fact>
    Public Sub DeleteSetSavesTheSetBeforeItsConditions()
        Using d As New DeleteSetts
            Assert.Equal(0, d.LoadData())
            Dim sent = Statements(Sub()
                                      d.DsDeleteSettings1.tblDeleteData.Rows.Add("Old Files")
                                      Dim line As DataRowView = d.SearchLine("Old Files").AddNew
                                      line("Name") = "Old Files" : line("TblName") = "tblDataAttributes" : line("ColumName") = "ID_Data"
                                      line("Prefix1") = "=" : line("ID_Data1") = "12" : line("TypeData") = DeleteSetts.DataTypes.eNumeric
                                      line.EndEdit()
                                      d.SaveSettings()
                                  End Sub)
            Dim setRow As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO tblDeleteData (Name)") AndAlso s.Contains("Old Files"))
            Dim condition As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO tblDeleteDataDetails") AndAlso s.Contains("@ID_Data1=N'12'"))
            Assert.True(setRow >= 0 AndAlso condition > setRow)
        End Using
    End Sub

    <Fact>
    Public Sub DataLinkSetsTheChosenServerAndDatabase()
        AnswerDialogs(Sub() Assert.Contains("Initial Catalog=Sales", New DataLink().ConnectionString), accept:=True,
                      fill:=Sub(f) f.Controls.OfType(Of TextBox).First.Text = "Provider=SQLOLEDB.1;Initial Catalog=Sales;Data Source=SRV1")
        Assert.Equal("SRV1", Registration.SQLServerName)
        Assert.Equal("Sales", Registration.SQLDBName)
    End Sub
End Class
