Imports IXRERIA.MelvoTix
Imports IXRERIA.Melvotix.Registration

' The program's command line of a scheduled run, and the main window's error icon: part of MelvoTixTests, whose shared
' set-up (the phrase file in the install folder) must come before the first window translates its texts.
Partial Public Class MelvoTixTests

    <Fact>
    Public Sub TheRunLineRunsTheTaskOnItsDatabaseAndEndsWithoutWindows()
        ' The task empties the data tables (EmptyDb).
        Insert("tblOperationsMain", "RunID, GlobalName, StartDateTime, RepeatType, RepeatTypeUnits, RepeatTimes", {1, "MailRun", #1/1/2030#, "D ", 1, -1})
        Insert("tblOperationDetails", "RunID, GlobalName, OperationOrder, OperationType, OperationName", {1, "MailRun", 0, 2, "Empty DB"})
        Insert("tblDIFile", "ID_File, Path", {0, "/x/sales.txt"})
        ' The settings name another database: the line's /DB is the one the task runs on.
        SQLDBName = "Other" : WriteSqlConnection()
        Dim app As Object = Activator.CreateInstance(GetType(frmMain1).Assembly.GetType("IXRERIA.MelvoTix.My.MyApplication"), True)
        Dim args As New ObjectModel.ReadOnlyCollection(Of String)({"/MI", "/DB", Db, "/RUN", "MailRun"})
        Dim goOn As Boolean = CBool(app.GetType.GetMethod("OnInitialize", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(app, {args}))
        Assert.False(goOn)
        Assert.Equal("Other", SQLDBName)
        SQLDBName = Db : WriteSqlConnection()
        Assert.Empty(Rows("SELECT * FROM tblDIFile"))
    End Sub

    <Fact>
    Public Sub TheErrorIconShowsWhileAnErrorIsLogged()
        IXRERIA.Logs.Msg.MsgLogBox.ErrorFound = True
        Try
            Using main As New frmMain1
                main.Show()
                Assert.True(Find(Of PictureBox)(main, "PictureBox2").Visible)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.ErrorFound = False
        End Try
    End Sub
End Class
