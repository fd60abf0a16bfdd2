' Lets the user pick or build a file, usually a zip of log files, and upload it in chunks through
' the WsFileClient1 component, with pause, stop and resume across sessions. btnSend_Click opens
' the file into the shared FileStream field and starts the upload. The client's events then report
' progress, record the resume point in My.Settings, and close FileStream when the upload ends or
' fails. FileExistIni is the common gate: it shows or hides btnSend according to whether
' txtFileName names an existing file. Form settings are restored in Load and saved in FormClosing.
Imports System.Security.Principal
Imports IXRERIA.WSFileTransporter
Imports Microsoft.Win32
Imports System.IO
Imports IXRERIA.LANG.Language
Imports IXRERIA.ZIP

Public Class frmFileTransferor
    ''' <summary>
    ''' Opened in btnSend_Click and closed by whichever of Exception, Uploaded, btnStop_Click or a
    ''' failed setup in btnSend_Click ends the transfer.
    ''' </summary>
    Dim FileStream As Stream
    ''' <summary>
    ''' Stays False while Load fills txtFileName, so that restoring the saved file name does not
    ''' reset the saved resume point.
    ''' </summary>
    Dim FormLoaded As Boolean
    Private Sub btnSend_Click(sender As System.Object, e As System.EventArgs) Handles btnSend.Click
        ' Checks the file again at click time, since it may have been deleted after FileExistIni
        ' last ran.
        If FileExistIni() = False Then
            MsgBox(" [" & txtFileName.Text & "] not found.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ProgressBar1.Value = 0

        Try
            FileStream = File.OpenRead(txtFileName.Text)
        Catch ex As Exception
            MsgBox(ex)
            Exit Sub
        End Try

        With WsFileClient1
            Try
                .ChunkSize = 20000
                .URL = txtURL.Text
                .SourceStream = FileStream
                .DestinationFileName = txtFileName.Text
                .PassWord = TextBoxPassWord.Text
                .UserName = TextBoxUserID.Text
                ' A nonzero LastChunkID comes from the Sent handler of an earlier, unfinished
                ' upload. In that case the server-side name recorded in LabelDestinationFileName
                ' replaces the local path, so the upload continues the same destination file.
                .LastChunkID = My.Settings.LastChunkID
                If .LastChunkID > 0 Then .DestinationFileName = LabelDestinationFileName.Text
            Catch ex As Exception
                FileStream.Close()
                MsgBox(ex)
                Exit Sub
            End Try
            Try
                .Upload()
                ' Buttons switch to the sending layout only after Upload returns without throwing.
                btnSend.Enabled = False
                btnPause.Enabled = True
                btnStop.Enabled = True
                btnPause.Visible = True
                btnStop.Visible = True
                btnSend.Visible = False
            Catch ex As Exception
                FileStream.Close()
                MsgBox(ex)
                Exit Sub
            End Try
        End With
    End Sub

    Private Sub WsFileClient1_Exception(sender As Object, e As IXRERIA.WSFileTransporter.WSFileExceptionEventArgs) Handles WsFileClient1.Exception
        ' LastChunkID is left at the last sent chunk, so a later send resumes instead of starting
        ' over.
        FileStream.Close()
        btnSend.Enabled = True
        btnPause.Enabled = False
        btnStop.Enabled = False
        btnSend.Visible = True
        btnPause.Visible = False
        btnStop.Visible = False
        MsgBox(e.Message, MsgBoxStyle.Critical, "ERROR")
    End Sub

    Private Sub WsFileClient1_Sending(sender As Object, e As IXRERIA.WSFileTransporter.SendEventArgs) Handles WsFileClient1.Sending
        Me.Text = "Sending " & e.ChunkNumber.ToString & " of " & e.TotalChunks.ToString
        ProgressBar1.Value = e.PercentComplete
    End Sub

    Private Sub WsFileClient1_Sent(sender As Object, e As IXRERIA.WSFileTransporter.SendEventArgs) Handles WsFileClient1.Sent
        ' These values are what btnSend_Click and frmFileTransferor_Load use to resume. They are written to
        ' disk only when Save runs.
        My.Settings.LastChunkID = e.ChunkNumber
        My.Settings.LastDestinationFileName = e.DestinationFileName
        LabelDestinationFileName.Text = e.DestinationFileName
    End Sub

    Private Sub WsFileClient1_Uploaded(sender As Object, e As System.EventArgs) Handles WsFileClient1.Uploaded
        ' Clearing the resume point makes the next send of any file start from the first chunk.
        My.Settings.LastChunkID = 0
        Me.Text = "Uploaded"
        Dim FileName As String = CType(FileStream, IO.FileStream).Name
        FileStream.Close()
        btnPause.Enabled = False
        btnStop.Enabled = False
        btnSend.Enabled = True
        btnPause.Visible = False
        btnStop.Visible = False
        btnSend.Visible = True
        MsgBox(ModLang.TXT("Uploading logs to support finished..."))
        ' Recomputes btnSend's state from the file's existence, overriding the unconditional
        ' enable and show just above.
        FileExistIni()
    End Sub

    Private Sub WsFileClient1_Uploading(sender As Object, e As System.EventArgs) Handles WsFileClient1.Uploading
        Me.Text = "Uploading"
    End Sub

    Private Sub btnBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowse.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Zip Files (*.zip)|*.zip|LocalCube (*.cub)|*.cub|txt Files (*.txt)|*.txt;*.prn|Excel Files (*.xlsx)|*.xlsx;*.xls;*.xls?|All Files (*.*)|*.*"
        ' The stored extension includes its dot, so ".zip" gives "*.zip" and selects filter 1. An
        ' empty setting gives "*", which falls to Case Else and selects "All Files".
        ofd.FileName = "*" & My.Settings.LastFileTypeUploaded
        Select Case ofd.FileName
            Case "*.zip"
                ofd.FilterIndex = 1
            Case "*.cub"
                ofd.FilterIndex = 2
            Case "*.txt", "*.prn"
                ofd.FilterIndex = 3
            Case "*.xlsx", "*.xls", "*.xls?"
                ofd.FilterIndex = 4
            Case "*.wmv"
                ofd.FilterIndex = 5
            Case "*.avi"
                ofd.FilterIndex = 5
            Case Else
                ofd.FilterIndex = 5
        End Select

        Dim Directory As String = My.Settings.LastFileDirectory
        If Directory = String.Empty Then Directory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.InitialDirectory = Directory

        If ofd.ShowDialog = DialogResult.OK Then
            txtFileName.Text = ofd.FileName

            My.Settings.LastFileDirectory = Path.GetDirectoryName(ofd.FileName)
            My.Settings.LastFileTypeUploaded = Path.GetExtension(ofd.FileName)
            ' Saved immediately, so the folder and type are remembered even if the form is not
            ' closed normally.
            My.Settings.Save()
        End If
        ofd = Nothing
    End Sub

    Private Sub frmFileTransferor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.LastDestinationFileName = LabelDestinationFileName.Text
        My.Settings.LastFileUploaded = txtFileName.Text
        My.Settings.LastUserID = TextBoxUserID.Text
        My.Settings.Location = Me.Location
        My.Settings.FormView = CheckBoxAdvView.Checked
        ' Save also writes any LastChunkID left by an interrupted upload, which is what lets a
        ' later session resume.
        My.Settings.Save()
    End Sub

    Private Sub frmFileTransferor_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        LabelDestinationFileName.Text = My.Settings.LastDestinationFileName
        txtFileName.Text = My.Settings.LastFileUploaded
        txtURL.Text = My.Settings.LastURL
        TextBoxUserID.Text = Environment.UserName
        TextBoxPassWord.Text = "PASSWORD_PLACEHOLDER"
        Dim l As Point = My.Settings.Location
        ' A location of (0,0) is treated as never saved, so the designer's position is used and
        ' stored.
        If l.X = 0 And l.Y = 0 Then
            l = Me.Location
            My.Settings.Location = l
        End If
        Me.Location = l
        ' Setting Checked to the value it already has raises no CheckedChanged, so the size is
        ' applied here directly. When the values differ, the assignment in the Else branch raises
        ' CheckedChanged, and that handler sets the size.
        If CheckBoxAdvView.Checked = My.Settings.FormView Then
            If My.Settings.FormView = True Then
                CheckBoxAdvView.Text = "Simple"
                Me.Size = New Size(640, 320)
            Else
                CheckBoxAdvView.Text = "Advanced"
                Me.Size = New Size(640, 160)
            End If
        Else
            CheckBoxAdvView.Checked = My.Settings.FormView
        End If
        FileExistIni()
        ' Set last so every TextChanged raised during Load skips the resume reset.
        FormLoaded = True
    End Sub

    Private Sub btnPause_Click(sender As System.Object, e As System.EventArgs) Handles btnPause.Click
        ' Toggles between Sending and Pausing. The button caption names the action the next click
        ' will take. Any other state is ignored.
        Select Case WsFileClient1.State
            Case IXRERIA.WSFileTransporter.State.Sending
                btnPause.Text = "Resume"
                WsFileClient1.State = IXRERIA.WSFileTransporter.State.Pausing
            Case IXRERIA.WSFileTransporter.State.Pausing
                btnPause.Text = "Pause"
                WsFileClient1.State = IXRERIA.WSFileTransporter.State.Sending
            Case Else
        End Select
    End Sub

    Private Sub btnStop_Click(sender As System.Object, e As System.EventArgs) Handles btnStop.Click
        Select Case WsFileClient1.State
            Case IXRERIA.WSFileTransporter.State.Sending, IXRERIA.WSFileTransporter.State.Pausing
                ' LastChunkID is not cleared here, so pressing Send again resumes after the last
                ' chunk reported by Sent.
                WsFileClient1.State = IXRERIA.WSFileTransporter.State.None
                FileStream.Close()
                btnStop.Enabled = False
                btnPause.Enabled = False
                btnSend.Enabled = True
                btnPause.Visible = False
                btnStop.Visible = False
                btnSend.Visible = True
            Case Else
        End Select
    End Sub

    Public Sub New()

        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        ModLang.iniLanguage()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If My.Settings.LastURL <> My.Settings.MivibexFileTransferor_MivibexFileTransferer2003_MivibexFileTransferer Then
            My.Settings.LastURL = My.Settings.MivibexFileTransferor_MivibexFileTransferer2003_MivibexFileTransferer
        Else
            My.Settings.LastURL = My.Settings.MivibexFileTransferor_MivibexFileTransferer2008_MivibexFileTransferer
        End If
    End Sub

    Private Sub ButtonZipFiles_Click(sender As Object, e As EventArgs) Handles ButtonZipFiles.Click
        ' ShowDialog is modal, so the registry read below runs only after the zip dialog closes.
        Dim zipmngr As New IXRERIA.ZIP.ZipManager
        zipmngr.ShowDialog(Me)
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            RegKey = GetZipManagerRegistryKey()
            ' Falls back to the user name when no LastZipfile value exists. A Nothing key makes
            ' this line throw, and the empty catch then leaves txtFileName unchanged. Changing the
            ' text raises TextChanged, which resets the resume point and refreshes btnSend.
            txtFileName.Text = RegKey.GetValue("LastZipfile", Environment.UserName).ToString
            RegKey.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens HKCU\Software\IXRERIA\ZipManager writable, creating missing levels. Returns Nothing if
    ''' a parent key cannot be opened or created. The caller closes the returned key.
    ''' </summary>
    Private Function GetZipManagerRegistryKey() As Microsoft.Win32.RegistryKey
        ' Despite its name, ZipManagerSettingsKey holds the Software key. Only the ZipManager key
        ' is returned open.
        Dim ZipManagerSettingsKey, IXRERIAKey As Microsoft.Win32.RegistryKey
        GetZipManagerRegistryKey = Nothing
        ZipManagerSettingsKey = Registry.CurrentUser.OpenSubKey("Software", True)
        If ZipManagerSettingsKey Is Nothing Then
            ZipManagerSettingsKey = Registry.CurrentUser.CreateSubKey("Software")
        End If
        If ZipManagerSettingsKey IsNot Nothing Then
            IXRERIAKey = ZipManagerSettingsKey.OpenSubKey("IXRERIA", True)
            If IXRERIAKey Is Nothing Then IXRERIAKey = ZipManagerSettingsKey.CreateSubKey("IXRERIA")
            If IXRERIAKey IsNot Nothing Then
                GetZipManagerRegistryKey = IXRERIAKey.OpenSubKey("ZipManager", True)
                If GetZipManagerRegistryKey Is Nothing Then GetZipManagerRegistryKey = IXRERIAKey.CreateSubKey("ZipManager")
                ' The parent handles are closed here. The child key opened from them remains
                ' usable by the caller.
                IXRERIAKey.Close()
            End If
            ZipManagerSettingsKey.Close()
        End If
    End Function

    Private Sub CheckBoxAdvView_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAdvView.CheckedChanged
        Try
            ' The caption names the view a click will switch to: checked shows the taller,
            ' 320-pixel advanced layout, unchecked the 160-pixel simple one.
            If CheckBoxAdvView.Checked = True Then
                CheckBoxAdvView.Text = "Simple"
                Me.Size = New Size(640, 320)
            Else
                CheckBoxAdvView.Text = "Advanced"
                Me.Size = New Size(640, 160)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonQuikSendAllLogs_Click(sender As Object, e As EventArgs) Handles ButtonQuikSendAllLogs.Click
        QuikSend()
    End Sub
    ''' <summary>
    ''' Builds a temporary zip of the log folder's *.txt files, then starts the normal send path on
    ''' it. Any failure closes the zip manager and shows the exception instead of uploading.
    ''' </summary>
    Friend Sub QuikSend()
        Dim LogPath As String = ""
        Dim ZipFileName As String = ""
        Dim btnSendEnabled As Boolean = False
        Dim btnSendVisible As Boolean = False
        Dim UploadFileName As String = ""
        Dim Zipmngr As IXRERIA.ZIP.ZipManager = Nothing

        Try
            'create zip file
            btnSendEnabled = btnSend.Enabled
            btnSendVisible = btnSend.Visible
            UploadFileName = txtFileName.Text


            Zipmngr = New IXRERIA.ZIP.ZipManager()
            Zipmngr.LoadFormCode()

            ZipFileName = Zipmngr.getTempFileName

            ' The key must exist; if it does not, key is Nothing, the next line throws, and the
            ' catch reports it.
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\IXRERIA\MelvoTix 17")
            LogPath = Convert.ToString(key.GetValue("LogPath", ""))
            key.Close()
            ' Empty until a user stores one; the suite's log folder is then its default, as in
            ' Registration.LogPath and MsgLogBox.LogPath (042), which this part can't reference.
            If LogPath = "" Then LogPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Log"
            ' This raises TextChanged, which clears LastChunkID so the new zip is never treated as
            ' a resume. It also runs FileExistIni before the zip exists.
            txtFileName.Text = ZipFileName
            txtFileName.BackColor = Color.White
            If Not String.IsNullOrEmpty(ZipFileName) Then
                Zipmngr.NewZipFile(ZipFileName)
            End If
            Zipmngr.zipLogs(LogPath, "*.txt")
            txtFileName.Text = ZipFileName
            ' The zip manager is closed before the click below, so btnSend_Click opens the zip
            ' only after ZipManager has finished with it.
            Zipmngr.Close()
            Zipmngr = Nothing
            ' PerformClick raises Click only on a button that is visible and enabled. These lines
            ' force that state regardless of what FileExistIni set earlier.
            btnSend.Enabled = True
            btnSend.Visible = True
            btnSend.PerformClick()
            Me.Enabled = True
        Catch ex As Exception
            If Zipmngr IsNot Nothing Then Zipmngr.Close()
            MsgBox(ex)
        Finally
        End Try
    End Sub

    Private Sub GradientButtonClose_Click(sender As Object, e As EventArgs) Handles GradientButtonClose.Click
        Me.Close()
    End Sub

    Private Sub txtFileName_TextChanged(sender As Object, e As EventArgs) Handles txtFileName.TextChanged
        ' Any new file name after loading discards the resume point, so a different file always
        ' starts from chunk 1.
        If FormLoaded Then My.Settings.LastChunkID = 0
        FileExistIni()
    End Sub
    ''' <summary>
    ''' Returns whether txtFileName names an existing file, and mirrors the result in btnSend's
    ''' Enabled and Visible properties and in the box colour. For example, an empty name gives
    ''' False, a coral box and a hidden Send button.
    ''' </summary>
    Private Function FileExistIni() As Boolean
        Dim onoff As Boolean = File.Exists(txtFileName.Text)
        With btnSend
            .Enabled = onoff
            .Visible = onoff
        End With
        If onoff Then
            txtFileName.BackColor = Color.LightGreen
        Else
            txtFileName.BackColor = Color.LightCoral
        End If
        Return onoff
    End Function
End Class
