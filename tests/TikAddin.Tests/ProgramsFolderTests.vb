''' <summary>
''' What the add-in takes from the programs' folder (InstallPath, 003's output, as the build leaves it):
''' 010's IXRERIA.Measures.exe, which its pivot buttons start, and the string table Lang.rs.
''' </summary>
Public Class ProgramsFolderTests
    Private Const Key As String = "Software\IXRERIA\MelvoTix 17"
    Private Shared ReadOnly Programs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
        "..", "..", "..", "..", "003_IXRERIAMelvoTix", "src", "bin", "Release")) & IO.Path.DirectorySeparatorChar

    ''' <summary>The process started as "IXRERIA.Measures.exe mode" from the programs' folder, if any (Linux's /proc).</summary>
    Private Shared Function Measures(ByVal mode As String) As Process
        Dim until = Now.AddSeconds(10)
        Do
            For Each p In IO.Directory.GetDirectories("/proc").Select(AddressOf IO.Path.GetFileName).Where(Function(d) d.All(AddressOf Char.IsDigit))
                Dim args As String() = Nothing
                Try
                    args = IO.File.ReadAllText("/proc/" & p & "/cmdline").Split(ChrW(0))
                Catch ex As IO.IOException
                    Continue For
                End Try
                Dim i = Array.FindIndex(args, Function(a) a.StartsWith(Programs) AndAlso a.EndsWith("IXRERIA.Measures.exe"))
                If i >= 0 AndAlso i + 1 < args.Length AndAlso args(i + 1) = mode Then Return Process.GetProcessById(CInt(p))
            Next
            Threading.Thread.Sleep(200)
        Loop While Now < until
        Return Nothing
    End Function

    ' NewPivot asks for the measures to send to a pivot (2), Change Source for the cube source (8).
    <Fact>
    Public Sub NewPivotAndChangeSourceStartTheMeasuresProgram()
        Using reg As New RegistryValues, s As New StartedAddin()
            reg.SetValue(Key, "InstallPath", Programs)
            s.Addin.NewPivot(New StartedAddin.Control("NewPivot"))
            s.Addin.ChangeConnPivot(New StartedAddin.Control("ChangeConnPivot"))
            For Each mode In {"2", "8"}
                Dim p = Measures(mode)
                Assert.True(p IsNot Nothing, "IXRERIA.Measures.exe " & mode & " was not started")
                p.Kill()
            Next
        End Using
    End Sub

    ' Dimdexes opens its dialog (which loads Lang.rs) with the workbooks of the index settings file.
    <Fact>
    Public Sub DimdexesListsTheIndexWorkbooks()
        Dim books = {IO.Path.Combine(Dir, "Indexes1.xlsx"), IO.Path.Combine(Dir, "Indexes2.xlsx")}
        Dim listed As String() = Nothing
        Dim closer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler closer.Tick, Sub(sender, e)
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "FrmChooseXls").ToList()
                                        listed = CType(f.Controls.Find("ListObs", True)(0), ListBox).Items.Cast(Of String)().ToArray()
                                        f.Close()
                                    Next
                                End Sub
        Using reg As New RegistryValues, s As New StartedAddin()
            reg.SetValue(Key, "InstallPath", Programs)
            IO.File.WriteAllText(IO.Path.Combine(Dir, "IXRERIA.IDX.Sets.xml"), "<dsLocalSettings>" & String.Concat(books.Select(Function(b) _
                "<tblImExportIDX><DataBase>Db</DataBase><AccX>0</AccX><ActX>1</ActX><ObsName>Main</ObsName><FilePath>" & b & "</FilePath></tblImExportIDX>")) & "</dsLocalSettings>")
            Try
                s.Addin.Dimdexes(New StartedAddin.Control("Dimdexes"))
            Finally
                closer.Dispose()
            End Try
        End Using
        Assert.Equal(books, listed)
    End Sub
End Class
