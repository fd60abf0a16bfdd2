Imports IXRERIA.Melvotix.Data
Imports IXRERIA.DataLib
Imports IXRERIA.Melvotix

''' <summary>ImportText against the SQL Server stand-in: its settings come from the tblDI_* tables.</summary>
Public Class ImportTextTests
    Inherits StandInTest

    ''' <summary>
    ''' With no tblDI_* rows for the link, ImportText returns 1 and leaves tblDIFile empty.
    ''' </summary>
    <Fact> Public Sub ImportTextOfALinkTheSettingsLackReturnsOneAndRegistersNoFile()
        Assert.Equal(1L, New ImportText().ImportText("Demo", "Sales.txt", True))
        Assert.Empty(Rows("SELECT * FROM tblDIFile"))
    End Sub

    ''' <summary>
    ''' Seeds one row in each data table, all sharing ID_File 0, then checks that DeleteDataTbls
    ''' empties all four.
    ''' </summary>
    <Fact> Public Sub DeleteDataTblsEmptiesTheDataTables()
        Insert("tblDIFile", "ID_File, Path", {0, "/x/sales.txt"})
        Insert("tblDataNumeric", "ID_Data, ID_File, ID_Group, ID_NumType, ID_Acredit, ID_Cur, Value", {1, 0, 3, 4, 2, 5, 125.5})
        Insert("tblDataImportAccX", "ID_Data, ID_File, ID_AccX, AccCode", {1, 0, 1, "A100"})
        Insert("tblOlapNumeric", "Id_Data, ID_File, ID_Group, ID_NumType, ID_Acredit, ID_Cur", {1, 0, 3, 4, 2, 5})
        ' Call is needed because a statement can't begin with New.
        Call New ImportText().DeleteDataTbls()
        For Each table In {"tblDIFile", "tblDataNumeric", "tblDataImportAccX", "tblOlapNumeric"}
            Assert.Empty(Rows("SELECT * FROM " & table))
        Next
    End Sub

    ''' <summary>
    ''' Prop1 is the quoted constant 'A', so the step compares the text A, not the field's value x,
    ''' with Prop3 A by the = in Prop2; equal, it yields Prop4 yes instead of Prop5 no.
    ''' </summary>
    <Fact> Public Sub AnIfStepWithEqualsComparesAQuotedFirstPropertyAsText()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1, Prop2, Prop3, Prop4, Prop5", {"IfA", 0, "IF", "'A'", "=", "A", "yes", "no"})
        ' GlobalDI is found by name in ImportText's assembly, and its shared TUFsTbl is set to a
        ' table created after the Insert, so that table holds the IfA chain.
        GetType(ImportText).Assembly.GetType("IXRERIA.Melvotix.Data.GlobalDI").GetField("TUFsTbl").SetValue(Nothing, New DI_TextFunctionsTable)
        Dim tps As New DI_TextFields_Properties
        ' Location 0 with Length -1 takes the first delimited field, here x, and passes it to the
        ' IfA chain.
        tps.Add("0", New DI_TextField_Properties With {.Location = 0, .Length = -1, .Delimiter = "", .Text = "", .FunctionUserName = "IfA", .Mandatory = True})
        Assert.Equal("yes", TextParts("x;y", tps, ";"))
    End Sub

    ''' <summary>
    ''' Prop1 0 names the column tested, 'x' the quoted value, and 1 and 2 the columns returned: in
    ''' x;y;z column 0 equals x, giving column 1, y; in w;y;z it doesn't, giving column 2, z.
    ''' </summary>
    <Fact> Public Sub AnIfColumnStepOnTheTestedColumnsFieldGivesTheResultColumns()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1, Prop2, Prop3, Prop4, Prop5", {"IfC", 0, "If Column", "0", "=", "'x'", "1", "2"})
        GetType(ImportText).Assembly.GetType("IXRERIA.Melvotix.Data.GlobalDI").GetField("TUFsTbl").SetValue(Nothing, New DI_TextFunctionsTable)
        Dim tps As New DI_TextFields_Properties
        tps.Add("0", New DI_TextField_Properties With {.Location = 0, .Length = -1, .Delimiter = "", .Text = "", .FunctionUserName = "IfC", .Mandatory = True})
        Assert.Equal("y", TextParts("x;y;z", tps, ";"))
        Assert.Equal("z", TextParts("w;y;z", tps, ";"))
    End Sub

    <Fact> Public Sub AUserFunctionNameThatIsNotThereGivesTheUnnamedFunctions()
        ' The row that the function wizard seeds an empty table with.
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1, Prop2, Prop3, Prop4, Prop5, Prop6", {"", 0, "", "", "", "", "", "", ""})
        ' A table built after the seed row answers "" with that row's chain, and answers a name
        ' with no rows, Gone, with the very same object.
        Dim tbl As New DI_TextFunctionsTable
        Assert.NotNull(tbl(""))
        Assert.Same(tbl(""), tbl("Gone"))
    End Sub
