Option Explicit On

Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language.ModLang

''' <summary>
''' Class for manual validation by the developer only
''' ** only if you know what do you do !!!
''' </summary>
''' <remarks></remarks>
Public Class frmAdvanced
    ''' <summary>
    ''' Reveals the manual validation controls only when the password box holds the date-derived
    ''' code built from today's year, month and day, so the code accepted changes each day.
    ''' </summary>
    Private Sub GradientButtonEnterPass_Click(sender As Object, e As EventArgs) Handles GradientButtonEnterPass.Click
        Try
            Dim Code As String = StrReverse(Strings.Right(Date.Now.Year.ToString, 2)) & "@" & (StrReverse(Date.Now.Month.ToString)) & "@" & (StrReverse(Date.Now.Day.ToString))

            ' The text is compared only when its length matches. A wrong entry of the same length
            ' leaves the controls as they were, and any other length hides them.
            If TextBoxPW.TextLength = Code.Length Then
                If TextBoxPW.Text = Code Then
                    TextBoxValidationCode.Visible = True
                    butValidateManual.Visible = True
                    TextBoxPW.Text = ""
                End If
            Else
                TextBoxValidationCode.Visible = False
                butValidateManual.Visible = False
            End If

        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Manual Enter a few days
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub butValidateManual_Click(sender As Object, e As EventArgs) Handles butValidateManual.Click
        ' Err starts True and is cleared only when every check below passes, so any early failure
        ' reports a wrong code.
        Try
            Dim Err As Boolean = True

            ' An upper bound of 3 means the entry must split into exactly four parts on "@".
            If Strings.Split(TextBoxValidationCode.Text, "@").GetUpperBound(0) = 3 Then
                Dim sp() As String = Strings.Split(TextBoxValidationCode.Text, "@")

                Dim aup As Updates
                Dim ar() As String = {"C", "O", "N", "T", "I", "K", "Y", "A", "H", "U", "R", "E", "L"}
                Try
                    ' Only the last character of each of the first three parts is checked. It must
                    ' equal the table letter indexed by the last digit of the year, by the month
                    ' (1 to 12, within the table's 13 entries) and by the last digit of the day.
                    If ar(Val(Strings.Right(Date.Now.Year.ToString, 1))) = Strings.Right(sp(0), 1) Then
                        If ar(Date.Now.Month) = Strings.Right(sp(1), 1) Then
                            If ar(Val(Strings.Right(Date.Now.Day.ToString, 1))) = Strings.Right(sp(2), 1) Then
                                If IsNumeric(sp(3)) Then
                                    ' The fourth part is the number of days to add, and it must be
                                    ' numeric and below 100.
                                    If sp(3) < 100 Then
                                        Err = False

                                        aup = New Updates

                                        aup.ManualValidationAddDate(Val(sp(3)), Updates.UnitType.Day)

                                        TextBoxValidationCode.Visible = False
                                    End If
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' Errors here are only logged, and Err stays True, so the user still sees the
                    ' wrong-code message.
                    LogWrite(ex)
                End Try

            End If

            ' Both boxes are cleared after every attempt, so each further attempt needs the
            ' password again.
            TextBoxValidationCode.Text = ""
            TextBoxPW.Text = ""

            If Err = True Then
                MsgBox(TXT("Wrong Code..."))
            Else
                MsgBox(TXT("Code Accepted..."))
            End If
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' On close, a non-blank host replaces the host of the saved last URL. The setting is kept only
    ''' if the result parses as an absolute URI; otherwise the custom host is cleared.
    ''' </summary>
    Private Sub frmAdvanced_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not String.IsNullOrWhiteSpace(TextBoxHostDSNIP.Text) Then
            Dim tmpUri As New UriBuilder(My.MySettings.Default.LastURL)
            tmpUri.Host = TextBoxHostDSNIP.Text.Trim

            Dim parsedUri As Uri = Nothing
            If Uri.TryCreate(tmpUri.ToString, UriKind.Absolute, parsedUri) Then
                My.MySettings.Default.CustomUriHost = TextBoxHostDSNIP.Text.Trim
                My.MySettings.Default.LastURL = tmpUri.ToString
            Else
                My.MySettings.Default.CustomUriHost = ""
            End If
        Else
            My.MySettings.Default.CustomUriHost = ""
            ' With no custom host, the last URL alternates: if it equals the first stored
            ' version-info URL it becomes the second, and otherwise it resets to the first.
            If My.MySettings.Default.LastURL = My.MySettings.Default.MivibexNet_mivibex2003_melvotix_co_il_VersionInfo Then
                My.MySettings.Default.LastURL = My.MySettings.Default.MivibexNet_mivibex2008_melvotix_co_il_VersionInfo
            Else
                My.MySettings.Default.LastURL = My.MySettings.Default.MivibexNet_mivibex2003_melvotix_co_il_VersionInfo
            End If
        End If
    End Sub

    Private Sub frmAdvanced_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Showing the saved host means that closing without an edit applies it again.
        TextBoxHostDSNIP.Text = My.MySettings.Default.CustomUriHost
    End Sub

    Private Sub TextBoxHostDSNIP_TextChanged(sender As Object, e As EventArgs) Handles TextBoxHostDSNIP.TextChanged
    End Sub

End Class
