Imports IXRERIA.Melvotix
Imports DateDefinitionControls

' 022's DataUtilities.ReportDateExceptionsInData, as 011 calls it, against the SQL Server stand-in
' (stubs/SqlServer on 127.0.0.1, started by stubs/servers.sh), which runs no T-SQL function: the report's
' CREATE FUNCTION gets SQL Server's syntax error. CheckDatesTable can't run here: Mono's OleDbConnection throws
' NotImplementedException.
Public Class DataUtilitiesTests
    Inherits StandInTest

    <Fact>
    Public Sub ReportDateExceptionsInData_reports_a_failing_statement_and_keeps_the_old_csv()
        Dim work As String = IO.Path.Combine(IO.Path.GetTempPath, "DIControlsTests")
        IO.Directory.CreateDirectory(IO.Path.Combine(work, "Log"))
        Registration.WorkPath = work
        Dim csv As String = IO.Path.Combine(work, "Log", "DateErrors.csv")
        IO.File.WriteAllText(csv, "old report")
        Dim utilities As New DataUtilities
        Dim status As String = Nothing
        AddHandler utilities.WriteStatus, Sub(s) status = s

        utilities.ReportDateExceptionsInData("Global")

        Assert.StartsWith(" Exception occured.", status)
        Assert.Contains("Incorrect syntax near 'FUNCTION'.", status)
        Assert.Equal("old report", IO.File.ReadAllText(csv))
    End Sub
End Class
