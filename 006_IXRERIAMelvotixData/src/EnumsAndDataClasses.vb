' Enums and helper types that this part's code uses.

''' <summary>The data fields of a link, in the order of GlobalDI.GlobalFunctions (DI_GlobalFldFunctions).</summary>
Public Enum FieldNames
    ''' <summary>
    ''' Thirteen consecutive values, 0 through 12, with no gaps.
    ''' </summary>
    AccCode = 0
    AccName = 1
    AccAtt = 2
    ActCode = 3
    ActName = 4
    ActAtt = 5
    Firma = 6
    Extra = 7
    GenAtt = 8
    Year = 9
    Month = 10
    Day = 11
    Value = 12
End Enum

''' <summary>The import table that a field goes to (tblDI_FldFunction.DestType).</summary>
Public Enum DestTypes As Byte
    ''' <summary>
    ''' Declared As Byte to match the Byte DestType column. Comparing a column value with a member
    ''' still needs a conversion, because the indexer returns Object.
    ''' </summary>
    tblDataNumeric = 0
    tblDataDates = 1
    tblDataAttributes = 2
    tblDataAccX = 3
    tblDataActX = 4
    tblAccXandActX = 5
End Enum

Public Module GlobalEnum
    ''' <summary>In the order of frmFileConverse's encoding combos.</summary>
    Public Enum TextFileEncodings
        ''' <summary>
        ''' The values 0 to 3 follow the position of each entry in the encoding combos.
        ''' </summary>
        AsciiAnsi = 0
        UTF7 = 1
        UTF8 = 2
        Unicode = 3
    End Enum
End Module

Public Class ImportDataLinks
    ''' <summary>tblDI_SourceName.ID_SourceType (ImportIDX sets 2 for index workbooks; 011 reads 5 as Web API).</summary>
    Public Enum SourceType As Short
        ''' <summary>
        ''' Declared As Short to match the Int16 ID_SourceType column of tblDI_SourceName.
        ''' </summary>
        ExcelTemplate = 0
        ExcelFileSort = 1
        ExcelFileIndexes = 2
        OLEDB_ = 3
        ODBC_ = 4
        TAPI = 5
    End Enum
End Class

''' <summary>
''' Evaluates the formulas that the text functions build (arithmetic on numbers and quoted text); text that
''' is no formula comes back as it was. Holds the patterns that TextFunctions and ImportText match.
''' </summary>
Public Module EvaluateFormula
    ''' <summary>One IIF( ... ) with balanced brackets; group 1 is the whole call.</summary>
    Public reIIF As Text.RegularExpressions.Regex
    ''' <summary>
    ''' Matches any run of two or more whitespace characters. IgnoreCase is not needed here because
    ''' the pattern has no letters.
    ''' </summary>
    Public reDoubleSpace As Text.RegularExpressions.Regex
    ''' <summary>A number written with the current culture's currency group separator, such as 1,234.50.</summary>
    Public reNumCurFormatted As Text.RegularExpressions.Regex
    ''' <summary>The table after FROM in a query; group "table".</summary>
    Public reTableList As Text.RegularExpressions.Regex

    ''' <summary>
    ''' Must run before any of these patterns is used, because the fields stay Nothing until this
    ''' sub sets them. The currency separators come from the culture current at the time of the
    ''' call, and a later change of culture is not picked up. For example, with "," as the group
    ''' separator and "." as the decimal separator, "1,234.50" and "-12,345" match, but "1234.50"
    ''' does not, because at least one group is required.
    ''' </summary>
    Public Sub IniRegex()
        Dim opts As Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase
        Dim nf As Globalization.NumberFormatInfo = Globalization.NumberFormatInfo.CurrentInfo
        ' Balancing groups keep the brackets even: each "(" pushes d, each ")" pops it, and
        ' (?(d)(?!)) fails if any d is left. The atomic group stops backtracking into text runs.
        ' For "IIF(a>(b), 1, 2) + 3", the match is "IIF(a>(b), 1, 2)".
        reIIF = New Text.RegularExpressions.Regex("(IIF\s*\((?>[^()]+|\((?<d>)|\)(?<-d>))*(?(d)(?!))\))", opts)
        reDoubleSpace = New Text.RegularExpressions.Regex("\s{2,}")
        reNumCurFormatted = New Text.RegularExpressions.Regex("^\s*-?\d{1,3}(" & Text.RegularExpressions.Regex.Escape(nf.CurrencyGroupSeparator) & "\d{3})+(" & Text.RegularExpressions.Regex.Escape(nf.CurrencyDecimalSeparator) & "\d+)?\s*$")
        ' Skips an optional opening bracket, backtick or double quote, then takes characters up to
        ' a closing bracket, backtick, quote, whitespace, semicolon or comma. "SELECT * FROM
        ' [Sheet1$]" gives "Sheet1$", and "FROM dbo.Accounts, x" gives "dbo.Accounts".
        reTableList = New Text.RegularExpressions.Regex("\bFROM\s+[\[`""]?(?<table>[^\]`""\s;,]+)", opts)
    End Sub

    ''' <summary>The patterns stay for the next evaluation: nothing to release.</summary>
    Public Sub EndRegex()
    End Sub

    Public Function Evaluate(ByVal Formula As String) As String
        ' Only text that has an operator or a bracket is evaluated. "ABC" is returned as it is,
        ' while "2*3" goes on to Compute.
        If String.IsNullOrEmpty(Formula) OrElse Not Text.RegularExpressions.Regex.IsMatch(Formula, "[-+*/()]") Then Return Formula
        Try
            ' DataTable.Compute evaluates the text with DataColumn expression syntax on an empty
            ' table. Quoted text uses single quotes, + joins strings, and IIF is supported. For
            ' example, "2*3" gives 6, which comes back as "6".
            Dim result As Object = New DataTable().Compute(Formula, "")
            ' The result is formatted with the current culture, so "1/4" comes back as "0,25"
            ' where the decimal separator is a comma. A DBNull result returns the formula
            ' unchanged.
            Return If(IsDBNull(result), Formula, Convert.ToString(result, Globalization.CultureInfo.CurrentCulture))
        Catch ex As Exception
            ' Any failure, such as a name Compute cannot resolve (as in "A-B"), returns the input
            ' unchanged.
            Return Formula
        End Try
    End Function
