' Part of the SQL Server stand-in (see SqlServer.vb): reads one RPC parameter (TYPE_INFO and value, as
' System.Data.SqlClient sends them) and writes it as a T-SQL literal for the log; writes the columns and values
' of a table file (TYPE_INFO and value of its type name) and compares them with a literal.
Module TdsValue
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    Function Read(m As Byte(), ByRef p As Integer) As String
        Dim t As Byte = m(p) : p += 1
        Dim n As Integer
        Select Case t
            Case &H1F : Return "NULL"
            Case &H30, &H32 : n = 1 ' INT1 BIT
            Case &H34 : n = 2 ' INT2
            Case &H38, &H3A, &H3B, &H7A : n = 4 ' INT4 DATETIM4 FLT4 MONEY4
            Case &H7F, &H3C, &H3D, &H3E : n = 8 ' INT8 MONEY DATETIME FLT8
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID: max length, then length
                n = m(p + 1) : p += 2
            Case &H6A, &H6C ' DECIMALN NUMERICN: max length, precision, scale
                Dim scale As Integer = m(p + 2)
                n = m(p + 3) : p += 4
                If n = 0 Then Return "NULL"
                Dim mag(n - 1) As Byte ' little-endian magnitude and a zero sign byte
                Buffer.BlockCopy(m, p + 1, mag, 0, n - 1)
                Dim digits As String = New Numerics.BigInteger(mag).ToString(Inv).PadLeft(scale + 1, "0"c)
                If scale > 0 Then digits = digits.Insert(digits.Length - scale, ".")
                p += n
                Return If(m(p - n) = 0, "-", "") & digits
            Case &H28 ' DATEN
                n = m(p) : p += 1
                If n = 0 Then Return "NULL"
                p += 3
                Return "'" & DateOf(m, p - 3).ToString("yyyy-MM-dd", Inv) & "'"
            Case &H29, &H2A, &H2B ' TIMEN DATETIME2N DATETIMEOFFSETN: scale
                Dim scale As Integer = m(p)
                n = m(p + 1) : p += 2
                If n = 0 Then Return "NULL"
                Dim timeLength As Integer = n - If(t = &H29, 0, 3) - If(t = &H2B, 2, 0)
                Dim units As Long = 0
                For i As Integer = timeLength - 1 To 0 Step -1
                    units = (units << 8) Or m(p + i)
                Next
                Dim time As New TimeSpan(units * CLng(10 ^ (7 - scale)))
                Dim start As Integer = p
                p += n
                If t = &H29 Then Return "'" & time.ToString("c", Inv) & "'"
                Dim value As Date = DateOf(m, start + timeLength).Add(time)
                If t = &H2A Then Return "'" & value.ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", Inv).TrimEnd("."c) & "'"
                Dim offset As New TimeSpan(0, BitConverter.ToInt16(m, start + timeLength + 3), 0)
                Return "'" & New DateTimeOffset(value.Add(offset), offset).ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF zzz", Inv) & "'"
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
                Return Literal(t, data)
            Case &H22, &H23, &H63 ' IMAGE TEXT NTEXT
                p += 4
                If t <> &H22 Then p += 5
                n = BitConverter.ToInt32(m, p) : p += 4
                Return Literal(t, If(n = -1, Nothing, Take(m, p, n)))
            Case &HF1 ' XML: schema information, then a UTF-16 value in chunks
                If m(p) = 1 Then
                    p += 1 : p += 1 + 2 * m(p) : p += 1 + 2 * m(p)
                    p += 2 + 2 * BitConverter.ToUInt16(m, p)
                Else
                    p += 1
                End If
                Return Literal(&HE7, Plp(m, p))
            Case &H62 ' SSVARIANT: shown as its raw bytes
                p += 4
                n = BitConverter.ToInt32(m, p) : p += 4
                Return If(n = 0, "NULL", Literal(&HA5, Take(m, p, n)))
            Case Else
                Throw New NotSupportedException("type 0x" & t.ToString("X2"))
        End Select
        If n = 0 Then Return "NULL"
        Dim at As Integer = p
        p += n
        Select Case t
            Case &H32, &H68 : Return If(m(at) <> 0, "1", "0")
            Case &H3B, &H3E, &H6D : Return If(n = 4, BitConverter.ToSingle(m, at).ToString("R", Inv), BitConverter.ToDouble(m, at).ToString("R", Inv))
            Case &H3C, &H7A, &H6E ' money: eight bytes are the high half first
                Dim v As Long = If(n = 4, BitConverter.ToInt32(m, at), (CLng(BitConverter.ToInt32(m, at)) << 32) Or BitConverter.ToUInt32(m, at + 4))
                Return (v / 10000D).ToString(Inv)
            Case &H3A, &H3D, &H6F
                Dim d As Date = If(n = 4, New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, at)).AddMinutes(BitConverter.ToUInt16(m, at + 2)),
                    New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(m, at)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, at + 4) * 10 / 3)))
                Return "'" & d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv) & "'"
            Case &H24 : Return "'" & New Guid(Take(m, at, 16)).ToString() & "'"
            Case Else ' integers
                Select Case n
                    Case 1 : Return m(at).ToString(Inv)
                    Case 2 : Return BitConverter.ToInt16(m, at).ToString(Inv)
                    Case 4 : Return BitConverter.ToInt32(m, at).ToString(Inv)
                    Case Else : Return BitConverter.ToInt64(m, at).ToString(Inv)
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

    Private Function Literal(t As Byte, data As Byte()) As String
        If data Is Nothing Then Return "NULL"
        Select Case t
            Case &HA5, &HAD, &H22 : Return "0x" & BitConverter.ToString(data).Replace("-", "")
            Case &HE7, &HEF, &H63 : Return "N'" & Encoding.Unicode.GetString(data).TrimStart(ChrW(&HFEFF)).Replace("'", "''") & "'"
            Case Else : Return "'" & Ansi.GetString(data).Replace("'", "''") & "'"
        End Select
    End Function
    ''' <summary>The column types that a table file may name; any other is nvarchar.</summary>
    Friend ReadOnly Types As String() = {"int", "bigint", "smallint", "tinyint", "bit", "float", "decimal", "datetime", "uniqueidentifier", "nvarchar"}

    ''' <summary>A table file's text as a value of its column type.</summary>
    Private Function Parse(type As String, s As String) As Object
        Select Case type
            Case "int", "bigint", "smallint", "tinyint" : Return Long.Parse(s, Inv)
            Case "bit" : Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
            Case "float" : Return Double.Parse(s, Inv)
            Case "decimal" : Return Decimal.Parse(s, NumberStyles.Float, Inv)
            Case "datetime" : Return Date.Parse(s, Inv)
            Case "uniqueidentifier" : Return Guid.Parse(s)
            Case Else : Return s
        End Select
    End Function

    ''' <summary>col = value for a file's text: never for NULL, text ignoring case (the CI collation).</summary>
    Function Same(type As String, text As String, value As String) As Boolean
        If text Is Nothing OrElse text = "\N" OrElse value Is Nothing Then Return False
        Try
            Dim a As Object = Parse(type, text), b As Object = Parse(type, value)
            If TypeOf a Is String Then Return String.Equals(CStr(a), CStr(b), StringComparison.OrdinalIgnoreCase)
            Return a.Equals(b)
        Catch ex As FormatException
            Return False
        End Try
    End Function

    ''' <summary>A COLMETADATA column: user type, flags (nullable, updatability unknown), TYPE_INFO, name.</summary>
    Sub WriteColumn(w As BinaryWriter, name As String, type As String, scale As Integer)
        w.Write(0) : w.Write(CUShort(9))
        Select Case type
            Case "int" : w.Write(New Byte() {&H26, 4}) ' INTN
            Case "bigint" : w.Write(New Byte() {&H26, 8})
            Case "smallint" : w.Write(New Byte() {&H26, 2})
            Case "tinyint" : w.Write(New Byte() {&H26, 1})
            Case "bit" : w.Write(New Byte() {&H68, 1}) ' BITN
            Case "float" : w.Write(New Byte() {&H6D, 8}) ' FLTN
            Case "decimal" : w.Write(New Byte() {&H6A, 17, 38, CByte(scale)}) ' DECIMALN(38, scale)
            Case "datetime" : w.Write(New Byte() {&H6F, 8}) ' DATETIMN
            Case "uniqueidentifier" : w.Write(New Byte() {&H24, 16}) ' GUID
            Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(New Byte() {9, 4, &HD0, 0, 52}) ' NVARCHAR(4000)
        End Select
        w.Write(CByte(name.Length)) : w.Write(Encoding.Unicode.GetBytes(name))
    End Sub

    ''' <summary>A ROW value of a column: its length, then its bytes (\N = NULL).</summary>
    Sub Write(w As BinaryWriter, type As String, text As String, scale As Integer)
        If text Is Nothing OrElse text = "\N" Then
            If type = "nvarchar" Then w.Write(CUShort(&HFFFF)) Else w.Write(CByte(0))
            Return
        End If
        Dim v As Object = Parse(type, text)
        Select Case type
            Case "int" : w.Write(CByte(4)) : w.Write(CInt(v))
            Case "bigint" : w.Write(CByte(8)) : w.Write(CLng(v))
            Case "smallint" : w.Write(CByte(2)) : w.Write(CShort(v))
            Case "tinyint" : w.Write(CByte(1)) : w.Write(CByte(v))
            Case "bit" : w.Write(CByte(1)) : w.Write(If(CBool(v), CByte(1), CByte(0)))
            Case "float" : w.Write(CByte(8)) : w.Write(CDbl(v))
            Case "decimal" ' sign (1 = positive), then the scaled magnitude in 16 little-endian bytes
                Dim d As Decimal = CDec(v)
                Dim mag As Byte() = New Numerics.BigInteger(Math.Round(Math.Abs(d) * CDec(10 ^ scale))).ToByteArray()
                ReDim Preserve mag(15)
                w.Write(CByte(17)) : w.Write(If(d < 0, CByte(0), CByte(1))) : w.Write(mag)
            Case "datetime" ' days since 1900-01-01, then 1/300 seconds since midnight
                Dim d As Date = CDate(v)
                w.Write(CByte(8)) : w.Write(CInt((d.Date - New Date(1900, 1, 1)).TotalDays))
                w.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
            Case "uniqueidentifier" : w.Write(CByte(16)) : w.Write(CType(v, Guid).ToByteArray())
            Case Else
                Dim b As Byte() = Encoding.Unicode.GetBytes(text)
                w.Write(CUShort(b.Length)) : w.Write(b)
        End Select
    End Sub
End Module
