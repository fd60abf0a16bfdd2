' Shows a warning form about failed web updates and an approaching or past expiry, in English or
' Hebrew. The constructor turns the counts and expiry date into display-ready values (attempts
' left, days left), and the Load handler passes the saved language to SetUI. SetUI builds seven
' English and seven Hebrew lines, changes some of them according to msgType, and shows only one
' language's label set. A button probes the URL in My.Settings.LastURL and reports the result on a
' label and in the log.
Imports IXRERIA.UI.Forms
Imports IXRERIA.LANG
Imports IXRERIA.Logs.Msg

Public Class frmUpdateWarning
    Inherits frmGradient
    ''' <summary>
    ''' Chooses which lines SetUI changes. SetUI also shows the numeric value of this enum in
    ''' LabelStatus.
    ''' </summary>
    Enum msgStatus
        ExpiredCounter5050Up
        NotExpiredButExpireCounterGoingUp
        ExpiredInLessThan30Days
        Expired
    End Enum
    Dim msgType As msgStatus
    ''' <summary>
    ''' Kept as strings so SetUI can put them straight into the message templates.
    ''' </summary>
    Dim CntMoreAttemps As String
    Dim _UseCnt As String
    Dim _ValidUntill As Date
    Dim moreDays As Integer

    Public Sub New(msgStatus As msgStatus, ValidUntill As Date, UseCnt As Integer, maxCnt As Integer)
        MyBase.New()

        InitializeComponent()
        msgType = msgStatus
        ' Attempts left are clamped at zero, e.g. maxCnt 5 and UseCnt 3 give "2", while UseCnt 7
        ' gives "0" rather than "-2".
        CntMoreAttemps = Math.Max(maxCnt - UseCnt, 0).ToString
        _UseCnt = UseCnt.ToString
        _ValidUntill = ValidUntill

        ' Whole days from now (UTC) to the expiry date, clamped at zero: a date 10 days ahead
        ' gives 10, and any past date gives 0. SetUI shows a days message only when this is above
        ' zero.
        moreDays = CInt(Math.Max(DateDiff(DateInterval.Day, Date.UtcNow, _ValidUntill), 0))

    End Sub

    Private Sub frmUpdateWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the warning above other windows.
        Me.TopMost = True
        LabelIsAdmin.Text = "Current thread run as Administror = " & IsAdmin()
        SetUI(IXRERIA.Melvotix.Registration.LangSettings)
    End Sub

    Private Function IsAdmin() As String
        Try
            ' If the current principal cannot be read as a WindowsPrincipal, the Catch returns an
            ' empty string, so the label shows no value.
            Dim oPrincipal As System.Security.Principal.WindowsPrincipal = System.Threading.Thread.CurrentPrincipal
            Return oPrincipal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub ButtonHttpWebRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GradientButtonHttpWebRequest.Click
        HttpWebRequestMelvotix()
    End Sub

    ''' <summary>
    ''' Runs two checks before the request: a network adapter must be available, then the
    ''' connected-state check must pass. Each failed check sets the close image and a translated
    ''' message, and logs it. The button image changes from info to refresh when a response comes
    ''' back.
    ''' </summary>
    Private Sub HttpWebRequestMelvotix()
        If My.Computer.Network.IsAvailable Then
            If InternetConnection() Then
                Dim MyHttpWebResponse As System.Net.HttpWebResponse = Nothing
                Dim MyHttpWebRequest As System.Net.HttpWebRequest = Nothing
                Dim URIs As Uri = Nothing
                GradientButtonHttpWebRequest.Image = My.Resources.jpgInfo

                Try
                    URIs = New Uri(My.Settings.LastURL)
                    MyHttpWebRequest = System.Net.WebRequest.Create(URIs)
                    ' GetResponse throws a WebException for error status codes, so the Catch
                    ' handles those as well as connection failures.
                    MyHttpWebResponse = DirectCast(MyHttpWebRequest.GetResponse, System.Net.HttpWebResponse)
                    GradientButtonHttpWebRequest.Image = My.Resources.Refresh
                    If Not IsNothing(MyHttpWebResponse) Then
                        LabelWebserviceHttpRequest.Text = MyHttpWebResponse.ResponseUri.Host.ToString & " " & LANG.Language.ModLang.TXT("Status ", Nothing) & MyHttpWebResponse.StatusDescription
                    End If
                    MyHttpWebResponse.Close()
                    MyHttpWebRequest = Nothing

                Catch ex As Exception

                    ' Closes the response carried by a WebException so its connection is released.
                    If TypeOf ex Is System.Net.WebException AndAlso DirectCast(ex, System.Net.WebException).Response IsNot Nothing Then DirectCast(ex, System.Net.WebException).Response.Close()
                    ' URIs is still Nothing if the Uri constructor rejected the setting, so the
                    ' raw setting text is shown instead of a host name.
                    LabelWebserviceHttpRequest.Text = If(URIs Is Nothing, My.Settings.LastURL, URIs.Host.ToString) & " " & LANG.Language.ModLang.TXT("not found", Nothing)
                    MsgLogBox.MsgBox(ex, False)
                    ' The Finally block still logs the label text on this early return, but the
                    ' Beep at the end is skipped.
                    Return
                Finally
                    MsgLogBox.LogWrite(LabelWebserviceHttpRequest.Text)
                End Try
            Else
                GradientButtonHttpWebRequest.Image = My.Resources.jpgClose
                LabelWebserviceHttpRequest.Text = LANG.Language.ModLang.TXT("Internet unavailable", Nothing)
                MsgLogBox.LogWrite(LabelWebserviceHttpRequest.Text)
            End If
        Else
            GradientButtonHttpWebRequest.Image = My.Resources.jpgClose
            LabelWebserviceHttpRequest.Text = LANG.Language.ModLang.TXT("Network unavailable", Nothing)
            MsgLogBox.LogWrite(LabelWebserviceHttpRequest.Text)
        End If
        Beep()
    End Sub

    Private Sub PictureBoxLogo_Click(sender As Object, e As EventArgs) Handles PictureBoxLogo.Click
        ProcessStart(LinkLabelMelvoTix.Text)
    End Sub

    ''' <summary>
    ''' Opens the given text, such as a link label's URL or mail address, with the shell. Any
    ''' failure is ignored, so a bad link does nothing.
    ''' </summary>
    Private Sub ProcessStart(processName As String)
        Try
            Process.Start(processName)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabelmailSupport_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelmailSupport.LinkClicked
        ProcessStart(LinkLabelmailSupport.Text)
    End Sub
    Private Sub LinkLabelMelvoTix_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelMelvoTix.LinkClicked
        ProcessStart(LinkLabelMelvoTix.Text)
    End Sub

    Private Sub GradientButtonClose_Click(sender As Object, e As EventArgs) Handles GradientButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called on Load with the saved language and again by the language button. The button's text
    ''' records which language is shown, and the toggle reads it back. Any value other than "he"
    ''' shows the English labels.
    ''' </summary>
    Private Sub SetUI(Lan As String)
        GradientButtonLan.Text = Lan
        LabelStatus.Text = LANG.Language.ModLang.TXT("Status;", Nothing) & " " & msgType
        ' The language toggle is made visible only on two specific machine names.
        If My.Computer.Name.ToString = "DEV-PC1" OrElse My.Computer.Name.ToString = "DEV-PC2" Then GradientButtonLan.Visible = True

        Select Case Lan
            Case "he"
                LabelHeaderEn.Visible = False
                Label1En.Visible = False
                Label2En.Visible = False
                Label3En.Visible = False
                Label4En.Visible = False
                Label5En.Visible = False
                Label6En.Visible = False
                LabelHeaderHe.Visible = True
                Label1He.Visible = True
                Label2He.Visible = True
                Label3He.Visible = True
                Label4He.Visible = True
                Label5He.Visible = True
                Label6He.Visible = True
            Case Else
                LabelHeaderEn.Visible = True
                Label1En.Visible = True
                Label2En.Visible = True
                Label3En.Visible = True
                Label4En.Visible = True
                Label5En.Visible = True
                Label6En.Visible = True
                LabelHeaderHe.Visible = False
                Label1He.Visible = False
                Label2He.Visible = False
                Label3He.Visible = False
                Label4He.Visible = False
                Label5He.Visible = False
                Label6He.Visible = False
        End Select

        ' Both arrays hold indices 0 to 6, one per label: index 0 is the header and 1 to 6 map to
        ' Label1 to Label6.
        Dim En(6), He(6) As String
        En(0) = "Melvotix has problems connecting to the Internet."
        ' Replace matches the placeholder with spaces on both sides, so " X " becomes, e.g., " 3
        ' ". A template without those spaces would be left unchanged.
        En(1) = "Melvotix Web Update failed X times.".Replace(" X ", " " & _UseCnt & " ")
        En(2) = "You have Y more attempts before Melvotix will expire.".Replace(" Y ", " " & CntMoreAttemps & " ")
        En(3) = "Please use Melvotix Web Update to automatically get the latest version."
        En(4) = "Internet access is required  in order to get the latest version(s) of Melvotix."
        En(5) = "Please make sure Firewall, system settings and other rights needed for the Melvotix update are set correctly"
        En(6) = "If you have problems please contact Melvotix Support by email to support@vendor-it.example"

        He(0) = "ל Melvotix יש בעיות להתחבר לרשת האינטרנט."
        He(1) = "תוכנת Melvotix לא מצליחה לבצע עדכוני תוכנה  דרך האינטרנט."
        He(2) = "העדכון נכשל X פעמים. יש לך עוד Y ניסיונות לפני ש Melvotix ייסגר ויפסיק לעבוד.".Replace(" Y ", " " & CntMoreAttemps & " ").Replace(" X ", " " & _UseCnt & " ")
        He(3) = "אנא השתמש במנגנון העדכונים האוטומאטיים של Melvotix באינטרנט על מנת לעדכן את גרסת Melvotix שברשותך."
        He(4) = "שים לב! נדרש חיבור לאינטרנט."
        He(5) = "יש לוודא שחומת האש והגדרות המערכת והרשאות נוספות מוגדרות כנדרש על מנת שמנגנון העדכונים יעבוד."
        He(6) = "אם נתקלת בבעיות אנא צור קשר לתמיכה בדוא""ל support@vendor-it.example"


        ' Cases start from the default texts and overwrite only some lines. A msgType with no case
        ' keeps the "attempts left" wording.
        Select Case msgType
            Case msgStatus.NotExpiredButExpireCounterGoingUp
                ' With no days left, the default "attempts left" line stays in place.
                If moreDays > 0 Then
                    En(2) = "You have Y more days before Melvotix will expire.".Replace(" Y ", " " & moreDays.ToString & " ")
                    ' The Hebrew days line also keeps the failure count, unlike the English one.
                    He(2) = "העדכון נכשל X פעמים. יש לך עוד Y ימים לפני ש Melvotix ייסגר ויפסיק לעבוד".Replace(" Y ", " " & moreDays.ToString & " ").Replace(" X ", " " & _UseCnt & " ")
                End If
            Case msgStatus.ExpiredCounter5050Up
                En(0) = "The Melvotix version that you are using is about to expire."
                He(0) = "תוקף גרסת Melvotix שאתה מפעיל עומד לפוג"
            Case msgStatus.ExpiredInLessThan30Days
                En(0) = "The Melvotix version that you are using is about to expire."
                If moreDays > 0 Then En(2) = "You have Y more days before Melvotix will expire.".Replace(" Y ", " " & moreDays.ToString & " ")
                He(0) = "תוקף גרסת Melvotix שאתה מפעיל עומד לפוג"
                He(1) = "תוכנת Melvotix לא מצליחה לבצע עדכוני תוכנה  דרך האינטרנט."
                If moreDays > 0 Then He(2) = "העדכון נכשל X פעמים. יש לך עוד Y ימים לפני ש Melvotix ייסגר ויפסיק לעבוד".Replace(" Y ", " " & moreDays.ToString & " ").Replace(" X ", " " & _UseCnt & " ")
            ' Clears the failure and attempts lines, so Label1 and Label2 show nothing for an
            ' expired version.
            Case msgStatus.Expired
                En(0) = "The Melvotix version that you are using has expired."
                En(1) = ""
                En(2) = ""
                He(0) = "תוקף גרסת Melvotix שאתה מפעיל פג"
                He(1) = ""
                He(2) = ""

        End Select

        LabelHeaderEn.Text = En(0)
        Label1En.Text = En(1)
        Label2En.Text = En(2)
        Label3En.Text = En(3)
        Label4En.Text = En(4)
        Label5En.Text = En(5)
        Label6En.Text = En(6)

        LabelHeaderHe.Text = He(0)
        Label1He.Text = He(1)
        Label2He.Text = He(2)
        Label3He.Text = He(3)
        Label4He.Text = He(4)
        Label5He.Text = He(5)
        Label6He.Text = He(6)

    End Sub

    Private Sub GradientButtonLan_Click(sender As Object, e As EventArgs) Handles GradientButtonLan.Click
        ' Switches to the other language, using the button text that SetUI set as the current
        ' language.
        If GradientButtonLan.Text = "he" Then SetUI("en") Else SetUI("he")
    End Sub

    Private Shared Function InternetConnection() As Boolean
        Dim flags As Integer = 0
        ' A nonzero return from the native connected-state query counts as connected. The flags it
        ' fills in are not used.
        Return SafeNativeMethods.InternetGetConnectedState(flags, 0) <> 0
    End Function
End Class
