Imports Mono.Data.Sqlite
' Part of the SQL Server stand-in (see SqlServer.vb): the catalog that the suite reads, answered from SQLite's own
' catalog: sysobjects, sys.objects/tables/views/columns and INFORMATION_SCHEMA.TABLES/COLUMNS are temporary views
' of each connection over sqlite_master and pragma_table_info; sysdatabases, sys.databases and sys.master_files
' are views over master's sysdatabases table (Store.vb). The T-SQL functions that SQLite lacks are SqliteFunction
' classes: GETDATE, LEN, LEFT, RIGHT, ISNUMERIC, CONVERT (CAST comes to it, Rewrite.vb), DATEADD, DATEDIFF, and the
' catalog's OBJECT_ID, OBJECTPROPERTY, COL_LENGTH, DB_ID, DB_NAME, DATABASEPROPERTYEX and SERVERPROPERTY.
Module Catalog
    ''' <summary>The temporary views of a connection; m is the schema that holds master's sysdatabases.</summary>
    Function Views(m As String) As String
        Return "
CREATE TEMP VIEW sysobjects AS SELECT rowid AS id, name COLLATE NOCASE AS name, CASE type WHEN 'view' THEN 'V' ELSE 'U' END COLLATE NOCASE AS xtype,
  CASE type WHEN 'view' THEN 'V' ELSE 'U' END COLLATE NOCASE AS type, 1 AS uid, 0 AS parent_obj
  FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\';
CREATE TEMP VIEW sys_objects AS SELECT id AS object_id, name, 1 AS schema_id, type, CASE type WHEN 'V' THEN 'VIEW' ELSE 'USER_TABLE' END AS type_desc FROM sysobjects;
CREATE TEMP VIEW sys_tables AS SELECT * FROM sys_objects WHERE type = 'U';
CREATE TEMP VIEW sys_views AS SELECT * FROM sys_objects WHERE type = 'V';
CREATE TEMP VIEW sys_columns AS SELECT o.id AS object_id, c.name COLLATE NOCASE AS name, c.cid + 1 AS column_id, COLUMNTYPE(c.type, 'name') AS type_name,
  COL_LENGTH(o.name, c.name) AS max_length, 1 - c.""notnull"" AS is_nullable, COLUMNTYPE(c.type, 'identity') AS is_identity
  FROM sysobjects o JOIN pragma_table_info(o.name) c;
CREATE TEMP VIEW INFORMATION_SCHEMA_TABLES AS SELECT DB_NAME() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME,
  CASE xtype WHEN 'V' THEN 'VIEW' ELSE 'BASE TABLE' END COLLATE NOCASE AS TABLE_TYPE FROM sysobjects;
CREATE TEMP VIEW INFORMATION_SCHEMA_COLUMNS AS SELECT DB_NAME() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, o.name AS TABLE_NAME,
  c.name COLLATE NOCASE AS COLUMN_NAME, c.cid + 1 AS ORDINAL_POSITION, c.dflt_value AS COLUMN_DEFAULT, CASE c.""notnull"" WHEN 0 THEN 'YES' ELSE 'NO' END AS IS_NULLABLE,
  COLUMNTYPE(c.type, 'name') AS DATA_TYPE, COLUMNTYPE(c.type, 'chars') AS CHARACTER_MAXIMUM_LENGTH
  FROM sysobjects o JOIN pragma_table_info(o.name) c;
CREATE TEMP VIEW sysdatabases AS SELECT * FROM " & m & ".sysdatabases;
CREATE TEMP VIEW sys_databases AS SELECT name, dbid AS database_id, crdate AS create_date, recovery_model_desc, is_arithabort_on, 'ONLINE' AS state_desc
  FROM " & m & ".sysdatabases;
CREATE TEMP VIEW sys_master_files AS SELECT dbid AS database_id, 1 AS file_id, 'ROWS' AS type_desc, name, filename AS physical_name, 'ONLINE' AS state_desc
  FROM " & m & ".sysdatabases;"
    End Function

    ''' <summary>The bytes of a declared type (COL_LENGTH, sys.columns.max_length): -1 for max; Nothing for no type.</summary>
    Function Length(decl As String) As Object
        Dim c As TdsValue.Column = TdsValue.Declared("", decl)
        If c Is Nothing Then Return Nothing
        Dim base As String = Regex.Match(decl.ToLowerInvariant(), "^\s*\w+").Value.Trim()
        Select Case c.Type
            Case "int" : Return 4
            Case "bigint", "float" : Return 8
            Case "smallint" : Return 2
            Case "tinyint", "bit" : Return 1
            Case "real" : Return 4
            Case "decimal" : Return If(base = "money", 8, If(base = "smallmoney", 4, If(c.Precision < 10, 5, If(c.Precision < 20, 9, If(c.Precision < 29, 13, 17)))))
            Case "datetime" : Return If(base = "date", 3, If(base = "smalldatetime", 4, 8))
            Case "uniqueidentifier" : Return 16
            Case Else
                If {"text", "ntext", "image"}.Contains(base) Then Return 16
                If c.Size < 0 Then Return -1
                Return If(base.StartsWith("n") OrElse base = "sysname", c.Size, c.Size \ 2)
        End Select
    End Function
