Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Security.Principal
Imports System.Threading
Imports IXRERIA.Logs.Msg
Imports IXRERIA.SHA1Helper.SHA1Helper
Imports IXRERIA.SystemInformation
Imports Xceed.Zip


Public Class frmUpdateSettings

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on the progress and completion handlers bind to
    ''' whichever client this field holds; assigning Nothing to the field unhooks those handlers
    ''' again.
    ''' </summary>
    Private WithEvents myWebClient As New WebClient
    ''' <summary>
    ''' Tab-split reply from the update check, shared by HandleVersionValues, DownloadInstaller and
    ''' the download completion handler: index 0 is the version number appended after "5.", 1 the
    ''' download URL, 2 the file name, 3 the expected hash, 4 an optional backup URL, 5 an expiry
    ''' flag, 6 a message to show, 9 extra text for LabelAdmin.
    ''' </summary>
    Private _Results() As String
    ''' <summary>
    ''' Stays True while Load fills in the saved settings, so the radio button CheckedChanged
    ''' handlers do not save again or ask for the test password.
    ''' </summary>
    Private formLoading As Boolean = False
    ''' <summary>
    ''' Substring replaced with "co." in the stored URL and in every host name shown in LabelInfo2.
    ''' </summary>
    Const tempuristr As String = "org."
    ''' <summary>
    ''' Substring replaced with ".co.il" in the stored URL before it is requested.
    ''' </summary>
    Const tempuristr1 As String = ".it"


#Region "Initialization codes"

    ''' <summary>
    ''' Stops both timers, then cancels and disposes the web client so no download or tick runs
    ''' against the closed form.
    ''' </summary>
    Private Sub frmUpdateSettings_FormClosed(sender As Object,
                                       e As FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Dispose()   'Stop the check for Internet Connection. Else the job continues in the background
        Timer2.Dispose()
        ' The field is set to Nothing before CancelAsync. That removes the WithEvents handlers, so
        ' the cancellation's DownloadFileCompleted does not reach the handler and touch disposed
        ' controls.
        Dim client As WebClient = myWebClient
        myWebClient = Nothing   'Detach the event handlers before stopping the download
        client.CancelAsync()
        client.Dispose()
    End Sub


    ''' <summary>
    ''' Loads the saved update settings into the controls, shows licence state, probes connectivity
    ''' and then starts an update check. The check may wait on a connection time-out when no server
    ''' answers.
    ''' </summary>
    Private Sub frmUpdateSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Size = New Size(680, 415)
            Me.SuspendLayout()
            formLoading = True
            LabelInfo.Text = ""
            LabelAdmin.Text = "Admin=" + IsAdmin()
            Dim DownloadPath As String
            DownloadPath = IXRERIA.Melvotix.Registration.DownLoadPath
            TextBoxDownloadFolder.Text = DownloadPath
            ' The stored version text has "ds" replaced by a space only for display.
            LabelCurVersion.Text = IXRERIA.Melvotix.Registration.InstallVersion.Replace("ds", " ")
            CheckBoxCheckAtStartUp.Checked = IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartup
            ' The stored channel code maps 1 to Release, 3 to Beta and 7 to Test; any other value
            ' falls back to Release. Because formLoading is True here, checking Test does not open
            ' the password prompt.
            Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                Case 1
                    RadioButtonRelease.Checked = True
                Case 3
                    RadioButtonBeta.Checked = True
                Case 7
                    RadioButtonTest.Checked = True
                    ButtonAdvanced.Visible = False
                Case Else
                    'How did it happen my.settings.CheckForUpdatesReleaseBetaPreview. otherwise
                    RadioButtonRelease.Checked = True
            End Select
            ' A non-zero Abort setting or a required licence refresh marks the form as expired and
            ' hides ButtonAdvanced.
            If My.Settings.Abort <> 0 OrElse
               IXRERIA.Melvotix.Registration.RefreshLicence Then
                LabelInfo.BackColor = Color.OrangeRed
                LabelInfo.Text = LANG.Language.TXT("Expired, Contact support for assistance...") '"Licence Expired, Refused to run"
                ButtonAdvanced.Visible = False
                PictureBoxConnection.Image = My.Resources.earth_alert256
            Else
                LabelInfo.BackColor = Color.Transparent
            End If

            ' Layout is resumed and the form refreshed before the slow network calls, so the user
            ' sees the filled form while they block.
            Me.ResumeLayout()
            Me.Refresh()
            CheckforInternetConnection()   ' Show an indication if connection is being made or found
            CheckForUpdates()   'Note a time-out delay on the connection occurs when not connected or no server is found

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Reset in Finally so later user clicks on the radio buttons are saved even if Load
            ' failed part way.
            formLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Checks connectivity in three steps, each with its own icon and colour: network available,
    ''' then the Windows connected-state call, then an HTTP request to the stored URL. It returns
    ''' True only when the response's StatusDescription is "OK". Failures are shown and logged,
    ''' never thrown.
    ''' </summary>
    Private Function CheckforInternetConnection() As Boolean
        CheckforInternetConnection = False
        If My.Computer.Network.IsAvailable Then

            PictureBoxConnection.Image = My.Resources.NoInternet256
            LabelInfo2.Text = LANG.Language.TXT("Computer Network Connected.")
            If InternetConnection() Then
                PictureBoxConnection.Image = My.Resources.Internet256
                LabelInfo2.Text = "Internet Connected"
                Dim response As HttpWebResponse = Nothing
                Dim mywebRequest As HttpWebRequest = Nothing
                Dim requestUri As Uri = Nothing

                Try
                    PictureBoxConnection.Image = My.Resources.networkRefresh256
                    ' The URL requested is My.Settings.LastURL with ".it" replaced by ".co.il" and
                    ' "org." by "co.", in that order.
                    requestUri = New Uri(My.Settings.LastURL.Replace(tempuristr1, ".co.il").Replace(tempuristr, "co."))
                    LabelInfo2.Text = "Internet Connected;  Wait for response from " + requestUri.Host.ToString.Replace(tempuristr, "co.")
                    LabelInfo2.Refresh()
                    mywebRequest = WebRequest.Create(requestUri)
                    ' GetResponse is synchronous and runs on the UI thread, so the form does not
                    ' respond until the server answers or the request times out. An HTTP error
                    ' status surfaces as a WebException and goes to the catch.
                    response = mywebRequest.GetResponse()
                    If Not IsNothing(response) Then
                        LabelInfo2.Text = response.ResponseUri.Host.ToString.Replace(tempuristr, "co.") + " " + LANG.Language.TXT("Status") + " " + response.StatusDescription
                        ' Compares the status text, not the status code, so a server that sends a
                        ' different reason phrase with 200 shows the alert icon.
                        If response.StatusDescription = "OK" Then
                            GradientButtonCheckInternet.HoverColor2 = Color.GreenYellow
                            LabelInfo2.BackColor = Color.Transparent
                            CheckforInternetConnection = True

                            PictureBoxConnection.Image = My.Resources.greenleftarrow128
                        Else
                            PictureBoxConnection.Image = My.Resources.alert128
                        End If

                    Else
                        LabelInfo2.BackColor = Color.HotPink
                        GradientButtonCheckInternet.HoverColor2 = Color.HotPink
                        LabelInfo2.Text = response.ResponseUri.Host.ToString.Replace(tempuristr, "co.") + " " + LANG.Language.TXT("not responding.")
                        PictureBoxConnection.Image = My.Resources.NoInternet256
                    End If
                    response.Close()
                    mywebRequest = Nothing
                Catch ex As Exception
                    PictureBoxConnection.Image = My.Resources.alert128
                    GradientButtonCheckInternet.HoverColor2 = Color.Orange
                    LabelInfo2.BackColor = Color.Orange
                    ' requestUri is still Nothing when the URL in settings cannot be parsed, so
                    ' the generic word "Host" is shown instead of a host name.
                    LabelInfo2.Text = If(IsNothing(requestUri), "Host", requestUri.Host.ToString.Replace(tempuristr, "co.")) + " " + LANG.Language.TXT("not found")
                    LogWrite(ex)
                End Try


            Else
                PictureBoxConnection.Image = My.Resources.NoInternet256
                GradientButtonCheckInternet.HoverColor2 = Color.OrangeRed
                LabelInfo2.BackColor = Color.OrangeRed
                LabelInfo2.Text = LANG.Language.TXT("No Internet found on network")
            End If

        Else
            PictureBoxConnection.Image = My.Resources.NoNetwork256
            GradientButtonCheckInternet.HoverColor2 = Color.Red
            LabelInfo2.BackColor = Color.Red
            LabelInfo2.Text = LANG.Language.TXT("No network found")
        End If
    End Function

