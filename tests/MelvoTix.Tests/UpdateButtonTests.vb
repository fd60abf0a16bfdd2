Partial Public Class MelvoTixTests
    ''' <summary>
    ''' The first step of 033's update button: its connection check on this machine's network (stubs/wininet). The
    ''' update host goes to a closed port here, so the check finds no server, says so, and the window stays.
    ''' </summary>
    <Fact>
    Public Sub TheUpdateButtonsConnectionCheckFindsNoServer()
        Net.WebRequest.RegisterPrefix("https://updates.example/", New IXRERIA.LicenceService.Route("http://127.0.0.1:9/"))
        Using f As New IXRERIA.Net.frmUpdateSettings
            Dim check = f.GetType.GetMethod("CheckforInternetConnection", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Assert.False(CBool(check.Invoke(f, Nothing)))
            Assert.Contains(Find(Of Label)(f, "LabelInfo2").Text, {"No network found", "No Internet found on network", "updates.example not found"})
            Assert.False(f.IsDisposed)
        End Using
    End Sub
End Class
