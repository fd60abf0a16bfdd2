' Connects a COM add-in to an Office host and serves its ribbon. OnConnection records which host
' loaded it and keeps the Excel application object in the shared xlHost. OnStartupComplete then
' builds the settings, strings, menu and event objects for Excel only and works out the help file
' path, so it must run after OnConnection has set HostType. The ribbon XML returned by GetCustomUI
' is how the host finds the image and button callbacks below, which act on xlHost or start an
' external program. OnDisconnection disposes the menu and event objects and releases the shared
' COM references.
Imports Microsoft.Office.Core
Imports Extensibility
Imports System.Runtime.InteropServices
Imports IXRERIA.UI.ImageAxHost
Imports IXRERIA.Logs.Msg

<Guid("12F7DDFF-D290-447F-B14A-1098F382FADA")>
<ProgId("IXRERIA.TIK17.Addin")>
Public Class Addin
    Implements Extensibility.IDTExtensibility2
    Implements IRibbonExtensibility

    ''' <summary>
    ''' Holds the add-in object that the host passes to OnConnection.
    ''' </summary>
    Private addInInstance As Object
    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection

        MsgLogBox.LogWrite("IXRERIA.TIK17.Addin OnConnection")
        Try
            Dim curThread As System.Threading.Thread = System.Threading.Thread.CurrentThread
            Dim curr_culture As System.Globalization.CultureInfo = curThread.CurrentCulture
            ' Switches this thread to en-US, so culture-sensitive parsing and formatting done from
            ' here on follow en-US rules whatever the user's regional settings are.
            curThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            addInInstance = addInInst
            sHostName = application.Name
            ' HostType ends up 0 for Excel, 1 for Word and 2 for PowerPoint. Any other host name
            ' leaves HostType unchanged, and OnStartupComplete then creates nothing host-specific.
            Select Case sHostName
                Case Is = "Microsoft Excel"
                    HostType = 0 ' = "Microsoft Excel"
                    ' Only Excel keeps its application object. Every ribbon handler that uses
                    ' xlHost therefore assumes the host is Excel.
                    xlHost = application
                    Melvotix.Registration.xlAppUsedVersion = xlHost.Version
                Case Is = "Microsoft Word"
                    HostType = 1 '= "Microsoft Word"
                Case Is = "Microsoft PowerPoint"
                    HostType = 2 '= "Microsoft PowerPoint"
                Case Else
            End Select

            ' The host raises OnStartupComplete only when the add-in loads at startup. When the
            ' user connects the add-in later, the method is called here so the same setup still
            ' runs.
            If connectMode <> ext_ConnectMode.ext_cm_Startup Then OnStartupComplete(custom)
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub


    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
        Try
            MsgLogBox.LogWrite("IXRERIA.TIK17.Addin OnStartupComplete")

            MelvoTixInstallPath = InstallPathMelvotix4()
            ' Drops one trailing backslash so later joins can add "\name" safely. For example,
            ' "C:\App\" becomes "C:\App", while "C:\App" is left as it is.
            If Strings.Right(MelvoTixInstallPath, 1) = "\" Then MelvoTixInstallPath = Strings.Left(MelvoTixInstallPath, Len(MelvoTixInstallPath) - 1)

            ' Settings must be initialised before IniStrings and the menu are built. Word and
            ' PowerPoint hosts skip all of this and only get the help path below.
            Select Case HostType
                Case 0
                    Settings = New MelvoTixSettings()
                    Settings.IniTiKIni()
                    Call IniStrings(False)
                    TikMenu = New xlTikMenu()
                    TikEventHndl = New TiKEvents()
                Case 1
                Case 2
            End Select

            Dim strPath As String = ""
            GetInstallNet(strPath)
            ' Any language setting other than "he", including an empty one, selects the English
            ' help file.
            Select Case Melvotix.Registration.LangSettings
                Case "he"
                    strPath = strPath & "\MelvoTixHeb.chm"
                Case Else
                    strPath = strPath & "\MelvoTixEng.chm"
            End Select
            ' This collapses a doubled separator when the path from GetInstallNet already ends in
            ' "\". For example, "C:\App\" & "\MelvoTixEng.chm" gives "C:\App\\MelvoTixEng.chm",
            ' which becomes "C:\App\MelvoTixEng.chm".
            HelpFilePath = strPath.Replace(Chr(92) & Chr(92), Chr(92))

        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown

    End Sub
    Public Sub OnDisconnection(ByVal RemoveMode As ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        Try

            Try
                ' Each shared object is set to Nothing after disposal, so nothing later in
                ' shutdown reuses a disposed menu or event handler.
                If TikMenu IsNot Nothing Then TikMenu.Dispose()
                TikMenu = Nothing
                If TikEventHndl IsNot Nothing Then TikEventHndl.Dispose()
                TikEventHndl = Nothing
                If wbIndexes IsNot Nothing Then
                    ' ReleaseComObject lowers the wrapper's reference count by one.
                    ' FinalReleaseComObject, used for xlHost below, drops it to zero, so the Excel
                    ' application object cannot be used through this wrapper afterwards.
                    Runtime.InteropServices.Marshal.ReleaseComObject(wbIndexes)
                    wbIndexes = Nothing
                End If

                If xlHost IsNot Nothing Then
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlHost)
                    xlHost = Nothing
                End If
            Catch ex As Exception
                MsgBox(ex, False)
            End Try

        Finally
            ' Force the CLR to clean-up any unmanaged resources. 
            GC.Collect()
            ' The second collection reclaims objects whose finalizers ran during the first wait,
            ' so wrappers that were only reachable from finalizable objects are released as well.
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate


    End Sub

#Region "Ribbon"
    Public Function GetCustomUI(ByVal RibbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        ' Picks one of two ribbon XML resources using the same language rule as the help file. The
        ' host calls this once, when it loads the ribbon.
        Select Case Melvotix.Registration.LangSettings
            Case "he"
                Return My.Resources.xmlMelvotixMenuxl12HE
            Case Else
                Return My.Resources.xmlMelvotixMenuxl12EN
        End Select

    End Function
    Public Function GetImage(ByVal control As IRibbonControl) As stdole.IPictureDisp

        Dim image As stdole.IPictureDisp = Nothing

        ' Matches on the control Id from the ribbon XML. An Id that is not listed returns Nothing,
        ' and that control shows no custom image.
        Select Case control.Id
            Case Is = "OpenMelvotix17"
                ' Icon resources are turned into bitmaps first, while bitmap resources are passed
                ' as they are. Image_Convert produces the IPictureDisp that the ribbon needs.
                image = ImageAxHost.Image_Convert(My.Resources.Melvotix.ToBitmap)
            Case Is = "OpenTik"
                image = ImageAxHost.Image_Convert(My.Resources.Tik.ToBitmap)
            Case Is = "Dimdexes"
                image = ImageAxHost.Image_Convert(My.Resources.OpenIdx)
            Case Is = "TikSettings1"
                image = ImageAxHost.Image_Convert(My.Resources.Settings)
            Case Is = "TikFunctionWizzardMenu"
                image = ImageAxHost.Image_Convert(My.Resources.bmp105)
            Case Is = "TikNameMenu"
                image = ImageAxHost.Image_Convert(My.Resources.bmp110)
            Case Is = "RecalcAll"
                image = ImageAxHost.Image_Convert(My.Resources.Recalc)
            Case Is = "FixIndexes"
                image = ImageAxHost.Image_Convert(My.Resources.Repair)
            Case Is = "AddNewIndexes"
                image = ImageAxHost.Image_Convert(My.Resources.bmp104)
            Case Is = "AddNewOBS"
                image = ImageAxHost.Image_Convert(My.Resources.bmp102)
            Case Is = "MelvoTixPlanMenu"
                image = ImageAxHost.Image_Convert(My.Resources.icoPlan.ToBitmap)
            Case Is = "MelvoTixHelpMenu"
                image = ImageAxHost.Image_Convert(My.Resources.icoHelp.ToBitmap)
            Case Is = "NewPivot"
                image = ImageAxHost.Image_Convert(My.Resources.ico_table_new.ToBitmap)
            Case Is = "RefreshPivot"
                image = ImageAxHost.Image_Convert(My.Resources.ico_table_refresh.ToBitmap)
            Case Is = "ChangeConnPivot"
                image = ImageAxHost.Image_Convert(My.Resources.ico_table_connection.ToBitmap)
            Case Is = "AutoPowerPivotRefresh"
                image = ImageAxHost.Image_Convert(My.Resources.ico_table_replace.ToBitmap)
            Case Is = "ClosexlApp"
                image = ImageAxHost.Image_Convert(My.Resources.IcoExit.ToBitmap)
        End Select

        Return image
    End Function
    Public Sub NewPivot(ByVal control As IRibbonControl)

        Try
            Dim InstallPath As String = ""
            ' Makes sure there is an active workbook with at least one sheet before the external
            ' tool starts working against Excel.
            If xlHost.Workbooks.Count = 0 Then
                xlHost.Workbooks.Add(1)
            End If
            If xlHost.ActiveWorkbook.Sheets.Count < 1 Then
                xlHost.ActiveWorkbook.Sheets.Add()
            End If
            ' No space before the closing quote: Windows drops a file name's trailing space, Mono's
            ' Shell keeps it and finds no file.
            If GetInstallNet(InstallPath) Then
                ' Shell returns as soon as the process starts, without waiting for it. The
                ' argument 2 is passed through to the tool unchanged. When GetInstallNet fails,
                ' the line below falls back to the add-in's own directory.
                Shell(Chr(34) & InstallPath & "\IXRERIA.Measures.exe" & Chr(34) & " " & 2)
            Else
                Shell(Chr(34) & My.Application.Info.DirectoryPath & "\IXRERIA.Measures.exe" & Chr(34) & " " & 2)
            End If
        Catch ex As Exception
            MsgBox(ex)
        End Try

    End Sub

    Public Sub RefreshPivot(ByVal control As IRibbonControl)
        Using RefPivotTable As New IXRERIA.Measures.CreateMeasures.ClRefresh
            Try
                ' The first optional argument is left out. The ClRefresh instance is disposed by
                ' Using, even when RefreshPivot throws.
                RefPivotTable.RefreshPivot(, xlHost)
            Catch ex As Exception
                MsgBox(ex)
            End Try
        End Using
    End Sub
    Public Sub ChangeConnPivot(ByVal control As IRibbonControl)
        Dim InstallPath As String = ""
        Try
            ' Unlike NewPivot, there is no fallback directory here. When GetInstallNet fails, the
            ' user is shown the path that was attempted.
            If GetInstallNet(InstallPath) Then
                Shell(Chr(34) & InstallPath & "\IXRERIA.Measures.exe" & Chr(34) & " " & 8)
            Else
                MsgBox(Txt("Can't find\execute") & ";" & InstallPath & "\IXRERIA.Measures.exe" & Chr(34) & " 8")
            End If
        Catch ex As Exception
            MsgBox(ex)
            Exit Sub
        End Try
    End Sub

    Public Sub AutoPowerPivotRefresh(ByVal control As IRibbonControl)
        Try
            ' Reads the refresh flag of the pivot cache under the active cell. If the active cell
            ' is not in a pivot table, this throws and the Catch reports the error.
            Dim enablePPR As Boolean = xlHost.ActiveCell.PivotTable.PivotCache().EnableRefresh
            Dim fPP As New frmPowerPivotSettings
            ' Checks the radio button that matches the current state. The dialog result is then
            ' read back only from the enable button.
            If enablePPR = True Then
                fPP.RadioButtonEnablePPR.Checked = enablePPR
            Else
                fPP.RadioButtonDisablePPR.Checked = Not enablePPR
            End If

            fPP.ShowDialog()
            enablePPR = fPP.RadioButtonEnablePPR.Checked
            ' ShowDialog does not dispose the form when it closes, so it is disposed explicitly
            ' after its value has been read.
            fPP.Close()
            fPP.Dispose()

            If xlHost.ActiveCell.PivotTable.PivotCache().EnableRefresh <> enablePPR Then xlHost.ActiveCell.PivotTable.PivotCache().EnableRefresh = enablePPR

            ' Applies the same choice to every cache in the active workbook whose connection is to
            ' the workbook data model. Caches without a workbook connection are skipped.
            For Each pc As Microsoft.Office.Interop.Excel.PivotCache In xlHost.ActiveWorkbook.PivotCaches
                If pc.WorkbookConnection IsNot Nothing AndAlso pc.WorkbookConnection.Type = Microsoft.Office.Interop.Excel.XlConnectionType.xlConnectionTypeMODEL Then
                    pc.EnableRefresh = enablePPR
                End If
            Next

        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    Public Sub OpenMelvotix(ByVal control As IRibbonControl)
        Call ShowMelvotix()
    End Sub
    Public Sub ClosexlApp(ByVal control As IRibbonControl)
        ' The add-in's own Excel cleanup runs first. Forcing processes to end happens only after
        ' the user confirms.
        Call Closexlhost()
        If MsgBox("Do you want close all Excel processes?", MsgBoxStyle.YesNo, "Force kill all Excel related") = MsgBoxResult.Yes Then
            Try
                ' Selects processes whose lowercased name starts with "microsoft excel" or ends
                ' with "excel".
                Dim xprocess = Process.GetProcesses().Where(Function(p) p.ProcessName.ToLower().StartsWith("microsoft excel") OrElse p.ProcessName.ToLower.EndsWith("excel")).ToList
                ' The host runs this loop, so its own process is ended last, after the others.
                Dim hostId As Integer = Process.GetCurrentProcess().Id, hostFound As Boolean = False
                For i As UInteger = 0 To xprocess.Count - 1
                    Try
                        If xprocess(i).Id = hostId Then
                            hostFound = True
                        ElseIf xprocess(i).SessionId = Process.GetCurrentProcess().SessionId Then
                            Shell("taskkill /f /pid " & xprocess(i).Id, AppWinStyle.Hide, True)
                        End If
                    Catch ex As Exception
                        ' A process that has already exited or cannot be queried is skipped, so
                        ' the remaining processes are still handled.
                        Debug.Write(ex.Message)
                    End Try
                Next
                If hostFound Then Shell("taskkill /f /pid " & hostId, AppWinStyle.Hide, True)
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

        End If
    End Sub

    Public Sub OpenTik(ByVal control As IRibbonControl)
        Call ShowTik()
    End Sub
    Public Sub TikFunctionWizzardMenu(ByVal control As IRibbonControl)
        Call FuncTik()
    End Sub

    Public Sub TikNameMenu(ByVal control As IRibbonControl)
        Call FuncTikName()
    End Sub


    Public Sub RecalcAll(ByVal control As Microsoft.Office.Core.IRibbonControl)
        ' CalculateFull recalculates every formula in all open workbooks, not only those marked as
        ' needing recalculation. This handler has no Try, so any error goes back to the host.
        xlHost.CalculateFull()
    End Sub
    Public Sub Dimdexes(ByVal control As IRibbonControl)
        Try
            ' Fini runs only after ShowListObs returns normally. If ShowListObs throws, Fini is
            ' skipped.
            Call ShowListObs()
            Call Fini(False, True)
        Catch ex As Exception
            MsgBox(ex)
        Finally
        End Try
    End Sub
    Public Sub TikSettings1(ByVal control As IRibbonControl)
        Try
            Dim Frms As New frmOptions
            ' Opens the options form modally. The handler does not continue until the form is
            ' closed.
            Frms.ShowDialog()
            Frms.Dispose()
            Frms = Nothing
        Catch ex As Exception
            MsgBox(ex)
        End Try

    End Sub
    Public Sub FixIndexes(ByVal control As IRibbonControl)
        Try
            ' Works on the active workbook. When no workbook is open, the error is reported by the
            ' Catch.
            Call RepairTikNames(xlHost.ActiveWorkbook)
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
    Public Sub AddNewIndexes(ByVal control As IRibbonControl)
        Try
            ' Uses a new temporary xlTikMenu instance, separate from the shared TikMenu created at
            ' startup.
            Dim xlFixIdxs As New xlTikMenu
            xlFixIdxs.CreateFixIndexes()
            xlFixIdxs = Nothing

            ' Forces a collection and waits for finalizers, as disconnection does, so objects left
            ' by the temporary instance are finalized before the handler returns.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
    Public Sub AddNewOBS(ByVal control As IRibbonControl)
        Try
            Dim xlTIKmnu As New xlTikMenu
            ' Follows the same pattern as AddNewIndexes: a temporary xlTikMenu, one call, then a
            ' forced collection.
            xlTIKmnu.AddOBStoWB()
            xlTIKmnu = Nothing

            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
    Public Sub MelvoTixPlanMenu(ByVal control As IRibbonControl)
        Try
            Dim xlTIKmnu As New xlTikMenu
            ' Follows the same temporary-instance and forced-collection pattern as the two
            ' handlers above.
            xlTIKmnu.OpenPlan()
            xlTIKmnu = Nothing

            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
    Public Sub MelvoTixHelpMenu(ByVal control As IRibbonControl)
        Try
            ' HelpFilePath is set only by OnStartupComplete. The call's return value is kept in
            ' lResult but is not checked.
            Dim lResult As Integer = HTMLHelpLongarg(0, HelpFilePath, 15, 1300)
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

#End Region

End Class
