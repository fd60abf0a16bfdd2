' Converts a chosen text file from one encoding to another and writes the result beside the
' source. The two combo boxes set TextFileEncoding1 and TextFileEncoding2 from their selected
' index and show a code-page box only for the ANSI choice. The choose-file button fills the path
' and enables conversion. The convert button builds both encodings and a destination name, copies
' the file line by line up to an optional limit, and then reports the row count and elapsed
' seconds.
#Region "Imports"
Imports IXRERIA.LANG.Language.ModLang
Imports IXRERIA.Logs.Msg
#End Region

Public Class frmFileConverse
    Inherits IXRERIA.UI.Forms.frmGradient
    Public TextFileEncoding1 As GlobalEnum.TextFileEncodings = GlobalEnum.TextFileEncodings.AsciiAnsi
    Public TextFileEncoding2 As GlobalEnum.TextFileEncodings = GlobalEnum.TextFileEncodings.AsciiAnsi
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ComboFromEncoding.SelectedIndex = 0
        ComboToEncoding.SelectedIndex = 0
    End Sub

    Private Sub ButtonConverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonConverse.Click
        Dim sr As System.IO.StreamReader = Nothing
        Dim sw As System.IO.StreamWriter = Nothing
        ' Timer
        Dim strar(1) As Date
        ' Declared outside the Try so the final message still reports how many rows were copied
        ' when an error stops the loop.
        Dim lineCount As Long = 0
        strar(0) = Now()

        Try
            Dim encsource As System.Text.Encoding = Nothing
            Dim encdest As System.Text.Encoding = Nothing
            Dim src As String = TextBoxFilePath.Text
            Dim dest As String = ""

            'set Encoding and Codepage and destination file path
            Select Case TextFileEncoding1
                Case GlobalEnum.TextFileEncodings.AsciiAnsi
                    ' Code-page text that is not numeric makes this cast throw, and the Catch
                    ' below shows that error.
                    encsource = System.Text.Encoding.GetEncoding(CType(TextBoxCPfrom.Text, Integer))
                    ' Example: source C:\data\a.txt with code page 1252 gives
                    ' C:\data\aansiCP1252.txt.
                    dest = System.IO.Path.GetDirectoryName(src) & "\" & System.IO.Path.GetFileNameWithoutExtension(src) & "ansiCP" & TextBoxCPfrom.Text & System.IO.Path.GetExtension(src)
                Case GlobalEnum.TextFileEncodings.UTF7
                    encsource = System.Text.Encoding.UTF7
                    dest = System.IO.Path.GetDirectoryName(src) & "\" & System.IO.Path.GetFileNameWithoutExtension(src) & "UTF-7" & System.IO.Path.GetExtension(src)
                Case GlobalEnum.TextFileEncodings.UTF8
                    encsource = System.Text.Encoding.UTF8
                    dest = System.IO.Path.GetDirectoryName(src) & "\" & System.IO.Path.GetFileNameWithoutExtension(src) & "UTF-8" & System.IO.Path.GetExtension(src)
                Case GlobalEnum.TextFileEncodings.Unicode
                    encsource = System.Text.Encoding.Unicode
                    dest = System.IO.Path.GetDirectoryName(src) & "\" & System.IO.Path.GetFileNameWithoutExtension(src) & "Unicode" & System.IO.Path.GetExtension(src)
            End Select
            Select Case TextFileEncoding2
                Case GlobalEnum.TextFileEncodings.AsciiAnsi
                    encdest = System.Text.Encoding.GetEncoding(CType(TextBoxCPto.Text, Integer))
                    dest = System.IO.Path.GetDirectoryName(dest) & "\" & System.IO.Path.GetFileNameWithoutExtension(dest) & "toansiCP" & TextBoxCPto.Text & System.IO.Path.GetExtension(dest)
                Case GlobalEnum.TextFileEncodings.UTF7
                    encdest = System.Text.Encoding.UTF7
                    dest = System.IO.Path.GetDirectoryName(dest) & "\" & System.IO.Path.GetFileNameWithoutExtension(dest) & "toUTF-7" & System.IO.Path.GetExtension(dest)
                Case GlobalEnum.TextFileEncodings.UTF8
                    encdest = System.Text.Encoding.UTF8
                    dest = System.IO.Path.GetDirectoryName(dest) & "\" & System.IO.Path.GetFileNameWithoutExtension(dest) & "toUTF-8" & System.IO.Path.GetExtension(dest)
                Case GlobalEnum.TextFileEncodings.Unicode
                    encdest = System.Text.Encoding.Unicode
                    dest = System.IO.Path.GetDirectoryName(dest) & "\" & System.IO.Path.GetFileNameWithoutExtension(dest) & "toUnicode" & System.IO.Path.GetExtension(dest)
            End Select

            Dim bufferSize As Integer = 512

            'create stream reader and writer
            sr = New System.IO.StreamReader(src, encsource, False, bufferSize)
            ' False overwrites any existing file at the destination instead of appending to it.
            sw = New System.IO.StreamWriter(dest, False, encdest, bufferSize)

            ' Max Lines values
            Dim maxlines As Long = CType(Val(TextBoxMaxLines.Text), Long)
            ' Peek returns -1 at the end of the stream, which ends the loop after the last line.
            While sr.Peek() >= 0
                Dim s As String
                ' check for lines limit
                If maxlines <> 0 Then
                    If maxlines <= lineCount Then Exit While
                End If
                lineCount += 1
                s = sr.ReadLine()
                ' ReadLine strips CR, LF or CRLF endings, and every line is written back with
                ' CRLF. The output therefore has uniform line endings, and a source without a
                ' final newline gains one.
                sw.Write(s & ControlChars.NewLine)
            End While
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Closing the writer here flushes whatever was copied, so a partial output file
            ' remains even after an error.
            If sr IsNot Nothing Then sr.Close()
            If sw IsNot Nothing Then sw.Close()
        End Try

        'time checker
        strar(1) = Now()
        'msg to screen
        MsgLogBox.MsgBox(TXT("Finished ", Nothing) & lineCount & " " & TXT("rows in", Nothing) & " " & strar(1).Subtract(strar(0)).TotalSeconds & " seconds")
    End Sub

    Private Sub ButtonChooseFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonChooseFile.Click
        Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()

        With OpenFileDialog1
            .InitialDirectory = Registration.WorkPath
            .CheckFileExists = True
            .Multiselect = False
            .ReadOnlyChecked = True
            .Filter = "Text files |*.txt;*.lst;*.log;*.lis;*.doc|All files (*.*)|*.*"
            If .ShowDialog = DialogResult.OK Then
                TextBoxFilePath.Text = .FileName
            End If
            ' Only a picked file enables conversion. A new dialog is created on each click, so
            ' cancelling leaves FileName empty and the button unchanged.
            If Not .FileName = "" Then
                ButtonConverse.Enabled = True
            End If
        End With


    End Sub

    Private Sub ComboFromEncoding_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboFromEncoding.SelectedIndexChanged
        ' The cast maps the combo position straight to the enum, so the combo entries must stay in
        ' the same order as the enum values.
        TextFileEncoding1 = CType(ComboFromEncoding.SelectedIndex, GlobalEnum.TextFileEncodings)
        ' Only ANSI needs a code page, because the other encodings are fixed.
        If TextFileEncoding1 = GlobalEnum.TextFileEncodings.AsciiAnsi Then
            TextBoxCPfrom.Visible = True
        Else
            TextBoxCPfrom.Visible = False
        End If
    End Sub

    Private Sub ComboToEncoding_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboToEncoding.SelectedIndexChanged
        TextFileEncoding2 = CType(ComboToEncoding.SelectedIndex, GlobalEnum.TextFileEncodings)
        If TextFileEncoding2 = GlobalEnum.TextFileEncodings.AsciiAnsi Then
            TextBoxCPto.Visible = True
        Else
            TextBoxCPto.Visible = False
        End If
    End Sub

End Class