End Class

''' <summary>ImportText of a text file through a data link that the database's tblDI_* rows define.</summary>
Public Class ImportTextFileTests
    Inherits StandInTest

    ''' <summary>ImportText("Demo", "Sales") of the file src with the temp folder dir, through a link whose fields are
    ''' firma;account;activity;day;month;year;value (firma and account optional unless mandatory); returns its result
    ''' (of ImportTextNew when useNew).</summary>
    Private Shared Function Import(ByVal src As String, ByVal dir As String, Optional ByVal onRow As Action = Nothing, Optional ByVal mandatory As Boolean = True, Optional ByVal useNew As Boolean = False) As Long
        ' Inserts the whole settings tree for Demo/Sales; mandatory changes only Firma and Acc,
        ' and the other five fields stay mandatory. TempPath is swapped for dir around both the
        ' inserts and the import and restored in Finally.
        Dim oldTemp As String = Registration.TempPath
        Registration.TempPath = dir
        Try
            Insert("tblDI_SourceName", "GlobalName, SourceName, ID_SourceType", {"Demo", "Sales", 0})
            Insert("tblDI_FileProps", "GlobalName, SourceName, Path, Encoding, CodePage, GlobalDelimiter, FirstLine, IncludeZer0, CheckLen, TimeOut", {"Demo", "Sales", src, 3, 0, ";", 0, False, False, 30})
            Insert("tblDI_DataLinks", "GlobalName, SourceName, DataLinkName, IncludeIndex", {"Demo", "Sales", "Link", 0})
            Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur",
                   {"Firma", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}, {"Acc", 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing},
                   {"Act", Nothing, 1, Nothing, Nothing, Nothing, Nothing, Nothing}, {"Date", Nothing, Nothing, Nothing, 1, Nothing, Nothing, Nothing},
                   {"Value", Nothing, Nothing, 2, Nothing, 3, 4, 5})
            Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, Mandatory",
                   {"Demo", "Sales", "Link", "Firma", "Firma", 0, 0, mandatory}, {"Demo", "Sales", "Link", "Acc", "AccCode", 0, 1, mandatory},
                   {"Demo", "Sales", "Link", "Act", "ActCode", 0, 2, True}, {"Demo", "Sales", "Link", "Date", "Day", 0, 3, True},
                   {"Demo", "Sales", "Link", "Date", "Month", 0, 4, True}, {"Demo", "Sales", "Link", "Date", "Year", 0, 5, True},
                   {"Demo", "Sales", "Link", "Value", "Value", 0, 6, True})
            Dim imp As New ImportText
            ' onRow runs on every ProgressRow event and ignores the row number, so a test can
            ' change the environment while the import is under way.
            If onRow IsNot Nothing Then AddHandler imp.ProgressRow, Sub(n) onRow()
            Return If(useNew, imp.ImportTextNew("Demo", "Sales", True), imp.ImportText("Demo", "Sales", True))
        Finally
            Registration.TempPath = oldTemp
        End Try
    End Function

    ''' <summary>
    ''' A GUID in "N" format gives a folder name of 32 hex digits with no hyphens, new for each
    ''' call.
    ''' </summary>
    Private Shared Function TempDir() As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "ImportText" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>
    ''' Skipped lines take no id: the two kept lines get ID_Data 1 and 2, so the third line's value
    ''' gets 2, not 3, and both rows carry ID_File 0 of the single registered file.
    ''' </summary>
    <Fact> Public Sub ImportTextRegistersTheFileAndBulkInsertsTheKeptLines()
        Dim dir As String = TempDir()
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        ' The all-zero second line is not kept (IncludeZer0 off).
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5" & vbCrLf & "F1;A200;C8;29;2;2020;0" & vbCrLf & "F2;A100;C7;15;3;2020;-40" & vbCrLf)
        Import(src, dir)
        Assert.Equal(src, Assert.Single(Rows("SELECT Path FROM tblDIFile"))(0))
        ' ID_Data, ID_File, ID_Group, ID_NumType, ID_Acredit, ID_Cur, Value
        Assert.Equal({"1 0 3 4 2 5 125.5", "2 0 3 4 2 5 -40"}, Rows("SELECT * FROM tblDataNumeric ORDER BY ID_Data").Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) Convert.ToDecimal(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' With Firma and Acc optional, the first line has an empty Firma and no line before it gave
    ''' one, so it is skipped and only -40 is stored; both ImportText and ImportTextNew are run.
    ''' </summary>
    <Theory, InlineData(False), InlineData(True)> Public Sub ARowWithAnEmptyOptionalFirmaBeforeAnyFirmaIsSkipped(ByVal useNew As Boolean)
        Dim dir As String = TempDir()
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        IO.File.WriteAllText(src, ";A100;C7;31;1;2020;125.5" & vbCrLf & "F2;A100;C7;15;3;2020;-40" & vbCrLf)
        Assert.Equal(0L, Import(src, dir, mandatory:=False, useNew:=useNew))
        Assert.Equal(-40D, Convert.ToDecimal(Assert.Single(Rows("SELECT Value FROM tblDataNumeric"))(0)))
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Acc2 at Location 7 is empty in the first line (trailing ;) and B2 in the second. The empty
    ''' one is left out while its line is kept: the first line gives only A100 with ID_Data 1, the
    ''' second gives A100 and B2 with ID_Data 2.
    ''' </summary>
    <Theory, InlineData(False), InlineData(True)> Public Sub AnEmptyOptionalAccountBeforeAnyValueOfItIsLeftOut(ByVal useNew As Boolean)
        Dim dir As String = TempDir()
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5;" & vbCrLf & "F1;A100;C7;15;3;2020;-40;B2" & vbCrLf)
        ' A second optional account, in the last column.
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX", {"Acc2", 2})
        Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, Mandatory", {"Demo", "Sales", "Link", "Acc2", "AccCode", 0, 7, False})
        Assert.Equal(0L, Import(src, dir, mandatory:=False, useNew:=useNew))
        Assert.Equal({"1 A100", "2 A100", "2 B2"}, Rows("SELECT ID_Data, AccCode FROM tblDataImportAccX ORDER BY ID_Data, AccCode").Select(Function(r) r(0).ToString & " " & r(1).ToString))
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The first ProgressRow points SQLServerName elsewhere and rebuilds the connection, so the
    ''' write that follows the reading fails and ImportText returns 1.
    ''' </summary>
    <Fact> Public Sub ImportTextWithoutBulkInsertReturnsOneWhenTheServerIsGoneAtTheWrite()
        Dim dir As String = TempDir()
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5" & vbCrLf)
        Registration.UseBulkInsert = False
        Try
            ' After the line is read the server can no longer be reached, so the cached rows can't be written.
            Assert.Equal(1L, Import(src, dir, Sub()
                                                  Registration.SQLServerName = "127.0.0.1,1"
                                                  Registration.WriteSqlConnection()
                                              End Sub))
        Finally
            ' UseBulkInsert is shared, so it is set back to True whatever the outcome.
            Registration.UseBulkInsert = True
        End Try
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Two DataFields rows with the same UI field and name, MergeRank 0 and 1 at Locations 1 and 2,
    ''' must become one AccCode entry holding two parts.
    ''' </summary>
    <Fact> Public Sub AFieldOfTwoMergePartsIsReadOnceWithBothParts()
        Insert("tblDI_SourceName", "GlobalName, SourceName, ID_SourceType", {"Demo", "Sales", 0})
        Insert("tblDI_FileProps", "GlobalName, SourceName, Path, Encoding, CodePage, GlobalDelimiter, FirstLine, IncludeZer0, CheckLen, TimeOut", {"Demo", "Sales", "sales.txt", 3, 0, ";", 0, False, False, 30})
        Insert("tblDI_DataLinks", "GlobalName, SourceName, DataLinkName, IncludeIndex", {"Demo", "Sales", "Link", 0})
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX", {"Acc", 1})
        Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, Mandatory",
               {"Demo", "Sales", "Link", "Acc", "AccCode", 0, 1, True}, {"Demo", "Sales", "Link", "Acc", "AccCode", 1, 2, True})
        ' The settings tree that ImportText builds for the source (a Friend class).
        Dim t As Type = GetType(ImportText).Assembly.GetType("IXRERIA.Melvotix.Data.DI_DataLinks")
        ' Built by reflection with a connection from SqlConstr, the set Demo and the source Sales,
        ' the arguments its constructor takes.
        Dim links As Object = Activator.CreateInstance(t, New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal)), "Demo", "Sales")
        ' The default Item(String) indexer picks link Link; its result is a DI_UI_Fields, indexed
        ' here by UI field Acc.
        Dim fields As DI_DataFields = CType(t.GetProperty("Item", {GetType(String)}).GetValue(links, {"Link"}), DI_UI_Fields)("Acc").DI_DataFields
        Assert.Equal(1, fields.Count)
        Assert.Equal(2, fields("AccCode").Count)
    End Sub

    ''' <summary>
    ''' The path points into an empty folder, so the file is missing; the call returns 1 with no
    ''' file row and no data.
    ''' </summary>
    <Fact> Public Sub ImportTextOfAMissingFileInScriptModeReturnsOneAndRegistersNothing()
        Dim dir As String = TempDir()
        Assert.Equal(1L, Import(IO.Path.Combine(dir, "none.txt"), dir))
        Assert.Empty(Rows("SELECT * FROM tblDIFile"))
        Assert.Empty(Rows("SELECT * FROM tblDataNumeric"))
        IO.Directory.Delete(dir, True)
    End Sub
