Imports IXRERIA.MelvoTix
Imports IXRERIA.Melvotix.Registration

' The program's command line of a scheduled run (behind the licence check), and the main window's error icon: part of
' MelvoTixTests, whose shared set-up (the phrase file in the install folder) must come before the first window translates its texts.
Partial Public Class MelvoTixTests

    ''' <summary>The task MailRun, which empties the data tables (EmptyDb), and a row in one of them.</summary>
    Private Shared Sub InsertMailRun()
        Insert("tblOperationsMain", "RunID, GlobalName, StartDateTime, RepeatType, RepeatTypeUnits, RepeatTimes", {1, "MailRun", #1/1/2030#, "D ", 1, -1})
        Insert("tblOperationDetails", "RunID, GlobalName, OperationOrder, OperationType, OperationName", {1, "MailRun", 0, 2, "Empty DB"})
        Insert("tblDIFile", "ID_File, Path", {0, "/x/sales.txt"})
    End Sub

    ''' <summary>The program's start with the line /MI /DB Db /RUN MailRun: whether it goes on to its splash and main window.</summary>
    Private Shared Function StartWithRunLine() As Boolean
        Dim app As Object = Activator.CreateInstance(GetType(frmMain1).Assembly.GetType("IXRERIA.MelvoTix.My.MyApplication"), True)
        Dim args As New ObjectModel.ReadOnlyCollection(Of String)({"/MI", "/DB", Db, "/RUN", "MailRun"})
        Return CBool(app.GetType.GetMethod("OnInitialize", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(app, {args}))
    End Function

    <Fact>
    Public Sub TheRunLineRunsTheTaskOnItsDatabaseAndEndsWithoutWindows()
        RefreshLicence = False
        InsertMailRun()
        ' The settings name another database: the line's /DB is the one the task runs on.
        SQLDBName = "Other" : WriteSqlConnection()
        Assert.False(StartWithRunLine())
        Assert.Equal("Other", SQLDBName)
        SQLDBName = Db : WriteSqlConnection()
        Assert.Empty(Rows("SELECT * FROM tblDIFile"))
    End Sub

    <Fact>
    Public Sub TheRunLineIsBehindTheLicenceCheck()
        RefreshLicence = True
        InsertMailRun()
        Dim goOn As Boolean = True
        Assert.Equal({"frmUpdateSettings"}, Opened(Sub() goOn = StartWithRunLine()))
        Assert.False(goOn)
        Assert.Single(Rows("SELECT * FROM tblDIFile"))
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