End Module

''' <summary>The registered import files (tblDIFile), as ImportText.AddFileAndID reads and adds them.</summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class dstblDIFile
    Inherits DataSet
    Public ReadOnly tblDIFile As New tblDIFileDataTable
    Public Sub New()
        Tables.Add(tblDIFile)
    End Sub
    Public Class tblDIFileDataTable
        Inherits TypedTable(Of tblDIFileRow)
        Public Sub New()
            ' Keyed by the Int16 ID_File. FileDate is a DateTime column.
            MyBase.New("tblDIFile", "ID_File:Int16|Path|FileDate:DateTime", "ID_File")
        End Sub
    End Class
    Public Class tblDIFileRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property ID_File As Short
            Get
                Return Value(Of Short)("ID_File")
            End Get
            Set(ByVal v As Short)
                Me("ID_File") = v
            End Set
        End Property
        Public Property Path As String
            Get
                Return Value(Of String)("Path")
            End Get
            Set(ByVal v As String)
                Me("Path") = v
            End Set
        End Property
        Public Property FileDate As Date
            Get
                Return Value(Of Date)("FileDate")
            End Get
            Set(ByVal v As Date)
                Me("FileDate") = v
            End Set
        End Property
    End Class
End Class

''' <summary>
''' The import settings tables (tblDI_*) in dsDI_Settings: LoadData fills them from SQL Server, SaveData
''' writes the changes back; the adapters' commands are parameterized on the tables' columns and keys.
''' </summary>
Public Class dcDI_settings
    Inherits System.ComponentModel.Component
    Public Event Info(ByVal InfoText As String)
    Public DsDI_Settings1 As New dsDI_Settings

    ''' <summary>
    ''' Builds all four commands from the table's own columns and key. Column names are bracketed,
    ''' and the table name is used as it stands. UPDATE sets every column, and both UPDATE and
    ''' DELETE find the row by its original key values, so changing a key column updates the row
    ''' stored under the old key.
    ''' </summary>
    Private Function Adapter(ByVal table As DataTable, ByVal cn As SqlClient.SqlConnection) As SqlClient.SqlDataAdapter
        Dim cols As New List(Of String), keys As New List(Of String)
        For Each c As DataColumn In table.Columns
            cols.Add(c.ColumnName)
        Next
        For Each c As DataColumn In table.PrimaryKey
            ' The "@Original_" prefix keeps the old key values apart from the "@" parameters that
            ' carry the new values.
            keys.Add("[" & c.ColumnName & "] = @Original_" & c.ColumnName)
        Next
        Dim da As New SqlClient.SqlDataAdapter("SELECT [" & String.Join("], [", cols) & "] FROM " & table.TableName, cn)
        da.InsertCommand = New SqlClient.SqlCommand("INSERT INTO " & table.TableName & " ([" & String.Join("], [", cols) & "]) VALUES (@" & String.Join(", @", cols) & ")", cn)
        da.UpdateCommand = New SqlClient.SqlCommand("UPDATE " & table.TableName & " SET " & String.Join(", ", cols.ConvertAll(Function(c) "[" & c & "] = @" & c)) & " WHERE " & String.Join(" AND ", keys), cn)
        da.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM " & table.TableName & " WHERE " & String.Join(" AND ", keys), cn)
        ' INSERT and UPDATE each get one parameter per column. These parameters read the row's
        ' current values, the SqlParameter default.
        For Each cmd As SqlClient.SqlCommand In {da.InsertCommand, da.UpdateCommand}
            For Each c As String In cols
                cmd.Parameters.Add(New SqlClient.SqlParameter With {.ParameterName = "@" & c, .SourceColumn = c})
            Next
        Next
        ' UPDATE and DELETE also get one parameter per key column that reads the Original version.
        ' Deleted rows have no current version, so DELETE could not use current values.
        For Each cmd As SqlClient.SqlCommand In {da.UpdateCommand, da.DeleteCommand}
            For Each c As DataColumn In table.PrimaryKey
                cmd.Parameters.Add(New SqlClient.SqlParameter With {.ParameterName = "@Original_" & c.ColumnName, .SourceColumn = c.ColumnName, .SourceVersion = DataRowVersion.Original})
            Next
        Next
        Return da
    End Function

    Public Sub LoadData()
        ' Clearing first makes the tables hold exactly what the database returns, with no leftover
        ' rows from an earlier load or unsaved edits.
        DsDI_Settings1.Clear()
        Using cn As New SqlClient.SqlConnection(Registration.SqlConstr())
            For Each table As DataTable In DsDI_Settings1.Tables
                ' One connection serves every table. Fill opens and closes it as needed, and it
                ' leaves the loaded rows Unchanged.
                Adapter(table, cn).Fill(table)
            Next
        End Using
        ' Raised only after every table has been filled. If Fill throws, the exception propagates
        ' and no Info event is raised.
        RaiseEvent Info(LANG.Language.ModLang.TXT("Settings loaded", Nothing))
    End Sub

    Private Sub Save(ByVal tables As DataTable())
        Using cn As New SqlClient.SqlConnection(Registration.SqlConstr())
            For Each table As DataTable In tables
                ' Update sends the Added, Modified and Deleted rows of each table, then accepts
                ' the changes of the rows it wrote. The tables are saved one after another, so an
                ' exception stops the loop with the earlier tables already written.
                Adapter(table, cn).Update(table)
            Next
        End Using
    End Sub
    Public Sub SaveData()
        ' Cast is needed because DataTableCollection is not generic. The tables keep the order in
        ' which the dsDI_Settings constructor added them.
        Save(DsDI_Settings1.Tables.Cast(Of DataTable).ToArray)
        RaiseEvent Info(LANG.Language.ModLang.TXT("Settings saved", Nothing))
    End Sub
    Public Sub SaveChangeInUI_FIeldds()
        ' Writes only the UI-fields table and raises no Info event.
        Save({DsDI_Settings1.tblDI_UIFields})
    End Sub

    ''' <summary>
    ''' Converts to text files (Book.Sheet.txt beside the workbook, through xlSheetToTextFile) the sheets that
    ''' the GlobalName's sources read from the workbook xlsFile, and returns the paths of those files. A name
    ''' that is no workbook file converts nothing.
    ''' </summary>
    Public Function ConvertXlsToTxt(ByVal GlobalName As String, ByVal xlsFile As String) As Array
        Dim done As New List(Of String)
        ' Returns an empty array when the file does not exist or its extension does not begin with
        ' ".xls". Extensions such as ".xls", ".xlsx" and ".xlsm" pass this test.
        If Not IO.File.Exists(xlsFile) OrElse Not IO.Path.GetExtension(xlsFile).StartsWith(".xls", StringComparison.OrdinalIgnoreCase) Then Return done.ToArray
        ' Loads the settings only when tblDI_FileProps has no rows. LoadData clears every table,
        ' so any unsaved rows in the other tables are lost.
        If DsDI_Settings1.tblDI_FileProps.Rows.Count = 0 Then LoadData()
        ' The prefix that a sheet's text path must start with. For "D:\In\Book.xlsx" it is
        ' "D:\In\Book.", so the source path "D:\In\Book.Sheet1.txt" gives the sheet name "Sheet1",
        ' with the trailing 4 characters of ".txt" cut off.
        Dim book As String = IO.Path.Combine(IO.Path.GetDirectoryName(xlsFile), IO.Path.GetFileNameWithoutExtension(xlsFile)) & "."
        Dim sheets As New List(Of String)
        ' Single quotes in the name are doubled so that the Select filter stays valid. A
        ' GlobalName of A'B becomes 'A''B' in the filter.
        For Each row As dsDI_Settings.tblDI_FilePropsRow In DsDI_Settings1.tblDI_FileProps.Select("[GlobalName] = '" & Replace(GlobalName, "'", "''") & "'")
            Dim p As String = row.Path
            ' Both the prefix and the ".txt" suffix are compared without regard to case.
            If p.StartsWith(book, StringComparison.OrdinalIgnoreCase) AndAlso p.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
                sheets.Add(p.Substring(book.Length, p.Length - book.Length - 4))
                done.Add(p)
            End If
        Next
        ' Nothing is converted when no source path matches. The returned array lists the
        ' configured paths whether or not the conversion wrote them.
        If sheets.Count > 0 Then
            RaiseEvent Info(LANG.Language.ModLang.TXT("Converting sheet data...", Nothing) & " " & xlsFile)
            Dim conv As New xlSheetToTextFile
            ' GetSheetNames reads the book's properties, which choose the index export for an index workbook.
            conv.GetSheetNames(xlsFile)
            conv.xlSheetToFile(xlsFile, sheets.ToArray)
        End If
        Return done.ToArray
    End Function
