Imports System.IO
Imports Xunit

''' <summary>030, started as 005 starts it from the programs' folder (&lt;InstallPath&gt;, 003's output), on the cube
''' text that 005 writes to &lt;WorkPath&gt;\log\_cube.mdx leaves the local cube file that the text names, holding the
''' cube's definition.</summary>
Public Class LocalCubeFileTests
    <Fact>
    Public Sub TheCubeTextLeavesItsCubFile()
        ' work holds both log\_cube.mdx and the DATA SOURCE named in the text, so the cube file
        ' lands where the test reads it and is removed together with the folder.
        Dim work As String = Path.Combine(Path.GetTempPath(), "localcube-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(work, "log"))
        Dim text As String = Path.Combine(work, "log", "_cube.mdx")
        ' The text has three parts: a connection string whose SOURCE_DSN carries a PWD, a
        ' CREATECUBE statement and an InsertInto statement. The last assertion checks that PWD
        ' does not reach the cube file.
        File.WriteAllText(text, "PROVIDER=MSOLAP;DATA SOURCE=" & work & "\Tmp.Cub; SOURCE_DSN=""Driver={SQL Server};Server=127.0.0.1;Database=Demo;UID=sa;PWD=x;"";" & vbCrLf &
                          " CREATECUBE=CREATE CUBE Sales(  DIMENSION [GL],  LEVEL [All] TYPE ALL,  LEVEL [Account] OPTIONS (SORTBYKEY ), MEASURE [Amount]  FUNCTION SUM ) ;" & vbCrLf &
                          " InsertInto=INSERT INTO Sales( [GL].[Account],  [Amount] )  OPTIONS Passthrough " & vbCrLf & " SELECT " & vbCrLf & " AccCode, Value " & vbCrLf & " FROM " & vbCrLf & "tblOlapNumeric")
        Try
            ' The path climbs four levels from the test's output folder and then descends into the
            ' programs' Release folder. The trailing separator lets the executable's name be
            ' appended by plain concatenation.
            Dim programs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "003_IXRERIAMelvoTix", "src", "bin", "Release")) & Path.DirectorySeparatorChar
            ' The file path is quoted so that a temp path with spaces stays one argument.
            ' WaitForExit makes sure the cube file is complete before it is read.
            Using builder As Process = Process.Start(programs & "LocalCubeFromText.exe", """" & text & """")
                builder.WaitForExit()
            End Using
            Dim cube As String = File.ReadAllText(Path.Combine(work, "Tmp.Cub"))
            Assert.Contains("CREATE CUBE Sales(  DIMENSION [GL],", cube)
            Assert.DoesNotContain("PWD", cube)
        Finally
            Directory.Delete(work, True)
        End Try
    End Sub
End Class
