Imports IXRERIA.DI_Controls

' TeldenoOledb's file source (008): the chosen text file's charset is detected (Ude), the file is saved
' again in Windows-1255 for the ACE text driver, and its Schema.ini section is written through ModPublics
' (kernel32's INI functions; under Mono the stand-in 008_IXRERIADIControls/kernel32).
Public Class TeldenoOledbTests
    ''' <summary>
    ''' The saved copy is compared byte for byte against the text in this encoding.
    ''' </summary>
    Private Shared ReadOnly Hebrew As System.Text.Encoding = System.Text.Encoding.GetEncoding("Windows-1255")

    ''' <summary>
    ''' Runs the action while a timer answers its dialogs: the file dialog gets the file name and Open,
    ''' the Data Link box is left empty and accepted, any other box is closed.
    ''' </summary>
    Private Shared Sub AnswerDialogs(ByVal action As Action, ByVal fileName As String)
        ' Forms already open are listed so only dialogs the action opens are answered; each
        ' answered form joins the list so it is handled once.
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        ' A WinForms Timer ticks through the message loop that keeps running while the action's
        ' modal dialogs are shown, so the handler can answer them from inside the action.
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If before.Contains(f) OrElse Not f.Visible Then Continue For
                                       before.Add(f)
                                       Dim all As Control() = f.Controls.Cast(Of Control).ToArray
                                       ' A file dialog is recognised by its editable combo box for
                                       ' the file name; its button captioned Open is then clicked.
                                       Dim name As ComboBox = all.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                       If name IsNot Nothing Then
                                           name.Text = fileName
                                           all.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                       ElseIf f.AcceptButton IsNot Nothing Then
                                           all.OfType(Of TextBox).First.Text = ""
                                           f.AcceptButton.PerformClick()
                                       Else
                                           ' Any other box, such as a message, is closed so the
                                           ' action can go on.
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
    End Sub

    <Fact>
    Public Sub A_utf8_file_is_detected_saved_as_Windows_1255_and_described_in_Schema_ini()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "DIControlsTests", "charset")
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(dir)
        ' The Hebrew text makes the UTF-8 and Windows-1255 bytes differ, so the byte comparison
        ' below shows the file was re-encoded.
        Dim text As String = "Name,Amount" & vbCrLf & "שלום עולם,10" & vbCrLf & "תודה רבה,20" & vbCrLf
        Dim source As String = IO.Path.Combine(dir, "data.dat")
        ' No byte order mark is written, so the charset must be found by detection.
        IO.File.WriteAllText(source, text, New System.Text.UTF8Encoding(False))
        IXRERIA.Melvotix.Registration.WorkPath = dir
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True

        Using ctl As New TeldenoOledb
            ' The handler is private, so it is found by reflection and invoked with no sender.
            Dim click = GetType(TeldenoOledb).GetMethod("btnFileSource_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            AnswerDialogs(Sub() click.Invoke(ctl, {Nothing, EventArgs.Empty}), source)
        End Using

        ' A ".da*" file is copied to ".csv".
        Dim copy As String = IO.Path.Combine(dir, "data.csv")
        Assert.Equal(Hebrew.GetBytes(text), IO.File.ReadAllBytes(copy))
        ' Schema.ini must map the copy back to the source name and give the copy's own section
        ' header row, comma format and the character set the test expects.
        Assert.Equal("data.dat", IniSchemaRead(dir, "FileNames", "data.csv"))
        Assert.Equal("True", IniSchemaRead(dir, "data#csv", "ColNameHeader"))
        Assert.Equal("CSVDelimited", IniSchemaRead(dir, "data#csv", "Format"))
        Assert.Equal("28598", IniSchemaRead(dir, "data#csv", "CharacterSet"))
    End Sub

    <Fact>
    Public Sub Saving_without_byte_order_mark_keeps_the_content_of_a_file_that_has_none()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "DIControlsTests")
        IO.Directory.CreateDirectory(dir)
        Dim file As String = IO.Path.Combine(dir, "plain.csv")
        IO.File.WriteAllText(file, "Name,Amount" & vbCrLf, New System.Text.UTF8Encoding(False))
        ' A file written without a byte order mark must keep the same text.
        SaveAsUTF8WithoutByteOrderMark(file)
        Assert.Equal("Name,Amount" & vbCrLf, IO.File.ReadAllText(file))
        ' This time a byte order mark is written; afterwards the bytes must be exactly the ASCII
        ' text, so the mark is gone and nothing else changed.
        IO.File.WriteAllText(file, "Name,Amount" & vbCrLf, New System.Text.UTF8Encoding(True))
        SaveAsUTF8WithoutByteOrderMark(file)
        Assert.Equal(System.Text.Encoding.ASCII.GetBytes("Name,Amount" & vbCrLf), IO.File.ReadAllBytes(file))
    End Sub
End Class
