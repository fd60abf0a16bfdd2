Imports IXRERIA.Melvotix.Data
Imports IXRERIA.DataLib

''' <summary>ImportText against the SQL Server stand-in: its settings come from the tblDI_* tables.</summary>
Public Class ImportTextTests
    Inherits StandInTest

    <Fact> Public Sub ImportTextOfALinkTheSettingsLackReturnsOneAfterReadingTheSettings()
        Dim result As Long = -1
        Dim sent = Statements(Sub() result = New ImportText().ImportText("Demo", "Sales.txt", True))
        Assert.Equal(1L, result)
        Assert.Contains(sent, Function(s) s.Contains("FROM tblDI_SourceName"))
        Assert.Contains(sent, Function(s) s.Contains("FROM tblDI_FileProps"))
        Assert.DoesNotContain(sent, Function(s) s.Contains("tblDIFile"))
    End Sub

    <Fact> Public Sub DeleteDataTblsEmptiesTheDataTablesInOrder()
        Dim sent = Statements(Sub() Call New ImportText().DeleteDataTbls())
        Dim order = {"tblDataImportAccX", "tblDataImportActX", "tblDataAttributes", "tblDIFile", "tblDataDates", "tblDataNumeric", "tblOlapNumeric", "tblOlapObsAccStronger", "tblOlapAccounts", "tblOlapObsActStronger"}
        Dim hits = order.Select(Function(t) Array.FindIndex(sent, Function(s) s.EndsWith(" " & t))).ToArray
        Assert.DoesNotContain(-1, hits)
        Assert.Equal(hits.OrderBy(Function(i) i), hits)
    End Sub
End Class

''' <summary>How TextParts cuts a field out of a line and merges the parts of a field.</summary>
Public Class TextPartsTests
    Private Shared Function Part(ByVal location As Short, ByVal length As Short, Optional ByVal delimiter As String = "", Optional ByVal text As String = "") As DI_TextField_Properties
        Return New DI_TextField_Properties With {.Location = location, .Length = length, .Delimiter = delimiter, .Text = text, .FunctionUserName = "", .Mandatory = True}
    End Function
    Private Shared Function Parts(ByVal ParamArray p As DI_TextField_Properties()) As DI_TextFields_Properties
        Dim tps As New DI_TextFields_Properties
        For i As Integer = 0 To p.Length - 1
            tps.Add(i.ToString, p(i))
        Next
        Return tps
    End Function

    <Fact> Public Sub ADelimitedFieldIsTheTextAfterTheLocationthDelimiter()
        Assert.Equal("a", TextParts("a;b;c", Parts(Part(0, -1)), ";"))
        Assert.Equal("c", TextParts("a;b;c", Parts(Part(2, -1)), ";"))
        Assert.Equal("", TextParts("a;b;c", Parts(Part(3, -1)), ";"))
        ' A field's own delimiter stands instead of the global one: ";" is then plain text.
        Assert.Equal("2;3", TextParts("1|2;3", Parts(Part(1, -1, "|")), ";"))
    End Sub

    <Fact> Public Sub AFixedWidthFieldIsTrimmedAndPartsAreJoinedInOrder()
        Assert.Equal("DEFG", TextParts("ABCDEFGHIJ", Parts(Part(3, 4)), ";"))
        Assert.Equal("AB-HI", TextParts("AB  EFGHIJ", Parts(Part(0, 3), Part(0, -1, "", "-"), Part(7, 2)), ""))
    End Sub

    <Fact> Public Sub AddCharsPadsToTheLengthOnTheSideAsked()
        Assert.Equal("0042", AddChars("42", "0"c, 4, SideLR.Left))
        Assert.Equal("xx", TrimAdv("--xx--", "-"c, SideLR.LeftAndRight))
    End Sub
End Class

''' <summary>The text-file forms of the Extras menu.</summary>
Public Class FileFormTests
    Private Shared Sub Click(ByVal target As Object, ByVal handler As String)
        target.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub
    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target), T)
    End Function
    Private Shared Function TempDir() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath, "ImportTests" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact> Public Sub FileConverseRewritesAWindows1255FileAsUtf8()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim src As String = IO.Path.Combine(TempDir(), "list.txt")
        IO.File.WriteAllText(src, "שלום;1" & vbCrLf & "עולם;2" & vbCrLf, Text.Encoding.GetEncoding(1255))
        Using f As New frmFileConverse
            Field(Of TextBox)(f, "TextBoxFilePath").Text = src
            Field(Of TextBox)(f, "TextBoxCPfrom").Text = "1255"
            Field(Of ComboBox)(f, "ComboToEncoding").SelectedIndex = 2
            Click(f, "ButtonConverse_Click")
        End Using
        Dim dest As String = IO.Path.Combine(IO.Path.GetDirectoryName(src), "listansiCP1255toUTF-8.txt")
        Assert.Equal("שלום;1" & vbCrLf & "עולם;2" & vbCrLf, IO.File.ReadAllText(dest, Text.Encoding.UTF8))
    End Sub

    <Fact> Public Sub FileConverseWithACodePageThatIsNoNumberWritesNoFile()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Dim src As String = IO.Path.Combine(TempDir(), "list.txt")
        IO.File.WriteAllText(src, "a" & vbCrLf)
        Using f As New frmFileConverse
            Field(Of TextBox)(f, "TextBoxFilePath").Text = src
            Field(Of TextBox)(f, "TextBoxCPfrom").Text = "hebrew"
            Click(f, "ButtonConverse_Click")
        End Using
        Assert.Equal({src}, IO.Directory.GetFiles(IO.Path.GetDirectoryName(src)))
    End Sub
End Class