End Class

''' <summary>
''' The index tables of an index-workbook import (tblIDXAccounts, tblIDXActivities): LoadDataSetIDX reads them,
''' UpdateAccX/UpdateActX add the accounts and activities of each line that they lack, UpdateDsIndexes
''' writes the added rows with parameterized inserts.
''' </summary>
Public Class dcFileIndexes
    Inherits System.ComponentModel.Component
    Public Event Info(ByVal InfoText As String)
    ''' <summary>
    ''' These tables belong to no DataSet and have no primary key. UpdateAccX and UpdateActX test
    ''' for an existing row before each add, which keeps out duplicate rows.
    ''' </summary>
    Private ReadOnly Accounts As New DataTable("tblIDXAccounts")
    Private ReadOnly Activities As New DataTable("tblIDXActivities")

    Public Sub New()
        ' Uses the same "Name:Type" form as TypedTable, with String as the type when no ":" is
        ' present.
        For Each c As String In {"ID_AccX:Byte", "Firma", "AccCode", "AccName", "SumCode3", "ID_ActX:Int16", "ObsName"}
            Accounts.Columns.Add(c.Split(":"c)(0), If(c.Contains(":"), Type.GetType("System." & c.Split(":"c)(1)), GetType(String)))
        Next
        For Each c As String In {"ID_ActX:Int16", "ObsName", "Firma", "ActCode", "ActName"}
            Activities.Columns.Add(c.Split(":"c)(0), If(c.Contains(":"), Type.GetType("System." & c.Split(":"c)(1)), GetType(String)))
        Next
    End Sub

    ''' <summary>
    ''' Builds only SELECT and INSERT commands, so UpdateDsIndexes can save added rows only. A
    ''' modified or deleted row would make Update throw, because there is no command for it.
    ''' </summary>
    Private Function Adapter(ByVal table As DataTable, ByVal cn As SqlClient.SqlConnection) As SqlClient.SqlDataAdapter
        Dim cols As New List(Of String)
        For Each c As DataColumn In table.Columns
            cols.Add(c.ColumnName)
        Next
        Dim da As New SqlClient.SqlDataAdapter("SELECT [" & String.Join("], [", cols) & "] FROM " & table.TableName, cn)
        da.InsertCommand = New SqlClient.SqlCommand("INSERT INTO " & table.TableName & " ([" & String.Join("], [", cols) & "]) VALUES (@" & String.Join(", @", cols) & ")", cn)
        For Each c As String In cols
            da.InsertCommand.Parameters.Add(New SqlClient.SqlParameter With {.ParameterName = "@" & c, .SourceColumn = c})
        Next
        Return da
    End Function

    Public Sub LoadDataSetIDX()
        Using cn As New SqlClient.SqlConnection(Registration.SqlConstr())
            Adapter(Accounts, cn).Fill(Accounts)
            Adapter(Activities, cn).Fill(Activities)
        End Using
        ' Leaves every loaded row Unchanged, so that UpdateDsIndexes later inserts only the rows
        ' added after loading.
        Accounts.AcceptChanges()
        Activities.AcceptChanges()
        RaiseEvent Info(LANG.Language.ModLang.TXT("Indexes loaded", Nothing))
    End Sub

    Private Shared Function Quote(ByVal s As String) As String
        ' Wraps a value as a Select string literal, doubling quotes inside it. A'B becomes 'A''B'.
        Return "'" & Replace(s, "'", "''") & "'"
    End Function

    Public Sub UpdateActX(ByVal Act As txtActXTable, ByVal AccAct As txtAccXActXTable)
        ' Returns without adding anything when there is no activity or the activity is not valid.
        If Act Is Nothing OrElse Not Act.IsValid Then Return
        ' Without an AccAct, Firma is a single space, and the duplicate check below uses that same
        ' value.
        Dim firma As String = If(AccAct Is Nothing, " ", AccAct.Firma)
        ' The duplicate check matches ID_ActX, ObsName, Firma and ActCode. ActName is left out, so
        ' a known code under a new name adds no row. The values are passed to Rows.Add in the
        ' order the constructor added the columns.
        If Activities.Select("ID_ActX = " & Act.ActX & " AND ObsName = " & Quote(Act.ObsName) & " AND Firma = " & Quote(firma) & " AND ActCode = " & Quote(Act.ActCode)).Length = 0 Then
            Activities.Rows.Add(Act.ActX, Act.ObsName, firma, Act.ActCode, Act.ActName)
        End If
    End Sub

    Public Sub UpdateAccX(ByVal Acc As txtAccXTable, ByVal AccAct As txtAccXActXTable, ByVal IncludesSSG As Boolean)
        If Acc Is Nothing OrElse Not Acc.IsValid Then Return
        Dim firma As String = If(AccAct Is Nothing, " ", AccAct.Firma)
        ' Accounts are matched on ID_AccX, Firma and AccCode only. An account seen again with
        ' another ActX or ObsName is therefore not added a second time.
        If Accounts.Select("ID_AccX = " & Acc.AccX & " AND Firma = " & Quote(firma) & " AND AccCode = " & Quote(Acc.AccCode)).Length = 0 Then
            ' SumCode3 is filled only when IncludesSSG is True. Otherwise Nothing is passed for
            ' that column.
            Accounts.Rows.Add(Acc.AccX, firma, Acc.AccCode, Acc.AccName, If(IncludesSSG, Acc.SumCode3, Nothing), Acc.ActX, Acc.ObsName)
        End If
    End Sub

    Public Sub UpdateDsIndexes()
        Using cn As New SqlClient.SqlConnection(Registration.SqlConstr())
            ' Accounts are written before Activities. After each Update, the inserted rows become
            ' Unchanged, so a second call does not insert them again.
            Adapter(Accounts, cn).Update(Accounts)
            Adapter(Activities, cn).Update(Activities)
        End Using
        RaiseEvent Info(LANG.Language.ModLang.TXT("Indexes saved", Nothing))
    End Sub
End Class

''' <summary>The groups of import files (tbl_Grouping: GroupName, Path) and the files (tblDIFile) that frmGrouping edits.</summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class dsGrouping
    Inherits DataSet
    ''' <summary>
    ''' Both tables are plain PathTable instances with String columns. This tblDIFile holds only
    ''' Path, unlike the typed table in dstblDIFile.
    ''' </summary>
    Public ReadOnly tblDIFile As New PathTable("tblDIFile", "Path")
    Public ReadOnly tbl_Grouping As New PathTable("tbl_Grouping", "GroupName", "Path")
    Public Sub New()
        Tables.AddRange(New DataTable() {tblDIFile, tbl_Grouping})
    End Sub
    Public Class PathTable
        Inherits DataTable
        ''' <summary>
        ''' Columns.Add with only a name creates String columns. No primary key is set.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal ParamArray cols As String())
            MyBase.New(name)
            For Each c As String In cols
                Columns.Add(c)
            Next
        End Sub
        ''' <summary>
        ''' Columns(name) returns Nothing when the column is absent, so GroupNameColumn is Nothing
        ''' for tblDIFile, which has no GroupName column.
        ''' </summary>
        Public ReadOnly Property PathColumn As DataColumn
            Get
                Return Columns("Path")
            End Get
        End Property
        Public ReadOnly Property GroupNameColumn As DataColumn
            Get
                Return Columns("GroupName")
            End Get
        End Property
    End Class
