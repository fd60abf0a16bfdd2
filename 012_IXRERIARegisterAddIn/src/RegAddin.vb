' Registers, disables and removes Office COM add-in entries and Excel function add-ins for several
' product generations, driven by buttons on a form. Each handler attaches to a running Excel
' through COM or starts one, and switches the thread culture to LocaleXlApp. It then clears older
' generations with Clean_C3, Clean_C4and5 or disableAllMivibexAddins, writes Addins registry keys
' through RegAddIn and installs the function add-in through RegisterFuncTikAddin. Keys go under
' Software\Microsoft\Office\<app>\Addins, in the current-user hive or, when a Local flag is set,
' the local-machine hive. Excel is quit only when the handler started it, and its COM reference is
' released in each handler's Finally before the closing message.
#Region "Imports"

Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading

Imports IXRERIA.Melvotix
Imports IXRERIA.Melvotix.Registration
Imports IXRERIA.Logs.Msg

#End Region

''' <summary>
''' Dialog form whose action handlers set DialogResult to OK when they finish, some only when
''' IsCloseAfterAction is true, so a modal caller gets control back.
''' </summary>
Public Class RegAddin
#Region "Constants"

    'Fuction connectors
    'Direct Acces to registry
    Private Const MelvoTixFunc3Title As String = "IXRERIA Function Tik interface 35"
    ''' <summary>
    ''' The window name is typed as IntPtr, so passing IntPtr.Zero matches any title and only the
    ''' class name decides. The call returns IntPtr.Zero when no such top-level window exists.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As IntPtr) As IntPtr


    Private Const KEY_ALL_ACCESS As Integer = 2031671
    Private Const REG_CREATED_NEW_KEY As Short = 1
    Private Const REG_SZ As Short = 1
    Private Const REG_DWORD As Short = 4
    ''' <summary>
    ''' Base key used by UnRegAddIn and disableAllMivibexAddins for their deletes. RegAddIn declares
    ''' a local of the same name, so changing this field does not change where RegAddIn writes.
    ''' </summary>
    Private sRegKey As String = "Software\Microsoft\Office\Excel\Addins"
    ''' <summary>
    ''' Completed with Excel's version string in disabled_Functionc4; for example "16.0" gives
    ''' Software\Microsoft\Office\16.0\Excel\Add-in Manager.
    ''' </summary>
    Private sRegKeyAddin As String = "Software\Microsoft\Office\"

    'Tik Adin V3
    Private Const PROGID As String = "MivibexTikOlap1.Addin"
    Private Const FRIENDLYNAME As String = "MelvoTix Add-in"
    Private Const DESCRIPTION As String = "MelvoTix Add-in"
    ''' <summary>
    ''' Written as LoadBehavior when RegAddIn gets noLoad False. Office loads an add-in with
    ''' LoadBehavior 3 at startup, which is why the final messages speak of the next time Excel
    ''' opens.
    ''' </summary>
    Private Const LOADBEHAVIOR As Integer = 3
    ''' <summary>
    ''' RegAddIn converts this to the string "0" for CommandLineSafe, so it is stored as text, not
    ''' as a DWORD.
    ''' </summary>
    Private Const SAFEFORCOMMANDLINE As Integer = 0

    'Plan Add-in
    Private Const PROGIDPLAN As String = "MivibexPlan1.Addin"
    Private Const FRIENDLYNAMEPLAN As String = "Plan Add-in"
    Private Const DescriptionPLAN As String = "Plan Add-in"

    'Tik Adin C4
    Private Const PROGID_C4 As String = "MivibexTikOlap4.Addin"
    Private Const FRIENDLYNAME_C4 As String = "MelvoTix4 Add-in"
    Private Const DESCRIPTION_C4 As String = "MelvoTix4 Add-in"

    ' Connect v5
    Private Const PROGID_C5 As String = "IXRERIA.TIK17.Addin"
    Private Const FRIENDLYNAME_C5 As String = "Melvotix.IT v17 Tik Olap Tools Add-in"
    Private Const DESCRIPTION_C5 As String = "Melvotix.IT v17 Tik Olap Tools for financial reporting"


    'Plan Add-in
    Private Const PROGIDPLAN_C4 As String = "MivibexPlan4.Addin"
    Private Const FRIENDLYNAMEPLAN_C4 As String = "Plan v.4 Add-in"
    Private Const DescriptionPLAN_C4 As String = "Plan v.4 Add-in"

    Private Const PROGIDPLAN_C5 As String = "IXRERIAPlan17.Addin"
    Private Const FRIENDLYNAMEPLAN_C5 As String = "Melvotix.IT v17 Flat maker Add-in"
    Private Const DescriptionPLAN_C5 As String = "Melvotix.IT v17 Flat maker tools Add-in"

    ' Connect v2021.1
    Private Const PROGID_C2021 As String = "IXRERIA.COM17"
    Private Const FRIENDLYNAME_C2021 As String = "Melvotix.IT v17 COM Addin"
    Private Const DESCRIPTION_C2021 As String = "Melvotix.IT v17 COM extension Addin"

    Private Const PROGID_C2021_1 As String = "IXRERIA.Melvotix17.Addin"
    Private Const FRIENDLYNAME_C2021_1 As String = "Melvotix.IT v17 COM extension Addin"
    Private Const DESCRIPTION_C2021_1 As String = "Melvotix.IT v17 COM Addin"

    ' Pivot Connect v2024
    Private Const PROGIDMivibexPivotAddin As String = "IXRERIA.Pivot17.Addin"
    Private Const FRIENDLYNAMEMivibexPivotAddin As String = "Melvotix.IT v17 Pivot Add-in"
    Private Const DescriptionMivibexPivotAddin As String = "Melvotix.IT v17 Tools for pivot reporting"

    ''' <summary>
    ''' The Tik and Plan v3 add-ins share the command-bar name "Melvotix". The second removal in
    ''' Clean_C3 finds no bar, and that error is ignored.
    ''' </summary>
    Private Const combarTikOlap3 As String = "Melvotix"
    ''' <summary>
    ''' combarPlan4 holds the same text, so the v4 Plan and v4 Tik removals in Clean_C4and5 target
    ''' one bar.
    ''' </summary>
    Private Const combarTikOlap4 As String = "Melvotix4"
    ''' <summary>
    ''' Clean_C4and5 passes this bar for both v5 removals. The second lookup finds no bar, and
    ''' UnRegAddIn's inner catch ignores that.
    ''' </summary>
    Private Const combarTikOlap5 As String = "Melvotix17"

    Private Const combarPlan3 As String = "Melvotix"
    Private Const combarPlan4 As String = "Melvotix4"

    'Tik Function v4
    Private Const MelvoTixFunc4 As String = "MelvoTixFunc4.xla"
    ''' <summary>
    ''' RegisterFuncTikAddin compares FuncName with this value to choose adding by name over adding
    ''' a file. disableAllMivibexAddins also matches it against add-in titles.
    ''' </summary>
    Private Const MelvoTixFunc4Dll As String = "MivibexFunctionTik4.MivibexTikFunction"
    ''' <summary>
    ''' Matched against add-in titles, ignoring case, in UnRegisterFuncTikAddin; Clean_C4and5
    ''' returns the path found for it.
    ''' </summary>
    Private Const MelvoTixFunc4Title As String = "IXRERIA Function Tik interface V4.0"

    'Tik Function v2
    Private Const MelvoTixFunc3 As String = "MelvoTixFunc.xla"

    ' ---- PPTXL V2
    Private Const PROGIDPPTXL As String = "MivibexPPTXL.Addin"
    Private Const FRIENDLYNAMEPPTXL As String = "Powerpoint/Xl Add-in"
    Private Const DescriptionPPTXL As String = "Powerpoint/Xl Add-in by Melvotix"

