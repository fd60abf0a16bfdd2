Imports Xunit

''' <summary>Mode 3: the log, through 042's log viewer.</summary>
Public Class LogTests
    <Fact> Public Sub ShowLogOpensALogOfTheLogFolder()
        Dim dir As String = TempDir()
        Dim log As String = IO.Path.Combine(dir, "2030-01-02 - Log.txt")
        ' The log is written as UTF-16 text in the folder that LogPath names below.
        IO.File.WriteAllText(log, "Application Started", Text.Encoding.Unicode)
        ' LogPath in the current user's key is where ShowLog finds the log folder.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\IXRERIA\Melvotix 17").SetValue("LogPath", dir)
        Dim shown As String = Nothing
        ' The callback sees two modal windows: the file dialog first, then the log viewer.
        WhileModal(Sub() Call New IXRERIA.Measures.CreateMeasures.ClMain().ShowLog(),
                   Sub(f)
                       Dim text = TryCast(Member(f, "RichTextBox1"), RichTextBox)
                       ' Only the viewer has RichTextBox1: its text is kept and the viewer closed.
                       If text IsNot Nothing Then shown = text.Text : f.Close() : Return
                       ' The file dialog: the log's name, then Open.
                       All(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = log
                       All(f).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                   End Sub)
        Assert.Equal("Application Started", shown)
    End Sub
End Class
