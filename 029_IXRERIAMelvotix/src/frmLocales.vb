''' <summary>
''' Lets the user choose six culture tags, three checked as formatting cultures and three as UI
''' cultures, and stores them through Registration. On load, six combo boxes get the same list of
''' tags, and stored values are put into the boxes. Each box's selection change shows that culture's
''' native name in its own label. Saving first checks every box by building a specific culture from
''' its text and assigning it to the current thread, restoring the thread's culture after each
''' check. Only if all six pass are the values written to Registration.
''' </summary>
Public Class frmLocales

    Private Sub frmLocales_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim culture As Globalization.CultureInfo = Nothing
            ' BeginUpdate stops repainting while the whole culture list is added; the outer
            ' Finally pairs every call with EndUpdate even when loading fails partway.
            ComboBoxApp.BeginUpdate()
            ComboBoxXlApp.BeginUpdate()
            ComboBoxXlPivot.BeginUpdate()
            ComboBoxUIApp.BeginUpdate()
            ComboBoxUIXlApp.BeginUpdate()
            ComboBoxUIXlPivot.BeginUpdate()
            ' A blank first entry puts an empty choice ahead of the culture tags in each box.
            ComboBoxApp.Items.Add("")
            ComboBoxXlApp.Items.Add("")
            ComboBoxXlPivot.Items.Add("")
            ComboBoxUIApp.Items.Add("")
            ComboBoxUIXlApp.Items.Add("")
            ComboBoxUIXlPivot.Items.Add("")
            Dim cultures = Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.InstalledWin32Cultures)
            ' Mono lists no InstalledWin32Cultures: there the framework's cultures are offered.
            If cultures.Length = 0 Then cultures = Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.AllCultures)
            For Each culture In cultures
                ' Each culture is listed by its IETF tag, such as en-US, which is the text that
                ' CreateSpecificCulture receives in the handlers and in the save checks.
                ComboBoxApp.Items.Add(culture.IetfLanguageTag)
                ComboBoxXlApp.Items.Add(culture.IetfLanguageTag)
                ComboBoxXlPivot.Items.Add(culture.IetfLanguageTag)
                ComboBoxUIApp.Items.Add(culture.IetfLanguageTag)
                ComboBoxUIXlApp.Items.Add(culture.IetfLanguageTag)
                ComboBoxUIXlPivot.Items.Add(culture.IetfLanguageTag)
            Next
            ' Stored choices go into four of the boxes; a failure while reading them is swallowed
            ' here so the filled lists still show and nothing is reported.
            Try
                ComboBoxApp.Text = Registration.LocaleApp
                ComboBoxXlApp.Text = Registration.LocaleXlApp
                ComboBoxXlPivot.Text = Registration.LocaleXlPivot
                ComboBoxUIApp.Text = Registration.LocaleUIApp
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Any other loading failure is shown through the program's message log box, and the
            ' form stays open with whatever items were already added.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ComboBoxApp.EndUpdate()
            ComboBoxXlApp.EndUpdate()
            ComboBoxXlPivot.EndUpdate()
            ComboBoxUIApp.EndUpdate()
            ComboBoxUIXlApp.EndUpdate()
            ComboBoxUIXlPivot.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' CreateSpecificCulture turns a neutral tag into a specific culture, so picking "fr" gives
    ''' fr-FR and the label reads its native name, "français (France)"; a tag it rejects throws and
    ''' the label is cleared.
    ''' </summary>
    Private Sub ComboBoxApp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxApp.SelectedIndexChanged
        Try
            LabelApp.Text = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxApp.Text).NativeName
        Catch ex As Exception
            LabelApp.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as the application box, feeding the Excel label.
    ''' </summary>
    Private Sub ComboBoxXlApp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxXlApp.SelectedIndexChanged
        Try
            LabelExcel.Text = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxXlApp.Text).NativeName
        Catch ex As Exception
            LabelExcel.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup, feeding the cube label.
    ''' </summary>
    Private Sub ComboBoxXlPivot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxXlPivot.SelectedIndexChanged
        Try
            LabelCube.Text = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxXlPivot.Text).NativeName
        Catch ex As Exception
            LabelCube.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup, feeding the application UI label.
    ''' </summary>
    Private Sub ComboBoxUIApp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxUIApp.SelectedIndexChanged
        Try
            LabelUIApp.Text = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxUIApp.Text).NativeName
        Catch ex As Exception
            LabelUIApp.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup, feeding the Excel UI label.
    ''' </summary>
    Private Sub ComboBoxUIXlApp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxUIXlApp.SelectedIndexChanged
        Try
            LabelUIExcel.Text = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxUIXlApp.Text).NativeName
        Catch ex As Exception
            LabelUIExcel.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup, feeding the cube UI label.
    ''' </summary>
    Private Sub ComboBoxUIXlPivot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxUIXlPivot.SelectedIndexChanged
        Try
            LabelUICube.Text = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxUIXlPivot.Text).NativeName
        Catch ex As Exception
            LabelUICube.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Every entry is validated before anything is written: an unknown tag throws, its message
    ''' names the tag, and Exit Sub cancels the whole save with nothing stored.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' The thread's culture is captured once; each Finally below puts it back, on Exit Sub too,
        ' so a check never leaves the thread running in the tested culture.
        Dim appCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim uiculture As Globalization.CultureInfo
        Try
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxApp.Text)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Culture '" & ComboBoxApp.Text & "' not supported on this system" & vbCrLf &
            "Save Canceled" & vbCrLf &
            vbCrLf &
            "Error description:" & vbCrLf &
            ex.ToString)
            Exit Sub
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = appCulture
        End Try
        Try
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxXlApp.Text)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Culture '" & ComboBoxXlApp.Text & "' not supported on this system" & vbCrLf &
            "Save Canceled" & vbCrLf &
            vbCrLf &
            "Error description:" & vbCrLf &
            ex.ToString)
            Exit Sub
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = appCulture
        End Try
        Try
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxXlPivot.Text)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Culture '" & ComboBoxXlPivot.Text & "' not supported on this system" & vbCrLf &
            "Save Canceled" & vbCrLf &
            vbCrLf &
            "Error description:" & vbCrLf &
            ex.ToString)
            Exit Sub
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = appCulture
        End Try


        ' The UI culture is captured separately because the last three checks assign
        ' CurrentUICulture, and their Finally blocks restore it in the same way.
        uiculture = Threading.Thread.CurrentThread.CurrentUICulture
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxUIApp.Text)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Culture '" & ComboBoxUIApp.Text & "' not supported on this system" & vbCrLf &
            "Save Canceled" & vbCrLf &
            vbCrLf &
            "Error description:" & vbCrLf &
            ex.ToString)
            Exit Sub
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = uiculture
        End Try
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxUIXlApp.Text)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Culture '" & ComboBoxUIXlApp.Text & "' not supported on this system" & vbCrLf &
            "Save Canceled" & vbCrLf &
            vbCrLf &
            "Error description:" & vbCrLf &
            ex.ToString)
            Exit Sub
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = uiculture
        End Try
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.CreateSpecificCulture(ComboBoxUIXlPivot.Text)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Culture '" & ComboBoxUIXlPivot.Text & "' not supported on this system" & vbCrLf &
            "Save Canceled" & vbCrLf &
            vbCrLf &
            "Error description:" & vbCrLf &
            ex.ToString)
            Exit Sub
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = uiculture
        End Try

        ' This point is reached only when all six checks passed; if a setter throws, the error is
        ' shown and the assignments after it are skipped.
        Try
            Registration.LocaleApp = ComboBoxApp.Text
            Registration.LocaleXlApp = ComboBoxXlApp.Text
            Registration.LocaleXlPivot = ComboBoxXlPivot.Text
            Registration.LocaleUIApp = ComboBoxUIApp.Text
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
End Class
