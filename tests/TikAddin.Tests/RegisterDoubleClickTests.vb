Imports Microsoft.Win32

Public Class RegisterDoubleClickTests
    Private Const Addins = "Software\Microsoft\Office\Excel\Addins\"
    Private Const Options = "Software\Microsoft\Office\16.0\Excel\Options"

    ''' <summary>Two presses of the left button on the control, as the window system delivers them.</summary>
    Private Shared Sub DoubleClick(ByVal c As Control)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each msg In {&H201, &H202, &H203, &H202} ' button down, up, double click, up
            wndProc.Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(1), New IntPtr((10 << 16) Or 10))})
        Next
    End Sub

    ' A double click on Enable registers the add-ins for every user of the machine (HKLM), loaded at Excel's start, and
    ' has Excel open the function add-in (OPEN in the Options key that an installed Excel leaves, of the stand-in's 16.0).
    <Fact>
    Public Sub DoubleClickOnEnableRegistersTheAddinsMachineWide()
        Using reg As New RegistryValues
            For Each id In {"IXRERIA.TIK17.Addin", "IXRERIA.COM17", "IXRERIA.Melvotix17.Addin"}
                reg.Keep(Addins & id)
                reg.Keep(Addins & id, Registry.LocalMachine)
            Next
            reg.SetValue("Software\IXRERIA\MelvoTix 17", "LocaleXlApp", "en-US")
            reg.Keep(Options)
            Registry.CurrentUser.CreateSubKey(Options).Close()
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            Using f As New IXRERIA.RegisterAddIn.RegAddin
                f.Show()
                DoubleClick(f.Controls.Find("BtnMelvotix17", True)(0))
            End Using
            Assert.Equal(3, CInt(Registry.GetValue("HKEY_LOCAL_MACHINE\" & Addins & "IXRERIA.TIK17.Addin", "LoadBehavior", 0)))
            Assert.Equal("/A ""MelvoTixFunc4.xla""", Registry.GetValue("HKEY_CURRENT_USER\" & Options, "OPEN", Nothing))
        End Using
    End Sub
End Class
