''' <summary>
''' Clicks the registration dialog's Melvotix17 button and checks that the TIK17 key gets
''' LoadBehavior 3. It then runs the host with console output captured and looks for its load
''' message.
''' </summary>
Public Class RegisterAddInTests
    <Fact>
    Public Sub RestoringTheAddinsLetsTheHostLoadTik17()
        Const Addins = "Software\Microsoft\Office\Excel\Addins\"
        Using reg As New RegistryValues
            ' The three add-in keys are saved first, so Dispose deletes or restores whatever the
            ' click writes.
            For Each id In {"IXRERIA.TIK17.Addin", "IXRERIA.COM17", "IXRERIA.Melvotix17.Addin"}
                reg.Keep(Addins & id)
            Next
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            UseTikFolder(reg)
            Using f As New IXRERIA.RegisterAddIn.RegAddin
                f.Show()
                DirectCast(f.Controls.Find("BtnMelvotix17", True)(0), Button).PerformClick()
            End Using
            Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Addins & "IXRERIA.TIK17.Addin")
                Assert.Equal(3, CInt(k.GetValue("LoadBehavior")))
            End Using
            Dim out As New IO.StringWriter, stdout = Console.Out
            ' Output is swapped back in Finally, even if RunHost throws.
            Console.SetOut(out)
            Try
                RunHost()
            Finally
                Console.SetOut(stdout)
            End Try
            Assert.Contains("Add-in IXRERIA.TIK17.Addin loaded", out.ToString(), StringComparison.OrdinalIgnoreCase)
        End Using
    End Sub
End Class
