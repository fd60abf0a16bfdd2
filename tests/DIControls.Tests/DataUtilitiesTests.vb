Imports IXRERIA.Melvotix
Imports DateDefinitionControls

' 022's DataUtilities.ReportDateExceptionsInData, as 011 calls it, against the SQL Server stand-in
' (stubs/SqlServer on 127.0.0.1, started by stubs/servers.sh), which logs each statement and answers none
' with rows. CheckDatesTable can't run here: Mono's OleDbConnection throws NotImplementedException.
Public Class DataUtilitiesTests
    Private Shared ReadOnly LogPath As String = If(Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_LOG"), "/tmp/ixreria-sqlserver.log")

    Shared Sub New()
        Dim port As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_PORT")
        Registration.SQLServerName = If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        Registration.SQLDBName = "DIControlsTests"
        Registration.NTAuthentication = False
        Registration.SSPIMode = False
        Registration.SQLUser = "sa"
        Registration.SQLPwd = "stand-in"
        Registration.WriteSqlConnection()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
    End Sub

    ''' <summary>Runs the action and returns the statements that the stand-in logged meanwhile.</summary>
    Private Shared Function Statements(ByVal action As Action) As String()
        Dim mark As Long = If(IO.File.Exists(LogPath), New IO.FileInfo(LogPath).Length, 0)
        action()
        Threading.Thread.Sleep(200)
        Using s As New IO.FileStream(LogPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            s.Position = mark
            Return New IO.StreamReader(s).ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    <Fact>
    Public Sub ReportDateExceptionsInData_rebuilds_the_report_and_with_no_exceptions_removes_the_old_csv()
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath, "DIControlsTests")
        IO.Directory.CreateDirectory(IO.Path.Combine(work, "Log"))
        Registration.WorkPath = work
        Dim csv As String = IO.Path.Combine(work, "Log", "DateErrors.csv")
        IO.File.WriteAllText(csv, "old report")
        Dim utilities As New DataUtilities
        Dim status As String = Nothing
        AddHandler utilities.WriteStatus, Sub(s) status = s

        Dim sent As String() = Statements(Sub() utilities.ReportDateExceptionsInData("Global"))

        Dim order As String() = {"DROP FUNCTION DateExceptionsReport", "CREATE FUNCTION DateExceptionsReport()",
                                 "DROP TABLE [dbo].[tblDateExceptions]", "SELECT * into tblDateExceptions FROM DateExceptionsReport()",
                                 "select * From tblDateExceptions"}
        Dim at As Integer() = order.Select(Function(o) Array.FindIndex(sent, Function(l) l.Contains(o))).ToArray
        Assert.DoesNotContain(-1, at)
        Assert.Equal(at.OrderBy(Function(i) i).ToArray, at)
        Assert.Equal("No wrong dates found.", status)
        Assert.False(IO.File.Exists(csv))
    End Sub
End Class
