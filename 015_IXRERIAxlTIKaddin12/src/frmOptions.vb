' Runs the options dialog that an Excel add-in shows over its host window. On load, IniForm copies
' the saved settings into the controls. Selecting a language applies it at once, and the two
' length boxes check each edit and store only valid values in Settings. Saving happens on the save
' button and again on every close: it persists the language, query version and lengths, then
' reconnects one COM add-in. The radio buttons pick between two query components and write the
' choice to the registry, and the copy button turns one settings database into the other format.
#Region "Imports directives"
Option Explicit On
Imports System.Data.OleDb
Imports System.IO
Imports IXRERIA.Melvotix
Imports IXRERIA.CreateMeasure
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UI.Forms
Imports IXRERIA.Win32
Imports IXRERIA.xlTIKaddin12.FileFuncs
Imports IXRERIA.xlTIKaddin12.IniFunc
Imports IXRERIA.xlTIKaddin12.StringTablesTiK


#End Region
Partial Public Class frmOptions
    Inherits frmGradient

#Region "Form Event Handlers"
    Private Sub frmOptions_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Failures finding the help file or reparenting are ignored here; On Error GoTo 0 below
        ' restores normal error raising for the rest of the load.
        On Error Resume Next
        Dim re As Integer

        If File.Exists(Application.StartupPath & "\" & XLTIKConstants.TiKHelpFile) Then
            HelpProv.HelpNamespace = Application.StartupPath & "\" & XLTIKConstants.TiKHelpFile
        End If


        re = SetNewParent(Me.Handle.ToInt32, xlHost.Hwnd)

        On Error GoTo 0
        ' Items go in at fixed indices because the selected index itself is what gets stored as
        ' the language (Settings.UILanguage, PutLan, iGetLan), so this order must match the stored
        ' numbers.
        With cmboLanguage
            .Items.Insert(0, Hb01)   'hebrew
            .Items.Insert(1, Ja01)   'english
            .Items.Insert(2, Sp01)   'spanish
        End With

        ' Must follow the item inserts, because IniForm sets cmboLanguage.SelectedIndex and that
        ' index has to exist.
        Call IniForm()

    End Sub

    ''' <summary>
    ''' Also fires during load when IniForm sets SelectedIndex, so the saved language's strings and
    ''' menu captions are applied before the user touches anything.
    ''' </summary>
    Private Sub cmboLanguage_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmboLanguage.SelectedIndexChanged

        Settings.UILanguage = cmboLanguage.SelectedIndex
        Call IniStrings(True)
        lblPalLen.Text = Tx(391)
        lblChesLen.Text = Tx(390)
        If Not IsNothing(TikMenu) Then
            TikMenu.SetCaptionsInLanguage()
        End If

    End Sub

    ''' <summary>
    ''' Length values come from Settings, which the text boxes update only on valid input, so an
    ''' invalid box never reaches ActivityNumLen or AccountNumLen. If txtCSRows is not numeric,
    ''' CShort throws after the earlier values are already stored, and the add-in reconnect is
    ''' skipped.
    ''' </summary>
    Private Sub cmdSaveIni_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSaveIni.Click
        Try
            Dim i As Short

            PutLan(cmboLanguage.SelectedIndex)
            PutTikQueryVersion(TQueryVersion)
            ActivityNumLen = Settings.PalLen
            AccountNumLen = Settings.ChesLen
            CostCentersLimit = CShort(txtCSRows.Text)

            If Not IsNothing(xlHost) Then
                With xlHost
                    ' COMAddIns is 1-based; switching Connect off and then on reloads only the
                    ' add-in whose ProgId matches.
                    For i = 1 To .COMAddIns.Count
                        If .COMAddIns.Item(i).ProgId = "MivibexPlan4.Addin" Then
                            .COMAddIns.Item(i).Connect = False
                            .COMAddIns.Item(i).Connect = True
                        End If
                    Next i
                End With
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub cmdTikLocation_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdTikLocation.Click
        Dim sResponse As Object
        Dim sLastPath, sFullFileName, sFileName As String
        Dim wb As Microsoft.Office.Interop.Excel.Workbook


        Try
            ' Excel returns the Boolean False when the dialog is cancelled; CStr turns it into
            ' "False", which the next test compares against.
            sResponse = CStr(xlHost.GetSaveAsFilename("TiK", "Tik Ini Files (*.ini), *.ini",
                                              System.Reflection.Missing.Value, "Choose Tik.ini",
                                             System.Reflection.Missing.Value))
            If sResponse = False.ToString Then
                Exit Sub
            End If
            sLastPath = ""
            sFullFileName = sResponse
            sFileName = ""
            ' Only the folder is kept, because IniForm always shows TiK.ini inside
            ' Settings.LastTikPath whatever file name was typed.
            SeparatePathAndFileName(sFullFileName, sLastPath, sFileName)
            Settings.LastTikPath = sLastPath
            ' The order matters: reload the ini from the new folder, refresh the controls, close
            ' every open workbook, then show Tik again.
            Call Settings.IniTiKIni()

            IniForm()

            For Each wb In xlHost.Workbooks
                wb.Close()
            Next wb

            Call MenuActions.ShowTik()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Every close saves first. The Cancel value read before the save is written back, so saving
    ''' never blocks the close, and cmdSaveIni_Click handles its own exceptions.
    ''' </summary>
    Private Sub frmOptions_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim cancel As Boolean = eventArgs.Cancel
        Dim unloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Call cmdSaveIni_Click(cmdSaveIni, New EventArgs())
        eventArgs.Cancel = cancel
    End Sub

    Private Sub txtPalLen_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtPalLen.TextChanged
        Dim pal As Integer

        ' Val reads the leading number: "12x" gives 12 and "abc" gives 0. A fraction such as "3.7"
        ' is rounded to 4 when stored in the Integer.
        pal = Val(txtPalLen.Text)
        ' Only 1 to 15 is accepted. Otherwise the box turns red (OLE &HFF), a beep sounds, and
        ' Settings.PalLen keeps its last valid value.
        If pal > 0 And pal < 16 Then
            txtPalLen.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            Settings.PalLen = pal
        Else
            txtPalLen.BackColor = ColorTranslator.FromOle(&HFF)
            Call Beep()
        End If

    End Sub

    ''' <summary>
    ''' Same parsing and 1 to 15 rule as txtPalLen, applied to Settings.ChesLen.
    ''' </summary>
    Private Sub txtChesLen_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtChesLen.TextChanged
        Dim ches As Integer

        ches = Val(txtChesLen.Text)

        If ches > 0 And ches < 16 Then
            txtChesLen.BackColor = ColorTranslator.FromOle(&H80000005)
            Settings.ChesLen = ches
        Else
            txtChesLen.BackColor = ColorTranslator.FromOle(&HFF)
            Call Beep()
        End If

    End Sub
#End Region

#Region "Public/Friend/Internal Methods"
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Creates Settings if it does not exist yet, then fills every control from stored values.
    ''' </summary>
    Private Sub IniForm()


        If IsNothing(Settings) Then
            Settings = New MelvoTixSettings
        End If
        TQueryVersion = GetTikQueryVersion()
        Me.Text = "v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        txtTiKiniLocation.Text = Settings.LastTikPath & "\TiK.ini"
        txtPalLen.Text = Settings.PalLen
        txtChesLen.Text = Settings.ChesLen
        With cmboLanguage
            .SelectedIndex = iGetLan()
        End With

        ' Only the exact string "IXRERIA.TikQuery17" selects the .NET option; any other value,
        ' empty included, selects VB6. Checking a radio fires its CheckedChanged, which rewrites
        ' TQueryVersion and the registry, so an unknown value is replaced by the VB6 identifier.
        Select Case TQueryVersion
            Case "IXRERIA.TikQuery17"
                RadioButtonNETQ.Checked = True
            Case Else
                RadioButtonVB6.Checked = True
        End Select
        txtCSRows.Text = CostCentersLimit
    End Sub

#End Region
#Region "Constructors"


#End Region
#Region "Instance property"

#End Region

    ''' <summary>
    ''' Both radio handlers fire on a switch, one for the box being cleared; the Checked test lets
    ''' only the newly selected one write the registry value. The button caption names the other
    ''' format, which is the copy source.
    ''' </summary>
    Private Sub RadioButtonVB6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonVB6.CheckedChanged
        If RadioButtonVB6.Checked Then
            TQueryVersion = "IXRERIACubeQ17.ClMe"
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\IXRERIA\MelvoTix 17\Tik\", "TikQuery17COMID", TQueryVersion)
            btnCopySettings.Text = "Copy Settings From .NET"
        End If

    End Sub

    Private Sub RadioButtonNETQ_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonNETQ.CheckedChanged
        If RadioButtonNETQ.Checked Then
            TQueryVersion = "IXRERIA.TikQuery17"
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\IXRERIA\MelvoTix 17\Tik\", "TikQuery17COMID", TQueryVersion)
            btnCopySettings.Text = "Copy Settings From VB6"
        End If
    End Sub


    ''' <summary>
    ''' The radio choice sets the direction: the selected format's .mdb in WorkPath is rebuilt from
    ''' the other format's file. If the source is missing, nothing happens. An existing target is
    ''' first backed up to ".bcp" and deleted; a failed backup is only logged and the overwrite
    ''' still goes ahead.
    ''' </summary>
    Private Sub btnCopySettings_Click(sender As Object, e As EventArgs) Handles btnCopySettings.Click
        Dim sNETDSPath, sVB6DBPath As Object
        sNETDSPath = Melvotix.Registration.WorkPath & "\CubToTikNet.mdb"
        sVB6DBPath = Melvotix.Registration.WorkPath & "\CubToTik.mdb"

        If RadioButtonNETQ.Checked Then
            If Not File.Exists(sVB6DBPath) Then
                Exit Sub
            End If
            If File.Exists(sNETDSPath) Then
                Try
                    File.Copy(sNETDSPath, sNETDSPath & ".bcp", True)
                    Kill(sNETDSPath)
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
            End If

            Dim cn As OleDbConnection = Nothing
            Try

                File.Copy(sVB6DBPath, sNETDSPath, True)
                cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sNETDSPath)
                ' Rewrites each CubeFile from a .cub file to a .csv inside a folder of the same
                ' name. For example, "C:\data\sales.cub" has ".cub" at position 14 and the last
                ' "\" at 8, giving "C:\data\sales" & "\sales" & ".csv" =
                ' "C:\data\sales\sales.csv".
                Dim objCmd As New OleDbCommand("UPDATE [DataSourceInfo] SET [CubeFile] = Mid([CubeFile],1,InStrRev([CubeFile],'.cub')-1) & Mid([CubeFile],InStrRev([CubeFile],'\'),InStrRev([CubeFile],'.cub')-InStrRev([CubeFile],'\')) & '.csv'", cn)
                cn.Open()
                objCmd.ExecuteNonQuery()

            Catch ex As Exception
                ' The original exception is kept as the inner exception; the message is logged and
                ' also shown, and Finally closes the connection either way.
                Dim oError As Object = New Exception("Problem to adopt settings for .NET, possible reason may be you need to check source settings mdb is present and correct or install ACE.OLEDB.12 driver.", ex)
                MsgLogBox.LogWrite(oError)
                MsgLogBox.MsgBox(oError, MsgBoxStyle.Critical)
            Finally
                If Not IsNothing(cn) Then
                    cn.Close()
                End If
            End Try

        ElseIf RadioButtonVB6.Checked Then
            If Not File.Exists(sNETDSPath) Then
                Exit Sub
            End If
            If File.Exists(sVB6DBPath) Then
                Try
                    File.Copy(sVB6DBPath, sVB6DBPath & ".bcp", True)
                    Kill(sVB6DBPath)
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
            End If

            Dim cn As OleDbConnection = Nothing
            Try

                File.Copy(sNETDSPath, sVB6DBPath, True)
                cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sVB6DBPath)
                ' Reverses the .NET path: everything before the last "\" plus ".cub", so
                ' "C:\data\sales\sales.csv" becomes "C:\data\sales.cub".
                Dim objCmd As New OleDbCommand("UPDATE [DataSourceInfo] SET [CubeFile] = Mid([CubeFile],1,InStrRev([CubeFile],'\')-1) & '.cub'", cn)
                cn.Open()
                objCmd.ExecuteNonQuery()
                ' Replaces null FromDate1 to 12 and UntillDate1 to 12 values in Periods with 0, so
                ' every period column holds a value after the copy.
                objCmd.CommandText = "UPDATE Periods SET Periods.FromDate1 = IIf(IsNull([FromDate1]),0,[FromDate1]), Periods.FromDate2 = IIf(IsNull([FromDate2]),0,[FromDate2]), Periods.FromDate3 = IIf(IsNull([FromDate3]),0,[FromDate3]), Periods.FromDate4 = IIf(IsNull([FromDate4]),0,[FromDate4]), Periods.FromDate5 = IIf(IsNull([FromDate5]),0,[FromDate5]), Periods.FromDate6 = IIf(IsNull([FromDate6]),0,[FromDate6]), Periods.FromDate7 = IIf(IsNull([FromDate7]),0,[FromDate7]), Periods.FromDate8 = IIf(IsNull([FromDate8]),0,[FromDate8]), Periods.FromDate9 = IIf(IsNull([FromDate9]),0,[FromDate9]), Periods.FromDate10 = IIf(IsNull([FromDate10]),0,[FromDate10]), Periods.FromDate11 = IIf(IsNull([FromDate11]),0,[FromDate11]), Periods.FromDate12 = IIf(IsNull([FromDate12]),0,[FromDate12]), Periods.UntillDate1 = IIf(IsNull([UntillDate1]),0,[UntillDate1]), Periods.UntillDate2 = IIf(IsNull([UntillDate2]),0,[UntillDate2]), Periods.UntillDate3 = IIf(IsNull([UntillDate3]),0,[UntillDate3]), Periods.UntillDate4 = IIf(IsNull([UntillDate4]),0,[UntillDate4]), Periods.UntillDate5 = IIf(IsNull([UntillDate5]),0,[UntillDate5]), Periods.UntillDate6 = IIf(IsNull([UntillDate6]),0,[UntillDate6]), Periods.UntillDate7 = IIf(IsNull([UntillDate7]),0,[UntillDate7]), Periods.UntillDate8 = IIf(IsNull([UntillDate8]),0,[UntillDate8]), Periods.UntillDate9 = IIf(IsNull([UntillDate9]),0,[UntillDate9]), Periods.UntillDate10 = IIf(IsNull([UntillDate10]),0,[UntillDate10]), Periods.UntillDate11 = IIf(IsNull([UntillDate11]),0,[UntillDate11]), Periods.UntillDate12 = IIf(IsNull([UntillDate12]),0,[UntillDate12])"
                objCmd.ExecuteNonQuery()
            Catch ex As Exception
                Dim oError As Object = New Exception("Problem to adopt settings for VB6, possible reason may be you need to check source settings mdb is present and correct or install ACE.OLEDB.12 driver.", ex)
                MsgLogBox.LogWrite(oError)
                MsgLogBox.MsgBox(oError, MsgBoxStyle.Critical)
            Finally
                If Not IsNothing(cn) Then
                    cn.Close()
                End If
            End Try
        End If

    End Sub

End Class
