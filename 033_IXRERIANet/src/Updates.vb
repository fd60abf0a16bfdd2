Imports System.ComponentModel
Imports System.Net
Imports System.Text
Imports IXRERIA.LANG

Public Class Updates
    ''' <summary>
    ''' Holds a three-part version and orders it part by part. Minor and Build are exposed as Object
    ''' but stored in Integer fields, so assigning a numeric string such as "12" converts it during
    ''' the set. A non-numeric string throws at the assignment.
    ''' </summary>
    Public Class FileVersionInfo
        Private _Minor As Integer
        Private _Build As Integer

        Public Property Major As Integer

        Public Property Minor As Object
            Get
                Return _Minor
            End Get
            Set(value As Object)
                _Minor = value
            End Set
        End Property

        Public Property Build As Object
            Get
                Return _Build
            End Get
            Set(value As Object)
                _Build = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Me.Major.ToString & "." & Me.Minor.ToString & "." & Me.Build.ToString
        End Function

        ''' <summary>
        ''' Compares Major, then Minor, then Build, and moves to the next part only when the earlier
        ''' parts are equal. Equal versions return False. Example: 5.2.10 against 5.2.9 reaches
        ''' Build and returns True, because Minor and Build come back as boxed Integers and compare
        ''' numerically (10 &gt; 9), not as text.
        ''' </summary>
        Public Function IsNewer(ByVal ver As FileVersionInfo) As Boolean
            If Me.Major > ver.Major Then
                Return True
            ElseIf Me.Major = ver.Major Then
                If Me.Minor > ver.Minor Then
                    Return True
                ElseIf Me.Minor = ver.Minor Then
                    If Me.Build > ver.Build Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Splits on "." and fills the parts in order. A string with fewer than three parts throws
        ''' IndexOutOfRangeException, which is shown through MsgLogBox, and the unfilled parts keep
        ''' their default of 0. Example: "3.1" gives Major 3, Minor 1, Build 0 plus an error box.
        ''' Parts after the third are ignored.
        ''' </summary>
        Public Sub New(ByVal Version As String)
            Try
                Dim v = Split(Version, ".")
                Me.Major = CInt(v(0))
                Me.Minor = v(1)
                Me.Build = v(2)
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try
        End Sub

        Public Sub New(ByVal Major As Integer, ByVal Minor As Integer, ByVal Build As Integer)
            Me.Major = Major
            Me.Minor = Minor
            Me.Build = Build
        End Sub
    End Class

    ''' <summary>
    ''' Shared across all Updates instances. HandleReceivedVersionResult reuses a still-open
    ''' after-download form instead of opening a second one.
    ''' </summary>
    Private Shared frm As frmAfterDownload = Nothing
    Public Sub TestCode()

    End Sub
    ''' <summary>
    ''' _NewVersion is set from the last version answer and read later by the download-completed
    ''' handler for its dialog. _PCID is computed once in the constructor. It is sent inside every
    ''' payload and is also the key for the locally stored startup and counter tokens.
    ''' </summary>
    Private _FilePath, _NewVersion, _PCID As String

    Private nwc As NetworkCredential
    ''' <summary>
    ''' Replaced by a fresh proxy on every request, so each proxy gets exactly one completion
    ''' handler attached. A call still in flight completes on its old proxy.
    ''' </summary>
    Private WebService As IXRERIA.Net.MelvotixUpdateServer1.VersionInfo

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach the completion and progress handlers. There
    ''' is one client per instance, so only one download can run at a time.
    ''' </summary>
    Private WithEvents myWebClient As New WebClient()
    ''' <summary>
    ''' Set only by CheckForUpdates. The version and download handlers read it to choose between
    ''' logging and message boxes, and the manual Check...Update methods leave the last value in
    ''' place.
    ''' </summary>
    Private _Silent As Boolean = False

    ''' <summary>
    ''' The machine id is computed first because every later token read or write in this class uses
    ''' it as a key. Then LastURL is changed in one of two ways. With CustomUriHost set, only its
    ''' host is replaced. Otherwise it alternates between the two stored service settings: the first
    ''' becomes the second, and any other value becomes the first, so successive constructions swing
    ''' A to B to A. The change persists only when settings are saved later, for example in
    ''' IniStartupToken's Finally block.
    ''' </summary>
    Public Sub New()
        _PCID = GetPCid()
        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("UpdateID = [" & _PCID & "]")
        If Not String.IsNullOrWhiteSpace(My.Settings.CustomUriHost) Then
            Dim uB As New UriBuilder(My.Settings.LastURL)
            uB.Host = My.Settings.CustomUriHost
            If uB.Uri.IsAbsoluteUri Then My.Settings.LastURL = uB.ToString
        Else
            If My.Settings.LastURL = My.Settings.MivibexNet_mivibex2003_melvotix_co_il_VersionInfo Then
                My.Settings.LastURL = My.Settings.MivibexNet_mivibex2008_melvotix_co_il_VersionInfo
            Else
                My.Settings.LastURL = My.Settings.MivibexNet_mivibex2003_melvotix_co_il_VersionInfo
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks for updates.
    ''' </summary>
    ''' <param name="CounterNotUp"></param>
    ''' <remarks></remarks>
    Public Sub CheckForUpdates(Optional ByVal CounterNotUp As Boolean = False, Optional ByVal Silent As Boolean = False)

        Dim tmpLastUpdateCheckDate As String
        tmpLastUpdateCheckDate = IXRERIA.Melvotix.Registration.LastUpdateCheckDate

        ' Stored before any network work because the asynchronous completion handlers read it long
        ' after this method has returned.
        _Silent = Silent

        Dim UserID As String = ""
        Dim CompanyInfo As String = ""
        Dim InstallVer As String = ""
        Dim XlVer As String = ""

        Try
            ' Runs first so that the counter and Abort values it updates are the ones packed into
            ' CompanyInfo below. CounterNotUp=True checks without counting this as another start.
            IniStartupToken(CounterNotUp)


            ' Joins five '#'-separated values, but getOperatingEvironment itself contains two '#',
            ' so the plaintext holds seven segments. GetPCid replaces '#' in the hash with '|' so
            ' the id cannot add another separator. All four payloads are encrypted with the
            ' default key.
            UserID = EncryptText(Environment.UserDomainName & "#" & Environment.MachineName & "#" & Environment.UserName & "#" & _PCID & "#" & getOperatingEvironment)
            ' Carries the still-encrypted OpenCntToken as one field, next to the raw open count
            ' and the current Abort value.
            CompanyInfo = EncryptText(IXRERIA.Melvotix.Registration.CompanyName & "#" & IXRERIA.Melvotix.Registration.UserName & "#" & IXRERIA.Melvotix.Registration.SQLDBName & "#" & IXRERIA.Melvotix.Registration.OpenCntToken & "#" & IXRERIA.Melvotix.Registration.OpenMelvotixCount & "#" & My.Settings.Abort)
            InstallVer = EncryptText(IXRERIA.Melvotix.Registration.InstallVersion(True))
            XlVer = EncryptText(IXRERIA.Melvotix.Registration.xlTargetVersion)

            WebService = New IXRERIA.Net.MelvotixUpdateServer1.VersionInfo
            ' Logs the proxy's built-in default Url, with each occurrence of tempuristr replaced
            ' by "co.", before the Url is overridden below.
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("CheckForUpdates WebService.Url=;" & WebService.Url.Replace(tempuristr, "co."))
            ' Every branch assigns tempuristr2, so the endpoint does not depend on
            ' OpenMelvotixCount.
            If IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 11 = 0 Then
                WebService.Url = tempuristr2
            ElseIf IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 9 = 0 Then
                WebService.Url = tempuristr2
            Else
                WebService.Url = tempuristr2
            End If


            ' Picks the channel: 1 is release, 3 is beta, 7 is test, and any other value falls
            ' back to release. Each handler attached here passes the answer to
            ' HandleReceivedVersionResult, which may download and prompt for install.
            Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                Case 1
                    AddHandler WebService.ReleaseVersionCompleted, AddressOf MelvotixReleaseVersionCompleted
                    WebService.ReleaseVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
                Case 3
                    AddHandler WebService.BetaVersionCompleted, AddressOf MelvotixBetaVersionCompleted
                    WebService.BetaVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
                Case 7
                    AddHandler WebService.TestVersionCompleted, AddressOf MelvotixTestVersionCompleted
                    WebService.TestVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
                Case Else
                    AddHandler WebService.ReleaseVersionCompleted, AddressOf MelvotixReleaseVersionCompleted
                    WebService.ReleaseVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
            End Select
        Catch ex As Exception
            ' Errors before the request is sent are only logged. No event is raised and no
            ' completion handler runs, so callers get no signal.
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same preparation as CheckForUpdates, but Description is also encrypted and the
    ''' GenuineValidation call is used. Its completion handler applies the license fields and then
    ''' runs CheckAbort.
    ''' </summary>
    Public Sub CheckGenuine(ByVal Description As String, Optional ByVal CounterNotUp As Boolean = False)

        Dim tmpLastUpdateCheckDate As String
        tmpLastUpdateCheckDate = IXRERIA.Melvotix.Registration.LastUpdateCheckDate

        Dim UserID As String = ""
        Dim CompanyInfo As String = ""
        Dim InstallVer As String = ""
        Dim XlVer As String = ""

        Try
            ' As in CheckForUpdates, the startup token and counter advance before they are packed
            ' into CompanyInfo.
            IniStartupToken(CounterNotUp)
            Description = EncryptText(Description)

            UserID = EncryptText(Environment.UserDomainName & "#" & Environment.MachineName & "#" & Environment.UserName & "#" & _PCID & "#" & getOperatingEvironment)
            CompanyInfo = EncryptText(IXRERIA.Melvotix.Registration.CompanyName & "#" & IXRERIA.Melvotix.Registration.UserName & "#" & IXRERIA.Melvotix.Registration.SQLDBName & "#" & IXRERIA.Melvotix.Registration.OpenCntToken & "#" & IXRERIA.Melvotix.Registration.OpenMelvotixCount & "#" & My.Settings.Abort)
            InstallVer = EncryptText(IXRERIA.Melvotix.Registration.InstallVersion(True))
            XlVer = EncryptText(IXRERIA.Melvotix.Registration.xlTargetVersion)

            WebService = New IXRERIA.Net.MelvotixUpdateServer1.VersionInfo

            If IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 11 = 0 Then
                WebService.Url = tempuristr2
            ElseIf IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 9 = 0 Then
                WebService.Url = tempuristr2
            Else
                WebService.Url = tempuristr2
            End If

            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("WebService.Url=;" & WebService.Url)
            AddHandler WebService.GenuineValidationCompleted, AddressOf MelvotixGenuineValidationCompleted
            WebService.GenuineValidationAsync(UserID, CompanyInfo, InstallVer, XlVer, Description)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Error in CheckGenuine: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends the fixed description "GenuineValidation".
    ''' </summary>
    Public Sub CheckGenuine()
        CheckGenuine("GenuineValidation")
    End Sub

    ''' <summary>
    ''' Key used by the one-argument EncryptText and DecryptText, that is, for all payloads and
    ''' answers exchanged with the service. Locally stored tokens use _PCID as their key instead.
    ''' </summary>
    Private Const stdKEY As String = "<ENCRYPTION_KEY>"

    Private Const tempuristr As String = "org."
    Private Const tempuristr2 As String = "https://service.example/webservices/MelvoTixWebService.asmx"
    Private Const tempuristr3 As String = ".it"
    ''' <summary>
    ''' Number of starts allowed past the stored date before SetAbort shows the Expired dialog. The
    ''' limit is 25 until a server answer has been processed (RegID not "1") and 50 afterwards.
    ''' </summary>
    Private Const stdMaxOpenCntWithoutInternetCountFirstTime As Int16 = 25
    Private Const stdMaxOpenCntWithoutInternetCount As Int16 = 50
    Private Const stdDurationWithoutInternetCount As Int16 = 6
    Private Const stdDurationWithoutInternetType As DateInterval = DateInterval.Month

    ''' <summary>
    ''' Builds "framework[ (SPn)]#OS name (32/64-Bit) OS version[ (sp)] #Excel version". A service
    ''' pack of "" or "0" is left out. Example: framework "4.0.30319" with CLR service pack "1"
    ''' starts the text with "4.0.30319 (SP1)#". Any exception yields "", and the surrounding UserID
    ''' fields are still sent.
    ''' </summary>
    Private Function getOperatingEvironment() As String
        Try
            Dim response As New StringBuilder
            Dim computerInfo As New IXRERIA.SystemInformation.ComputerInformation()
            Dim rm As New Resources.ResourceManager("SystemInformation.Resources", GetType(System.OperatingSystem).Assembly)

            Dim sp As String

            If String.IsNullOrEmpty(computerInfo.ClrServicePack) Then
                sp = ""
            ElseIf computerInfo.ClrServicePack.Trim = "0" Then
                sp = ""
            Else
                sp = " (SP" & computerInfo.ClrServicePack & ")"
            End If

            response.Append(computerInfo.NetFrameworkVersion & sp)

            response.Append("#")


            'Operating System
            If computerInfo.OperatingSystemIs64Bit Then
                response.Append(computerInfo.OSFullName & " (64-Bit) ")
            Else
                response.Append(computerInfo.OSFullName & " (32-Bit) ")
            End If

            If String.IsNullOrEmpty(computerInfo.OSServicePack) Then
                sp = ""
            ElseIf computerInfo.OSServicePack.Trim = "0" Then
                sp = ""
            Else
                sp = " (" & computerInfo.OSServicePack & ")"
            End If

            response.Append(computerInfo.OSVersion & sp & " #Excel " & IXRERIA.Melvotix.Registration.xlAppUsedVersion)

            Return response.ToString()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Catched at IXRERIA.NET.Updates.getOperatingEvironment, possible need be started as admin to get specific computer info.")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Collects Name&lt;TAB&gt;Value lines from WMI's Win32_ComputerSystemProduct and hashes the
    ''' text with SHA-1. The id stays the same only while those properties do. If one changes, _PCID
    ''' changes and previously stored tokens are read under a different key.
    ''' </summary>
    Private Function GetPCid() As String
        Try
            Dim info As New Text.StringBuilder
            Using searchProcedure As New Management.ManagementObjectSearcher("select * from Win32_ComputerSystemProduct")
            Using results As Management.ManagementObjectCollection = searchProcedure.Get()

            For Each item As Management.ManagementObject In results
                Using item

                ' An object without properties returns this literal text, unhashed, as the id.
                If Not item.Properties.Count > 0 Then
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(New Exception("No PcId Information Available"))
                    Return "No Information Available"
                End If

                For Each prop As Management.PropertyData In item.Properties
                    Try
                        If prop.Value IsNot Nothing And Not String.IsNullOrEmpty(prop.Value.ToString) Then
                            ' String and UInt16 arrays are joined item by item with trailing
                            ' spaces, and other values use ToString. A property whose read throws
                            ' NullReferenceException is skipped by the inner catch, so one bad
                            ' property does not stop the scan.
                            Select Case prop.Value.GetType.ToString
                                Case "System.String()"
                                    Dim strArr As String() = CType(prop.Value, String())
                                    Dim strData As String = ""
                                    For Each tmpstr As String In strArr
                                        strData &= tmpstr & " "
                                    Next

                                    info.Append(prop.Name & vbTab & strData & vbNewLine)
                                Case "System.UInt16()"
                                    Dim arrInfo As UInt16() = prop.Value
                                    Dim strData As String = ""
                                    For Each share As UInt16 In arrInfo
                                        strData &= share.ToString & " "
                                    Next
                                    info.Append(prop.Name & vbTab & strData & vbNewLine)
                                Case Else
                                    info.Append(prop.Name & vbTab & prop.Value.ToString & vbNewLine)
                            End Select

                        Else
                            info.Append("No Information available" & vbNewLine)
                        End If
                    Catch ex As NullReferenceException
                    End Try
                Next
                End Using
            Next
            End Using
            End Using

            Try
                ' Any '#' in the hash is replaced because '#' separates fields in the payloads
                ' that embed this id. The same value is stored in Registration.PcID and returned
                ' below. A failure while storing it is only logged.
                IXRERIA.Melvotix.Registration.PcID = IXRERIA.SHA1Helper.SHA1Helper.HashString(info.ToString).Replace("#", "|").ToString
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            End Try


            Return IXRERIA.SHA1Helper.SHA1Helper.HashString(info.ToString).Replace("#", "|").ToString

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(New Exception("No PcId Information Available because of the following error: " & vbNewLine & ex.Message))
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Empty input returns "" without decrypting. When decryption yields an empty string, the input
    ''' is returned unchanged. Any exception, including one from a Nothing Text, is rethrown wrapped
    ''' as "encryption error". StartupTokenStringToDate catches that wrapped error, and the Return
    ''' and version handlers send it to their own catch blocks.
    ''' </summary>
    Private Function DecryptText(ByVal Text As String, ByVal key As String) As String
        Try
            Dim objDes As New IXRERIA.Melvotix.Simple3Des(key)
            Dim strCrypt As String
            Dim strBack As String
            If Text.Length > 0 Then
                strCrypt = objDes.DecryptData(Text)
                If strCrypt.Length > 0 Then
                    strBack = strCrypt
                Else
                    'Aus irgend einem Grunde konnten die Daten nicht entschlüsselt werden
                    'also, es können nur unverschlüsselte Daten gestanden sein, also
                    'auch so wieder zurückgeben
                    strBack = Text
                End If
                Return strBack
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw New Exception("encryption error", ex)
        End Try
    End Function
    Private Function DecryptText(ByVal Text As String) As String
        Return DecryptText(Text, stdKEY)
    End Function
    ''' <summary>
    ''' Empty input returns empty output, so an empty stored token always reads as never written.
    ''' Failures are rethrown wrapped as "encryption error".
    ''' </summary>
    Private Function EncryptText(ByVal Text As String, ByVal key As String) As String
        Try
            Dim objDes As New IXRERIA.Melvotix.Simple3Des(key)
            Dim strBack As String
            If Text.Length > 0 Then
                strBack = objDes.EncryptData(Text)
            Else
                strBack = ""
            End If
            Return strBack
        Catch ex As Exception
            Throw New Exception("encryption error", ex)
        End Try

    End Function
    Private Function EncryptText(ByVal Text As String) As String
        Return EncryptText(Text, stdKEY)
    End Function


#Region "Check Start up validation token, and availablity of internet service and such"


    ''' <summary>
    ''' Runs before each automatic check and each genuine check. It reads the encrypted startup date
    ''' and the encrypted open counter (both keyed by _PCID) and detects a clock set backwards. It
    ''' then lets SetAbort show warnings, increments the counter unless CounterNotUp, and saves.
    ''' My.Settings.Abort is the shared outcome: the Finally block turns 1 into RefreshLicence=True,
    ''' and CheckAbort acts on it later.
    ''' </summary>
    Private Sub IniStartupToken(Optional ByVal CounterNotUp As Boolean = False)

        Try

            Dim StartUpCheck As String = IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartupToken

            ' The executable's last write time is compared with the clock below and with the
            ' 12-month age limit.
            Dim CompileDate As DateTime = System.IO.File.GetLastWriteTime(Application.ExecutablePath)
            Dim tokenID As String = IXRERIA.Melvotix.Registration.TokenID
            ' Overwritten with this run's time before the checks below use the previous value.
            ' Each run therefore compares the clock with the time recorded by the run before it.
            IXRERIA.Melvotix.Registration.TokenID = DateTime.Now.ToString


            Dim istUpDTtmp As DateTime = StartupTokenStringToDate(StartUpCheck)
            Dim istUpCntStr As String = DecryptText(IXRERIA.Melvotix.Registration.OpenCntToken, _PCID)
            ' Val turns a non-numeric or empty decrypted counter into 0.
            Dim istUpCnt As Int32 = Val(istUpCntStr)

            ' Only warns and logs. No state changes on this path.
            If CompileDate > DateTime.Now() Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Melvotix Error: Your system's clock seems to be set to an incorrect future date. Please correct the date and time settings.")
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("detected system bypass, app date not valid -- error")
            End If

            ' An empty token means no startup date is stored for this machine id yet. Today's date
            ' is written as the token, but istUpDTtmp still holds DateTime(0), so the SetAbort
            ' call below always takes its expired branch on this pass. DateDiff counts month
            ' boundaries: an executable written 14 months ago gives 14 > 12 and sets Abort to 1.
            If StartUpCheck = "" Then
                ' no startup token yet
                IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartupToken = EncryptText(DateTime.Now.Year & "-" & DateTime.Now.Month & "-" & DateTime.Now.Day, _PCID)


                'if the installed program is older then 12 months
                If DateDiff(DateInterval.Month, CompileDate, DateTime.UtcNow) > 12 Then
                    My.Settings.Abort = 1
                ElseIf tokenID = "2010" And My.Settings.Abort = 0 Then
                    IXRERIA.Melvotix.Registration.RefreshLicence = False
                    IXRERIA.Melvotix.Registration.OpenCntToken = EncryptText("0", _PCID)
                    IniStartupToken(False)
                    Exit Sub
                Else
                    My.Settings.Abort = 1

                End If
                ' The first-run limit is 25 regardless of RegID.
                SetAbort(istUpDTtmp, istUpCnt, stdMaxOpenCntWithoutInternetCountFirstTime)
                If Not CounterNotUp Then istUpCnt += 1

            Else

                Try
                    ' A previous TokenID that parses as a time later than now means the clock went
                    ' backwards. Abort becomes 1 and the startup token is rewritten as yesterday.
                    ' The new token takes effect only on the next run, because istUpDTtmp was
                    ' already read. A TokenID that does not parse throws, and the empty Catch
                    ' ignores it.
                    If tokenID <> "2010" Then
                        If CType(tokenID, DateTime) > Now Then
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Time of PC reversed; " & tokenID & " > " & Now)
                            My.Settings.Abort = 1
                            istUpCnt = 25
                            Dim yesterday As DateTime = DateAdd(DateInterval.Day, -1, DateTime.Now)
                            IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartupToken = EncryptText(yesterday.Year & "-" & yesterday.Month & "-" & yesterday.Day, _PCID)
                        End If
                    End If

                Catch ex As Exception
                End Try


                ' Re-reads the counter. A value that fails IsNumeric is logged as corruption and
                ' treated as 0.
                If Not IsNumeric(istUpCntStr) Then
                    istUpCnt = 0
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite("corrupted registration -- error")
                Else
                    istUpCnt = Val(istUpCntStr)
                End If

                ' TestGenuineResult sets RegID to "1" once any server answer has been processed,
                ' which raises the limit from 25 to 50. Example: a stored counter of "7" with
                ' RegID "1" calls SetAbort(date, 7, 50) and, unless CounterNotUp, stores "8".
                If My.Settings.RegID = "1" Then SetAbort(istUpDTtmp, istUpCnt, stdMaxOpenCntWithoutInternetCount) Else SetAbort(istUpDTtmp, istUpCnt, stdMaxOpenCntWithoutInternetCountFirstTime)
                If Not CounterNotUp Then istUpCnt += 1

            End If
            ' The counter is written back encrypted on every path that reaches here, even when its
            ' value did not change.
            IXRERIA.Melvotix.Registration.OpenCntToken = EncryptText(istUpCnt.ToString, _PCID)

        Catch ex As Exception
            Beep()
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
        Finally
            ' Runs on success and on failure, so Abort=1 always ends with RefreshLicence set. A
            ' failing save is ignored.
            If My.Settings.Abort = 1 Then IXRERIA.Melvotix.Registration.RefreshLicence = True
            Try
                My.Settings.Save()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Chooses which modal warning to show. Abort=2 is first downgraded to 1 and CA is cleared, and
    ''' the date checks still run. Otherwise the listed CA values set Abort to 0 and return early;
    ''' the year-suffixed ones do so only before the year in their Case, and after that year they
    ''' fall through. INTELLIGENTPROPERTYOWNER sets Abort to 0 but does not return. Each dialog
    ''' blocks the caller until it is closed.
    ''' </summary>
    Private Sub SetAbort(ByVal ValidUntill As DateTime, ByVal UseCnt As Int32, ByVal maxCnt As Int32)

        Try
            Select Case My.Settings.Abort
                Case 2
                    IXRERIA.Melvotix.Registration.CA = ""
                    IXRERIA.Melvotix.Registration.RefreshLicence = False
                    My.Settings.Abort = 1
                    My.Settings.Save()
                Case Else
                    Select Case UCase(IXRERIA.Melvotix.Registration.CA)
                        Case "DRADAVEX17", "IXRERIA17"
                            If DateTime.Now.Year < 2017 Then
                                IXRERIA.Melvotix.Registration.RefreshLicence = False
                                My.Settings.Abort = 0
                                My.Settings.Save()
                                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA=IXRERIA)")
                                Exit Sub
                            End If
                        Case "DRADAVEX18", "IXRERIA18"
                            If DateTime.Now.Year < 2018 Then
                                IXRERIA.Melvotix.Registration.RefreshLicence = False
                                My.Settings.Abort = 0
                                My.Settings.Save()
                                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                                Exit Sub
                            End If
                        Case "DRADAVEX19", "IXRERIA19"
                            If DateTime.Now.Year < 2019 Then
                                IXRERIA.Melvotix.Registration.RefreshLicence = False
                                My.Settings.Abort = 0
                                My.Settings.Save()
                                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                                Exit Sub
                            End If
                        Case "IXRERIA20"
                            If DateTime.Now.Year < 2020 Then
                                IXRERIA.Melvotix.Registration.RefreshLicence = False
                                My.Settings.Abort = 0
                                My.Settings.Save()
                                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA=IXRERIA)")
                                Exit Sub
                            End If
                        Case "IXRERIA21"
                            If DateTime.Now.Year < 2021 Then
                                IXRERIA.Melvotix.Registration.RefreshLicence = False
                                My.Settings.Abort = 0
                                My.Settings.Save()
                                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA=IXRERIA)")
                                Exit Sub
                            End If
                        Case "MELVOTIX.IT"
                            If DateTime.Now.Year < 2022 Then
                                IXRERIA.Melvotix.Registration.RefreshLicence = False
                                My.Settings.Abort = 0
                                My.Settings.Save()
                                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                                Exit Sub
                            End If
                        Case "INTELLIGENTPROPERTYOWNER"
                            IXRERIA.Melvotix.Registration.RefreshLicence = False
                            My.Settings.Abort = 0
                            My.Settings.Save()
                            IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Copyright and intelligent property of Melvotix.IT belong to Jordan Sample")
                    End Select

            End Select

            ' Past the stored date, the counter decides. Example with maxCnt 25: UseCnt 26 shows
            ' Expired, UseCnt 10 shows the counter warning, and UseCnt 2 shows nothing. The two
            ' log lines are sent to the Debug destination before logging switches back to File.
            If ValidUntill < DateTime.Now Then
                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.Debug
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Version expired    ; " & ValidUntill.ToShortDateString)
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Failed renewal Attemps to Update Server; " & UseCnt.ToString)
                IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                If UseCnt > maxCnt Then
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite("melvotix free ended")

                    Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.Expired, ValidUntill, UseCnt, maxCnt)
                    frm.ShowDialog()
                ElseIf UseCnt >= 3 And UseCnt <= maxCnt Then
                    Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.ExpiredCounter5050Up, ValidUntill, UseCnt, maxCnt)
                    frm.ShowDialog()
                End If
            Else
                ' The number of whole days from now (UTC) to the stored date selects a reminder.
                ' Example: with 20 days left and OpenMelvotixCount 12, 12 Mod 6 = 0 shows the
                ' 30-day warning, while a count of 13 shows nothing. With 5 days left, any count
                ' except 0 shows it. With 40 days left, the warning needs UseCnt > 10 and a count
                ' divisible by 5.
                Dim dTmp As Int32 = DateDiff(DateInterval.Day, DateTime.UtcNow, ValidUntill)

                If dTmp > 7 AndAlso dTmp < 37 AndAlso IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 6 = 0 Then
                    Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.ExpiredInLessThan30Days, ValidUntill, UseCnt, maxCnt)
                    frm.ShowDialog()
                ElseIf dTmp > 0 AndAlso dTmp <= 7 AndAlso IXRERIA.Melvotix.Registration.OpenMelvotixCount <> 0 Then
                    Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.ExpiredInLessThan30Days, ValidUntill, UseCnt, maxCnt)
                    frm.ShowDialog()
                ElseIf dTmp >= 37 AndAlso UseCnt > 10 AndAlso IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 5 = 0 Then
                    Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.NotExpiredButExpireCounterGoingUp, ValidUntill, UseCnt, maxCnt)
                    frm.ShowDialog()
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Failed to SetAbort")
        Finally
            ' Restores the File destination even when an exception interrupted the Debug switch
            ' above.
            IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
        End Try

    End Sub

    ''' <summary>
    ''' Decrypts with _PCID and reads the "year-month-day" text written by IniStartupToken. The
    ''' parts are converted to numbers, so no leading zeros are needed. Empty input or any failure
    ''' gives DateTime(0), the earliest possible date, which every comparison in this class treats
    ''' as already past.
    ''' </summary>
    Public Function StartupTokenStringToDate(ByVal regStr As String) As DateTime
        If regStr = "" Then Return New DateTime(0)
        Try
            Dim Base() As String = Split(DecryptText(regStr, _PCID), "-")
            Return New DateTime(Base(0), Base(1), Base(2))
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Return New DateTime(0)
        End Try
    End Function


#End Region

    Public Sub ManualValidationAddDate(ByVal Units As Int16, ByVal UnitType As UnitType)


    End Sub

#Region "Register downloads"
    ''' <summary>
    ''' Sends a one-way notice to the service at LastURL, not the fixed endpoint that the checks
    ''' use. Description is sent unencrypted. Failures are swallowed, and the completion handler
    ''' only checks e.Cancelled, so nothing reports back to the caller.
    ''' </summary>
    Public Sub RegisterAction(ByVal Description As String)

        Dim UserID As String = ""
        Dim CompanyInfo As String = ""
        Dim InstallVer As String = ""
        Dim XlVer As String = ""

        Try
            UserID = EncryptText(Environment.UserDomainName & "#" & Environment.MachineName & "#" & Environment.UserName & "#" & _PCID & "#" & getOperatingEvironment)
            CompanyInfo = EncryptText(IXRERIA.Melvotix.Registration.CompanyName & "#" & IXRERIA.Melvotix.Registration.UserName & "#" & IXRERIA.Melvotix.Registration.SQLDBName & "#" & IXRERIA.Melvotix.Registration.OpenCntToken & "#" & IXRERIA.Melvotix.Registration.OpenMelvotixCount & "#" & My.Settings.Abort)
            InstallVer = EncryptText(IXRERIA.Melvotix.Registration.InstallVersion(True))
            XlVer = EncryptText(IXRERIA.Melvotix.Registration.xlTargetVersion)

            WebService = New IXRERIA.Net.MelvotixUpdateServer1.VersionInfo
            WebService.Url = My.MySettings.Default.LastURL
            AddHandler WebService.RegisterActionCompleted, AddressOf MelvotixRegisterActionCompleted
            WebService.RegisterActionAsync(UserID, CompanyInfo, InstallVer, Description, Description)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MelvotixRegisterActionCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If Not e.Cancelled Then
            Try
            Catch ex As Exception
                Beep()
            End Try
        End If
    End Sub

