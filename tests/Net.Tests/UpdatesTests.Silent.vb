' `IXRERIA.Net.exe /s`: the silent check on its own thread, against the refusing licence stand-in.
Partial Public Class UpdatesTests

    ' The thread waits on its own message loop for the service's answer, and the refused genuine check
    ' goes through CheckAbort there: the Expired warning, then the settings window, both on that thread.
    ' (The loop ends on Application.Exit, which under Mono reaches the first thread that used WinForms:
    ' in IXRERIA.Net.exe /s this thread, here the tests' thread, so here it is a background thread.)
    <Fact>
    Public Sub SilentCheckWaitsForTheRefusal()
        Using r = Registry.CurrentUser.CreateSubKey(Key)
            r.SetValue("CheckUpdatesAtStartup", "False")
        End Using
        Dim silent = GetType(Updates).Assembly.GetType("IXRERIA.Net.modMainNet").GetMethod("TaskUpdateThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim seen As New HashSet(Of Form), onThread As New List(Of String)
        Dim t As New Threading.Thread(Sub() silent.Invoke(Nothing, Nothing)) With {.IsBackground = True}
        t.SetApartmentState(Threading.ApartmentState.STA)
        Try
            t.Start()
            ' Closes each window on the check's thread, as its user would, while the thread waits.
            Dim until = DateTime.Now.AddSeconds(30)
            Do Until t.Join(50) OrElse onThread.Count = 2 AndAlso Application.OpenForms.Count = 0 OrElse DateTime.Now > until
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso seen.Add(x)).ToList()
                    onThread.Add(f.GetType().Name)
                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                Next
            Loop
        Finally
            WindowsFormsSynchronizationContext.AutoInstall = True
        End Try

        Assert.Equal(1, Asked("GenuineValidation"))
        Assert.Equal({"frmUpdateWarning", "frmUpdateSettings"}, onThread)
        Assert.True(Registration.RefreshLicence)
    End Sub
End Class