#End Region

#Region "Button click events"

    ''' <summary>
    ''' Lets the user choose the download folder. The path is stored with a trailing backslash and
    ''' the folder is created if missing, before it is saved.
    ''' </summary>
    Private Sub ButtonBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBrowse.Click
        Try

            With FolderBrowserDialog1
                .ShowNewFolderButton = True
                .SelectedPath = IXRERIA.Melvotix.Registration.DownLoadPath
            End With
            If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
                TextBoxDownloadFolder.Text = FolderBrowserDialog1.SelectedPath
                ' For example, a selected path of C:\Updates becomes C:\Updates\.
                If Strings.Right(TextBoxDownloadFolder.Text, 1) <> "\" Then TextBoxDownloadFolder.Text += "\"
                Dim Directoryname As String = TextBoxDownloadFolder.Text
                If IO.Directory.Exists(Directoryname) = False Then
                    IO.Directory.CreateDirectory(Directoryname)
                End If
                IXRERIA.Melvotix.Registration.DownLoadPath = TextBoxDownloadFolder.Text
            End If
        Catch vErr As Exception
            MsgLogBox.MsgBox(vErr, False)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonCheckNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCheckNow.Click
        CheckForUpdates()
    End Sub

    ''' <summary>
    ''' Starts Timer1, which restores the check button on its first tick, refreshes the connection
    ''' display, then asks an Updates object for the channel saved in settings.
    ''' </summary>
    Friend Sub CheckForUpdates()
        Timer1.Start()
        CheckforInternetConnection()
        Try
            LabelInfo.Text = "Check for Updates..."
            Dim updateChecker As New Updates
            ' Results come back only through these events: the version reply goes to
            ' HandleVersionValues, and status text goes to HandleInformationEvents.
            AddHandler updateChecker.UpdateInfoEv, AddressOf HandleVersionValues
            AddHandler updateChecker.SendInfoEv, AddressOf HandleInformationEvents
            Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                Case 1
                    updateChecker.CheckForReleaseUpdate()
                Case 3
                    updateChecker.CheckForBetaUpdate()
                Case 7
                    updateChecker.CheckForTestUpdate()
                Case Else
                    'How did it happen my.settings.CheckForUpdatesReleaseBetaPreview. otherwise
                    updateChecker.CheckForReleaseUpdate()
            End Select
        Catch ex As Exception
            ' Failures only beep and are written to the local log; the form stays open.
            Beep()
            LogWrite(ex)
        End Try
    End Sub
    Private Sub HandleInformationEvents(Result As String)
        LabelInfo.Text = Result
    End Sub

    ''' <summary>
    ''' Parses the tab-separated reply and stores the file name, version, hash and server URLs in
    ''' My.Settings for the download code. It chooses which URL to download from and shows whether a
    ''' newer version exists. If one does, it starts DownloadInstaller at once.
    ''' </summary>
    Private Sub HandleVersionValues(Result As String)
        Try
            If Result = "" Then
                ButtonDownload.Visible = False
                LabelInfo.Text = LANG.Language.TXT("No information retrieved...")
                PictureBoxConnection.Image = My.Resources.NoInternet256
            Else
                Try
                    _Results = Split(Result, vbTab)
                    ' At least three fields (version, URL, file name) are required. For example,
                    ' "12<TAB>url" has upper bound 1, so the method reports that nothing was
                    ' retrieved and exits.
                    If _Results.GetUpperBound(0) < 2 Then
                        LabelInfo.Text = LANG.Language.TXT("No information retrieved...")
                        PictureBoxConnection.Image = My.Resources.NoInternet256
                        Exit Sub
                    End If
                Catch ex As Exception
                    ButtonDownload.Visible = False
                    LabelInfo.Text = LANG.Language.TXT("No information retrieved...")
                    PictureBoxConnection.Image = My.Resources.NoInternet256
                    Exit Sub
                End Try
                PictureBoxConnection.Image = My.Resources.Internet256

                Dim MelvotixversionNumber As String
                MelvotixversionNumber = _Results(0)

                ' Built from the version field alone. Below it is compared with the installed
                ' version using IsNewer.
                Dim AvailableFileVersionInfo As New Updates.FileVersionInfo(MelvotixversionNumber) 'not if big if  5.11

                ' Any path in the file name field is stripped. For example, "dir/pkg.zip" becomes
                ' "pkg.zip", which DownloadInstaller and the completion handler combine with the
                ' download folder.
                _Results(2) = Path.GetFileName(_Results(2))
                My.Settings.UpdateFileName = _Results(2)
                ' For example, a version field of "12" is stored as "5.12".
                My.Settings.UpdateVersion = "5." + MelvotixversionNumber
                ' The hash is only updated when a fourth field exists; otherwise the hash from an
                ' earlier check stays in settings.
                If Split(Result, vbTab).GetUpperBound(0) > 2 Then
                    My.Settings.UpdateHash = Split(Result, vbTab)(3)
                End If

                Dim UseServer As String = ""

                My.Settings.ServerMirotix = Split(Result, vbTab)(1)
                ' Cleared on every reply, so a backup URL from an earlier check is never reused.
                My.Settings.ServerBoca = ""

                If Split(Result, vbTab).GetUpperBound(0) > 3 Then
                    ' The backup URL is ignored when the current Windows user name equals the
                    ' fixed value compared here.
                    If System.Environment.UserName <> "DevUser" Then
                        If Split(Result, vbTab)(4).Length > 0 Then
                            UseServer = Split(Result, vbTab)(4) 'Backup Boca
                            My.Settings.ServerBoca = UseServer
                        End If
                    End If
                End If


                ' With a backup URL present, Release (1) and Beta (3) download from the backup,
                ' while Test (7) and unknown codes use the main URL. The 404 retry in the
                ' completion handler uses the opposite choice.
                If Not String.IsNullOrEmpty(My.Settings.ServerBoca) Then    'there is a backup server available.
                    Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                        Case 1
                            UseServer = My.Settings.ServerBoca
                        Case 3
                            UseServer = My.Settings.ServerBoca
                        Case 7
                            UseServer = My.Settings.ServerMirotix
                        Case Else
                            UseServer = My.Settings.ServerMirotix
                    End Select
                Else    'There is no backup server available. Use main server.
                    UseServer = My.Settings.ServerMirotix

                End If

                ' Overwrites field 1, so DownloadInstaller reads the chosen URL rather than the
                ' main one received.
                _Results(1) = UseServer

                ' InstallVersion(True) supplies the installed version in the form FileVersionInfo
                ' expects. Only a strictly newer reply starts the automatic download.
                If AvailableFileVersionInfo.IsNewer(New Updates.FileVersionInfo(IXRERIA.Melvotix.Registration.InstallVersion(True))) Then

                    LabelInfo.Text = LANG.Language.TXT("New Melvotix version 5.") + MelvotixversionNumber + LANG.Language.TXT(" found available")
                    LabelAvVersionText.Text = LANG.Language.TXT("Available Version:")
                    LabelAvVersionNumber.Text = "5." + MelvotixversionNumber
                    ButtonDownload.Visible = True
                    DownloadInstaller()
                Else
                    LabelInfo.Text = LANG.Language.TXT("No new version of Melvotix found")
                    LabelAvVersionText.Text = LANG.Language.TXT("Available Version:")
                    LabelAvVersionNumber.Text = "5." + MelvotixversionNumber
                    ButtonDownload.Visible = True
                End If
                PictureBoxConnection.Image = My.Resources.Ok128
                ' Field 9 is only read when at least ten fields exist; field 5 is then shown
                ' together with it in LabelAdmin.
                If _Results.Length > 9 Then
                    LabelAdmin.Text = _Results(5) + "#" + _Results(9)
                End If
                If _Results.Length > 5 Then
                    ' A value of "1" in field 5 overrides the success text with the expiry
                    ' warning. Field 6, when present and not empty, is shown as a message box.
                    If _Results(5) = "1" Then
                        LabelInfo.BackColor = Color.OrangeRed
                        LabelInfo.Text = LANG.Language.TXT("Expired, Contact support for assistance...") '"Licence Expired, Refused to run"
                        PictureBoxConnection.Image = My.Resources.earth_alert256
                    Else
                        LabelInfo.BackColor = Color.Transparent
                    End If
                End If

                If _Results.Length > 6 Then
                    If _Results(6) <> "" Then
                        MsgLogBox.MsgBox(_Results(6))
                    End If
                End If

            End If
        Catch ex As Exception
            ButtonDownload.Visible = False
            LabelInfo.Text = LANG.Language.TXT("No information retrieved...")
            PictureBoxConnection.Image = My.Resources.earth_alert256
        End Try
    End Sub

    ''' <summary>
    ''' The WindowsPrincipal policy makes Thread.CurrentPrincipal a WindowsPrincipal, which IsAdmin
    ''' casts to. Without it, IsAdmin falls into its catch and returns an empty string.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' This will specify this Form should work with UAC
        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
    End Sub

    ''' <summary>
    ''' CancelAsync makes the client raise DownloadFileCompleted with Cancelled set, and that
    ''' handler resets the rest of the UI.
    ''' </summary>
    Private Sub ButtonCancelDownload_Click(sender As Object, e As EventArgs) Handles ButtonCancelDownload.Click
        myWebClient.CancelAsync()
        ButtonDownload.Visible = True
        ButtonCancelDownload.Visible = False
    End Sub

    Private Sub ButtonDownload_Click(sender As Object, e As EventArgs) Handles ButtonDownload.Click
        DownloadInstaller()

    End Sub
    ''' <summary>
    ''' Prepares the UI and the download folder. If the package is already on disk with the hash
    ''' expected in settings, it is unzipped at once without downloading. Otherwise an asynchronous
    ''' download of _Results(1) into the download folder is started. _Results must already hold a
    ''' reply; if it does not, the exception is shown by the catch.
    ''' </summary>
    Private Sub DownloadInstaller()
        Try
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            LabelProgressInfo.Text = ""
            ButtonDownload.Visible = False
            ButtonCancelDownload.Visible = True
            ButtonCheckNow.Enabled = False

            Dim FileFullURL As String = _Results(1)
            Dim FileName As String = _Results(2)
            Dim DownloadPath As String

            DownloadPath = IXRERIA.Melvotix.Registration.DownLoadPath
            If Not Directory.Exists(DownloadPath) Then Directory.CreateDirectory(DownloadPath)
            FileName = Path.Combine(DownloadPath, FileName)
            Me.Refresh()

            Dim download As Boolean = True
            ' An existing file whose hash differs from UpdateHash is downloaded again over itself.
            If Not File.Exists(FileName) Then
                download = True
            Else    'Als bestaat de file dan eerstr checken op crc en dan pas de 2e question stellen
                Dim Result As String = GetFileHashString(FileName)
                If String.Compare(Result, My.Settings.UpdateHash) = 0 Then
                    download = False

                    '10-4-2012 so when file exists with same crc then start the update without question. 
                End If
            End If

            If download = False Then
                ButtonDownload.Visible = True
                ButtonCancelDownload.Visible = False
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
                ButtonCheckNow.Enabled = True
                LabelProgressInfo.Text = LANG.Language.TXT("")
                LabelProgressInfo.Text = LANG.Language.TXT("Unzip Downloaded File")

                ' The zip library needs its licence key set before QuickZip is used.
                Licenser.LicenseKey = "<XCEED_ZIP_LICENSE_KEY>"
                ' Extracts every entry ("*") next to the zip, in the download folder.
                QuickZip.Unzip(FileName, Path.GetDirectoryName(FileName), "*")

                LabelProgressInfo.Text = LANG.Language.TXT("Unzipped Downloaded File")

                Dim MelvotixversionNumber As String
                MelvotixversionNumber = _Results(0)  'The last number only
                Dim AvailableFileVersionInfo As New Updates.FileVersionInfo(MelvotixversionNumber)
                ' The version is compared again here because this path is also reached from the
                ' Download button when no newer version was found. In that case the user gets
                ' manual downgrade steps instead of the install dialog.
                If AvailableFileVersionInfo.IsNewer(New Updates.FileVersionInfo(IXRERIA.Melvotix.Registration.InstallVersion(True))) Then
                    Dim Bfrm As New frmAfterDownload(IXRERIA.Melvotix.Registration.InstallVersion, "5." + _Results(0), Path.GetDirectoryName(FileName) + "\SetupMelvotix5xl10ds.msi")
                    Bfrm.ShowDialog(Me) 'Maybe an msi file for the new version is downloaded
                Else
                    MsgLogBox.MsgBox(LANG.Language.TXT("Download succesfull (CRC verified)") + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                       LANG.Language.TXT("Your currently installed Melvotix is newer than the downloaded version") + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                       LANG.Language.TXT("To reverse Melvotix to an older version:") + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                       LANG.Language.TXT("1) Make a backup of your database(s)") + Chr(13) + Chr(10) +
                       LANG.Language.TXT("2) Open the 'Control-Panel\Programs (add-remove))") + Chr(13) + Chr(10) +
                       LANG.Language.TXT("3) Manually UN-install Melvotix") + Chr(13) + Chr(10) +
                       LANG.Language.TXT("4) Manually RE-install Melvotix found at:") + Chr(13) + Chr(10) +
                       Path.GetDirectoryName(FileName) + "\IXRERIA.Melvotix.17.xl" + IXRERIA.Melvotix.Registration.xlTargetVersion + ".msi", MsgBoxStyle.Exclamation)
                End If
            Else
                download = True
            End If

            ' The file path is passed as the user token too, so the completion handler reads it
            ' back from e.UserState.
            If download Then DownloadAsync(New Uri(FileFullURL), FileName, FileName)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' ProgressPercentage drives the bar. Any exception while updating the controls is ignored so
    ''' progress events never stop the download.
    ''' </summary>
    Private Sub myWebClient_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles myWebClient.DownloadProgressChanged
        Try
            ProgressBar1.Value = e.ProgressPercentage
            LabelProgressInfo.Text = "Downloaded " & e.BytesReceived.ToString & " bytes" + " of " & e.TotalBytesToReceive.ToString
        Catch ex As Exception

        End Try
    End Sub


    '
    'Puropse: Download WebResource to file.
    'Parameters: (1)Uri to download.
    '            (2)Filename or file path to create.
    '            (3)The "userToken" param simply assigns to UserState property of 
    '               AsyncCompletedEventArgs in the System.Net.WebClient.DownloadFileCompleted event. 
    '               This is a simple way of casting whatever you want in the UserState.UserToken property. It can be left empty.
    '
    Private Sub DownloadAsync(ByVal address As Uri, ByVal fileName As String, ByVal userToken As Object)
        Try
            Dim filenamee = Path.GetFileName(fileName).Replace(" ", "%20")
            LogtoServer("Start Download: " + fileName + " from " + address.AbsoluteUri)
            LogWrite("Download " + address.AbsolutePath)
            PictureBoxConnection.Image = My.Resources.earth_download
            If (myWebClient.IsBusy = False) Then
                myWebClient.DownloadFileAsync(address, fileName, userToken)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a download ends in error, cancellation or success. It first resets the download
    ''' controls for every outcome, then handles one retry on HTTP 404, a cancel, or hash checking,
    ''' unzipping and installing.
    ''' </summary>
    Private Sub myWebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles myWebClient.DownloadFileCompleted

        ButtonDownload.Visible = True
        ButtonCancelDownload.Visible = False
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        ButtonCheckNow.Enabled = True
        LabelProgressInfo.Text = LANG.Language.TXT("")
        ' Static, so the count survives between calls and limits retries to one per failure
        ' sequence.
        Static tries As Int16 = 0

        If Not (e.Error Is Nothing) Then
            tries += 1
            ' The first error (tries becomes 1) retries only when it is an HTTP 404. A second
            ' error (tries 2), or any other error, is reported and resets the count. For example,
            ' 404 then 404 gives one retry and then the error box.
            If tries < 2 AndAlso TypeOf e.Error Is WebException AndAlso
               TypeOf DirectCast(e.Error, WebException).Response Is HttpWebResponse AndAlso
               DirectCast(DirectCast(e.Error, WebException).Response, HttpWebResponse).StatusCode = HttpStatusCode.NotFound Then

                Dim Server As String
                ' Picks the URL the first attempt did not use. With a backup present, Release and
                ' Beta now use the main URL and Test uses the backup; without a backup the main
                ' URL is tried again.
                If Not String.IsNullOrEmpty(My.Settings.ServerBoca) Then    'there is a backup server available.
                    Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                        Case 1
                            Server = My.Settings.ServerMirotix
                        Case 3
                            Server = My.Settings.ServerMirotix
                        Case 7
                            Server = My.Settings.ServerBoca
                        Case Else
                            Server = My.Settings.ServerBoca
                    End Select
                Else    'There is no backup server available. Use main server.
                    Server = My.Settings.ServerMirotix
                End If

                ' The target path is rebuilt from settings because the failed attempt's path is
                ' not kept apart from e.UserState.
                Dim RetryFileName As String = Path.Combine(IXRERIA.Melvotix.Registration.DownLoadPath, My.Settings.UpdateFileName)
                DownloadAsync(New Uri(Server), RetryFileName, RetryFileName)
            Else
                PictureBoxConnection.Image = My.Resources.earth_alert256
                tries = 0
                LogtoServer("Finished Download Unsuccesfully: " + e.Error.Message)
                MsgLogBox.MsgBox(e.Error, MsgBoxStyle.Exclamation, "Async Web Client", False)
            End If
        ElseIf e.Cancelled = True Then
            PictureBoxConnection.Image = My.Resources.earth_stop
            tries = 0
            LogtoServer("Download of file canceled")
            MsgLogBox.MsgBox("Download of file canceled", MsgBoxStyle.Exclamation, "Async Web Client")
        Else
            ' A successful download resets the retry count, so the next failure may retry again.
            tries = 0   'Reset number of re-tries
            Dim CompletedMessage As String = ""
            Try
                Dim FileName = Path.Combine(IXRERIA.Melvotix.Registration.DownLoadPath, My.Settings.UpdateFileName)
                If FileName.CompareTo("") = 0 Then
                    FileName = IXRERIA.Melvotix.Registration.DownLoadPath + "\" + My.Settings.UpdateFileName
                End If
                If File.Exists(FileName) Then
                    Dim Result As String = GetFileHashString(FileName)
                    ' The downloaded file must match UpdateHash from the last reply. On a mismatch
                    ' only the alert icon and a server log entry are produced, and the file is
                    ' kept.
                    If String.Compare(Result, My.Settings.UpdateHash) = 0 Then

                        PictureBoxConnection.Image = My.Resources.refresh128
                        LabelProgressInfo.Text = LANG.Language.TXT("Unzip Downloaded File")

                        Licenser.LicenseKey = "<XCEED_ZIP_LICENSE_KEY>"
                        QuickZip.Unzip(e.UserState, Path.GetDirectoryName(e.UserState), "*")

                        ' Execute Melvotix-all.bat update file
                        Dim newFileinfo As FileInfo = New FileInfo(Path.GetDirectoryName(e.UserState) + "\Melvotix.bat")
                        If newFileinfo.Exists Then
                            ' The working directory is set to the download folder before the batch
                            ' file runs. Shell with Wait True blocks this handler until the batch
                            ' finishes, then the method returns.
                            IO.Directory.SetCurrentDirectory(IXRERIA.Melvotix.Registration.DownLoadPath)

                            Shell(newFileinfo.FullName, AppWinStyle.MinimizedNoFocus, True)
                            Try
                                Exit Sub
                            Catch ex As Exception

                            End Try
                        Else
                            LabelProgressInfo.Text = LANG.Language.TXT("Download Succesfull")
                            ' The format string has no placeholder, so e.UserState is not
                            ' inserted. The text already contains the folder from the string
                            ' concatenation.
                            LabelInfo.Text = String.Format("Run " + Path.GetDirectoryName(e.UserState) + "\Setup.exe to install the new version", e.UserState)
                            PictureBoxConnection.Image = My.Resources.notification_done128
                            LogtoServer("Finished Download Succesfully: " + _Results(2))
                            Dim B As New frmAfterDownload(IXRERIA.Melvotix.Registration.InstallVersion, "5." + _Results(0),
                                      Path.GetDirectoryName(e.UserState) + "\SetupMelvotix5xl10ds.msi")
                            B.ShowDialog(Me) 'Maybe an msi file for the new version is downloaded
                        End If
                    Else
                        PictureBoxConnection.Image = My.Resources.earth_alert256
                        LogtoServer("Download CRC error: " & e.UserState)
                    End If
                Else
                    PictureBoxConnection.Image = My.Resources.earth_alert256
                    LogtoServer("Download file not found error: " & e.UserState)
                End If
            Catch ex As Exception
                PictureBoxConnection.Image = My.Resources.earth_alert256
                LogtoServer("Finished Download Unsuccesfully: " + _Results(2))
                MsgLogBox.MsgBox(ex, False)
                LabelProgressInfo.Text = LANG.Language.TXT("Download Failed")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Each message uses a new Updates instance. Failures beep and go to the local log, so logging
    ''' never interrupts a download step.
    ''' </summary>
    Private Sub LogtoServer(Message As String)
        Try
            Dim updateLogger As New Updates
            updateLogger.RegisterAction(Message)
        Catch ex As Exception
            Beep()
            LogWrite(ex)
        End Try

    End Sub

#End Region

#Region "Version changing functions"

    ''' <summary>
    ''' Saves the choice only for user changes made after Load.
    ''' </summary>
    Private Sub RadioButtonRelease_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRelease.CheckedChanged
        If RadioButtonRelease.Checked And formLoading = False Then
            SaveVersionRequestType()
        End If
    End Sub

    Private Sub RadioButtonBeta_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonBeta.CheckedChanged
        If RadioButtonBeta.Checked And formLoading = False Then
            SaveVersionRequestType()
        End If
    End Sub

    ''' <summary>
    ''' Test mode needs the password and then agreement to the terms. Rejecting either unchecks Test
    ''' and clicks Release, whose handler saves code 1.
    ''' </summary>
    Private Sub RadioButtonTest_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonTest.CheckedChanged
        If RadioButtonTest.Checked And formLoading = False Then
            ' TopMost is turned off so the input and message boxes are not hidden behind this
            ' form, and it is set back to True at the end.
            Me.TopMost = False ' I need to close the effect of "TopMosts" since the dialogBox is Hiding behind The this Form 
            If InputBox("Enter Password" + Chr(13) + Chr(10) + "Test Mode activation Password is used to receive early release versions only!", "Test Mode activation Password for test versions") = "<TEST_MODE_PASSWORD>" Then
                If MsgLogBox.MsgBox("I agree with the EULA found in the installation folder take full responsibilty for the risks involved running Beta\Test versions of Melvotix" + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                          "USERS WHOEM RECEIVED TEST VERSION PERMISION FROM Vendorsoft GET PRIORITY AND EXTENDED HELPDESK ON NEW BUGS" + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                                "Thank you for helping development!!", MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = DialogResult.OK Then
                    SaveVersionRequestType()
                Else
                    RadioButtonTest.Checked = False
                    RadioButtonRelease.PerformClick()
                    MsgLogBox.MsgBox("Test\Beta version user request Rejected", MsgBoxStyle.Exclamation)
                End If
            Else
                RadioButtonTest.Checked = False
                RadioButtonRelease.PerformClick()
                MsgLogBox.MsgBox("Wrong Password", MsgBoxStyle.Exclamation)
            End If
            Me.TopMost = True ' Restore original properties
        End If


    End Sub

    ''' <summary>
    ''' Writes the channel code (1 Release, 3 Beta, 7 Test) that Load, CheckForUpdates,
    ''' HandleVersionValues and the retry logic read back.
    ''' </summary>
    Private Sub SaveVersionRequestType()
        If RadioButtonRelease.Checked Then
            IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview = 1
        ElseIf RadioButtonBeta.Checked Then
            IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview = 3
        ElseIf RadioButtonTest.Checked Then
            IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview = 7
        End If
    End Sub

    ''' <summary>
    ''' This handler has no formLoading guard, so setting Checked during Load writes the value just
    ''' read back into the registration setting.
    ''' </summary>
    Private Sub CheckBoxCheckAtStartUp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCheckAtStartUp.CheckedChanged
        If CheckBoxCheckAtStartUp.Checked Then
            IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartup = True
        Else
            IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartup = False
        End If
    End Sub

    Private Sub GradientButtonVerInfo_Click(sender As Object, e As EventArgs) Handles GradientButtonVerInfo.Click
        Dim link As String = My.Settings.VersionInfoOnline
        ' Process.Start opens the configured address with the system default handler.
        System.Diagnostics.Process.Start(link)
    End Sub

    Private Sub ButtonAdvanced_Click(sender As Object, e As EventArgs) Handles ButtonAdvanced.Click
        frmAdvanced.ShowDialog()
    End Sub

#End Region

    Private Sub GradientButtonCheckInternet_Click(sender As Object, e As EventArgs) Handles GradientButtonCheckInternet.Click
        CheckForUpdates()
    End Sub


    ''' <summary>
    ''' Wraps the Windows InternetGetConnectedState call; any non-zero return counts as connected.
    ''' The connection-type flags it fills in are not used.
    ''' </summary>
    Private Shared Function InternetConnection() As Boolean
        Dim intConnectionDescription As Integer = 0
        Return SafeNativeMethods.InternetGetConnectedState(intConnectionDescription, 0) <> 0
    End Function


    ''' <summary>
    ''' Returns the result of the administrator role test converted to text, or an empty string when
    ''' the principal cannot be read as a WindowsPrincipal.
    ''' </summary>
    Private Function IsAdmin() As String
        Try
            Dim Identity As WindowsPrincipal = Thread.CurrentPrincipal
            Return Identity.IsInRole(WindowsBuiltInRole.Administrator)
        Catch
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Acts as a one-shot: the first tick after CheckForUpdates starts the timer stops it and
    ''' restores the check button's image, text and enabled state.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Geef niet continue tijden updatecode enabling gradient.
        Timer1.Stop()
        GradientButtonCheckInternet.Image = My.Resources.software48
        GradientButtonCheckInternet.Text = LANG.Language.TXT("Click here to get available &Updates")
        GradientButtonCheckInternet.Enabled = True
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
    End Sub

    Private Sub GradientButtonCustom_Click(sender As Object, e As EventArgs) Handles GradientButtonCustom.Click
    End Sub

    Private Sub PaneSettings_Paint(sender As Object, e As PaintEventArgs) Handles PaneSettings.Paint

    End Sub

    Private Sub PanelDownLoad_Paint(sender As Object, e As PaintEventArgs) Handles PanelDownLoad.Paint

    End Sub
End Class
