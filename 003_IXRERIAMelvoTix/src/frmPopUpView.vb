' A small pop-up form whose working action switches the stored GUI type used at the next program
' start. The constructor localizes the change-GUI button text, shrinks the form and, when the
' localized help file exists, points the help provider at it. The F1 handler then opens a fixed
' topic from that help file. The change-GUI handler flips the registered GUI type and reports the
' new value in a message box whose wording depends on a registry code-language value.
Imports IXRERIA.UI
Imports Microsoft.Win32

Public Class frmPopUpView

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.ButtonChangeGUI.Text = LANG.Language.ModLang.TXT("Change GUI")
        ' Height is cut to the GUI button's height plus one, so the form shows little beyond that
        ' button.
        Me.Height = Me.ButtonChangeGUI.Height + 1
        If IO.File.Exists(LANG.Language.ModLang.HelpFilePath) Then
            ' Otherwise F1 keeps the designer's MelvotixHeb.chm.
            HelpProvider1.HelpNamespace = LANG.Language.ModLang.HelpFilePath
        End If
    End Sub

    Private Sub ButtonAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ButtonAdvanced.Visible = False
        Me.Height = ButtonAdvanced.Height
        For Each Ctrl As Control In Me.Controls
            Try
                Ctrl.TabStop = True
            Catch ex As Exception
            End Try
        Next

    End Sub

    Private Sub ButtonShowTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowTables.Click

    End Sub

    Private Sub frmPopUpView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' The topic opens in whichever file the constructor left in HelpNamespace: the
            ' localized file or the designer's default.
            Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, HelpNavigator.Topic, "Main1290.htm")
        End If
    End Sub

    Private Sub ButtonShowLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowLogs.Click

    End Sub

    Private Sub ButtonChangeGUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChangeGUI.Click
        Try
            ' The form is hidden first, and nothing in this handler makes it visible again.
            Me.Visible = False
            ' Toggles for the next start: any value other than MelvoTix17, not only the ribbon
            ' type, becomes MelvoTix17.
            If Registration.GUIType = Melvotix.GUITypes.MelvoTix17 Then
                Registration.GUIType = Melvotix.GUITypes.MelvoTix17Ribbon
            Else
                Registration.GUIType = Melvotix.GUITypes.MelvoTix17
            End If
            ' A value of "he" gets the fixed right-to-left Hebrew message; any other value gets
            ' text translated through TXT.
            Dim codeLanguage = LANG.Language.ModLang.ReadRegistry(Registry.CurrentUser, "Software\IXRERIA\MelvoTix 17", "CodeLanguage")
            Select Case codeLanguage
                Case "he"
                    Dim r1 As MsgBoxResult = Logs.Msg.MsgLogBox.MsgBox("ממשק משתמש להפעלה הבא: " & Registration.GUIType.ToString, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxRtlReading, "הגדרת ממשק משתמש")
                Case Else
                    Dim r1 As MsgBoxResult = Logs.Msg.MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("GUI set for next Melvotix start: ") & Registration.GUIType.ToString, MsgBoxStyle.Information, LANG.Language.ModLang.TXT("Melvotix GUI"))
            End Select

        Catch ex As Exception
            ' Any exception from the toggle, the registry read or the message is shown through the
            ' log message box instead of propagating.
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
End Class
