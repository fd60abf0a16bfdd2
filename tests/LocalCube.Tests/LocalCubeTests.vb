Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>030 as 005 starts it: LocalCubeFromText.exe FILE, where FILE holds the connection
''' string that builds the local cube. The ADODB stand-in records what was opened in the file named
''' by ADODB_STANDIN_LOG.</summary>
Public Class LocalCubeTests
    Private Shared Sub RunMain(ParamArray args As String())
        Dim program As Type = Assembly.Load("LocalCubeFromText").GetType("LocalCubeFromText.Program")
        program.GetMethod("Main", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {args})
    End Sub

    Private Shared Function WithLog(action As Action) As String
        Dim log As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("ADODB_STANDIN_LOG", log)
        Try
            action()
            Return File.ReadAllText(log)
        Finally
            Environment.SetEnvironmentVariable("ADODB_STANDIN_LOG", Nothing)
            File.Delete(log)
        End Try
    End Function

    <Fact>
    Public Sub OpensTheConnectionStringOfTheFileAndCloses()
        Dim cube As String = Path.GetTempFileName()
        Dim connection As String = "PROVIDER=MSOLAP; DATA SOURCE=" & Path.Combine(Path.GetTempPath(), "Tmp.Cub") &
            "; SOURCE_DSN=""Driver={SQL Server};Server=127.0.0.1;Database=IXRERIA;""; CREATECUBE=CREATE CUBE Sales( DIMENSION [Dates], LEVEL [Year], MEASURE [Amount] FUNCTION SUM ); InsertInto=INSERT INTO Sales( [Dates].[Year], Measures.[Amount] ) OPTIONS Passthrough SELECT Year, Amount FROM _v_Sales"
        File.WriteAllText(cube, connection)
        Try
            Dim recorded As String = WithLog(Sub() RunMain(cube))
            Dim opened As Integer = recorded.IndexOf(" ADODB Open " & connection, StringComparison.Ordinal)
            Assert.True(opened >= 0, recorded)
            Assert.True(recorded.IndexOf(" ADODB Close", opened, StringComparison.Ordinal) > opened, recorded)
        Finally
            File.Delete(cube)
            File.Delete(Path.Combine(Path.GetTempPath(), "Tmp.Cub"))
        End Try
    End Sub

    <Fact>
    Public Sub WithoutAnArgumentItEndsWithoutAThrowAndOpensNothing()
        Dim recorded As String = WithLog(Sub() RunMain())
        Assert.DoesNotContain("ADODB Open", recorded)
        ' The failure shows in the exit code, so a caller can tell that no cube was built.
        Assert.Equal(1, Environment.ExitCode)
        Environment.ExitCode = 0
    End Sub
End Class
