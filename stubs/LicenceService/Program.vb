' Runs the licence-service stand-in (see LicenceServer.vb): LicenceService.exe [port] [logfile]
Public Module Program
    Public Sub Main(ByVal args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), 8733)
        Dim log = If(args.Length > 1, args(1), IO.Path.Combine(IO.Path.GetTempPath(), "ixreria-licence.log"))
        Using server As New LicenceServer(port, log)
            Console.WriteLine("Licence service stand-in on http://127.0.0.1:" & port & "/ (refuses every request), log " & log)
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Using
    End Sub
End Module