#End Region


#Region " Check for updates Release, Beta and test   and fire events to display results"

    ''' <summary>
    ''' Raised by the three manual Check...Update methods with the full decrypted server answer. It
    ''' carries "" when the answer is too short or the request could not be sent.
    ''' </summary>
    Public Event UpdateInfoEv(ByVal UpdateInfo As String)
    ''' <summary>
    ''' Manual counterpart of CheckForUpdates for the release channel. It skips IniStartupToken, so
    ''' no start is counted, and it reports through UpdateInfoEv instead of downloading. Url is
    ''' first set to LastURL, which only the log line sees, and then replaced by the fixed endpoint.
    ''' </summary>
    Public Sub CheckForReleaseUpdate()

        Dim UserID As String = ""
        Dim CompanyInfo As String = ""
        Dim InstallVer As String = ""
        Dim XlVer As String = ""

        Try
            UserID = EncryptText(Environment.UserDomainName & "#" & Environment.MachineName & "#" & Environment.UserName & "#" & _PCID & "#" & getOperatingEvironment)
            CompanyInfo = EncryptText(IXRERIA.Melvotix.Registration.CompanyName & "#" & IXRERIA.Melvotix.Registration.UserName & "#" & IXRERIA.Melvotix.Registration.SQLDBName & "#" & IXRERIA.Melvotix.Registration.OpenCntToken & "#" & IXRERIA.Melvotix.Registration.OpenMelvotixCount & "#" & My.Settings.Abort)
            InstallVer = EncryptText(IXRERIA.Melvotix.Registration.InstallVersion(True))
            XlVer = EncryptText(IXRERIA.Melvotix.Registration.xlTargetVersion)


            WebService = New IXRERIA.Net.MelvotixUpdateServer1.VersionInfo
            WebService.Url = My.MySettings.Default.LastURL
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("WebService.Url=; " & WebService.Url.Replace(tempuristr, "co."))
            If IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 11 = 0 Then
                WebService.Url = tempuristr2
            ElseIf IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 9 = 0 Then
                WebService.Url = tempuristr2
            Else
                WebService.Url = tempuristr2
            End If


            AddHandler WebService.ReleaseVersionCompleted, AddressOf ReturnMelvotixReleaseVersionCompleted
            WebService.ReleaseVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            RaiseEvent UpdateInfoEv("")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as CheckForReleaseUpdate for the beta channel, answered by the beta Return
    ''' handler.
    ''' </summary>
    Public Sub CheckForBetaUpdate()
        Dim UserID As String = ""
        Dim CompanyInfo As String = ""
        Dim InstallVer As String = ""
        Dim XlVer As String = ""

        Try
            UserID = EncryptText(Environment.UserDomainName & "#" & Environment.MachineName & "#" & Environment.UserName & "#" & _PCID & "#" & getOperatingEvironment)
            CompanyInfo = EncryptText(IXRERIA.Melvotix.Registration.CompanyName & "#" & IXRERIA.Melvotix.Registration.UserName & "#" & IXRERIA.Melvotix.Registration.SQLDBName & "#" & IXRERIA.Melvotix.Registration.OpenCntToken & "#" & IXRERIA.Melvotix.Registration.OpenMelvotixCount & "#" & My.Settings.Abort)
            InstallVer = EncryptText(IXRERIA.Melvotix.Registration.InstallVersion(True))
            XlVer = EncryptText(IXRERIA.Melvotix.Registration.xlTargetVersion)


            WebService = New IXRERIA.Net.MelvotixUpdateServer1.VersionInfo
            WebService.Url = My.MySettings.Default.LastURL
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("WebService.Url=; " & WebService.Url.Replace(tempuristr, "co."))
            If IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 11 = 0 Then
                WebService.Url = tempuristr2
            ElseIf IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 9 = 0 Then
                WebService.Url = tempuristr2
            Else
                WebService.Url = tempuristr2
            End If

            AddHandler WebService.BetaVersionCompleted, AddressOf ReturnMelvotixBetaVersionCompleted
            WebService.BetaVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            RaiseEvent UpdateInfoEv("")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as CheckForReleaseUpdate for the test channel, answered by the test Return
    ''' handler.
    ''' </summary>
    Public Sub CheckForTestUpdate()
        Dim UserID As String = ""
        Dim CompanyInfo As String = ""
        Dim InstallVer As String = ""
        Dim XlVer As String = ""

        Try
            UserID = EncryptText(Environment.UserDomainName & "#" & Environment.MachineName & "#" & Environment.UserName & "#" & _PCID & "#" & getOperatingEvironment)
            CompanyInfo = EncryptText(IXRERIA.Melvotix.Registration.CompanyName & "#" & IXRERIA.Melvotix.Registration.UserName & "#" & IXRERIA.Melvotix.Registration.SQLDBName & "#" & IXRERIA.Melvotix.Registration.OpenCntToken & "#" & IXRERIA.Melvotix.Registration.OpenMelvotixCount & "#" & My.Settings.Abort)
            InstallVer = EncryptText(IXRERIA.Melvotix.Registration.InstallVersion(True))
            XlVer = EncryptText(IXRERIA.Melvotix.Registration.xlTargetVersion)


            WebService = New IXRERIA.Net.MelvotixUpdateServer1.VersionInfo
            WebService.Url = My.MySettings.Default.LastURL
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("WebService.Url=; " & WebService.Url.Replace(tempuristr, "co."))
            If IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 11 = 0 Then
                WebService.Url = tempuristr2
            ElseIf IXRERIA.Melvotix.Registration.OpenMelvotixCount Mod 9 = 0 Then
                WebService.Url = tempuristr2
            Else
                WebService.Url = tempuristr2
            End If


            AddHandler WebService.TestVersionCompleted, AddressOf ReturnMelvotixTestVersionCompleted
            WebService.TestVersionAsync(UserID, CompanyInfo, InstallVer, XlVer)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            RaiseEvent UpdateInfoEv("")
        End Try
    End Sub

    ''' <summary>
    ''' A cancelled call or an empty result raises no event, so a listener waiting on UpdateInfoEv
    ''' hears nothing. An answer with at least three tab fields (upper bound 2 or more) is forwarded
    ''' whole, and a shorter one sends "". TestGenuineResult runs on every non-empty answer, so even
    ''' a manual check can change Abort and the startup token.
    ''' </summary>
    Private Sub ReturnMelvotixReleaseVersionCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.ReleaseVersionCompletedEventArgs)
        Try
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                Else
                    Dim Result As String = DecryptText(e.Result)
                    Dim ResultBase = Split(Result, vbTab)

                    If Not ResultBase.GetUpperBound(0) < 2 Then
                        RaiseEvent UpdateInfoEv(Result)
                    Else
                        RaiseEvent UpdateInfoEv("")
                    End If
                    TestGenuineResult(Result)
                End If
            End If
        Catch ex As Exception
            ' Reports the inner message through SendInfoEv, then runs CheckAbort, which may show
            ' dialogs and call Application.Exit.
            RaiseEvent SendInfoEv(If(ex.InnerException, ex).Message)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(If(ex.InnerException, ex))
            Beep()
            CheckAbort()
        End Try
    End Sub

    ''' <summary>
    ''' Same logic as the release Return handler, for the beta call.
    ''' </summary>
    Private Sub ReturnMelvotixBetaVersionCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.BetaVersionCompletedEventArgs)
        Try
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                Else
                    Dim Result As String = DecryptText(e.Result)
                    Dim ResultBase = Split(Result, vbTab)

                    If Not ResultBase.GetUpperBound(0) < 2 Then
                        RaiseEvent UpdateInfoEv(Result)
                    Else
                        RaiseEvent UpdateInfoEv("")
                    End If
                    TestGenuineResult(Result)
                End If
            End If
        Catch ex As Exception
            RaiseEvent SendInfoEv(If(ex.InnerException, ex).Message)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(If(ex.InnerException, ex))
            Beep()
            CheckAbort()
        End Try
    End Sub

    ''' <summary>
    ''' Same logic as the release Return handler, for the test call.
    ''' </summary>
    Private Sub ReturnMelvotixTestVersionCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.TestVersionCompletedEventArgs)
        Try
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                Else
                    Dim Result As String = DecryptText(e.Result)
                    Dim ResultBase = Split(Result, vbTab)

                    If Not ResultBase.GetUpperBound(0) < 2 Then
                        RaiseEvent UpdateInfoEv(Result)
                    Else
                        RaiseEvent UpdateInfoEv("")
                    End If
                    TestGenuineResult(Result)
                End If
            End If
        Catch ex As Exception
            RaiseEvent SendInfoEv(If(ex.InnerException, ex).Message)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(If(ex.InnerException, ex))
            Beep()
            CheckAbort()
        End Try
    End Sub

    ''' <summary>
    ''' Handles the automatic path started by CheckForUpdates: it decrypts the answer and passes it
    ''' to HandleReceivedVersionResult. Cancelled or empty results do nothing. Exceptions, including
    ''' a failed decrypt, go to CheckAbort.
    ''' </summary>
    Private Sub MelvotixReleaseVersionCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.ReleaseVersionCompletedEventArgs)
        Try
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("MelvotixReleaseVersionCompleted")
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                Else
                    Dim Result As String = DecryptText(e.Result)
                    HandleReceivedVersionResult(Result)
                End If
            End If

        Catch ex As Exception
            Beep()
            CheckAbort()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the version handlers, an empty answer runs CheckAbort at once, while an answer with
    ''' fewer than three fields returns without it. Field 6, when present and non-empty, is shown in
    ''' a message box whatever _Silent is.
    ''' </summary>
    Private Sub MelvotixGenuineValidationCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.GenuineValidationCompletedEventArgs)
        Try
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("MelvotixGenuineValidationCompleted")
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                    CheckAbort()
                    Exit Sub
                End If

                Dim Result As String = DecryptText(e.Result)

                If Split(Result, vbTab).GetUpperBound(0) < 2 Then
                    'invalid answer from the server
                    Exit Sub
                End If

                TestGenuineResult(Result)

                If Split(Result, vbTab).GetUpperBound(0) > 5 Then
                    If Split(Result, vbTab)(6).Length > 0 Then IXRERIA.Logs.Msg.MsgLogBox.MsgBox(Split(Result, vbTab)(6))
                End If

                CheckAbort()
            End If
        Catch ex As Exception
            Beep()
            CheckAbort()
        End Try
    End Sub
    Private Sub MelvotixBetaVersionCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.BetaVersionCompletedEventArgs)
        Try
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("MelvotixBetaVersionCompleted")
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                Else
                    Dim Result As String = DecryptText(e.Result)
                    HandleReceivedVersionResult(Result)
                End If
            End If

        Catch ex As Exception
            Beep()
            CheckAbort()
        End Try
    End Sub

    Private Sub MelvotixTestVersionCompleted(ByVal sender As Object, ByVal e As MelvotixUpdateServer1.TestVersionCompletedEventArgs)
        Try
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("MelvotixTestVersionCompleted")
            If Not e.Cancelled Then
                If String.IsNullOrEmpty(e.Result) Then
                Else
                    Dim Result As String = DecryptText(e.Result)
                    HandleReceivedVersionResult(Result)
                End If
            End If

        Catch ex As Exception
            Beep()
            CheckAbort()
        End Try
    End Sub


    ''' <summary>
    ''' Applies the license part of a server answer. RegID becomes "1" for any answer. With at least
    ''' six fields, a non-empty field 5 becomes Abort through Val, and an empty field 5 sets
    ''' RefreshLicence instead. When Abort is 0, a non-empty field 8 replaces the startup token as
    ''' received. The counter is reset only if that token's date is still ahead.
    ''' </summary>
    Private Sub TestGenuineResult(ByVal Result As String)
        My.Settings.RegID = "1"
        If Split(Result, vbTab).GetUpperBound(0) > 4 Then
            If Split(Result, vbTab)(5).Length > 0 Then
                ' the server sends the abort code for this registration
                My.Settings.Abort = Val(Split(Result, vbTab)(5))

                My.Settings.Save()

                If Val(My.Settings.Abort) = 0 Then
                    If Split(Result, vbTab).GetUpperBound(0) > 7 Then
                        If Split(Result, vbTab)(8).Length > 0 Then IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartupToken = Split(Result, vbTab)(8)
                    End If

                    ' The token date is midnight of its day, so the test passes only when that
                    ' moment is not before the current UTC time. A token dated today fails as soon
                    ' as UTC is past midnight. Example: a token for tomorrow resets the counter to
                    ' "0" and raises SendInfoEv with the translated "Validation OK".
                    If Not System.DateTime.UtcNow > StartupTokenStringToDate(IXRERIA.Melvotix.Registration.CheckForUpdatesAtStartupToken) Then

                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        'reset trial counter to be full
                        IXRERIA.Melvotix.Registration.OpenCntToken = EncryptText("0", _PCID)
                        RaiseEvent SendInfoEv(IXRERIA.LANG.Language.ModLang.TXT("Validation OK"))
                    Else
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("error startUpTokenDate")

                    End If
                End If
            Else
                IXRERIA.Melvotix.Registration.RefreshLicence = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses these tab-separated fields of the answer: 0 version, 1 primary download URL, 2 archive
    ''' file name, 3 expected hash, 4 alternate URL, 5 abort code (read by TestGenuineResult), 6
    ''' message, 7 file to run, 8 startup token. An answer with fewer than three fields returns
    ''' before LastUpdateCheckDate is updated.
    ''' </summary>
    Private Sub HandleReceivedVersionResult(ByVal Result As String)
        Try
            Dim ResultBase = Split(Result, vbTab)


            If ResultBase.GetUpperBound(0) < 2 Then
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; Return values missing")
                Exit Sub
            End If

            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; validating Return values")
            ' License fields are applied before the version comparison, so Abort and the token are
            ' already updated when CheckAbort runs below.
            TestGenuineResult(Result)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; Return values validated")

            Dim NewVersionStr As String = Split(Result, vbTab)(0)
            ' Field 0 is stored and shown with "5." prepended. The comparison below parses field 0
            ' as received against InstallVersion(True).
            _NewVersion = "5." & NewVersionStr
            Dim InstallVersion = IXRERIA.Melvotix.Registration.InstallVersion(True)

            Dim VerA As New FileVersionInfo(NewVersionStr)
            ' Only a strictly newer version leads to a download or an install prompt. An equal or
            ' older version goes to the Else branch.
            If VerA.IsNewer(New FileVersionInfo(InstallVersion)) Then
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; new version 5." & NewVersionStr & " found")

                My.Settings.UpdateFileName = Split(Result, vbTab)(2)
                My.Settings.UpdateVersion = "5." & NewVersionStr
                ' Without field 3, the previously stored UpdateHash is kept and used by the hash
                ' checks below and after download.
                If ResultBase.GetUpperBound(0) > 2 Then My.Settings.UpdateHash = Split(Result, vbTab)(3)
                Dim DownLoadURL = ""
                My.Settings.ServerMirotix = Split(Result, vbTab)(1)
                ' ServerBoca is cleared each time so an alternate URL from an earlier answer is
                ' not reused. It is refilled from field 4 unless the Windows user name equals the
                ' one tested below.
                My.Settings.ServerBoca = ""

                If ResultBase.GetUpperBound(0) > 3 Then
                    If Environment.UserName <> "Jordan" Then
                        If Split(Result, vbTab)(4).Length > 0 Then
                            My.Settings.ServerBoca = Split(Result, vbTab)(4)
                        End If
                    End If
                End If

                ' With an alternate URL, channels 1 and 3 download from it, and channel 7 or any
                ' other value uses the primary URL. The download completion handler retries a 404
                ' with the opposite choice.
                If Not String.IsNullOrEmpty(My.Settings.ServerBoca) Then
                    Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                        Case 1
                            DownLoadURL = My.Settings.ServerBoca
                        Case 3
                            DownLoadURL = My.Settings.ServerBoca
                        Case 7
                            DownLoadURL = My.Settings.ServerMirotix
                        Case Else
                            DownLoadURL = My.Settings.ServerMirotix
                    End Select
                Else
                    DownLoadURL = My.Settings.ServerMirotix
                End If
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; " & DownLoadURL & "")

                Dim strFile As String = Split(Result, vbTab)(2)

                Dim strFolder As String = IXRERIA.Melvotix.Registration.DownLoadPath

                If Not IO.Directory.Exists(strFolder) Then IO.Directory.CreateDirectory(strFolder)

                Dim strPath As String = ""

                ' Field 7, when present, names the file to run inside the download folder.
                If ResultBase.GetUpperBound(0) > 6 Then
                    If ResultBase(7).Length > 0 Then
                        strPath = IO.Path.Combine(strFolder, ResultBase(7))
                    End If
                End If

                Dim DependDownload = True
                ' An archive already in the folder is reused only if its hash matches UpdateHash.
                ' The first hash attempt appends strFile directly to the local application data
                ' folder path. When that yields "", the copy in the download folder under
                ' UpdateFileName is hashed instead.
                If IO.File.Exists(IO.Path.Combine(strFolder, strFile)) Then
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; File.Exists " & Chr(34) & strFolder & strFile & Chr(34) & " OK")
                    Dim strHashTmp As String = IXRERIA.SHA1Helper.SHA1Helper.GetFileHashString(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & strFile)
                    If strHashTmp.CompareTo("") = 0 Then strHashTmp = IXRERIA.SHA1Helper.SHA1Helper.GetFileHashString(IXRERIA.Melvotix.Registration.DownLoadPath & "\" & My.Settings.UpdateFileName)


                    If String.Compare(strHashTmp, My.Settings.UpdateHash) = 0 Then
                        ' the file is already downloaded, no new download needed
                        DependDownload = False
                        Dim filetoRun As String
                        ' Falls back to the fixed MSI name in the download folder when field 7 is
                        ' absent or its file does not exist.
                        If Not String.IsNullOrEmpty(strPath) AndAlso IO.File.Exists(strPath) Then
                            filetoRun = strPath
                        Else
                            filetoRun = IO.Path.Combine(strFolder, "SetupMelvotix5xl10ds.msi")
                        End If

                        Dim fCheck As IO.FileInfo
                        fCheck = New IO.FileInfo(filetoRun)


                        ' A batch file with this name given in field 7 is run minimized, with the
                        ' download folder as current directory, and Shell waits for it to exit.
                        ' The method then returns without saving LastUpdateCheckDate.
                        If fCheck.Name = "Melvotix.bat" Then
                            If fCheck.Exists Then
                                System.IO.Directory.SetCurrentDirectory(IXRERIA.Melvotix.Registration.DownLoadPath)
                                Shell(fCheck.FullName, AppWinStyle.MinimizedNoFocus, True)
                                Try
                                Catch ex As Exception
                                End Try

                                Exit Sub
                            End If
                        End If

                        If Not _Silent Then
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; Silent Mode Off")
                            ' Reuses the shared form through showForm while it is open, and
                            ' otherwise creates a new one. ShowDialog blocks until the user closes
                            ' it.
                            If frm Is Nothing Then
                                frm = New frmAfterDownload(IXRERIA.Melvotix.Registration.InstallVersion, "5." & NewVersionStr, filetoRun)
                                frm.ShowDialog()
                            ElseIf frm.frmClosed = True Then
                                frm = New frmAfterDownload(IXRERIA.Melvotix.Registration.InstallVersion, "5." & NewVersionStr, filetoRun)
                                frm.ShowDialog()
                            Else
                                frm.showForm(IXRERIA.Melvotix.Registration.InstallVersion, "5." & NewVersionStr, filetoRun)
                            End If
                        Else
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; Silent Mode On")
                            Beep()
                        End If

                    Else
                        DependDownload = True
                    End If
                Else
                    DependDownload = True
                End If

                ' The full path is passed as both target and user token, so the completion handler
                ' unzips e.UserState. CheckAbort does not run on this branch or in the download
                ' completion.
                If DependDownload Then
                    strFile = IO.Path.Combine(strFolder, strFile)
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; Start Download")
                    DownloadAsync(New Uri(DownLoadURL), strFile, strFile)
                Else
                    If ResultBase.GetUpperBound(0) > 5 Then
                        If Split(Result, vbTab)(6).Length > 0 Then
                            If _Silent Then
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(Split(Result, vbTab)(6))
                            Else
                                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(Split(Result, vbTab)(6))
                            End If
                        End If
                    End If

                    CheckAbort()
                End If

            Else
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Sub HandleReceivedVersionResult; No new version found")

                ' With no newer version, a batch file of this name left in the download folder is
                ' still run and awaited. The Name test always passes here because the path is
                ' built with that name.
                Dim fCheck As IO.FileInfo
                fCheck = New IO.FileInfo(IXRERIA.Melvotix.Registration.DownLoadPath & "\Melvotix.bat")

                If fCheck.Name = "Melvotix.bat" Then
                    If fCheck.Exists Then
                        System.IO.Directory.SetCurrentDirectory(IXRERIA.Melvotix.Registration.DownLoadPath)
                        Shell(fCheck.FullName, AppWinStyle.MinimizedNoFocus, True)

                    End If
                End If

                ' CheckAbort runs before the server message below. An Abort of 2, or an Abort of 1
                ' with an unmatched CA, shows its dialogs and requests Application.Exit before the
                ' message appears.
                CheckAbort()

                If ResultBase.GetUpperBound(0) > 5 Then
                    If Split(Result, vbTab)(6).Length > 0 Then
                        If _Silent Then
                            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(Split(Result, vbTab)(6))
                        Else
                            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(Split(Result, vbTab)(6))
                        End If
                    End If

                End If
            End If

            ' Records the time of this check. Every path except the early returns above reaches
            ' this line.
            IXRERIA.Melvotix.Registration.LastUpdateCheckDate = Now.ToString
            My.Settings.Save()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Enforces My.Settings.Abort after a server answer or failure. Abort 2 clears CA, shows the
    ''' Expired and settings dialogs, and exits the application. Abort 1 is lifted only by the
    ''' listed CA values, and the year-suffixed ones only before their year. Any other CA shows the
    ''' same dialogs and exits, while a listed value past its year does nothing. Any Abort other
    ''' than 1 ends with RefreshLicence False.
    ''' </summary>
    Private Sub CheckAbort()
        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File

        If My.Settings.Abort = 2 Then
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass DEactivated (ABORT CODE 2)")
            IXRERIA.Melvotix.Registration.CA = ""
            IXRERIA.Melvotix.Registration.RefreshLicence = True
            Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.Expired, New DateTime(0), 0, 0)
            frm.ShowDialog()
            Dim frm2 As New frmUpdateSettings
            frm2.ShowDialog()

            Application.Exit()

        End If
        If My.Settings.Abort = 1 Then
            Select Case UCase(IXRERIA.Melvotix.Registration.CA)
                Case "DRADAVEX17", "IXRERIA17"
                    If DateTime.Now.Year < 2017 Then
                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        My.Settings.Abort = 0
                        My.Settings.Save()
                        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA=IXRERIA)")
                        Exit Sub
                    End If
                Case "DRADAVEX18", "IXRERIA18"
                    If DateTime.Now.Year < 2018 Then
                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        My.Settings.Abort = 0
                        My.Settings.Save()
                        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                        Exit Sub
                    End If
                Case "DRADAVEX19", "IXRERIA19"
                    If DateTime.Now.Year < 2019 Then
                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        My.Settings.Abort = 0
                        My.Settings.Save()
                        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                        Exit Sub
                    End If
                Case "IXRERIA20"
                    If DateTime.Now.Year < 2020 Then
                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        My.Settings.Abort = 0
                        My.Settings.Save()
                        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                        Exit Sub
                    End If
                Case "IXRERIA21"
                    If DateTime.Now.Year < 2021 Then
                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        My.Settings.Abort = 0
                        My.Settings.Save()
                        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                        Exit Sub
                    End If
                Case "MELVOTIX.IT"
                    If DateTime.Now.Year < 2022 Then
                        IXRERIA.Melvotix.Registration.RefreshLicence = False
                        My.Settings.Abort = 0
                        My.Settings.Save()
                        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                        IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Melvotix user validation pass activated (CA)")
                        Exit Sub
                    End If
                Case "INTELLIGENTPROPERTYOWNER"
                    IXRERIA.Melvotix.Registration.RefreshLicence = False
                    My.Settings.Abort = 0
                    My.Settings.Save()
                    IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.File
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Trademark, Copyright and IP of Melvotix.IT® belong to Jordan Sample")
                Case Else
                    IXRERIA.Melvotix.Registration.RefreshLicence = True
                    Dim frm As New frmUpdateWarning(frmUpdateWarning.msgStatus.Expired, New DateTime(0), 0, 0)
                    frm.ShowDialog()
                    Dim frm2 As New frmUpdateSettings
                    frm2.ShowDialog()
                    Application.Exit()
            End Select
        Else
            IXRERIA.Melvotix.Registration.RefreshLicence = False
        End If

    End Sub

