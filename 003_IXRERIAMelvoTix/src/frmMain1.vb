Imports IXRERIA.UI.Buttons

Public Class frmMain1

    ''' <summary>
    ''' Write-only switch for the error icon. VisibleChanged sets it from the log's error flag each
    ''' time the form becomes visible, and the icon's double-click handler hides it again.
    ''' </summary>
    Public WriteOnly Property PicVisibe As Boolean
        Set(ByVal value As Boolean)
            PictureBox2.Visible = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The tooltip text goes through the same language lookup as the button captions, so it
        ' follows the selected language.
        ToolTip2.SetToolTip(PictureBox2, IXRERIA.LANG.Language.ModLang.TXT("Please double click this image for look at errors", Nothing))

    End Sub

    Private Sub LinkLabelMelvoTix_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMelvoTix.LinkClicked
        ' If the default browser cannot be launched, the exception is swallowed and the form stays
        ' as it is with no message.
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example/")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMain1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetInfoText()

    End Sub
    ''' <summary>
    ''' Rebuilds the button captions and the info panel text. Each caption's lookup key is read from
    ''' the control's Tag, so a caption is changed through the Tag key and its translation, not
    ''' through the Text property. The method runs on Load and each time the form becomes visible,
    ''' so values changed in a child dialog show on return.
    ''' </summary>
    Private Sub SetInfoText()
        Dim adminFlag As String = ""
        Try
            ' The cast throws when the current principal is not a WindowsPrincipal. adminFlag then
            ' stays empty and the info panel shows no admin flag.
            Dim principal As System.Security.Principal.WindowsPrincipal = CType(System.Threading.Thread.CurrentPrincipal, System.Security.Principal.WindowsPrincipal)
            If principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                adminFlag = " admin=on"
            Else
                adminFlag = " admin=off"
            End If
        Catch ex As Exception

        End Try

        ' All lookups and Registration reads share one catch, so a failure at any step leaves that
        ' caption and everything after it unchanged.
        Try
            Me.GradientButtonExcel.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Me.GradientButtonExcel.Tag), Nothing)
            Me.GradientButtonExit.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Me.GradientButtonExit.Tag), Nothing)
            Me.GradientButtonHelp.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Me.GradientButtonHelp.Tag), Nothing)
            Me.GradientButtonOperations.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Me.GradientButtonOperations.Tag), Nothing)
            Me.GradientButtonSettings.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Me.GradientButtonSettings.Tag), Nothing)
            Me.LinkLabel1.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Me.LinkLabel1.Tag), Nothing)

            ' The admin flag carries its own leading space, so a set flag yields two spaces after
            ' the semicolon, as in "Settings ;  admin=on". Produced is the executable's last-write
            ' time, formatted as year, abbreviated month name and day.
            Me.Info.Text = "Settings ; " & adminFlag & vbCrLf &
                "DB=" & Registration.SQLDBName & vbCrLf &
                "SVR=" & Registration.SQLServerName & vbCrLf &
                "Files=" & Registration.WorkPath & vbCrLf &
                "Count= [" & Registration.OpenMelvotixCount.ToString & "]" & vbCrLf &
                "Produced=" & System.IO.File.GetLastWriteTime(System.Windows.Forms.Application.ExecutablePath).ToString("yyyy-MMM-dd") & vbCrLf &
                "Version=" & Registration.InstallVersion
        Catch ex As Exception

        End Try

    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Opens the workbook helper and minimizes this form. Errors from the open are logged and
    ''' shown, and the outer catch swallows anything else.
    ''' </summary>
    Private Sub GradientButtonExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GradientButtonExcel.Click
        Try

            Dim oExcel As New IXRERIA.MSExcel.OpenExcel

            Try
                oExcel.OpenExcel2013()

                Me.WindowState = FormWindowState.Minimized
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ' The finally block is where we should release the COM object.
                oExcel = Nothing
                ' Forcing a collection and waiting for finalizers lets the runtime release COM
                ' references held by the helper once it is no longer reachable.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hides this form while a modal child runs. The Finally block shows it again, which raises
    ''' VisibleChanged and refreshes the info panel and error icon.
    ''' </summary>
    Private Sub GradientButtonOperations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GradientButtonOperations.Click
        Try
            Me.Visible = False
            ' When RefreshLicence is true, the update dialog replaces the operations dialog, and
            ' the application exits after it closes.
            If Registration.RefreshLicence Then
                Dim frmUpdate As New IXRERIA.Net.frmUpdateSettings
                With frmUpdate
                    .ShowDialog(Me)
                End With
                System.Windows.Forms.Application.Exit()
            Else

                Using frmOper As New IXRERIA.Operations.frmOperations()
                    With frmOper
                        .ShowDialog(Me)
                    End With
                End Using
            End If

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            Me.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Cancel on the settings dialog ends the application. Any other result returns to this form,
    ''' whose info text is then refreshed through VisibleChanged.
    ''' </summary>
    Private Sub GradientButtonSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GradientButtonSettings.Click
        Try
            Me.Visible = False
            Dim frm As New frmSettings1
            Dim res As DialogResult = frm.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after its result has been read.
            frm.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Application.Exit()
            End If

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            Me.Visible = True
        End Try
    End Sub

    Private Sub GradientButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GradientButtonExit.Click
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info.Click

    End Sub

    ''' <summary>
    ''' Runs on the first show and again whenever a button handler restores visibility in its
    ''' Finally block.
    ''' </summary>
    Private Sub frmMain1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            SetInfoText()
            ' The error icon shows while the log holds an error that its viewer has not shown.
            PicVisibe = IXRERIA.Logs.Msg.MsgLogBox.ErrorFound
        End If

    End Sub

    Private Sub MenuItemClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemClose.Click
        Application.Exit()
    End Sub

    Private Sub MenuItemMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMinimize.Click
        Try
            Me.WindowState = FormWindowState.Minimized
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuItemRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRestore.Click
        Try
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Try
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Forces a collection when the form closes, the same way the workbook helper is cleaned up
        ' after use.
        GC.Collect()
        GC.WaitForPendingFinalizers()

    End Sub

    Private Sub GradientButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GradientButtonHelp.Click
        ' The help file comes from the HelpProvider's namespace and opens at its table of
        ' contents.
        System.Windows.Forms.Help.ShowHelp(Me, HelpProv.HelpNamespace, HelpNavigator.TableOfContents)
    End Sub

    ''' <summary>
    ''' Shows ScriptLog.txt from the log folder in a report viewer. It then hides the icon and
    ''' clears the log's error flag, so the icon stays hidden on the next VisibleChanged. If the
    ''' file does not exist, no viewer opens, but the icon is still hidden and the flag is still
    ''' cleared.
    ''' </summary>
    Private Sub PictureBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick

        Dim logFileName As String = Registration.LogPath & IO.Path.DirectorySeparatorChar & "ScriptLog.txt"
        Try

            Try
                If IO.File.Exists(logFileName) Then
                    Using frmRep As New IXRERIA.Utilities.frmReport("")
                        With frmRep
                            .LoadFiles(logFileName)
                            .ShowDialog()
                        End With
                    End Using
                End If
                Me.PictureBox2.Visible = False
            Catch ex As Exception
                ' A viewer failure is shown as plain text here. The flag is still cleared
                ' afterward, so the icon stays hidden even when the log could not be displayed.
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex.ToString())
            End Try
            IXRERIA.Logs.Msg.MsgLogBox.ErrorFound = False
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub FrmMain1_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown

    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("https://tutorials.example/")
    End Sub
End Class