End Class

''' <summary>Loads and saves dsGrouping (SELECT DISTINCT Path FROM tblDIFile; tbl_Grouping with parameterized inserts and deletes).</summary>
Public Class dcGrouping
    Public DsGrouping1 As New dsGrouping
    ''' <summary>
    ''' Has no UpdateCommand, so tbl_Grouping can be saved only through added and deleted rows. A
    ''' modified row would make Update throw.
    ''' </summary>
    Private Function GroupAdapter(ByVal cn As SqlClient.SqlConnection) As SqlClient.SqlDataAdapter
        Dim da As New SqlClient.SqlDataAdapter("SELECT GroupName, Path FROM tbl_Grouping", cn)
        da.InsertCommand = New SqlClient.SqlCommand("INSERT INTO tbl_Grouping (GroupName, Path) VALUES (@GroupName, @Path)", cn)
        da.DeleteCommand = New SqlClient.SqlCommand("DELETE FROM tbl_Grouping WHERE GroupName = @GroupName AND Path = @Path", cn)
        For Each cmd As SqlClient.SqlCommand In {da.InsertCommand, da.DeleteCommand}
            ' DELETE reads the Original values, because a deleted row has no current version.
            ' INSERT reads the current values of the new row.
            Dim version As DataRowVersion = If(cmd Is da.DeleteCommand, DataRowVersion.Original, DataRowVersion.Current)
            cmd.Parameters.Add(New SqlClient.SqlParameter With {.ParameterName = "@GroupName", .SourceColumn = "GroupName", .SourceVersion = version})
            cmd.Parameters.Add(New SqlClient.SqlParameter With {.ParameterName = "@Path", .SourceColumn = "Path", .SourceVersion = version})
        Next
        Return da
    End Function
    Public Sub loadData()
        ' Clears both tables before loading, so rows from earlier loads or unsaved additions do
        ' not remain.
        DsGrouping1.Clear()
        Using cn As New SqlClient.SqlConnection(Registration.SqlConstr())
            ' Call is needed to use a method of a New expression as a statement. DISTINCT lists
            ' each path once, however many file rows share it.
            Call New SqlClient.SqlDataAdapter("SELECT DISTINCT Path FROM tblDIFile", cn).Fill(DsGrouping1.tblDIFile)
            GroupAdapter(cn).Fill(DsGrouping1.tbl_Grouping)
        End Using
    End Sub
    Public Sub AddData(ByVal GroupName As String, ByVal Path As String)
        ' Adds a row as Added. It reaches the database only when SaveSettings runs, and no check
        ' stops the same group and path pair from being added twice.
        DsGrouping1.tbl_Grouping.Rows.Add(GroupName, Path)
    End Sub
    Public Sub SaveSettings()
        Using cn As New SqlClient.SqlConnection(Registration.SqlConstr())
            ' Sends the Added rows as INSERT commands and the Deleted rows as DELETE commands over
            ' one connection.
            GroupAdapter(cn).Update(DsGrouping1.tbl_Grouping)
        End Using
    End Sub
End Class
