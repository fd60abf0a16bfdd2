' Stand-in for the Xceed.Zip assembly (Xceed Zip for .NET): the Licenser and QuickZip.Unzip that 033
' calls. The unzipping itself is done by the DotNetZip package (Ionic.Zip).
Namespace Xceed.Zip
    Public NotInheritable Class Licenser
        ' Keeps the key that the caller sets; the stand-in checks nothing.
        Public Shared Property LicenseKey As String
    End Class

    Public NotInheritable Class QuickZip
        ''' <summary>Extracts the entries of zipFileName whose names fit one of the wildcard
        ''' patterns (e.g. "*") into destinationFolder, overwriting files already there.</summary>
        Public Shared Sub Unzip(ByVal zipFileName As String, ByVal destinationFolder As String, ByVal ParamArray filesToUnzip As String())
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zipFileName)
                For Each entry As Ionic.Zip.ZipEntry In zip
                    Dim name As String = IO.Path.GetFileName(entry.FileName.TrimEnd("/"c))
                    For Each pattern As String In filesToUnzip
                        If LCase(name) Like LCase(pattern) OrElse LCase(entry.FileName) Like LCase(pattern) Then
                            entry.Extract(destinationFolder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                            Exit For
                        End If
                    Next
                Next
            End Using
        End Sub
    End Class
End Namespace
