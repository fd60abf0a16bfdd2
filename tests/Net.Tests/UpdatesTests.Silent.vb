' `IXRERIA.Net.exe /s`: the silent check on its own thread, against the refusing licence stand-in.
Partial Public Class UpdatesTests

    ' The thread (the process's last) ends only after the refused genuine check went through CheckAbort:
    ' the Expired warning and the settings window are shown on it.
    <Fact>
    Public Sub SilentCheckWaitsForTheRefusal()
        Using r = Registry.CurrentUser.CreateSubKey(Key)
            r.SetValue("CheckUpdatesAtStartup", "False")
        End Using
        Dim silent = GetType(Updates).Assembly.GetType("IXRERIA.Net.modMainNet").GetMethod("TaskUpdateThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim seen As New HashSet(Of Form), onThread As New List(Of String)
        Dim t As New Threading.Thread(Sub() silent.Invoke(Nothing, Nothing))
        t.SetApartmentState(Threading.ApartmentState.STA)
        Try
            t.Start()
            ' Closes each dialog on the check's thread, as its user would.
            Dim until = DateTime.Now.AddSeconds(30)
            Do Until t.Join(50) OrElse DateTime.Now > until
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso seen.Add(x)).ToList()
                    onThread.Add(f.GetType().Name)
                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                Next
            Loop
        Finally
            WindowsFormsSynchronizationContext.AutoInstall = True
        End Try

        Assert.False(t.IsAlive)
        Assert.Equal(1, Asked("GenuineValidation"))
        Assert.Equal({"frmUpdateWarning", "frmUpdateSettings"}, onThread)
        Assert.True(Registration.RefreshLicence)
    End Sub
End Class