#End Region

    Public Sub New()
        ' Assigned before InitializeComponent, so it is in place before any designer-created
        ' control is constructed.
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"

        ' This call is required by the designer.
        InitializeComponent()
    End Sub


#Region "Register AddIn"
    ''' <summary>
    ''' Removes the v3 generation: both COM add-ins, their shared command bar and the v3 function
    ''' add-in. Each call swallows or logs its own errors, so a failure in one step does not stop
    ''' the next.
    ''' </summary>
    Public Sub Clean_C3(ByRef xlApp As Object)
        'Unregister first
        UnRegAddIn(PROGIDPLAN, combarPlan3, xlApp)

        'C3
        UnRegAddIn(PROGID, combarTikOlap3, xlApp)

        ' Uninstalls by title match, not by file name; the returned path is not used here.
        UnRegisterFuncTikAddin(MelvoTixFunc3Title, xlApp)
    End Sub
    ''' <summary>
    ''' Returns the path of the add-in titled MelvoTixFunc4Title as found by UnRegisterFuncTikAddin.
    ''' </summary>
    Public Function Clean_C4and5(ByRef xlApp As Object) As String
        'Unregister first
        UnRegAddIn(PROGIDPLAN_C4, combarPlan4, xlApp)

        'C4
        UnRegAddIn(PROGID_C4, combarPlan4, xlApp)

        UnRegAddIn(PROGIDPLAN_C5, combarTikOlap5, xlApp)

        'C5
        UnRegAddIn(PROGID_C5, combarTikOlap5, xlApp)

        ' The first call matches by the MelvoTixFunc4Dll title and the second by
        ' MelvoTixFunc4Title. Only the second path is returned: "" when no add-in has that title,
        ' Nothing when an error was logged.
        UnRegisterFuncTikAddin(MelvoTixFunc4Dll, xlApp)
        Return UnRegisterFuncTikAddin(MelvoTixFunc4Title, xlApp)
    End Function

    ''' <summary>
    ''' Creates or updates one COM add-in key and writes its four values. For sTargetApp "Excel" and
    ''' AddinName "IXRERIA.TIK17.Addin" the key is
    ''' Software\Microsoft\Office\Excel\Addins\IXRERIA.TIK17.Addin, under HKEY_LOCAL_MACHINE when
    ''' LocalKey is True and HKEY_CURRENT_USER otherwise. Existing values are overwritten. Errors,
    ''' such as denied access to the local-machine hive, are logged rather than raised, so callers
    ''' cannot tell whether the write succeeded.
    ''' </summary>
    Public Sub RegAddIn(ByVal sTargetApp As String, _
                        ByVal AddinName As String, _
                        ByVal FriendlyName As String, _
                        ByVal Description As String, _
                        ByVal noLoad As Boolean, ByVal LocalKey As Boolean)

        ' The application segment comes from the argument, e.g. "Powerpoint" when registering
        ' PROGIDPPTXL.
        Dim sRegKey As String = "Software\Microsoft\Office\"
        sRegKey = sRegKey & sTargetApp & "\Addins"

        Dim hKey1 As RegistryKey = Nothing
        Dim hKey As RegistryKey = Nothing


        'Write to Key
        Dim hKeySource As RegistryKey = Nothing

        If LocalKey Then
            hKeySource = Registry.LocalMachine
        Else
            hKeySource = Registry.CurrentUser
        End If

        Try

            ' Opened writable first, so an existing key is reused rather than recreated.
            hKey = hKeySource.OpenSubKey(sRegKey & "\" & AddinName, True)

            'Create AddinKEy,
            If hKey Is Nothing Then
                ' CreateSubKey also creates missing parent keys. Its handle is closed and the key
                ' is reopened writable through the same path as above.
                hKey1 = hKeySource.CreateSubKey(sRegKey & "\" & AddinName)
                hKey1.Close()
                hKey = hKeySource.OpenSubKey(sRegKey & "\" & AddinName, True)

            End If

            hKey.SetValue("FriendlyName", FriendlyName)
            hKey.SetValue("Description", Description)

            ' noLoad writes 8 instead of LOADBEHAVIOR, so a key stays registered without loading
            ' at startup. Disable paths pass True, enable paths pass False.
            If noLoad Then
                hKey.SetValue("LoadBehavior", 8)
            Else
                hKey.SetValue("LoadBehavior", LOADBEHAVIOR)
            End If

            hKey.SetValue("CommandLineSafe", CType(SAFEFORCOMMANDLINE, String))

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            ' Both handles are closed whichever branch ran; closing hKey1 again after the close
            ' above has no further effect.
            If hKey1 Is Nothing = False Then hKey1.Close()
            If hKey Is Nothing = False Then hKey.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Disconnects one COM add-in in Excel, deletes its current-user Addins key and removes its
    ''' command bar; an empty comBar skips the bar step. The outer Try has an empty Catch. If Excel
    ''' has no COM add-in named AddinName, the first lookup throws and both the registry key and the
    ''' bar are left in place.
    ''' </summary>
    Public Sub UnRegAddIn(ByVal AddinName As String, ByVal comBar As String, ByRef xl As Object)

        Try
            ' Late-bound lookup by ProgID in Excel's COMAddIns. Setting connect False unloads the
            ' add-in from the running Excel before its key is deleted.
            Dim comAddin As Object = xl.comaddins(AddinName)

            'Disable Add-in
            comAddin.connect = False

            Try
                ' DeleteSubKey without the second argument throws when the key is missing; the
                ' catch absorbs that.
                Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & AddinName)
                Registry.CurrentUser.Close()
            Catch ex As Exception
                Registry.CurrentUser.Close()
            End Try

            If comBar.Length > 0 Then

                Try
                    Try
                        Dim c As Object
                        c = xl.CommandBars(comBar)
                        ' A missing bar raises in the lookup and the inner catch silences it. This
                        ' is what lets two add-ins that share one bar name both be removed.
                        If c Is Nothing = False Then xl.CommandBars(comBar).Delete()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                Finally
                End Try
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Installs a worksheet-function add-in in Excel. When FuncName equals MelvoTixFunc4Dll it is
    ''' added by that name and marked Installed, and strPath is not used. Otherwise the file
    ''' strPath\FuncName must exist: "C:\App" with "MelvoTixFunc.xla" gives C:\App\MelvoTixFunc.xla,
    ''' and a missing file shows a critical message instead of raising. Other failures are logged.
    ''' </summary>
    Public Sub RegisterFuncTikAddin(ByVal strPath As String, _
                                    ByVal FuncName As String, _
                                    ByVal xlApp As Object)

        Try

            Dim oAddinFunc As Object = Nothing

            Try

                ' An Excel with no workbook gets a new one before the AddIns calls below; that
                ' workbook is not closed here.
                If xlApp.Workbooks.count = 0 Then
                    xlApp.Workbooks.Add(1)
                End If

                If FuncName = MelvoTixFunc4Dll Then

                    xlApp.AddIns.Add(FuncName)
                    xlApp.AddIns(FuncName).Installed = True

                Else

                    If File.Exists(strPath & "\" & FuncName) Then

                        oAddinFunc = xlApp.AddIns.Add(strPath & "\" & FuncName)
                        oAddinFunc.Installed = True

                    Else
                        MsgLogBox.MsgBox("File not exist", MsgBoxStyle.Critical)
                    End If

                End If

            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            Finally
                Try

                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
            End Try

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uninstalls the first installed add-in whose Title equals FuncName, ignoring case, and
    ''' returns the Path Excel reports for it. Returns "" when nothing matches and Nothing after a
    ''' logged error. Callers pass the result on to disabled_Functionc4.
    ''' </summary>
    Public Function UnRegisterFuncTikAddin(ByVal FuncName As String, ByRef xlApp As Object) As String

        'DELETE TikAddin Function
        Dim OriginalPath As String = ""

        Try

            ' Same workbook precondition as in RegisterFuncTikAddin.
            If xlApp.Workbooks.count = 0 Then
                Dim newWb As Object = xlApp.Workbooks.Add(1)
            End If

            Dim addin As Object = Nothing

            Try
                For Each addin In xlApp.AddIns

                    If StrComp(addin.Title, FuncName, CompareMethod.Text) = 0 Then

                        ' Recorded before the Installed check. A matching add-in that is not
                        ' installed still sets the path, and the loop goes on, so a later match
                        ' can replace it.
                        OriginalPath = addin.path

                        If addin.Installed = True Then
                            addin.Installed = False

                            Exit For
                        End If
                    End If
                Next

            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
                OriginalPath = Nothing
            Finally
                addin = Nothing
            End Try

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            OriginalPath = Nothing
        End Try
        Return OriginalPath
    End Function

    ''' <summary>
    ''' Switches to the v3 add-ins. It removes v4 and v5, registers the v5 Tik and Plan keys with
    ''' LoadBehavior 8, registers v3 Tik, Plan and the PowerPoint add-in to load, and installs the
    ''' v3 function add-in from the folder Registration reports.
    ''' </summary>
    Private Sub BtnMelvotix3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim xlOriginalPath As String = ""
        Dim xlVErsion As String = ""

        Dim xlApp As Object = Nothing
        Dim wasRunning As Boolean

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim currentCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

            System.Threading.Thread.CurrentThread.CurrentCulture = _
                       System.Globalization.CultureInfo.CreateSpecificCulture(LocaleXlApp)

            Try

                ' GetObject with no path attaches to a running Excel and throws when none is
                ' running. wasRunning records which happened, so Finally quits only an instance
                ' started here.
                xlApp = GetObject(, "Excel.Application")
                wasRunning = True
            Catch ex As Exception
                xlApp = CreateObject("Excel.Application")
                wasRunning = False

            End Try

            ' Read while Excel is still available, because Finally needs the version after Excel
            ' is gone.
            xlVErsion = xlApp.version

            ' Runs before any registration, so the v4 and v5 keys and bars are removed first. The
            ' return value is the v4 function add-in's path, kept for disabled_Functionc4.
            xlOriginalPath = Clean_C4and5(xlApp)

            Try
                RegAddIn("Excel", PROGID_C5, FRIENDLYNAME_C5, DESCRIPTION_C5, True, False)
                RegAddIn("Excel", PROGIDPLAN_C5, FRIENDLYNAMEPLAN_C5, DescriptionPLAN_C5, True, False)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try


            'Register v3

            RegAddIn("Excel", PROGID, FRIENDLYNAME, DESCRIPTION, False, False)
            RegAddIn("Excel", PROGIDPLAN, FRIENDLYNAMEPLAN, DescriptionPLAN, False, False)

            RegAddIn("Powerpoint", PROGIDPPTXL, FRIENDLYNAMEPPTXL, DescriptionPPTXL, False, False)

            'Register Function tik version 3

            Dim regf As New Registration
            Dim sAppPath As String = regf.GetAppMivibexC3

            RegisterFuncTikAddin(sAppPath, MelvoTixFunc3, xlApp)

            Me.Cursor = Cursors.Default


        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                ' The pauses before and after Quit separate the add-in changes, Excel's exit and
                ' the final COM release.
                Thread.Sleep(2000)
                If wasRunning = False Then
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                    Thread.Sleep(1000)
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
            Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            xlApp = Nothing

            Me.Cursor = Cursors.Default


            ' Runs after Excel has quit and been released, using the path and version captured
            ' earlier. With xlOriginalPath "" or Nothing, the value name becomes just
            ' \MelvoTixFunc4.xla.
            disabled_Functionc4(xlOriginalPath, xlVErsion)

            MsgLogBox.MsgBox("The Melvotix Add-ins will be enabled next time you open Excel")

            Me.DialogResult = DialogResult.OK
        End Try

    End Sub

    ''' <summary>
    ''' Switches to the v4 generation. It removes the v3, v4 and v5 add-ins and re-registers v5 Tik
    ''' and Plan with LoadBehavior 8. It then registers v4 Tik and Plan to load, installs the v4
    ''' function add-in and writes Excel's OPEN value.
    ''' </summary>
    Private Sub BtnMelvotix4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim xlApp As Object = Nothing
        Dim wasRunning As Boolean

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim currentCulture As String = _
            System.Globalization.CultureInfo.CurrentCulture.Name
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                       System.Globalization.CultureInfo.CreateSpecificCulture(LocaleXlApp)
            Try

                xlApp = GetObject(, "Excel.Application")
                wasRunning = True
            Catch ex As Exception
                xlApp = CreateObject("Excel.Application")
                wasRunning = False

            End Try


            Clean_C3(xlApp)
            Clean_C4and5(xlApp)

            Try
                RegAddIn("Excel", PROGID_C5, FRIENDLYNAME_C5, DESCRIPTION_C5, True, False)
                RegAddIn("Excel", PROGIDPLAN_C5, FRIENDLYNAMEPLAN_C5, DescriptionPLAN_C5, True, False)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try


            RegAddIn("Excel", PROGID_C4, FRIENDLYNAME_C4, DESCRIPTION_C4, False, False)
            RegAddIn("Excel", PROGIDPLAN_C4, FRIENDLYNAMEPLAN_C4, DescriptionPLAN_C4, False, False)


            ' Because FuncName equals MelvoTixFunc4Dll, RegisterFuncTikAddin adds the add-in by
            ' name and ignores the StartupPath argument.
            RegisterFuncTikAddin(System.Windows.Forms.Application.StartupPath, MelvoTixFunc4Dll, xlApp)

            ' xlApp.version selects the versioned Options key, e.g. "16.0".
            SetOpenValue(xlApp.version)

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                Thread.Sleep(2000)
                If wasRunning = False Then
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                    Thread.Sleep(1000)
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
            Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            xlApp = Nothing
            Me.Cursor = Cursors.Default
            MsgLogBox.MsgBox("The Melvotix 4 Add-ins will be enabled next time you open Excel")
            Me.DialogResult = DialogResult.OK
        End Try

    End Sub

#End Region

#Region "UnRegister AddIn"
    ''' <summary>
    ''' Deletes the v3 and v4 current-user keys; the False argument makes a missing key a no-op.
    ''' Rewrites the v5 and both COM keys with LoadBehavior 8 in the hive chosen by Local, and
    ''' removes the PPTXL key under the Excel Addins path plus, through UnRegAddInPpt, its
    ''' PowerPoint key. If a registry step throws, the catch still removes the PPTXL entries. The
    ''' method then uninstalls function add-ins with either v4 title.
    ''' </summary>
    Private Sub disableAllMivibexAddins(ByRef xlApp As Object, ByVal Local As Boolean)

        Try
            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGID, False)
            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGIDPLAN, False)

            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGID_C4, False)
            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGIDPLAN_C4, False)

            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGID, False)
            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGIDPLAN, False)

            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGID_C4, False)
            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGIDPLAN_C4, False)

            ' These keys go to the hive chosen by Local, while the deletes above always use the
            ' current-user hive.
            RegAddIn("Excel", PROGID_C5, FRIENDLYNAME_C5, DESCRIPTION_C5, True, Local)
            RegAddIn("Excel", PROGID_C2021, FRIENDLYNAME_C2021, DESCRIPTION_C2021, True, Local)
            RegAddIn("Excel", PROGID_C2021_1, FRIENDLYNAME_C2021_1, DESCRIPTION_C2021_1, True, Local)

            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGIDPPTXL, False)
            UnRegAddInPpt()

        Catch ex As Exception
            Registry.CurrentUser.DeleteSubKey(sRegKey & "\" & PROGIDPPTXL, False)
            UnRegAddInPpt()
        Finally
            If Registry.CurrentUser Is Nothing = False Then
                Registry.CurrentUser.Close()
            End If
        End Try
        'Verify no loading


        Try

            If xlApp.Workbooks.count = 0 Then
                xlApp.Workbooks.Add(1)

            End If

            Dim addin As Object = Nothing

            ' Iterate through the add-ins.
            For Each addin In xlApp.AddIns

                ' Unlike UnRegisterFuncTikAddin, the loop does not stop at a match, so every
                ' installed add-in with either v4 title is uninstalled.
                Select Case addin.Title

                    Case MelvoTixFunc4Dll

                        ' add-in de-selection
                        If addin.Installed = True Then addin.Installed = False

                    Case MelvoTixFunc4Title

                        ' add-in de-selection
                        If addin.Installed = True Then addin.Installed = False

                End Select

            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub

#End Region

    Private Sub RegAddin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    End Sub
    ''' <summary>
    ''' Removes the Add-in Manager entry for the v4 function add-in under the current user's
    ''' versioned Excel key. If that key does not exist, OpenSubKey returns Nothing and DeleteValue
    ''' throws; that error and all others are swallowed.
    ''' </summary>
    Sub disabled_Functionc4(ByVal AddinPath As String, ByVal XlVersion As String)

        Dim addKey As RegistryKey = Nothing

        Try

            Try
                ' The value name is the full add-in path, e.g. AddinPath "D:\Tik" deletes
                ' "D:\Tik\MelvoTixFunc4.xla". False makes a missing value a no-op.
                addKey = Registry.CurrentUser.OpenSubKey(sRegKeyAddin & XlVersion & "\Excel\Add-in Manager", True)

                addKey.DeleteValue(AddinPath & "\MelvoTixFunc4.xla", False)
                Registry.CurrentUser.Close()

            Catch ex As Exception
                Registry.CurrentUser.Close()
            End Try

        Catch ex As Exception
        Finally
            If addKey IsNot Nothing Then addKey.Close()
            addKey = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Sets OPEN under Software\Microsoft\Office\&lt;version&gt;\Excel\Options, e.g. "16.0", to /A
    ''' "MelvoTixFunc4.xla", replacing any existing OPEN value. If the Options key is missing,
    ''' OpenSubKey returns Nothing, the exception is swallowed and nothing is written.
    ''' </summary>
    Sub SetOpenValue(ByVal XlVErsion As String)
        Dim addKey As RegistryKey = Nothing

        Try

            Try
                addKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\" & XlVErsion & "\Excel\Options", True)

                addKey.SetValue("OPEN", "/A ""MelvoTixFunc4.xla""")
                Registry.CurrentUser.Close()

            Catch ex As Exception
                Registry.CurrentUser.Close()
            End Try

        Catch ex As Exception
        Finally
            If addKey IsNot Nothing Then addKey.Close()
            addKey = Nothing
        End Try

    End Sub

#Region "UnRegister AddIn"

    ''' <summary>
    ''' Deletes the current user's PowerPoint registration of the PPTXL add-in; a missing key makes
    ''' DeleteSubKey throw, and that is ignored.
    ''' </summary>
    Public Sub UnRegAddInPpt()

        Dim sRegKey As String = "Software\Microsoft\Office\PowerPoint\Addins\MivibexPPTXL.Addin"

        Try
            Try
                Registry.CurrentUser.DeleteSubKey(sRegKey)
            Catch ex As Exception

            Finally
                Registry.CurrentUser.Close()
            End Try

        Catch ex As Exception
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' A single click hands off entirely to Helper.RestoreAddIns; the double-click handler below
    ''' runs RegisterAddins with Local True.
    ''' </summary>
    Private Sub BtnMelvotix17_Click(sender As Object, e As EventArgs) Handles BtnMelvotix17.Click

        Helper.RestoreAddIns()

    End Sub
    Private Sub BtnMelvotix17_DoubleClick(sender As Object, e As EventArgs) Handles BtnMelvotix17.DoubleClick

        RegisterAddins(True)
    End Sub
    ''' <summary>
    ''' Enables the v17 generation. disableAllMivibexAddins first clears older keys and writes the
    ''' v5 and COM keys with LoadBehavior 8. The same keys are then rewritten with noLoad False, so
    ''' they end at LOADBEHAVIOR; reversing that order would leave them at 8. The method then
    ''' installs the v4 function add-in and writes the OPEN value.
    ''' </summary>
    Private Sub RegisterAddins(Local As Boolean)
        'Register Tik Olap V5
        Dim wasRunning As Boolean = False

        Dim xlApp As Object = Nothing
        Dim currentCulture As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Saved before the switch, so Finally can reapply the user's culture (e.g. "en-US")
            ' after working under LocaleXlApp.
            currentCulture = System.Globalization.CultureInfo.CurrentCulture.Name
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                       System.Globalization.CultureInfo.CreateSpecificCulture(LocaleXlApp)

            Try
                xlApp = GetObject(, "Excel.Application")
                wasRunning = True


            Catch ex As Exception
                xlApp = CreateObject("Excel.Application")
                wasRunning = False
            End Try

            disableAllMivibexAddins(xlApp, Local)


            Try
                RegAddIn("Excel", PROGID_C5, FRIENDLYNAME_C5, DESCRIPTION_C5, False, Local)
                RegAddIn("Excel", PROGID_C2021_1, FRIENDLYNAME_C2021_1, DESCRIPTION_C2021_1, False, Local)

                RegAddIn("Excel", PROGID_C2021, FRIENDLYNAME_C2021, DESCRIPTION_C2021, False, Local)
                RegisterFuncTikAddin(System.Windows.Forms.Application.StartupPath, MelvoTixFunc4Dll, xlApp)

                SetOpenValue(xlApp.version)

            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            Finally
            End Try

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                Thread.Sleep(1000)
                If wasRunning = False Then
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                    Thread.Sleep(2000)

                End If

            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
            Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            xlApp = Nothing
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                  System.Globalization.CultureInfo.CreateSpecificCulture(currentCulture)
            Me.Cursor = Cursors.Default

            MsgLogBox.MsgBox("The Melvotix.IT v17 Add-ins will be enabled next time you open Excel")

            If IsCloseAfterAction Then Me.DialogResult = DialogResult.OK

        End Try


    End Sub

    ''' <summary>
    ''' Read late-bound as a Boolean by RegisterAddins and DisableAll; set it to False to keep the
    ''' form open after those actions.
    ''' </summary>
    Public Property IsCloseAfterAction As Object = True

    'BtnDisable

    Private Sub DisableAll(Local As Boolean)
        ' First writes the v5 and both COM keys with LoadBehavior 8 in the hive chosen by Local.
        ' It then deletes the v17-era keys, including those three, from the current-user hive and
        ' then the local-machine hive. A failing delete, such as a key with subkeys, skips the
        ' remaining deletes in the same Try.
        Dim wasRunning As Boolean = False

        Dim xlApp As Object = Nothing

        Dim currentCulture As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            currentCulture = System.Globalization.CultureInfo.CurrentCulture.Name
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                     System.Globalization.CultureInfo.CreateSpecificCulture(LocaleXlApp)

            Try
                xlApp = GetObject(, "Excel.Application")
                wasRunning = True

            Catch ex As Exception
                xlApp = CreateObject("Excel.Application")
                wasRunning = False
            End Try

            disableAllMivibexAddins(xlApp, Local)

            Try

                RegAddIn("Excel", PROGID_C5, FRIENDLYNAME_C5, DESCRIPTION_C5, True, Local)
                RegAddIn("Excel", PROGID_C2021, FRIENDLYNAME_C2021, DESCRIPTION_C2021, True, Local)
                RegAddIn("Excel", PROGID_C2021_1, FRIENDLYNAME_C2021_1, DESCRIPTION_C2021_1, True, Local)


            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try

            Try
                ' Remove CuTO Tik software path register.

                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.TIK17.Addin", False)
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.COM17", False)
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.Melvotix17.Addin", False)
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.Pivot17.Addin", False)

                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\MivibexPivotAddin.Connect", False)

                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\MivibexPlan5.Addin", False)

                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\MivibexTikOlap5.Addin", False)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try

            ' Logs Helper.AdminUser's result as text just before the local-machine deletes, which
            ' need write access to that hive.
            MsgLogBox.LogWrite(CStr(Helper.AdminUser()))

            'LocalMachine
            Try
                ' Remove CuTO Tik software path register.
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.TIK17.Addin", False)
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.COM17", False)
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.Melvotix17.Addin", False)
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\IXRERIA.Pivot17.Addin", False)

                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\MivibexPivotAddin.Connect", False)

                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\MivibexPlan5.Addin", False)

                Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\Microsoft\Office\Excel\Addins\MivibexTikOlap5.Addin", False)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try


        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            Try
                Thread.Sleep(1000)
                If wasRunning = False Then
                    xlApp.DisplayAlerts = False
                    xlApp.Quit()
                    Thread.Sleep(2000)
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
            Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            xlApp = Nothing
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                  System.Globalization.CultureInfo.CreateSpecificCulture(currentCulture)
            Me.Cursor = Cursors.Default

            MsgLogBox.MsgBox("All Melvotix Add-ins will be disabled next time you open Excel")

            If IsCloseAfterAction Then Me.DialogResult = DialogResult.OK

        End Try

    End Sub


    ''' <summary>
    ''' Click targets the current-user hive; the double-click handler below passes True for the
    ''' local-machine hive.
    ''' </summary>
    Private Sub BtnDisable_Click(sender As Object, e As EventArgs) Handles BtnDisable.Click
        DisableAll(False)
    End Sub
    Private Sub BtnDisable_DoubleClick(sender As Object, e As EventArgs) Handles BtnDisable.DoubleClick
        DisableAll(True)
    End Sub

    ''' <summary>
    ''' Lets the user pick the work folder, but only while Excel is not running. Empty
    ''' SQLServerName, SQLDBName and WorkPath first get default values. The dialog opens at
    ''' WorkPath, or at C: when that folder does not exist.
    ''' </summary>
    Private Sub GradientButtonTikDir_Click(sender As Object, e As EventArgs)

        Try
            'SqlServerName, SqlDBName, WorkPath
            Dim sqlName As String = SQLServerName
            Dim sqlDB As String = SQLDBName
            Dim WP As String = WorkPath

            If String.IsNullOrEmpty(sqlName) Then SQLServerName = "PCNAME\SQLINSTANCE"
            If String.IsNullOrEmpty(sqlDB) Then SQLDBName = "Melvotix-DUMMY-SQLDB"

            If String.IsNullOrEmpty(WP) Then
                WorkPath = "C:"
                WP = "C:" 'Use after save register.
            End If


            If Me.DetectExcel = False Then

                ' Create new instance of the FolderBrowserDialog control.
                Dim ObjDirectoryInfo As DirectoryInfo = Nothing
                Try
                    If IO.Directory.Exists(WP) Then
                        ObjDirectoryInfo = New DirectoryInfo(WP)
                    Else
                        ObjDirectoryInfo = New DirectoryInfo("C:")
                        WorkPath = "C:"

                    End If
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try

                Dim MyFolderBrowser As New FolderBrowserDialog()

                ' Popup "Select Folder" dialog box.
                With MyFolderBrowser
                    .SelectedPath = ObjDirectoryInfo.FullName
                    .ShowNewFolderButton = False
                    .ShowDialog()

                    ' Cancel leaves SelectedPath at the starting folder, so a cancelled dialog, or
                    ' choosing the same folder, saves nothing. Each of the four expected files
                    ' that is missing is reported, and the folder is still saved if the user
                    ' answers OK.
                    If .SelectedPath <> ObjDirectoryInfo.FullName Then

                        'check CubeToTik - Indexes - ini
                        Dim FileExists As Boolean = True

                        Dim files As String() = {"Indexes.xlsx", "Tik.ini", "CubToTik.mdb", "CubToTikNet.mdb"}

                        For Each item In files
                            If Not File.Exists(MyFolderBrowser.SelectedPath & "\" & item) Then
                                FileExists = False
                                MsgLogBox.MsgBox(MyFolderBrowser.SelectedPath & "\" & item & " Not Found!", MsgBoxStyle.Exclamation)
                            End If
                        Next

                        If FileExists Then
                            WorkPath = MyFolderBrowser.SelectedPath
                        Else
                            Dim Result As Integer = MsgLogBox.MsgBox("Save [" & MyFolderBrowser.SelectedPath & "] while having file(s) missing?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.Critical)
                            If Result = MsgBoxResult.Ok Then
                                WorkPath = MyFolderBrowser.SelectedPath
                            End If
                        End If

                    End If

                End With

            Else

                MsgLogBox.MsgBox("Excel must be closed")

            End If


        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try


    End Sub
    ''' <summary>
    ''' True when a top-level window of class XLMAIN, Excel's main window class, exists. RetVal is
    ''' still IntPtr.Zero when passed as the window name, so any title matches.
    ''' </summary>
    Private Function DetectExcel() As Boolean

        Dim RetVal As IntPtr
        RetVal = FindWindow("XLMAIN", RetVal)
        If RetVal = IntPtr.Zero Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Button captions come from LANG.Language.ModLang.TXT, keyed by each button's Tag.
    ''' </summary>
    Private Sub RegAddin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        BtnMelvotix17.Text = LANG.Language.ModLang.TXT(CStr(BtnMelvotix17.Tag), Nothing)
        BtnDisable.Text = LANG.Language.ModLang.TXT(CStr(BtnDisable.Tag), Nothing)

    End Sub
End Class
