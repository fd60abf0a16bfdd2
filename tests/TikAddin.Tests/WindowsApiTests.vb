Imports Microsoft.Win32
''' <summary>
''' Jobs of the add-in and of 012 that call Windows' user32 and advapi32, MSXML2 and Marshal's release of Excel objects
''' (stubs/user32, stubs/advapi32, stubs/MSXML2, stubs/Marshal).
''' </summary>
Public Class WindowsApiTests
    ''' <summary>
    ''' The add-in's assembly, through which its types are reached by full name.
    ''' </summary>
    Private Shared ReadOnly Tik As Reflection.Assembly = GetType(IXRERIA.xlTIKaddin12.Addin).Assembly

    ''' <summary>Calls a function of one of the add-in's modules (Friend).</summary>
    Private Shared Function Run(ByVal moduleName As String, ByVal name As String, ByVal args As Object()) As Object
        ' A module compiles to a type with shared methods, so Invoke gets Nothing as target; ByRef
        ' arguments come back in the args array.
        Return Tik.GetType("IXRERIA.xlTIKaddin12." & moduleName).GetMethod(name).Invoke(Nothing, args)
    End Function

    <Fact>
    Public Sub AMenuItemHiddenInTheMenuSettingsStaysHiddenAtTheNextStart()
        Using reg As New RegistryValues
            ' Saved before the write, so the Menu\Dimdexes key is deleted or restored at the end.
            reg.Keep("Software\IXRERIA\MelvoTix\Menu\Dimdexes")
            ' What frmMenus writes, through advapi32, for an item that is to be hidden.
            Run("Win32ApiRegistration", "RegKeyUserWrite", {"Visible", "False", "Menu\Dimdexes"})
            ' The value lands in HKCU under MelvoTix\Menu, not under the "MelvoTix 17" key.
            Assert.Equal("False", Registry.GetValue("HKEY_CURRENT_USER\Software\IXRERIA\MelvoTix\Menu\Dimdexes", "Visible", Nothing))
            Using s As New StartedAddin()
                ' A fresh start reads the setting and builds the Dimdexes control hidden.
                Assert.False(s.App.CommandBars.FindControls(Tag:="Dimdexes")(0).Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NewPivotFindsTheInstallPathThatTheInstallerWrote()
        Using reg As New RegistryValues
            reg.SetValue("Software\IXRERIA\MelvoTix 17", "InstallPath", Dir)
            ' args(0) starts empty; GetInstallNet's path is read back from it, since Invoke copies
            ' ByRef results into the array.
            Dim args As Object() = {""}
            Assert.True(CBool(Run("Win32ApiRegistration", "GetInstallNet", args)))
            Assert.Equal(Dir, args(0))
        End Using
    End Sub

    <Fact>
    Public Sub ThePlanButtonOpensThePlanWorkbookOfTheWorkFolder()
        ' Deleted first, so the check after Dispose shows that the button created the file.
        IO.File.Delete(IO.Path.Combine(Dir, "ExcelConsolodate.xlsX"))
        Using s As New StartedAddin()
            s.Addin.MelvoTixPlanMenu(New StartedAddin.Control("MelvoTixPlanMenu"))
            Assert.Equal("ExcelConsolodate.xlsX", s.App.ActiveWorkbook.Name)
        End Using
        ' Checked after Excel has quit, so the workbook must have been saved to disk.
        Assert.True(IO.File.Exists(IO.Path.Combine(Dir, "ExcelConsolodate.xlsX")))
    End Sub

    <Fact>
    Public Sub DimdexesListsTheWorkbooksOfTheIndexSettings()
        Using reg As New RegistryValues
            ' Points MDBPath at Dir, where the settings file below is written.
            UseTikFolder(reg)
            ' Each row names one workbook path; the list must keep the order of the rows, Indexes
            ' before North.
            Dim row = Function(book As String) "<tblImExportIDX><DataBase>Db</DataBase><AccX>0</AccX><ActX>1</ActX><ObsName>Main</ObsName><FilePath>" &
                                               IO.Path.Combine(Dir, book) & "</FilePath></tblImExportIDX>"
            IO.File.WriteAllText(IO.Path.Combine(Dir, "IXRERIA.IDX.Sets.xml"), "<dsLocalSettings>" & row("Indexes.xlsx") & row("North.xlsx") & "</dsLocalSettings>")
            ' True lets Activator use a non-public constructor of the form.
            Using f = DirectCast(Activator.CreateInstance(Tik.GetType("IXRERIA.xlTIKaddin12.FrmChooseXls"), True), Form)
                ' SetData fills the list without the form being shown.
                f.GetType().GetMethod("SetData").Invoke(f, Nothing)
                Dim list = DirectCast(f.Controls.Find("ListObs", True)(0), ListBox)
                Assert.Equal({IO.Path.Combine(Dir, "Indexes.xlsx"), IO.Path.Combine(Dir, "North.xlsx")}, list.Items.Cast(Of String))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DisableRemovesTheAddinsKeysAndTheDialogEnds()
        Const Addins = "Software\Microsoft\Office\Excel\Addins\"
        Using reg As New RegistryValues
            For Each id In {"IXRERIA.TIK17.Addin", "IXRERIA.COM17", "IXRERIA.Melvotix17.Addin"}
                reg.Keep(Addins & id)
                ' Both hives are saved, since the dialog may touch keys under HKLM as well as
                ' HKCU.
                reg.Keep(Addins & id, Registry.LocalMachine)
                ' LoadBehavior is set to 3 under HKCU, so there are keys for Disable to remove.
                reg.SetValue(Addins & id, "LoadBehavior", 3)
            Next
            reg.SetValue("Software\IXRERIA\MelvoTix 17", "LocaleXlApp", "en-US")
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            Using f As New IXRERIA.RegisterAddIn.RegAddin
                f.Show()
                DirectCast(f.Controls.Find("BtnDisable", True)(0), Button).PerformClick()
                ' OK shows that the dialog ended itself after the click.
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            ' Nothing means the key itself is gone, not just its values.
            Assert.Null(Registry.CurrentUser.OpenSubKey(Addins & "IXRERIA.TIK17.Addin"))
            Assert.Null(Registry.CurrentUser.OpenSubKey(Addins & "IXRERIA.Melvotix17.Addin"))
        End Using
    End Sub
End Class
