Imports IXRERIA.MelvoTix
Imports IXRERIA.Melvotix.Registration
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The program's start and its menus, run through frmMain1, frmSettings1 and the pop-up menus.</summary>
Public Class MelvoTixTests
    Inherits StandInTest

    ''' <summary>A phrase file in the install folder, so that TXT translates "&amp;Excel" into Hebrew.</summary>
    Shared Sub New()
        ' The folder has a fixed name under temp, so every test of the class shares it. Lang.xml
        ' maps the code &Excel to an English and a Hebrew text.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "melvotix-tests")
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllText(IO.Path.Combine(dir, "Lang.xml"), "<Lang><Row><Code_ID>&amp;Excel</Code_ID><en>&amp;Excel</en><he>אקסל</he></Row></Lang>")
        ' The InstallPath value under the current user's key points the program at this folder.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\IXRERIA\MelvoTix 17").SetValue("InstallPath", dir)
        LangSettings = "en"
        ' Loads the phrases for English, the language every test starts from.
        IXRERIA.LANG.Language.ModLang.iniLanguage()
        ' What the Globalisation dialog and the installer leave; an error log for the viewer.
        LocaleXlApp = "en-US"
        ' The log folder is the same folder, holding a ScriptLog.txt with text in it.
        LogPath = dir
        IO.File.WriteAllText(IO.Path.Combine(dir, "ScriptLog.txt"), "error")
        ' The licence service's fixed host goes to a closed port of this machine.
        Net.WebRequest.RegisterPrefix("https://service.example/", New IXRERIA.LicenceService.Route("http://127.0.0.1:9/"))
    End Sub

    ''' <summary>Runs the action and returns the type names of the forms it opened, each closed (or accepted) in turn.</summary>
    Private Shared Function Opened(ByVal action As Action, Optional ByVal accept As Boolean = False, Optional ByVal fill As Action(Of Form) = Nothing) As List(Of String)
        ' Records each form's type name before fill runs on it. Closing or accepting the form is
        ' left to AnswerDialogs, which receives accept.
        Dim names As New List(Of String)
        AnswerDialogs(action, accept, Sub(f)
                                          names.Add(f.GetType.Name)
                                          If fill IsNot Nothing Then fill(f)
                                      End Sub)
        Return names
    End Function

    <Fact>
    Public Sub DefinitionsOpensEachMenu()
        ' Expects frmSettings1 to open. In it, every button that does not close the dialog is
        ' clicked, and the form it last came to own is recorded. The nine names must match in
        ' control order.
        Using main As New frmMain1
            Dim menus As New List(Of String)
            Dim names = Opened(Sub() Click(main, "GradientButtonSettings_Click"), True,
                               Sub(f)
                                   For Each b As Button In f.Controls.OfType(Of Button).Where(Function(x) x.DialogResult = DialogResult.None)
                                       b.PerformClick()
                                       menus.Add(f.OwnedForms.Last.GetType.Name)
                                   Next
                               End Sub)
            Assert.Equal({"frmSettings1"}, names)
            Assert.Equal({"frmPopupDataBase", "frmPopupExtras", "frmPopUpEntities", "frmPopUpImport", "frmPopupIndexes", "frmPopupCubes", "FrmXls", "frmPopUpLanguage", "frmPopUpView"}, menus)
        End Using
    End Sub

    ''' <summary>
    ''' Each row gives the form to create, the handler to call on it, and the type name of the first
    ''' dialog that handler is expected to open.
    ''' </summary>
    Public Shared ReadOnly Property MenuButtons As IEnumerable(Of Object())
        Get
            Return {
                ({GetType(frmMain1), "PictureBox2_DoubleClick", "frmReport"}),
                ({GetType(frmPopupDataBase), "GradientButtonSelectDB_Click", "frmSQLServersLogin"}),
                ({GetType(frmPopupDataBase), "ButtonSetWorkFolder_Click", "frmWorkFiles"}),
                ({GetType(frmPopupDataBase), "ButtonShowTables_Click", "frmGrid"}),
                ({GetType(frmPopupDataBase), "ButtonBackup_Click", "frmBackup"}),
                ({GetType(frmPopupDataBase), "ButtonCheckScripts_Click", "FrmChecScript"}),
                ({GetType(frmPopupDataBase), "ButtonCreateDataBase_Click", "FrmCreateDb"}),
                ({GetType(frmPopupDataBase), "ButtonDetach_Click", "frmMantenaince"}),
                ({GetType(frmPopupDataBase), "ButtonCopyRename_Click", "FrmCopyAndRename"}),
                ({GetType(frmPopupDataBase), "BtnStartMelvotix_Click", "frmStartMelvotix"}),
                ({GetType(frmPopupDataBase), "BtnRecovery_Click", "frmAdvDbSettings"}),
                ({GetType(frmPopupDataBase), "ButtonTimeOut_Click", "frmConnectionSetting"}),
                ({GetType(frmPopupExtras), "ButtonExcelToText_Click", "frmXlData"}),
                ({GetType(frmPopupExtras), "ButtonFileConvert_Click", "frmFileConverse"}),
                ({GetType(frmPopupExtras), "ButtonColorControl_Click", "frmColorGradients"}),
                ({GetType(frmPopupExtras), "GradientButtonSendFiles_Click", "frmFileTransferor"}),
                ({GetType(frmPopUpEntities), "ButtonActX_Click", "frmSettings"}),
                ({GetType(frmPopUpImport), "ButtonImportIdx_Click", "frmImportIDXTik"}),
                ({GetType(frmPopupIndexes), "ButtonServerIndexes_Click", "frmIndexes"}),
                ({GetType(frmPopupIndexes), "ButtonMelvoTixIndexes_Click", "frmShowIdxinExcel"}),
                ({GetType(frmPopupIndexes), "ButtonImpExpSettings_Click", "frmEditImpExportIDXxml"}),
                ({GetType(frmPopupCubes), "ButtonCubeBuilder_Click", "frmSelect"}),
                ({GetType(frmPopupCubes), "ButtonShowPivot_Click", "frmSelectMeasToPivot"}),
                ({GetType(FrmXls), "BtnRefresh_Click", "frmSelectPiv_Func"}),
                ({GetType(frmPopUpLanguage), "GradientButtonGlobalisation_Click", "frmLocales"})}
        End Get
    End Property

    <Fact>
    Public Sub ExcelOpensAndMinimizes()
        Using main As New frmMain1
            ' Calls the Excel button's handler; main is expected to end minimized.
            Click(main, "GradientButtonExcel_Click")
            Assert.Equal(FormWindowState.Minimized, main.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub ManageAddInsAsksFirst()
        ' Log boxes are turned on so the question is shown and answered OK, after which RegAddin
        ' must open. Silent mode is set back in Finally.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using menu As New FrmXls
                Assert.Equal({"frmMsgBox", "RegAddin"}, Opened(Sub() Click(menu, "btnManageAddIns_Click"), False,
                                                           Sub(f) If f.GetType.Name = "frmMsgBox" Then f.DialogResult = DialogResult.OK))
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Sub

    <Fact>
    Public Sub LanguageSwitchWritesSettingAndRelabels()
        Try
            Using main As New frmMain1
                Opened(Sub() Click(main, "GradientButtonSettings_Click"), True,
                       Sub(f)
                           ' The language menu opens from settings, and the Hebrew handler is
                           ' called on the menu it owns. The setting must become "he", and the
                           ' Excel button must show the he phrase from Lang.xml, preceded by
                           ' character U+200F.
                           Find(Of Button)(f, "ButtonLanguage").PerformClick()
                           Click(f.OwnedForms.Last, "ButtonHebrew_Click")
                       End Sub)
                Assert.Equal("he", LangSettings)
                Assert.Equal(ChrW(&H200F) & "אקסל", Find(Of Control)(main, "GradientButtonExcel").Text)
            End Using
        Finally
            ' Puts back English and reloads the phrases, even when an assertion fails.
            LangSettings = "en"
            IXRERIA.LANG.Language.ModLang.iniLanguage()
        End Try
    End Sub

    <Fact>
    Public Sub ViewSwitchWritesGuiType()
        ' Starts from MelvoTix17, so a switch to the Ribbon value can only come from the handler.
        GUIType = IXRERIA.Melvotix.GUITypes.MelvoTix17
        Using view As New frmPopUpView
            Opened(Sub() Click(view, "ButtonChangeGUI_Click"))
        End Using
        Assert.Equal(IXRERIA.Melvotix.GUITypes.MelvoTix17Ribbon, GUIType)
    End Sub

    <Theory>
    <InlineData(True, "frmUpdateSettings")>
    <InlineData(False, "frmOperations")>
    Public Sub OperationsBehindLicence(ByVal refresh As Boolean, ByVal dialog As String)
        ' RefreshLicence picks the branch: True expects frmUpdateSettings as the first form, False
        ' expects frmOperations.
        RefreshLicence = refresh
        ' The gate ends with Application.Exit: frmMain1 runs as the main form of a thread of its own, as in the program.
        Dim names As List(Of String) = Nothing, clicked As Boolean
        ' The thread runs its own message loop, so Application.Exit ends only that loop. names and
        ' clicked are written on the thread and read only after Join.
        Dim t As New Threading.Thread(Sub()
                                          Using main As New frmMain1
                                              ' Mono's Application.Exit disposes the forms at once, so the handler's Finally (Visible = True) meets a disposed form.
                                              AddHandler main.Shown, Sub()
                                                                         If clicked Then Return ' Mono raises Shown again when the handler shows the form again
                                                                         clicked = True
                                                                         ' Reflection wraps the handler's exceptions in
                                                                         ' TargetInvocationException. Only an inner
                                                                         ' ObjectDisposedException is swallowed.
                                                                         names = Opened(Sub()
                                                                                            Try
                                                                                                Click(main, "GradientButtonOperations_Click")
                                                                                            Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ObjectDisposedException
                                                                                            End Try
                                                                                        End Sub)
                                                                         ' Closing main ends Application.Run whenever the
                                                                         ' gate did not already exit.
                                                                         If Not main.IsDisposed Then main.Close()
                                                                     End Sub
                                              Application.Run(main)
                                          End Using
                                      End Sub)
        t.Start() : t.Join()
        ' If no form opened, FirstOrDefault gives Nothing and the assertion fails.
        Assert.Equal(dialog, names.FirstOrDefault)
    End Sub

    <Theory, MemberData(NameOf(MenuButtons))>
    Public Sub MenuButtonOpensItsDialog(ByVal menu As Type, ByVal handler As String, ByVal dialog As String)
        ' The menu form is created through its parameterless constructor, and the handler is
        ' called by name. The first form opened must have the expected type name.
        Using popup As Form = CType(Activator.CreateInstance(menu), Form)
            Assert.Equal(dialog, Opened(Sub() Click(popup, handler)).FirstOrDefault)
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(frmMain1), "PictureBox2_DoubleClick")>
    <InlineData(GetType(frmPopupDataBase), "ButtonBackup_Click")>
    <InlineData(GetType(frmPopupDataBase), "ButtonTimeOut_Click")>
    <InlineData(GetType(frmPopupExtras), "ButtonExcelToText_Click")>
    <InlineData(GetType(frmPopupExtras), "ButtonFileConvert_Click")>
    <InlineData(GetType(frmPopUpEntities), "ButtonActX_Click")>
    <InlineData(GetType(frmPopUpImport), "ButtonImportIdx_Click")>
    <InlineData(GetType(frmPopupIndexes), "ButtonMelvoTixIndexes_Click")>
    <InlineData(GetType(frmPopupCubes), "ButtonShowPivot_Click")>
    <InlineData(GetType(FrmXls), "BtnRefresh_Click")>
    Public Sub MenuButtonDisposesItsDialog(ByVal menu As Type, ByVal handler As String)
        Using popup As Form = CType(Activator.CreateInstance(menu), Form)
            Dim dialog As Form = Nothing
            ' Only the first dialog is captured. Once the handler returns, it must already be
            ' disposed.
            AnswerDialogs(Sub() Click(popup, handler), False, Sub(f) If dialog Is Nothing Then dialog = f)
            Assert.True(dialog IsNot Nothing AndAlso dialog.IsDisposed)
        End Using
    End Sub
End Class
