Imports IXRERIA.Melvotix
Imports DateDefinitionControls

' 022's DataUtilities.ReportDateExceptionsInData, as 011 calls it, against the SQL Server stand-in
' (stubs/SqlServer on 127.0.0.1, started by stubs/servers.sh), which logs each statement and answers none
' with rows. CheckDatesTable can't run here: Mono's OleDbConnection throws NotImplementedException.
Public Class DataUtilitiesTests
    Inherits StandInTest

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