End Module

''' <summary>COLUMNTYPE(declared type, 'name' | 'chars' | 'identity'): the T-SQL type name, the length in characters
''' of a character type (-1 for max), whether it is an identity column (SQLite's INTEGER PRIMARY KEY).</summary>
<SqliteFunction(Name:="COLUMNTYPE", Arguments:=2, FuncType:=FunctionType.Scalar)>
Class ColumnTypeFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Dim decl As String = Convert.ToString(args(0)), base As String = Regex.Match(decl.ToLowerInvariant(), "^\s*\w+").Value.Trim()
        Select Case CStr(args(1))
            Case "name" : Return If(base = "integer", "int", base)
            Case "identity" : Return If(base = "integer", 1, 0)
            Case Else
                Dim c As TdsValue.Column = TdsValue.Declared("", decl)
                If c Is Nothing OrElse c.Type <> "nvarchar" Then Return Nothing
                Dim bytes As Integer = CInt(Catalog.Length(decl))
                Return If(bytes < 0, -1, If(base.StartsWith("n"), bytes \ 2, bytes))
        End Select
    End Function
End Class

<SqliteFunction(Name:="OBJECT_ID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Class ObjectIdFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args.Length = 0 OrElse args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return Nothing
        ' Any database and schema prefix is stripped, so a name such as otherdb.dbo.T is looked up
        ' in the current database; SQL Server looks in the database named.
        Dim name As String = Regex.Replace(CStr(args(0)), "^(\[?\w*\]?\.)*", "").Trim("["c, "]"c)
        Dim type As String = If(args.Length > 1 AndAlso TypeOf args(1) Is String, CStr(args(1)).Trim(), Nothing)
        Return Session.Current.Scalar("SELECT id FROM sysobjects WHERE name = @p0 AND (@p1 IS NULL OR xtype = @p1)", name, type)
    End Function
End Class

<SqliteFunction(Name:="OBJECTPROPERTY", Arguments:=2, FuncType:=FunctionType.Scalar)>
Class ObjectPropertyFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Dim type As Object = Session.Current.Scalar("SELECT xtype FROM sysobjects WHERE id = @p0", args(0))
        If type Is Nothing Then Return Nothing
        ' Only IsUserTable, IsTable and IsView are known here. Every other property gives NULL,
        ' where SQL Server answers many more.
        Select Case Convert.ToString(args(1)).ToUpperInvariant()
            Case "ISUSERTABLE", "ISTABLE" : Return If(CStr(type) = "U", 1, 0)
            Case "ISVIEW" : Return If(CStr(type) = "V", 1, 0)
            Case Else : Return Nothing
        End Select
    End Function
End Class

<SqliteFunction(Name:="COL_LENGTH", Arguments:=2, FuncType:=FunctionType.Scalar)>
Class ColLengthFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Dim decl As Object = Session.Current.Scalar("SELECT c.type FROM sysobjects o JOIN pragma_table_info(o.name) c WHERE o.name = @p0 AND c.name = @p1 COLLATE NOCASE",
            Regex.Replace(Convert.ToString(args(0)), "^(\[?\w*\]?\.)*", "").Trim("["c, "]"c), args(1))
        Return If(decl Is Nothing, Nothing, Catalog.Length(CStr(decl)))
    End Function
End Class

<SqliteFunction(Name:="DB_ID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Class DbIdFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Return Session.Current.Scalar("SELECT dbid FROM sysdatabases WHERE name = @p0", If(args.Length > 0, args(0), Session.Current.Database))
    End Function
End Class

<SqliteFunction(Name:="DB_NAME", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Class DbNameFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args.Length = 0 Then Return Session.Current.Database
        Return Session.Current.Scalar("SELECT name FROM sysdatabases WHERE dbid = @p0", args(0))
    End Function
End Class

<SqliteFunction(Name:="DATABASEPROPERTYEX", Arguments:=2, FuncType:=FunctionType.Scalar)>
Class DatabasePropertyFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Dim column As String = Nothing
        ' Only these four properties are answered here, STATUS and COLLATION with the same fixed
        ' value for every database. Any other property gives NULL, where SQL Server supports many
        ' more.
        Select Case Convert.ToString(args(1)).ToUpperInvariant()
            Case "RECOVERY" : column = "recovery_model_desc"
            Case "ISARITHMETICABORTENABLED" : column = "is_arithabort_on"
            Case "STATUS" : column = "'ONLINE'"
            Case "COLLATION" : column = "'SQL_Latin1_General_CP1_CI_AS'"
            Case Else : Return Nothing
        End Select
        Return Session.Current.Scalar("SELECT " & column & " FROM sysdatabases WHERE name = @p0", args(0))
    End Function
End Class

<SqliteFunction(Name:="SERVERPROPERTY", Arguments:=1, FuncType:=FunctionType.Scalar)>
Class ServerPropertyFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Select Case Convert.ToString(args(0)).ToUpperInvariant()
            ' PRODUCTVERSION is a fixed string here. Properties not listed give NULL, where SQL
            ' Server answers them.
            Case "PRODUCTVERSION" : Return "11.0.2100.60"
            Case "MACHINENAME", "SERVERNAME" : Return Dns.GetHostName()
            Case "COLLATION" : Return "SQL_Latin1_General_CP1_CI_AS"
            Case "ISINTEGRATEDSECURITYONLY" : Return 0
            Case Else : Return Nothing
        End Select
    End Function
End Class

<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Class GetDateFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        ' The result is text in the kept format with milliseconds, not a datetime value as SQL
        ' Server returns.
        Return Functions.DateText(Now)
    End Function
End Class

''' <summary>LEN: the characters of a string without its trailing blanks.</summary>
<SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
Class LenFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return Nothing
        Return Functions.Text(args(0)).TrimEnd(" "c).Length
    End Function
End Class

<SqliteFunction(Name:="left", Arguments:=2, FuncType:=FunctionType.Scalar)>
Class LeftFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return Nothing
        Dim s As String = Functions.Text(args(0))
        ' A negative length gives an empty string here, where SQL Server raises an invalid length
        ' error.
        Return s.Substring(0, Math.Max(0, Math.Min(s.Length, CInt(args(1)))))
    End Function
End Class

<SqliteFunction(Name:="right", Arguments:=2, FuncType:=FunctionType.Scalar)>
Class RightFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull OrElse TypeOf args(1) Is DBNull Then Return Nothing
        Dim s As String = Functions.Text(args(0))
        ' As in LEFT, a negative length gives an empty string here rather than SQL Server's error.
        Dim n As Integer = Math.Max(0, Math.Min(s.Length, CInt(args(1))))
        Return s.Substring(s.Length - n)
    End Function
End Class

''' <summary>ISNUMERIC: 1 when the value reads as a number.</summary>
<SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
Class IsNumericFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return 0
        Dim d As Double
        Return If(Double.TryParse(Functions.Text(args(0)).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, d), 1, 0)
    End Function
End Class

''' <summary>CONVERT('type', value[, style]): a number, 1/0 for bit, a date as the stand-in keeps dates, text (a date
''' in the style asked), a uniqueidentifier as text.</summary>
<SqliteFunction(Name:="CONVERT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Class ConvertFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        Dim v As Object = args(1)
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Dim style As Integer = If(args.Length > 2 AndAlso Not TypeOf args(2) Is DBNull, CInt(args(2)), 0)
        Dim type As TdsValue.Column = TdsValue.Declared("", CStr(args(0)))
        Dim text As String = Functions.Text(v)
        Try
            Select Case If(type Is Nothing, "", type.Type)
                Case "int", "bigint", "smallint", "tinyint"
                    If TypeOf v Is String Then Return Long.Parse(text.Trim(), NumberStyles.AllowLeadingSign Or NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite, CultureInfo.InvariantCulture)
                    Return CLng(Math.Truncate(Convert.ToDouble(v, CultureInfo.InvariantCulture)))
                ' Only numeric text converts to bit here. SQL Server also accepts 'TRUE' and
                ' 'FALSE', which raise error 245 here.
                Case "bit" : Return If(Double.Parse(text, CultureInfo.InvariantCulture) <> 0, 1, 0)
                Case "float", "real" : Return Double.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture)
                ' The result is a Double rounded to the scale, with no check of the precision. A
                ' value too large for the declared decimal therefore does not raise the overflow
                ' error that SQL Server gives.
                Case "decimal" : Return Math.Round(Double.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture), type.Scale)
                Case "datetime" : Return Functions.DateText(Functions.ToDate(text, style))
                Case "uniqueidentifier" : Return Guid.Parse(text).ToString().ToUpperInvariant()
                Case "varbinary" : Return If(TypeOf v Is Byte(), v, Encoding.Unicode.GetBytes(text))
                Case "nvarchar"
                    Dim d As Date
                    If Functions.IsDateText(text, d) Then text = Functions.DateStyle(d, style)
                    Return If(type.Size > 0, text.Substring(0, Math.Min(text.Length, type.Size \ 2)), text)
                Case Else : Throw New SqlError(243, "Type " & CStr(args(0)) & " is not a defined system type.")
            End Select
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
            Throw New SqlError(If(type.Type = "datetime", 241, 245), If(type.Type = "datetime", "Conversion failed when converting date and/or time from character string.",
                "Conversion failed when converting the value '" & text & "' to data type " & CStr(args(0)) & "."))
        End Try
    End Function
End Class

<SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
Class DateAddFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args.Skip(1).Any(Function(x) x Is Nothing OrElse TypeOf x Is DBNull) Then Return Nothing
        Dim d As Date = Functions.ToDate(Functions.Text(args(2)), 0), n As Integer = CInt(args(1))
        Select Case Functions.Part(CStr(args(0)))
            Case "year" : d = d.AddYears(n)
            Case "quarter" : d = d.AddMonths(3 * n)
            Case "month" : d = d.AddMonths(n)
            Case "week" : d = d.AddDays(7 * n)
            Case "hour" : d = d.AddHours(n)
            Case "minute" : d = d.AddMinutes(n)
            Case "second" : d = d.AddSeconds(n)
            Case "millisecond" : d = d.AddMilliseconds(n)
            ' Every part not listed above, including microsecond and nanosecond, adds days here.
            ' SQL Server adds those units and raises on an unknown part.
            Case Else : d = d.AddDays(n)
        End Select
        Return Functions.DateText(d)
    End Function
End Class

''' <summary>DATEDIFF: the boundaries of the date part crossed between two dates.</summary>
<SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
Class DateDiffFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args As Object()) As Object
        If args.Skip(1).Any(Function(x) x Is Nothing OrElse TypeOf x Is DBNull) Then Return Nothing
        Dim a As Date = Functions.ToDate(Functions.Text(args(1)), 0), b As Date = Functions.ToDate(Functions.Text(args(2)), 0)
        Select Case Functions.Part(CStr(args(0)))
            Case "year" : Return b.Year - a.Year
            Case "quarter" : Return (b.Year * 4 + (b.Month - 1) \ 3) - (a.Year * 4 + (a.Month - 1) \ 3)
            Case "month" : Return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month)
            Case "week" : Return CLng(Math.Floor((b.Date.AddDays(-CInt(b.DayOfWeek)) - a.Date.AddDays(-CInt(a.DayOfWeek))).TotalDays / 7))
            Case "hour" : Return CLng(Math.Floor((b - a.Date).TotalHours) - Math.Floor((a - a.Date).TotalHours))
            Case "minute" : Return CLng(Math.Floor((b - a.Date).TotalMinutes) - Math.Floor((a - a.Date).TotalMinutes))
            Case "second" : Return CLng(Math.Floor((b - a.Date).TotalSeconds) - Math.Floor((a - a.Date).TotalSeconds))
            ' Millisecond and every other part not listed count day boundaries here. DATEDIFF(ms,
            ' ...) therefore gives days, where SQL Server gives milliseconds.
            Case Else : Return CLng((b.Date - a.Date).TotalDays)
        End Select
    End Function
End Class

''' <summary>How the stand-in keeps dates (text yyyy-MM-dd HH:mm:ss.fff) and reads and writes them in T-SQL's styles.</summary>
Module Functions
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Kept As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$")

    Function DateText(d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
    End Function

    ''' <summary>A value as text: a date as kept, a number in the invariant culture.</summary>
    Function Text(v As Object) As String
        If TypeOf v Is Date Then Return DateText(CDate(v))
        ' A float becomes its round-trip text here: 1.0/3 gives 0.3333333333333333. SQL Server's
        ' default conversion of a float to text keeps six digits, giving 0.333333.
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        Return Convert.ToString(v, Inv)
    End Function

    Function IsDateText(s As String, ByRef d As Date) As Boolean
        Return Kept.IsMatch(s) AndAlso Date.TryParseExact(s, "yyyy-MM-dd HH:mm:ss.fff", Inv, DateTimeStyles.None, d)
    End Function

    ''' <summary>Text as a date: in the style given (103/104/105 day first, 101 month first, 112 yyyymmdd), else ISO or
    ''' month first as SQL Server's us_english reads it.</summary>
    Function ToDate(s As String, style As Integer) As Date
        s = s.Trim()
        Dim formats As String()
        Select Case style
            Case 103, 3, 104, 4, 105, 5 : formats = {"d/M/yyyy", "d/M/yyyy H:m:s", "d.M.yyyy", "d-M-yyyy", "d/M/yy"}
            Case 112, 12 : formats = {"yyyyMMdd"}
            Case Else : formats = {}
        End Select
        Dim d As Date
        If Date.TryParseExact(s, formats, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
        If Date.TryParseExact(s, {"yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyyMMdd", "yyyy-MM-dd HH:mm"}, Inv, DateTimeStyles.None, d) Then Return d
        Return Date.Parse(s, CultureInfo.GetCultureInfo("en-US"))
    End Function

    ''' <summary>A date as text in a T-SQL style.</summary>
    Function DateStyle(d As Date, style As Integer) As String
        Select Case style
            Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
            Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
            Case 104 : Return d.ToString("dd.MM.yyyy", Inv)
            Case 105 : Return d.ToString("dd-MM-yyyy", Inv)
            Case 108 : Return d.ToString("HH:mm:ss", Inv)
            Case 112 : Return d.ToString("yyyyMMdd", Inv)
            Case 120, 20 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
            Case 121, 21 : Return DateText(d)
            Case 126 : Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
            ' Styles not listed, such as 102 or 110, fall back to the default style 0 here, where
            ' SQL Server has its own format for each.
            Case Else : Return d.ToString("MMM d yyyy h:mmtt", Inv).Insert(3, If(d.Day < 10, " ", ""))
        End Select
    End Function

    ''' <summary>A date part's name from any of its T-SQL spellings.</summary>
    Function Part(p As String) As String
        Select Case p.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "year"
            Case "quarter", "qq", "q" : Return "quarter"
            Case "month", "mm", "m" : Return "month"
            Case "week", "wk", "ww" : Return "week"
            Case "hour", "hh" : Return "hour"
            Case "minute", "mi", "n" : Return "minute"
            Case "second", "ss", "s" : Return "second"
            Case "millisecond", "ms" : Return "millisecond"
            Case Else : Return "day"
        End Select
    End Function
End Module
