Imports Xunit

''' <summary>IXRERIA.Measures.exe with a mode argument, run with its own (empty) user registry.</summary>
Public Class DispatchTests
    Private Shared ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(DispatchTests).Assembly.Location)

    Private Shared Function Run(ByVal mode As String, ByVal home As String) As Integer
        Dim exe As String = IO.Path.Combine(Folder, "IXRERIA.Measures.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & mode) With {.UseShellExecute = False}
        info.EnvironmentVariables("HOME") = home
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(info)
            If Not p.WaitForExit(60000) Then p.Kill() : Return -1
            Return p.ExitCode
        End Using
    End Function

    Private Shared Function StoredValues(ByVal home As String) As String
        Dim file As String = IO.Path.Combine(home, ".mono", "registry", "CurrentUser", "software", "ixreria", "melvotix 17", "values.xml")
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    <Fact> Public Sub Mode4StoresTheInstallPath()
        Dim home As String = TempDir()
        Assert.Equal(0, Run("4", home))
        Assert.Contains(">" & Folder & IO.Path.DirectorySeparatorChar & "<", StoredValues(home))
    End Sub

    <Fact> Public Sub UnknownModeEndsWithoutAnyAction()
        Dim home As String = TempDir()
        Assert.Equal(0, Run("9", home))
        Assert.DoesNotContain("InstallPath", StoredValues(home))
    End Sub
End Class
