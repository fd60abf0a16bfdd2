Imports Microsoft.Win32

Public Class RegisterDoubleClickTests
    Private Const Addins = "Software\Microsoft\Office\Excel\Addins\"

    ''' <summary>Two presses of the left button on the control, as the window system delivers them.</summary>
    Private Shared Sub DoubleClick(ByVal c As Control)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each msg In {&H201, &H202, &H203, &H202} ' button down, up, double click, up
            wndProc.Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(1), New IntPtr((10 << 16) Or 10))})
        Next
    End Sub

    ' A double click on Enable registers the add-ins for every user of the machine (HKLM), loaded at Excel's start.
    <Fact>
    Public Sub DoubleClickOnEnableRegistersTheAddinsMachineWide()
        Using reg As New RegistryValues
            For Each id In {"IXRERIA.TIK17.Addin", "IXRERIA.COM17", "IXRERIA.Melvotix17.Addin"}
                reg.Keep(Addins & id)
            Next
            reg.SetValue("Software\IXRERIA\MelvoTix 17", "LocaleXlApp", "en-US")
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            Try
                Using f As New IXRERIA.RegisterAddIn.RegAddin
                    f.Show()
                    DoubleClick(f.Controls.Find("BtnMelvotix17", True)(0))
                End Using
                Assert.Equal(3, CInt(Registry.GetValue("HKEY_LOCAL_MACHINE\" & Addins & "IXRERIA.TIK17.Addin", "LoadBehavior", 0)))
            Finally
                For Each id In {"IXRERIA.TIK17.Addin", "IXRERIA.COM17", "IXRERIA.Melvotix17.Addin"}
                    Registry.LocalMachine.DeleteSubKeyTree(Addins & id, False)
                Next
            End Try
        End Using
    End Sub
End Class
