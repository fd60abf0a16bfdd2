' Offers the user an upgrade from the installed version to a downloaded one. The constructor or
' showForm stores the two versions and the installer path through setForm. setForm fills the text
' from a language-specific RTF resource by replacing version placeholders, then brings the window
' forward. Each install-style click handler runs UpgradeNow, which logs, runs the MSI install with
' the stored path and exits the application. frmClosed is cleared at construction and set on
' close, so callers can poll whether the form is gone.
Imports System.Threading
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language


Public Class frmAfterDownload
#Region "Update From Download Flow"
    Private _OldVer, _NewVer, _Path As String
    ''' <summary>
    ''' Receives the numeric window handle read in the constructor.
    ''' </summary>
    Private inPntr As Long

    Private Sub PictureBoxLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxLogo.Click
        UpgradeNow()
    End Sub

    Private Sub RichTextBoxInstallMelvotix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxInstallMelvotix.Click
        UpgradeNow()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        UpgradeNow()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        UpgradeNow()
    End Sub

    Private Sub GradientButton1_Click(sender As Object, e As EventArgs) Handles GradientButtonInstall.Click
        UpgradeNow()
    End Sub


    Private Sub UpgradeNow()
        Try
            MsgLogBox.LogWrite(ModLang.TXT("Start Upgrade from version ") & _OldVer & ModLang.TXT(" to version ") & _NewVer)
            ' Application.Exit runs only if InstallMelvotixMSI returns without throwing; an
            ' exception skips the exit and is shown to the user instead.
            Msi.InstallMelvotixMSI(False, _Path)
            Application.Exit()
            MsgLogBox.LogWrite(ModLang.TXT("Finished Upgrade from version ") & _OldVer & ModLang.TXT(" to version ") & _NewVer)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Public Sub New(ByVal OldVer As String, ByVal NewVer As String, ByVal InsPath As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Reading Handle forces the window handle to be created, so the loop ends after one pass
        ' and later InvokeRequired and Invoke calls from other threads have a handle to marshal
        ' to.
        While Me.IsHandleCreated = False
            inPntr = CLng(Me.Handle)
        End While
        frmClosed = False
        ' Add any initialization after the InitializeComponent() call.
        setForm(OldVer, NewVer, InsPath)
    End Sub

    Private Sub PictureBoxInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxInfo.Click
        Try
            ' Failures to open the online version-info address are silently ignored.
            Process.Start(My.Settings.VersionInfoOnline)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBoxCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxCancel.Click
        Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub setForm(ByVal OldVer As String, ByVal NewVer As String, ByVal InsPath As String)
        Try
            _OldVer = OldVer
            _NewVer = NewVer
            _Path = InsPath

            MsgLogBox.LogWrite(ModLang.TXT("Upgrade from version ") & _OldVer & ModLang.TXT(" to version ") & _NewVer & ModLang.TXT(" now?"))

            RichTextBoxInfo.SuspendLayout()

            Dim rtf As String
            ' The match ignores case through ToUpper; any other setting, including an empty one,
            ' falls to the English resource.
            Select Case IXRERIA.Melvotix.Registration.LangSettings.ToUpper
                Case "HE"
                    rtf = My.Resources.UpgradeAvailableHE
                    RichTextBoxInstallMelvotix.Text = "התחל עדכון לגירסא x.x.x.x עכשיו"
                Case Else
                    rtf = My.Resources.UpgradeAvailableEN
                    RichTextBoxInstallMelvotix.Text = ModLang.TXT("Start upgrade to version x.x.x.x now...")
            End Select
            rtf = rtf.Replace("x.x.x.x", _NewVer)
            rtf = rtf.Replace("y.y.y.y", _OldVer)
            RichTextBoxInfo.Rtf = rtf
            RichTextBoxInfo.ResumeLayout()
            RichTextBoxInstallMelvotix.Text = RichTextBoxInstallMelvotix.Text.Replace("x.x.x.x", _NewVer)
            RichTextBoxInstallMelvotix.Refresh()
            ' Setting TopMost on and then off raises the window to the front without leaving it
            ' pinned above other windows.
            TopMost = True
            WindowState = FormWindowState.Normal
            TopMost = False
            Me.Refresh()
            Beep()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Private Delegate Sub showFormDelegate(ByVal OldVer As String, ByVal NewVer As String, ByVal InsPath As String)
    Friend Sub showForm(ByVal OldVer As String, ByVal NewVer As String, ByVal InsPath As String)
        ' Off the UI thread, the method re-invokes itself through the delegate, with the arguments
        ' packed in the same order as its parameters. Invoke blocks until the UI thread has run
        ' it. An ObjectDisposedException means the form is already gone and is ignored.
        If Me.InvokeRequired Then
            Dim d As New showFormDelegate(AddressOf showForm)
            Dim args(2) As Object
            args(0) = OldVer
            args(1) = NewVer
            args(2) = InsPath
            Try
                Invoke(d, args)
                Threading.Thread.Sleep(50)
            Catch y As ObjectDisposedException

            Catch Ex As Exception
                MsgLogBox.MsgBox(Ex)
            End Try
        Else
            setForm(OldVer, NewVer, InsPath)
            ' The form is made visible only after setForm has filled in the new texts.
            Visible = True
        End If
    End Sub
#End Region

    Public frmClosed As Boolean

    Private Sub frmAfterDownload_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmClosed = True
    End Sub

    Private Sub frmAfterDownload_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This pins the form above other windows until a later setForm call clears TopMost.
        Me.TopMost = True
    End Sub
End Class
