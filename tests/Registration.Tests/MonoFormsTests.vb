''' <summary>A job of 029's windows that Mono once broke (it lists no InstalledWin32Cultures).</summary>
Public Class MonoFormsTests
    <Fact> Public Sub GlobalisationSavesTheChosenExcelLocale()
        ' The four locale settings are saved first, because the form's save writes them and the
        ' Finally block puts them back.
        Dim old As String() = {Registration.LocaleApp, Registration.LocaleXlApp, Registration.LocaleXlPivot, Registration.LocaleUIApp}
        MsgLogBox.LogSilent = True
        Try
            Using f As New frmLocales
                f.Show()
                ' Find searches nested controls by name; (0) throws if no control with that name
                ' exists.
                CType(f.Controls.Find("ComboBoxXlApp", True)(0), ComboBox).SelectedItem = "he-IL"
                CType(f.Controls.Find("ButtonSave", True)(0), Button).PerformClick()
            End Using
            Assert.Equal("he-IL", Registration.LocaleXlApp)
        Finally
            ' If(old, "") turns a setting that was unset into an empty string.
            Registration.LocaleApp = If(old(0), "") : Registration.LocaleXlApp = If(old(1), "")
            Registration.LocaleXlPivot = If(old(2), "") : Registration.LocaleUIApp = If(old(3), "")
        End Try
    End Sub
End Class
