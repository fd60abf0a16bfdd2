Imports System.IO
Imports IXRERIA.MakeCube
Imports IXRERIA.Melvotix

' 005's utilities against the SQL Server stand-in. The cube build itself (RunCube.CreateCube) can't run here: it starts
' with 036's ClCubeSet.CreateDataSet, which reads the view VwDimDates, which no file defines (README), and retries for
' ever while a table is missing.
Public Class RunCubeTests
    Inherits StandInTest
    Implements IDisposable

    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "makecube-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Work)
    End Sub

    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        MyBase.Dispose()
        Directory.Delete(Work, True)
    End Sub

    <Fact>
    Public Sub RenameFile_MovesTheBuiltCubeToItsName()
        File.WriteAllText(Path.Combine(Work, "Tmp.Cub"), "cube")
        Assert.Equal(0L, ModUtility.RenameFile(Path.Combine(Work, "Tmp.Cub"), Path.Combine(Work, "Sales.cub")))
        Assert.False(File.Exists(Path.Combine(Work, "Tmp.Cub")))
        Assert.Equal("cube", File.ReadAllText(Path.Combine(Work, "Sales.cub")))
    End Sub

    <Fact>
    Public Sub ShrinkDb_ShrinksTheSuitesDatabase()
        Dim big As New String("x"c, 100000)
        Insert("tblDI_FileProps", "GlobalName, SourceName, Sql", Enumerable.Range(1, 20).Select(Function(i) New Object() {"G", "S" & i, big}).ToArray)
        Using con As New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal)), cmd As New SqlClient.SqlCommand("DELETE FROM tblDI_FileProps", con)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
        Dim file As New FileInfo(CStr(Rows("EXEC sp_helpfile")(0)("filename")))
        Dim before As Long = file.Length
        ModUtility.ShrinkDb()
        file.Refresh()
        Assert.True(file.Length < before / 4, before & " -> " & file.Length)
    End Sub
End Class
