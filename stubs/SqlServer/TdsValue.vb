' Part of the SQL Server stand-in (see SqlServer.vb): reads one RPC parameter (TYPE_INFO and value, as
' System.Data.SqlClient sends them) and writes it as a T-SQL literal for the log.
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
End Module
