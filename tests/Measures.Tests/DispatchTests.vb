Imports Xunit

''' <summary>IXRERIA.Measures.exe with a mode argument, run with its own (empty) user registry.</summary>
Public Class DispatchTests
    ''' <summary>
    ''' The test assembly's folder, where the executable is looked for.
    ''' </summary>
    Private Shared ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(DispatchTests).Assembly.Location)

    ''' <summary>
    ''' Returns the process's exit code, or -1 if it has not ended within 60 seconds and is killed.
    ''' With no program, mono runs the quoted executable path followed by mode; with a program, only
    ''' mode is passed as its arguments.
    ''' </summary>
    Private Shared Function Run(ByVal mode As String, ByVal home As String, Optional ByVal program As String = Nothing) As Integer
        Dim exe As String = IO.Path.Combine(Folder, "IXRERIA.Measures.exe")
        Dim info As New ProcessStartInfo(If(program, "mono"), If(program Is Nothing, """" & exe & """ ", "") & mode) With {.UseShellExecute = False}
        ' HOME sends the registry that Mono keeps in files to the test's own folder, so each run
        ' starts with an empty user registry.
        info.EnvironmentVariables("HOME") = home
        ' MONO_IOMAP=all makes Mono match file paths regardless of case and of backslashes.
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(info)
            If Not p.WaitForExit(60000) Then p.Kill() : Return -1
            Return p.ExitCode
        End Using
    End Function

    Private Shared Function ValuesFile(ByVal home As String) As String
        Return IO.Path.Combine(home, ".mono", "registry", "CurrentUser", "software", "ixreria", "melvotix 17", "values.xml")
    End Function

    Private Shared Function StoredValues(ByVal home As String) As String
        ' Gives "" when nothing was stored, so a run that writes no key still passes
        ' DoesNotContain.
        Return If(IO.File.Exists(ValuesFile(home)), IO.File.ReadAllText(ValuesFile(home)), "")
    End Function

    ' As a user starts it (bash start.sh measures 4): 010 runs from the programs' folder (003's output) and stores it
    ' in place of the InstallPath held before.
    <Fact> Public Sub Mode4StoresTheProgramsFolder()
        ' The repository root is four folders above the test assembly.
        Dim home As String = TempDir(), repo As String = IO.Path.GetFullPath(IO.Path.Combine(Folder, "..", "..", "..", ".."))
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ValuesFile(home)))
        ' An InstallPath of another folder is stored first, so the check below sees it replaced.
        IO.File.WriteAllText(ValuesFile(home), "<values><value name=""InstallPath"" type=""string"">/elsewhere/</value></values>")
        Assert.Equal(0, Run("measures 4", home, IO.Path.Combine(repo, "start.sh")))
        ' The stored folder must end with a directory separator, right before the value's closing
        ' tag.
        Assert.Contains(">" & IO.Path.Combine(repo, "003_IXRERIAMelvoTix", "src", "bin", "Release") & IO.Path.DirectorySeparatorChar & "<", StoredValues(home))
    End Sub

    <Fact> Public Sub UnknownModeEndsWithoutAnyAction()
        Dim home As String = TempDir()
        ' An unknown mode must exit with 0 and write no InstallPath.
        Assert.Equal(0, Run("9", home))
        Assert.DoesNotContain("InstallPath", StoredValues(home))
    End Sub
End Class
