' Part of the SQL Server stand-in (see SqlServer.vb): reads one RPC parameter (TYPE_INFO and value, as
' System.Data.SqlClient sends them) as a value, and writes it as a T-SQL literal for the log; writes the columns of
' a result set (COLMETADATA, their TDS types taken from the columns' declared T-SQL types, else from their values)
' and its values.
Module TdsValue
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    ''' <summary>A parameter's value: Nothing for NULL, else a String, Byte(), Date, Guid, Decimal, Double, Single,
    ''' Boolean, Byte, Short, Integer, Long, TimeSpan or DateTimeOffset.</summary>
    Function Read(m As Byte(), ByRef p As Integer) As Object
        Dim t As Byte = m(p) : p += 1
        Dim n As Integer
        Select Case t
            Case &H1F : Return Nothing
            Case &H30, &H32 : n = 1 ' INT1 BIT
            Case &H34 : n = 2 ' INT2
            Case &H38, &H3A, &H3B, &H7A : n = 4 ' INT4 DATETIM4 FLT4 MONEY4
            Case &H7F, &H3C, &H3D, &H3E : n = 8 ' INT8 MONEY DATETIME FLT8
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID: max length, then length
                n = m(p + 1) : p += 2
            Case &H6A, &H6C ' DECIMALN NUMERICN: max length, precision, scale
                Dim scale As Integer = m(p + 2)
                n = m(p + 3) : p += 4
                If n = 0 Then Return Nothing
                Dim mag(n - 1) As Byte ' little-endian magnitude and a zero sign byte
                Buffer.BlockCopy(m, p + 1, mag, 0, n - 1)
                Dim v As Decimal = CDec(New Numerics.BigInteger(mag)) / CDec(10 ^ scale)
                p += n
                Return If(m(p - n) = 0, -v, v)
            Case &H28 ' DATEN
                n = m(p) : p += 1
                If n = 0 Then Return Nothing
                p += 3
                Return DateOf(m, p - 3)
            Case &H29, &H2A, &H2B ' TIMEN DATETIME2N DATETIMEOFFSETN: scale
                Dim scale As Integer = m(p)
                n = m(p + 1) : p += 2
                If n = 0 Then Return Nothing
                Dim timeLength As Integer = n - If(t = &H29, 0, 3) - If(t = &H2B, 2, 0)
                Dim units As Long = 0
                For i As Integer = timeLength - 1 To 0 Step -1
                    units = (units << 8) Or m(p + i)
                Next
                Dim time As New TimeSpan(units * CLng(10 ^ (7 - scale)))
                Dim start As Integer = p
                p += n
                If t = &H29 Then Return time
                Dim value As Date = DateOf(m, start + timeLength).Add(time)
                If t = &H2A Then Return value
                Dim offset As New TimeSpan(0, BitConverter.ToInt16(m, start + timeLength + 3), 0)
                Return New DateTimeOffset(value.Add(offset), offset)
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF ' BIGVARBINARY BIGVARCHAR BIGBINARY BIGCHAR NVARCHAR NCHAR
                Dim max As Integer = BitConverter.ToUInt16(m, p) : p += 2
                If t <> &HA5 AndAlso t <> &HAD Then p += 5 ' collation
                Dim data As Byte()
                If max = &HFFFF Then
                    data = Plp(m, p)
                Else
                    n = BitConverter.ToUInt16(m, p) : p += 2
                    data = If(n = &HFFFF, Nothing, Take(m, p, n))
                End If
                Return Value(t, data)
            Case &H22, &H23, &H63 ' IMAGE TEXT NTEXT
                p += 4
                If t <> &H22 Then p += 5
                n = BitConverter.ToInt32(m, p) : p += 4
                Return Value(t, If(n = -1, Nothing, Take(m, p, n)))
            Case &HF1 ' XML: schema information, then a UTF-16 value in chunks
                If m(p) = 1 Then
                    p += 1 : p += 1 + 2 * m(p) : p += 1 + 2 * m(p)
                    p += 2 + 2 * BitConverter.ToUInt16(m, p)
                Else
                    p += 1
                End If
                Return Value(&HE7, Plp(m, p))
            Case &H62 ' SSVARIANT: its raw bytes
                p += 4
                n = BitConverter.ToInt32(m, p) : p += 4
                Return If(n = 0, Nothing, Take(m, p, n))
            Case Else
                Throw New NotSupportedException("type 0x" & t.ToString("X2"))
        End Select
        If n = 0 Then Return Nothing
        Dim at As Integer = p
        p += n
        Select Case t
            Case &H32, &H68 : Return m(at) <> 0
            Case &H3B, &H3E, &H6D : Return If(n = 4, CObj(BitConverter.ToSingle(m, at)), BitConverter.ToDouble(m, at))
            Case &H3C, &H7A, &H6E ' money: eight bytes are the high half first
                Dim v As Long = If(n = 4, BitConverter.ToInt32(m, at), (CLng(BitConverter.ToInt32(m, at)) << 32) Or BitConverter.ToUInt32(m, at + 4))
                Return v / 10000D
            Case &H3A, &H3D, &H6F
                Return If(n = 4, New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, at)).AddMinutes(BitConverter.ToUInt16(m, at + 2)),
                    New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(m, at)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, at + 4) * 10 / 3)))
            Case &H24 : Return New Guid(Take(m, at, 16))
            Case Else ' integers
                Select Case n
                    Case 1 : Return m(at)
                    Case 2 : Return BitConverter.ToInt16(m, at)
                    Case 4 : Return BitConverter.ToInt32(m, at)
                    Case Else : Return BitConverter.ToInt64(m, at)
                End Select
        End Select
    End Function

    Private Function DateOf(m As Byte(), at As Integer) As Date
        Return Date.MinValue.AddDays(m(at) Or (CInt(m(at + 1)) << 8) Or (CInt(m(at + 2)) << 16))
    End Function

    Private Function Take(m As Byte(), ByRef p As Integer, n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Buffer.BlockCopy(m, p, r, 0, n)
        p += n
        Return r
    End Function

    ''' <summary>A partially length-prefixed value: total length (all ones = NULL), then chunks up to a zero length.</summary>
    Private Function Plp(m As Byte(), ByRef p As Integer) As Byte()
        Dim total As ULong = BitConverter.ToUInt64(m, p) : p += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim r As New MemoryStream
        Do
            Dim n As Integer = BitConverter.ToInt32(m, p) : p += 4
            If n = 0 Then Return r.ToArray()
            r.Write(m, p, n) : p += n
        Loop
    End Function

    Private Function Value(t As Byte, data As Byte()) As Object
        If data Is Nothing Then Return Nothing
        Select Case t
            Case &HA5, &HAD, &H22 : Return data
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(data).TrimStart(ChrW(&HFEFF))
            Case Else : Return Ansi.GetString(data)
        End Select
    End Function

    ''' <summary>A value as a T-SQL literal, for the log.</summary>
    Function Literal(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        If TypeOf v Is String Then Return "N'" & CStr(v).Replace("'", "''") & "'"
        If TypeOf v Is Byte() Then Return "0x" & BitConverter.ToString(DirectCast(v, Byte())).Replace("-", "")
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is Date Then Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", Inv).TrimEnd("."c) & "'"
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
        If TypeOf v Is Single Then Return CSng(v).ToString("R", Inv)
        If TypeOf v Is IFormattable AndAlso Not (TypeOf v Is Guid OrElse TypeOf v Is TimeSpan OrElse TypeOf v Is DateTimeOffset) Then Return DirectCast(v, IFormattable).ToString(Nothing, Inv)
        Return "'" & Convert.ToString(v, Inv) & "'"
    End Function

    ' ---- result columns ----

    ''' <summary>
    ''' A column of a result set as TDS sends it: Type is int, bigint, smallint, tinyint, bit, float, real, decimal,
    ''' datetime, uniqueidentifier, nvarchar or varbinary; Size the bytes of nvarchar/varbinary (-1 = max).
    ''' </summary>
    Class Column
        Public Name As String
        Public Type As String
        Public Size As Integer = 8000
        Public Precision As Byte = 38, Scale As Byte
        Public Nullable As Boolean = True, Identity As Boolean
    End Class

    ''' <summary>The column of a declared T-SQL type (as SQLite keeps it: "nvarchar(50)", "decimal(18,2)", "INTEGER"
    ''' for an identity); Nothing when it declares none that is known.</summary>
    Function Declared(name As String, decl As String) As Column
        If String.IsNullOrEmpty(decl) Then Return Nothing
        Dim m As Match = Regex.Match(decl.ToLowerInvariant(), "^\s*(\w+)\s*(?:\(\s*(-?\d+)\s*(?:,\s*(\d+)\s*)?\))?")
        Dim c As New Column With {.Name = name}
        Dim size As Integer = If(m.Groups(2).Success, CInt(m.Groups(2).Value), 0)
        Select Case m.Groups(1).Value
            Case "int", "integer" : c.Type = "int"
            Case "bigint" : c.Type = "bigint"
            Case "smallint" : c.Type = "smallint"
            Case "tinyint" : c.Type = "tinyint"
            Case "bit" : c.Type = "bit"
            Case "float", "double" : c.Type = "float"
            Case "real" : c.Type = "real"
            Case "decimal", "numeric"
                c.Type = "decimal" : c.Precision = CByte(If(size > 0, size, 18)) : c.Scale = CByte(If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0))
            Case "money" : c.Type = "decimal" : c.Precision = 19 : c.Scale = 4
            Case "smallmoney" : c.Type = "decimal" : c.Precision = 10 : c.Scale = 4
            Case "datetime", "smalldatetime", "date", "datetime2" : c.Type = "datetime"
            Case "uniqueidentifier" : c.Type = "uniqueidentifier"
            Case "nvarchar", "nchar", "varchar", "char", "sysname"
                c.Type = "nvarchar" : c.Size = If(size = 0, 2, If(size < 0 OrElse size > 4000, -1, 2 * size))
            Case "text", "ntext", "xml", "time", "datetimeoffset", "sql_variant" : c.Type = "nvarchar" : c.Size = -1
            Case "varbinary", "binary" : c.Type = "varbinary" : c.Size = If(size = 0, 1, If(size < 0, -1, size))
            Case "image" : c.Type = "varbinary" : c.Size = -1
            Case "timestamp", "rowversion" : c.Type = "varbinary" : c.Size = 8
            Case Else : Return Nothing
        End Select
        Return c
    End Function

    ''' <summary>The column of an expression, from the values that it gives (an int where none is given).</summary>
    Function FromValues(name As String, values As IEnumerable(Of Object)) As Column
        Dim c As New Column With {.Name = name, .Type = "int"}
        Dim found As Object = values.FirstOrDefault(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull)
        If found Is Nothing Then Return c
        Select Case True
            Case TypeOf found Is Long
                If values.Any(Function(v) TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue)) Then c.Type = "bigint"
            Case TypeOf found Is Integer
            Case TypeOf found Is Short : c.Type = "smallint"
            Case TypeOf found Is Byte : c.Type = "tinyint"
            Case TypeOf found Is Boolean : c.Type = "bit"
            Case TypeOf found Is Double : c.Type = "float"
            Case TypeOf found Is Single : c.Type = "real"
            Case TypeOf found Is Decimal
                c.Type = "decimal"
                c.Scale = CByte(values.OfType(Of Decimal).Max(Function(d) (Decimal.GetBits(d)(3) >> 16) And &HFF))
            Case TypeOf found Is Date : c.Type = "datetime"
            Case TypeOf found Is Guid : c.Type = "uniqueidentifier"
            Case TypeOf found Is Byte() : c.Type = "varbinary"
            Case Else
                c.Type = "nvarchar"
                If values.Any(Function(v) v IsNot Nothing AndAlso Convert.ToString(v, Inv).Length > 4000) Then c.Size = -1
        End Select
        Return c
    End Function

    ''' <summary>The fixed-length TDS type of a column that holds no NULL (as SQL Server sends a NOT NULL column), else 0.</summary>
    Private Function Fixed(c As Column) As Byte
        If c.Nullable Then Return 0
        Select Case c.Type
            Case "int" : Return &H38
            Case "bigint" : Return &H7F
            Case "smallint" : Return &H34
            Case "tinyint" : Return &H30
            Case "bit" : Return &H32
            Case "float" : Return &H3E
            Case "real" : Return &H3B
            Case "datetime" : Return &H3D
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>A COLMETADATA column: user type, flags (nullable, updatability unknown or an identity), TYPE_INFO, name.</summary>
    Sub WriteColumn(w As BinaryWriter, c As Column)
        w.Write(0) : w.Write(CUShort(If(c.Identity, &H10, 8) Or If(c.Nullable, 1, 0)))
        Dim size As Byte = CByte(Select1(c.Type, {"int", "bigint", "smallint", "tinyint", "bit", "float", "real", "datetime"}, {4, 8, 2, 1, 1, 8, 4, 8}))
        Select Case c.Type
            Case "int", "bigint", "smallint", "tinyint" : w.Write(If(Fixed(c) > 0, {Fixed(c)}, New Byte() {&H26, size})) ' INTN
            Case "bit" : w.Write(If(Fixed(c) > 0, {Fixed(c)}, New Byte() {&H68, 1})) ' BITN
            Case "float", "real" : w.Write(If(Fixed(c) > 0, {Fixed(c)}, New Byte() {&H6D, size})) ' FLTN
            Case "datetime" : w.Write(If(Fixed(c) > 0, {Fixed(c)}, New Byte() {&H6F, 8})) ' DATETIMN
            Case "decimal" : w.Write(New Byte() {&H6A, 17, c.Precision, c.Scale}) ' DECIMALN
            Case "uniqueidentifier" : w.Write(New Byte() {&H24, 16}) ' GUID
            Case "varbinary" : w.Write(CByte(&HA5)) : w.Write(If(c.Size < 0, CUShort(&HFFFF), CUShort(c.Size))) ' BIGVARBINARY
            Case Else : w.Write(CByte(&HE7)) : w.Write(If(c.Size < 0, CUShort(&HFFFF), CUShort(c.Size))) : w.Write(New Byte() {9, 4, &HD0, 0, 52}) ' NVARCHAR
        End Select
        w.Write(CByte(c.Name.Length)) : w.Write(Encoding.Unicode.GetBytes(c.Name))
    End Sub

    Private Function Select1(key As String, keys As String(), values As Integer()) As Integer
        Dim i As Integer = Array.IndexOf(keys, key)
        Return If(i < 0, 0, values(i))
    End Function

    ''' <summary>A ROW value of a column: its length (none for a fixed-length type), then its bytes; a value that its
    ''' type can't take is an error as SQL Server gives it.</summary>
    Sub Write(w As BinaryWriter, c As Column, v As Object)
        If v Is Nothing OrElse TypeOf v Is DBNull Then
            If c.Type = "nvarchar" OrElse c.Type = "varbinary" Then
                If c.Size < 0 Then w.Write(ULong.MaxValue) Else w.Write(CUShort(&HFFFF))
            Else
                w.Write(CByte(0))
            End If
            Return
        End If
        Dim body As New MemoryStream
        Dim b As New BinaryWriter(body)
        Try
            Select Case c.Type
                Case "int" : b.Write(CInt(Number(v)))
                Case "bigint" : b.Write(CLng(Number(v)))
                Case "smallint" : b.Write(CShort(Number(v)))
                Case "tinyint" : b.Write(CByte(Number(v)))
                Case "bit" : b.Write(If(Number(v) <> 0, CByte(1), CByte(0)))
                Case "float" : b.Write(Dbl(v))
                Case "real" : b.Write(CSng(Dbl(v)))
                Case "decimal" ' sign (1 = positive), then the scaled magnitude in 16 little-endian bytes
                    Dim d As Decimal = Number(v)
                    Dim mag As Byte() = New Numerics.BigInteger(Math.Round(Math.Abs(d) * CDec(10 ^ c.Scale))).ToByteArray()
                    ReDim Preserve mag(15)
                    b.Write(If(d < 0, CByte(0), CByte(1))) : b.Write(mag)
                Case "datetime" ' days since 1900-01-01, then 1/300 seconds since midnight
                    Dim d As Date = If(TypeOf v Is Date, CDate(v), Functions.ToDate(Convert.ToString(v, Inv), 0))
                    b.Write(CInt((d.Date - New Date(1900, 1, 1)).TotalDays))
                    b.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
                Case "uniqueidentifier"
                    Dim g As Guid = If(TypeOf v Is Guid, CType(v, Guid), If(TypeOf v Is Byte(), New Guid(DirectCast(v, Byte())), Guid.Parse(CStr(v))))
                    b.Write(g.ToByteArray())
                Case "varbinary" : Bytes(w, c, If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(Convert.ToString(v, Inv)))) : Return
                Case Else : Bytes(w, c, Encoding.Unicode.GetBytes(Functions.Text(v))) : Return
            End Select
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
            Throw New SqlError(245, "Conversion failed when converting the value '" & Convert.ToString(v, Inv) & "' to data type " & c.Type & ".")
        End Try
        If Fixed(c) = 0 Then w.Write(CByte(body.Length))
        w.Write(body.ToArray())
    End Sub

    ''' <summary>A value as a number (a Boolean is 1 or 0; text is read with the invariant culture).</summary>
    Private Function Number(v As Object) As Decimal
        If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
        If TypeOf v Is String Then Return Decimal.Parse(CStr(v), NumberStyles.Float, Inv)
        If TypeOf v Is Double OrElse TypeOf v Is Single Then Return CDec(CDbl(v))
        Return Convert.ToDecimal(v, Inv)
    End Function

    Private Function Dbl(v As Object) As Double
        If TypeOf v Is String Then Return Double.Parse(CStr(v), NumberStyles.Float, Inv)
        Return If(TypeOf v Is Boolean, If(CBool(v), 1, 0), Convert.ToDouble(v, Inv))
    End Function

    ''' <summary>nvarchar/varbinary bytes: a length and the bytes, or for max a partially length-prefixed value.</summary>
    Private Sub Bytes(w As BinaryWriter, c As Column, b As Byte())
        If c.Size >= 0 Then
            If b.Length > 8000 Then Throw New SqlError(8152, "String or binary data would be truncated.")
            w.Write(CUShort(b.Length)) : w.Write(b)
            Return
        End If
        w.Write(CULng(b.Length))
        If b.Length > 0 Then w.Write(b.Length) : w.Write(b)
        w.Write(0)
    End Sub
End Module