#End Region

#Region " Download updates "
    ''' <summary>
    ''' RegisterAction reports the start before the busy check. While myWebClient is already busy,
    ''' the request is then dropped without further notice, because a WebClient runs one operation
    ''' at a time.
    ''' </summary>
    Private Sub DownloadAsync(ByVal address As Uri, ByVal fileName As String, ByVal userToken As Object)
        Try
            Dim tmpStr = System.IO.Path.GetFileName(fileName).Replace(" ", "%20")

            RegisterAction("Start Download: " & fileName & " from " & address.AbsoluteUri)
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Start Download " & address.AbsolutePath)

            If Not myWebClient.IsBusy Then myWebClient.DownloadFileAsync(address, fileName, userToken)

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' The Static cnt lives across calls on this instance and allows exactly one retry. The first
    ''' 404 raises cnt to 1 and retries from the other server, and a second failure reaches 2 and is
    ''' reported. A first error that is not a 404 also goes to the report branch. That branch, a
    ''' cancellation and a success all reset cnt to 0.
    ''' </summary>
    Private Sub myWebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles myWebClient.DownloadFileCompleted
        Static cnt As Int16
        If e.Error IsNot Nothing Then
            cnt += 1
            If cnt < 2 AndAlso TypeOf e.Error Is WebException AndAlso TypeOf CType(e.Error, WebException).Response Is HttpWebResponse AndAlso CType(CType(e.Error, WebException).Response, HttpWebResponse).StatusCode = HttpStatusCode.NotFound Then
                ' retry once from the other server
                Dim uriAddress As String
                ' Reverses HandleReceivedVersionResult's choice: channels 1 and 3 now use the
                ' primary URL, and channel 7 and others use the alternate. Without an alternate,
                ' the primary URL is retried. The retry writes to DownLoadPath\UpdateFileName
                ' rather than to the original path.
                If Not String.IsNullOrEmpty(My.Settings.ServerBoca) Then
                    Select Case IXRERIA.Melvotix.Registration.CheckForUpdatesReleaseBetaPreview
                        Case 1
                            uriAddress = My.Settings.ServerMirotix
                        Case 3
                            uriAddress = My.Settings.ServerMirotix
                        Case 7
                            uriAddress = My.Settings.ServerBoca
                        Case Else
                            uriAddress = My.Settings.ServerBoca
                    End Select
                Else
                    uriAddress = My.Settings.ServerMirotix
                End If
                DownloadAsync(New Uri(uriAddress), IO.Path.Combine(IXRERIA.Melvotix.Registration.DownLoadPath, My.Settings.UpdateFileName), IO.Path.Combine(IXRERIA.Melvotix.Registration.DownLoadPath, My.Settings.UpdateFileName))
            Else
                cnt = 0
                RegisterAction("Download Unsuccesfull: " & e.Error.Message & " " & e.UserState)

                If _Silent Then
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(e.Error)
                Else
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(e.Error.ToString, MsgBoxStyle.Critical, "Web Download")
                End If
            End If
        ElseIf e.Cancelled Then
            cnt = 0
            RegisterAction("Download of file canceled")
            If _Silent Then
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Download of file canceled")
            Else
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Download of file canceled", MsgBoxStyle.Exclamation, "Web Download")
            End If
        Else
            cnt = 0
            Try
                Dim strFile As String = IO.Path.Combine(IXRERIA.Melvotix.Registration.DownLoadPath, My.Settings.UpdateFileName)


                ' Path.Combine returns UpdateFileName alone when it is rooted, so a plain
                ' backslash join is tried as a second form.
                If Not IO.File.Exists(strFile) Then strFile = IXRERIA.Melvotix.Registration.DownLoadPath & "\" & My.Settings.UpdateFileName


                If IO.File.Exists(strFile) Then
                    Dim strHash As String = IXRERIA.SHA1Helper.SHA1Helper.GetFileHashString(strFile)
                    ' Only an archive whose hash equals UpdateHash is unzipped. A mismatch is only
                    ' reported through RegisterAction, with no message to the user.
                    If String.Compare(strHash, My.Settings.UpdateHash) = 0 Then
                        Xceed.Zip.Licenser.LicenseKey = "<XCEED_LICENSE_KEY>"
                        Xceed.Zip.QuickZip.Unzip(e.UserState, IO.Path.GetDirectoryName(e.UserState), New String() {"*"})

                        Dim fCheck As IO.FileInfo
                        fCheck = New IO.FileInfo(IO.Path.GetDirectoryName(e.UserState) & "\Melvotix.bat")
                        ' If the archive contained a batch file with this name, it is run and
                        ' awaited. The method then returns before the success report and the
                        ' install dialog.
                        If fCheck.Exists Then
                            System.IO.Directory.SetCurrentDirectory(IXRERIA.Melvotix.Registration.DownLoadPath)
                            Shell(fCheck.FullName, AppWinStyle.MinimizedNoFocus, True)
                            Try
                                Exit Sub
                            Catch ex As Exception
                            End Try
                        End If
                        RegisterAction("Download and unzip Succesfull: " & e.UserState)

                        If _Silent Then
                        Else
                            ' A new form is created here rather than using the shared frm, and it
                            ' points at the fixed MSI name next to the archive. In silent mode
                            ' nothing is shown.
                            Dim frm2 As New frmAfterDownload(IXRERIA.Melvotix.Registration.InstallVersion, _NewVersion, IO.Path.GetDirectoryName(e.UserState) & "\SetupMelvotix5xl10ds.msi")
                            frm2.ShowDialog()

                        End If
                    Else
                        RegisterAction("Download CRC error: " & e.UserState)

                    End If

                Else
                    RegisterAction("Download file not found error: " & e.UserState)
                End If

            Catch ex As Exception
                RegisterAction("Download Unsuccesfull: " & e.UserState)
                If _Silent Then
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                Else
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End If
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Carries status text: the translated "Validation OK" from TestGenuineResult and the exception
    ''' messages caught by the Return handlers.
    ''' </summary>
    Public Event SendInfoEv(ByVal UpdateInfo As String)
    Private Sub myWebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles myWebClient.DownloadProgressChanged
        ' Progress goes only to the debug output. No user interface is updated.
        Debug.Print(e.ProgressPercentage)
    End Sub

    Public Enum UnitType
        Year
        Month
        Week
        Day
    End Enum
End Class
