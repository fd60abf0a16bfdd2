Imports IXRERIA.Melvotix.Data
Imports IXRERIA.DataLib
Imports IXRERIA.Melvotix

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

''' <summary>ImportText of a text file through a data link that the stand-in's tblDI_* table files define.</summary>
Public Class ImportTextFileTests
    Inherits StandInTest

    ''' <summary>ImportText("Demo", "Sales") of the file src with the temp folder dir, through a link whose fields are
    ''' firma;account;activity;day;month;year;value (or run instead, on the same tables); returns its result and the
    ''' statements that the stand-in logged.</summary>
    Friend Shared Function Import(ByVal src As String, ByVal dir As String, ByRef sent As String(), Optional ByVal run As Func(Of Long) = Nothing) As Long
        Dim field = Function(ui As String, name As String, location As Integer) "Demo|Sales|Link|" & ui & "|" & name & "|0|" & location & "|\N|\N|\N|\N|1"
        Dim oldTemp As String = Registration.TempPath
        Dim result As Long = -1, log As String() = Nothing
        Registration.TempPath = dir
        Try
            WithTables(Sub() log = Statements(Sub() result = If(run Is Nothing, New ImportText().ImportText("Demo", "Sales", True), run())),
                {"tblDI_SourceName", "GlobalName|SourceName|ID_SourceType:smallint", "Demo|Sales|0"},
                {"tblDI_FileProps", "GlobalName|SourceName|Path|Encoding:smallint|CodePage:smallint|GlobalDelimiter|FirstLine:int|TableSheet|PPsign|Provider|Server|DB|DbUser|DbPwd|Tbl|Sql|IncludeZer0:bit|CheckLen:bit|TimeOut:int",
                    "Demo|Sales|" & src & "|3|0|;|0|\N|\N|\N|\N|\N|\N|\N|\N|\N|0|0|30"},
                {"tblDI_DataLinks", "GlobalName|SourceName|DataLinkName|IncludeIndex:smallint", "Demo|Sales|Link|0"},
                {"tblDI_UIFields", "ID_UI_Fields|ID_AccX:tinyint|ID_ActX:smallint|ID_Acredit:tinyint|ID_Date:tinyint|ID_Group:tinyint|ID_NumType:tinyint|ID_Cur:tinyint|ObsName|RateDate:datetime",
                    "Firma|\N|\N|\N|\N|\N|\N|\N|\N|\N", "Acc|1|\N|\N|\N|\N|\N|\N|\N|\N", "Act|\N|1|\N|\N|\N|\N|\N|\N|\N",
                    "Date|\N|\N|\N|1|\N|\N|\N|\N|\N", "Value|\N|\N|2|\N|3|4|5|\N|\N"},
                {"tblDI_DataFields", "GlobalName|SourceName|DataLinkName|ID_UI_Fields|DataFieldName|MergeRank:tinyint|Location:smallint|Delimiter|Lenght:tinyint|Text|FunctionUserName|Mandatory:bit",
                    field("Firma", "Firma", 0), field("Acc", "AccCode", 1), field("Act", "ActCode", 2), field("Date", "Day", 3), field("Date", "Month", 4), field("Date", "Year", 5), field("Value", "Value", 6)},
                {"tblDI_Functions", "FunctionUserName|FunctionNesting:tinyint|FunctionName|Prop1|Prop2|Prop3|Prop4|Prop5|Prop6"},
                {"tblDI_FldFunction", "DataFieldName|DestType:tinyint|FunctionUserName"},
                {"tblDIFile", "ID_File:smallint|Path|FileDate:datetime"})
        Finally
            Registration.TempPath = oldTemp
        End Try
        sent = log
        Return result
    End Function

    Friend Shared Function TempDir() As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "ImportText" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    <Fact> Public Sub ImportTextWritesTheKeptLinesForBulkInsert()
        Dim dir As String = TempDir(), sent As String() = Nothing
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        ' The all-zero second line is not kept (IncludeZer0 off).
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5" & vbCrLf & "F1;A200;C8;29;2;2020;0" & vbCrLf & "F2;A100;C7;15;3;2020;-40" & vbCrLf)
        Assert.Equal(0L, Import(src, dir, sent))
        Assert.Contains(sent, Function(s) s.StartsWith("EXEC sp_executesql N'INSERT INTO [tblDIFile]") AndAlso s.Contains(src))
        ' ID_Data, ID_File, ID_Group, ID_NumType, ID_Acredit, ID_Cur, Value
        Assert.Equal({"1" & vbTab & "0" & vbTab & "3" & vbTab & "4" & vbTab & "2" & vbTab & "5" & vbTab & "125.5", "2" & vbTab & "0" & vbTab & "3" & vbTab & "4" & vbTab & "2" & vbTab & "5" & vbTab & "-40"},
                     IO.File.ReadAllLines(IO.Path.Combine(dir, "tblDataNumeric.txt"), Text.Encoding.Unicode))
        Assert.Contains(sent, Function(s) s.StartsWith("BULK INSERT tblDataNumeric") AndAlso s.Contains(dir))
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact> Public Sub ImportTextOfAMissingFileInScriptModeReturnsOneAndRegistersNothing()
        Dim dir As String = TempDir(), sent As String() = Nothing
        Assert.Equal(1L, Import(IO.Path.Combine(dir, "none.txt"), dir, sent))
        Assert.DoesNotContain(sent, Function(s) s.Contains("tblDIFile") OrElse s.StartsWith("BULK INSERT"))
        IO.Directory.Delete(dir, True)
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