End Class

''' <summary>How TextParts cuts a field out of a line and merges the parts of a field.</summary>
Public Class TextPartsTests
    ''' <summary>
    ''' One part of a field, with no function chain and mandatory; Length -1 means a delimited
    ''' field, a positive Length a fixed-width cut.
    ''' </summary>
    Private Shared Function Part(ByVal location As Short, ByVal length As Short, Optional ByVal delimiter As String = "", Optional ByVal text As String = "") As DI_TextField_Properties
        Return New DI_TextField_Properties With {.Location = location, .Length = length, .Delimiter = delimiter, .Text = text, .FunctionUserName = "", .Mandatory = True}
    End Function
    ''' <summary>
    ''' Keys are 0, 1, 2 and so on in the given order, which is the order the parts are merged.
    ''' </summary>
    Private Shared Function Parts(ByVal ParamArray p As DI_TextField_Properties()) As DI_TextFields_Properties
        Dim tps As New DI_TextFields_Properties
        For i As Integer = 0 To p.Length - 1
            tps.Add(i.ToString, p(i))
        Next
        Return tps
    End Function

    ''' <summary>
    ''' Location counts delimiters from the start: 0 gives a, 2 gives c, and 3, past the last field,
    ''' gives an empty string.
    ''' </summary>
    <Fact> Public Sub ADelimitedFieldIsTheTextAfterTheLocationthDelimiter()
        Assert.Equal("a", TextParts("a;b;c", Parts(Part(0, -1)), ";"))
        Assert.Equal("c", TextParts("a;b;c", Parts(Part(2, -1)), ";"))
        Assert.Equal("", TextParts("a;b;c", Parts(Part(3, -1)), ";"))
        ' A field's own delimiter stands instead of the global one: ";" is then plain text.
        Assert.Equal("2;3", TextParts("1|2;3", Parts(Part(1, -1, "|")), ";"))
    End Sub

    ''' <summary>
    ''' Location 3, Length 4 of ABCDEFGHIJ is DEFG. In the merge, 0,3 cuts "AB " and trims it to AB,
    ''' the middle part adds only its Text -, and 7,2 adds HI, giving AB-HI.
    ''' </summary>
    <Fact> Public Sub AFixedWidthFieldIsTrimmedAndPartsAreJoinedInOrder()
        Assert.Equal("DEFG", TextParts("ABCDEFGHIJ", Parts(Part(3, 4)), ";"))
        Assert.Equal("AB-HI", TextParts("AB  EFGHIJ", Parts(Part(0, 3), Part(0, -1, "", "-"), Part(7, 2)), ""))
    End Sub

    ''' <summary>
    ''' Only the run of Hebrew letters is reversed; the space, the Latin word and the digits before
    ''' or after it keep their order and place.
    ''' </summary>
    <Fact> Public Sub RevHebReversesANonLatinRunAndLeavesWhatEndsIt()
        Assert.Equal("םולש world", RevNonLatinOnly("שלום world"))
        Assert.Equal("בא 12", RevNonLatinOnly("אב 12"))
        Assert.Equal("x םולש", RevNonLatinOnly("x שלום"))
    End Sub

    ''' <summary>
    ''' 42 padded on the left with 0 to length 4 gives 0042; TrimAdv strips - from both ends of
    ''' --xx--, leaving xx.
    ''' </summary>
    <Fact> Public Sub AddCharsPadsToTheLengthOnTheSideAsked()
        Assert.Equal("0042", AddChars("42", "0"c, 4, SideLR.Left))
        Assert.Equal("xx", TrimAdv("--xx--", "-"c, SideLR.LeftAndRight))
    End Sub
End Class

''' <summary>The text-file forms of the Extras menu.</summary>
Public Class FileFormTests
    ''' <summary>
    ''' Calls a private handler with a Nothing sender and EventArgs.Empty, so it fits only (sender,
    ''' e) handlers; this class doesn't inherit StandInTest and so keeps its own helpers.
    ''' </summary>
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

    ''' <summary>
    ''' The source is written in code page 1255; the form reads it with that code page and writes
    ''' UTF-8 to listansiCP1255toUTF-8.txt beside it, whose text must match the original.
    ''' </summary>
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

    ''' <summary>
    ''' hebrew is not a number, so no code page can be taken from it, and the folder must still hold
    ''' only the source.
    ''' </summary>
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
