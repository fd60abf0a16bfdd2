' Updates (033) against the refusing licence-service stand-in, run here on 127.0.0.1:18733; the
' service's fixed hosts are routed to it. Licence state lives in HKCU "Software\IXRERIA\MelvoTix 17"
' and in 033's My.Settings; each test starts from a machine that never met the service and puts back
' what it found.
Public Class UpdatesTests
    Implements IDisposable
    Private Const Local As String = "http://127.0.0.1:18733/"
    Private Const Key As String = "Software\IXRERIA\MelvoTix 17"
    Private Shared ReadOnly LogDir As String = Path.Combine(Path.GetTempPath(), "net-tests-log-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly saved As New Dictionary(Of String, Object)
    Private ReadOnly server As LicenceServer
    ' Forms the code opened (type name and, for frmUpdateWarning, its status), in order.
    Private ReadOnly shown As New List(Of String)
    Private ReadOnly closed As New HashSet(Of Form)
    Private WithEvents closer As New Timer With {.Interval = 50}

    Public Sub New()
        Using r = Registry.CurrentUser.CreateSubKey(Key)
            For Each n In r.GetValueNames() : saved(n) = r.GetValue(n) : Next
            For Each n In {"CheckForUpdatesAtStartupToken", "OpenCntToken", "TokenID", "CA", "RefreshLicence", "OpenMelvotixCount", "LastUpdateCheckDate"}
                r.DeleteValue(n, False)
            Next
            Directory.CreateDirectory(LogDir)
            r.SetValue("LogPath", LogDir)
            ' What the installer leaves: the installed version and the Excel version it targets.
            r.SetValue("InstallVersion", "2.9.5")
            r.SetValue("xlTargetVersion", "16")
        End Using
        SetSetting("Abort", 0)
        SetSetting("RegID", "")
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        server = New LicenceServer(18733)
        Net.WebRequest.RegisterPrefix("https://service.example/", New Route(Local))
        Net.WebRequest.RegisterPrefix("https://updates.example/", New Route(Local))
        closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        server.Dispose()
        SetSetting("Abort", 0)
        SetSetting("RegID", "")
        Using r = Registry.CurrentUser.CreateSubKey(Key)
            For Each n In r.GetValueNames()
                If Not saved.ContainsKey(n) Then r.DeleteValue(n)
            Next
            For Each v In saved : r.SetValue(v.Key, v.Value) : Next
        End Using
    End Sub

    ' 033's My.Settings is Friend: reached through its Default instance.
    Private Shared Sub SetSetting(name As String, value As Object)
        Dim t = GetType(Updates).Assembly.GetType("IXRERIA.Net.My.MySettings")
        Dim s = CType(t.GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        s(name) = value
        s.Save()
    End Sub
    Private Shared Function GetSetting(name As String) As Object
        Dim t = GetType(Updates).Assembly.GetType("IXRERIA.Net.My.MySettings")
        Return CType(t.GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)(name)
    End Function

    ' Closes each dialog that the code shows, as a user would, and notes it.
    Private Sub closer_Tick(sender As Object, e As EventArgs) Handles closer.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Not closed.Add(f) Then Continue For
            Dim status = f.Controls.Find("LabelStatus", True).FirstOrDefault()
            shown.Add(f.GetType().Name & If(status Is Nothing, "", " " & status.Text.Split(" "c).Last()))
            f.Close()
        Next
    End Sub

    Private Shared Function LogText() As String
        Return String.Join(vbLf, Directory.GetFiles(LogDir, "*Log.txt").Select(Function(f) File.ReadAllText(f)))
    End Function

    Private Sub PumpUntil(done As Func(Of Boolean))
        Dim until = DateTime.Now.AddSeconds(30)
        While Not done() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(done(), "timed out; shown: " & String.Join(", ", shown) & "; asked: " & String.Join(", ", server.Requests))
    End Sub

    ' The service's answers come back through the WinForms message loop of this thread, as in the program.
    Private Function NewUpdates() As Updates
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Return New Updates()
    End Function

    Private Function Asked(operation As String) As Integer
        Return server.Requests.Count(Function(r) r = "POST http://service.example/webservices/" & operation)
    End Function

    <Fact>
    Public Sub CheckForUpdatesRefusedEndsWithoutUpdate()
        Dim up = NewUpdates()
        Dim before = LogText().Length
        up.CheckForUpdates(False, True)
        PumpUntil(Function() LogText().Substring(before).Contains("MelvotixReleaseVersionCompleted"))
        Application.DoEvents()

        Assert.Equal(1, Asked("ReleaseVersion"))
        Assert.DoesNotContain("HandleReceivedVersionResult", LogText().Substring(before))
        Assert.Equal("", CStr(GetSetting("UpdateVersion")))
        Assert.Empty(shown)
    End Sub

    ' Without an answer from the service the open counter climbs: warnings from the 3rd count on,
    ' and past 25 (the first-time limit) the program is expired.
    <Fact>
    Public Sub OpenCounterPastItsLimitExpires()
        Dim up = NewUpdates()
        For i = 1 To 26
            up.CheckForUpdates(False, True)
            Application.DoEvents()
        Next
        Assert.Equal(23, shown.Count)
        Assert.All(shown, Sub(s) Assert.Equal("frmUpdateWarning 0", s))
        shown.Clear()

        up.CheckForUpdates(False, True)
        Assert.Equal({"frmUpdateWarning 3"}, shown)
        Assert.True(Registration.RefreshLicence)
        Assert.Equal(1, CInt(GetSetting("Abort")))
    End Sub

    ' A refused genuine check ends the licence: the Expired warning, then the settings window.
    <Fact>
    Public Sub CheckGenuineRefusedExpires()
        Dim up = NewUpdates()
        up.CheckGenuine()
        PumpUntil(Function() shown.Any(Function(s) s.StartsWith("frmUpdateSettings")))

        Assert.Equal(1, Asked("GenuineValidation"))
        Assert.Equal("frmUpdateWarning 3", shown(0))
        Assert.True(Registration.RefreshLicence)
    End Sub

    ' A bypass code past its year lets nothing pass.
    <Fact>
    Public Sub OldBypassCodeDoesNotPass()
        Registration.CA = "IXRERIA21"
        Dim up = NewUpdates()
        Dim before = LogText().Length
        up.CheckGenuine()
        PumpUntil(Function() LogText().Substring(before).Contains("MelvotixGenuineValidationCompleted"))
        Application.DoEvents()

        Assert.True(Registration.RefreshLicence)
        Assert.Equal(1, CInt(GetSetting("Abort")))
    End Sub

    <Fact>
    Public Sub FileVersionComparesNumbers()
        Assert.True(New Updates.FileVersionInfo("2.10.0").IsNewer(New Updates.FileVersionInfo("2.9.5")))
        Assert.False(New Updates.FileVersionInfo("2.9.5").IsNewer(New Updates.FileVersionInfo("2.9.5")))
    End Sub
End Class
