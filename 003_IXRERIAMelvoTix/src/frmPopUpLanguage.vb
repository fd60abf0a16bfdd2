' Lets the user switch the interface language or open the locale settings dialog. The window
' starts compact, and the Advanced button enlarges it. A language button stores the new language
' code, reloads the language, and signals the owning form.
Imports IXRERIA.Melvotix.Registration
Imports IXRERIA.LANG
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Data.SqlServer


Public Class frmPopUpLanguage
    Public Sub New()
        InitializeComponent()

        ' Starts with room for three button rows; the Advanced button enlarges it to four.
        Me.Height = Me.ButtonAdvanced.Height * 3
    End Sub

    Private Sub ButtonAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvanced.Click
        Me.Height = Me.ButtonAdvanced.Height * 4
        ' Puts every top-level control into the tab order; a failure on any one control is ignored
        ' so the loop carries on.
        For Each c As Control In Me.Controls
            Try
                c.TabStop = True
            Catch ex As Exception
                'do nothing
            End Try
        Next
        ' The Advanced button hides itself and leaves the tab order once the window is expanded.
        With Me.ButtonAdvanced
            .Visible = False
            .TabStop = False
        End With
    End Sub

    Private Sub ButtonEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnglish.Click
        ' Acts only when the language actually changes; picking the current language just hides
        ' the popup.
        If LangSettings <> "en" Then
            LangSettings = "en"
            ChangeCubeTemplate()
            Try
                Language.ModLang.iniLanguage()
                ' After a successful reload the owner gets OK. If the reload throws, or the popup
                ' has no owner, the restart notice is shown instead, and the stored setting is
                ' kept.
                Me.Owner.DialogResult = DialogResult.OK
            Catch ex As Exception
                MsgLogBox.MsgBox(Language.ModLang.TXT("This change will take efect next time you open Melvotix", Nothing), MsgBoxStyle.Information)
            End Try
        End If
        Me.Visible = False
    End Sub

    Private Sub ButtonHebrew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHebrew.Click
        ' Same flow as the English button, using the Hebrew code.
        If LangSettings <> "he" Then
            LangSettings() = "he"
            ChangeCubeTemplate()
            Try
                Language.ModLang.iniLanguage()
                Me.Owner.DialogResult = DialogResult.OK
            Catch ex As Exception
                MsgLogBox.MsgBox(Language.ModLang.TXT("This change will take efect next time you open Melvotix", Nothing), MsgBoxStyle.Information)
            End Try
        End If
        Me.Visible = False
    End Sub

    Private Sub ButtonEditUItext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditUItext.Click

    End Sub

    Private Sub GradientButtonGlobalisation_Click(sender As Object, e As EventArgs) Handles GradientButtonGlobalisation.Click
        ' The popup hides before the modal locales dialog opens.
        Me.Visible = False
        Dim frm As frmLocales = Nothing
        Try
            frm = New frmLocales()
            frm.ShowDialog()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Disposal in Finally runs whether ShowDialog returns normally or throws.
            If frm IsNot Nothing Then frm.Dispose()
            frm = Nothing
        End Try
    End Sub
End Class
