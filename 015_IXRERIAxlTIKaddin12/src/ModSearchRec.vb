' Lookup, insert, update and delete helpers over Access databases stored in the folder named by
' the registry value MDBPath. Every routine opens its own ACE OLEDB connection from the database
' file name it is given, runs one statement or table scan, and closes the connection again, so no
' state carries over between calls. Lookups signal a miss with False or an empty string rather
' than an error, so callers must check the returned type. Text values pass through SqlText before
' being quoted; unquoted values go in as they are.
Imports ADODB
Imports ADODB.ConnectionClass
Imports IXRERIA.CreateMeasure

Module ModSearchRec

    ''' <summary>
    ''' Doubles single quotes so text fits inside a quoted SQL literal, for example it's becomes
    ''' it''s; joining with an empty string first turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace("" & value, "'", "''")
    End Function

    ''' <summary>
    ''' Scans the whole table and returns fieldName from the first row where fieldSearch equals
    ''' seachFor. Returns the text En when the database file is missing, and False for an empty
    ''' table, a Nothing search value or no match. setLanguage uses it with Default = 1 to fetch the
    ''' default LanCode.
    ''' </summary>
    Public Function getFieldValue(ByRef myDB As String, ByRef fieldSearch As String, ByRef tbl As String, _
            ByRef fieldName As String, ByRef seachFor As Object) As Object
        '====================================================================================================
        'Doel:           Returneert een waarde op basis van een EQ conditie.
        'Afhankelijkheid: CmpMn om de waarde van een recordset in een Drop down lijst te ziebn.
        '                 Reccons om bij het verwijderen en verplaatsen van een record waardes op te halen.
        '                 CntrBoq om de volgnummers op te halen.
        '                 Import om de verwijzende aantallen te bepalen.
        '                 GetPrice
        '                 HistoryBase
        '                 QApps
        '====================================================================================================
        '
        '  getfieldvalue("tikmeasure.mdb","ConFields","tblFields","fldName","strFName") 
        '  retourneert:
        '  Functie
        '  nStart Tik Count
        '  fldName    Tik Count   

        Dim conMDBPath As String
        Dim rsrd As Recordset
        Dim conMDB As Connection
        Dim db As String

        conMDBPath = Win32ApiRegistration.RegStr("MDBPath")

        conMDB = New ConnectionClass
        rsrd = New Recordset
        getFieldValue = False
        If Not FileFuncs.FileExists(conMDBPath & "\" & myDB) Then
            getFieldValue = "En"
            Exit Function
        End If
        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & conMDBPath & "\" & myDB
        conMDB.Open(db)
        ' Cursor type 1 is keyset and lock type 1 read only; the recordset is only searched.
        rsrd.Open("SELECT * FROM " & tbl, conMDB, 1, 1)
        ' An AbsolutePosition of -1 means there is no current row, so the search is skipped and
        ' False stands.
        If Not rsrd.AbsolutePosition = -1 Then
            With rsrd
                If IsNothing(seachFor) Then
                    getFieldValue = False
                    .Close()
                    conMDB.Close()
                    conMDB = Nothing
                    Exit Function
                End If
                ' Numbers are compared unquoted and text quoted: 1 gives Default = 1, while abc
                ' gives Name = 'abc'.
                If IsNumeric(seachFor) Then
                    .Find(fieldSearch & " = " & seachFor, 0, 1)
                Else
                    .Find(fieldSearch & " = '" & SqlText(seachFor) & "'")
                End If

                If Not .EOF Then
                    getFieldValue = .Fields.Item(fieldName).Value
                Else
                    getFieldValue = False
                End If
            End With
        End If
        rsrd.Close()
        conMDB.Close()

        conMDB = Nothing

        rsrd = Nothing

    End Function

    ''' <summary>
    ''' Writes ArrUpd into the table column by column, matching element i to column i. An empty
    ''' table gets a new row; otherwise the first row is overwritten. ArrUpd needs at least one
    ''' element per column.
    ''' </summary>
    Public Sub insertRec(ByRef myDB As String, ByRef tbl As String, ByRef ArrUpd As Object)

        Dim i As Short
        Dim conMDBPath As String
        Dim conMDB As Connection
        Dim rsrd As Recordset
        Dim db As String
        Dim ArrVal As Object
        conMDBPath = Win32ApiRegistration.RegStr("MDBPath")
        If Not FileFuncs.FileExists(conMDBPath & "\" & myDB) Then Exit Sub
        ReDim ArrVal(UBound(ArrUpd))

        conMDB = New ConnectionClass
        rsrd = New Recordset
        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & conMDBPath & "\" & myDB
        conMDB.Open(db)

        ' Lock type 4 is batch optimistic, so the changes are held until UpdateBatch sends them.
        rsrd.Open("SELECT * FROM " & tbl, conMDB, 1, 4)

        If rsrd.EOF Then
            rsrd.AddNew()
            For i = 0 To rsrd.Fields.Count - 1
                ArrVal(i) = rsrd.Fields.Item(i).Name
                rsrd.Update(ArrVal(i), ArrUpd(i))
            Next
            rsrd.UpdateBatch()
        Else
            For i = 0 To rsrd.Fields.Count - 1
                ArrVal(i) = rsrd.Fields.Item(i).Name
                rsrd.Update(ArrVal(i), ArrUpd(i))
            Next
            rsrd.UpdateBatch()
        End If

        rsrd.Close()
        conMDB.Close()

        conMDB = Nothing

        rsrd = Nothing

    End Sub

    ''' <summary>
    ''' Returns column fieldSearch of the first row of the table, or an empty string when the table
    ''' has no rows; fieldSearch holds a column name, not a search value.
    ''' </summary>
    Public Function getFieldValueOneRec(ByRef myDB As String, ByRef fieldSearch As String, ByRef tbl As String) As Object
        '===================================================================================================
        'Doel:           Retun one record in the table
        'Afhankelijkheid: class ISO-Opstand
        '===================================================================================================

        Dim conMDBPath As String
        Dim conMDB As Connection
        Dim rsrd As Recordset
        Dim db As String
        conMDB = New ConnectionClass
        rsrd = New Recordset
        conMDBPath = Win32ApiRegistration.RegStr("MDBPath")
        getFieldValueOneRec = ""

        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & conMDBPath & "\" & myDB
        conMDB.Open(db)

        rsrd.Open("SELECT * FROM " & tbl, conMDB, 1, 1)

        If Not rsrd.AbsolutePosition = -1 Then
            With rsrd
                If Not .EOF Then
                    getFieldValueOneRec = .Fields.Item(fieldSearch).Value
                Else
                    getFieldValueOneRec = ""
                End If
            End With
        End If
        rsrd.Close()
        conMDB.Close()

        conMDB = Nothing

        rsrd = Nothing

    End Function

    ''' <summary>
    ''' Sets fieldUpd to a quoted text value on every row whose numeric column fieldSearch equals
    ''' valueSearch; with fieldUpd Name, valueUpd A, fieldSearch Id and valueSearch 5 the statement
    ''' is UPDATE T SET Name='A' WHERE Id = 5;
    ''' </summary>
    Public Sub updField(ByRef myDB As String, ByRef tbl As String, ByRef fieldSearch As String, _
            ByRef fieldUpd As String, ByRef valueUpd As Object, ByRef valueSearch As Short)

        Dim conMDBPath As String = Win32ApiRegistration.RegStr("MDBPath")
        Dim objConnection As Connection = New ConnectionClass()
        Dim db As String
        Dim cmd As Command = New CommandClass
        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & ";Data Source=" & conMDBPath & "\" & myDB
        objConnection.Open(db)
        cmd.let_ActiveConnection(objConnection)

        cmd.CommandText = "UPDATE " & tbl & " SET " & fieldUpd & "='" & SqlText(valueUpd) & "' WHERE " & _
                fieldSearch & " = " & valueSearch & ";"
        cmd.Execute()
        objConnection.Close()

        objConnection = Nothing

        cmd = Nothing

    End Sub

    ''' <summary>
    ''' Deletes rows whose fieldSearch matches valueSearch with LIKE, so a value without wildcards
    ''' deletes exact matches and wildcards widen the set.
    ''' </summary>
    Public Sub DelRecords(ByRef myDB As String, ByRef tbl As String, ByRef fieldSearch As String, ByRef valueSearch As Object)
        Dim conMDBPath As String = Win32ApiRegistration.RegStr("MDBPath")
        Dim objConnection As Connection = New ConnectionClass
        Dim db As String
        Dim cmd As Command = New CommandClass

        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                ";Data Source=" & conMDBPath & "\" & myDB
        objConnection.Open(db)

        cmd.let_ActiveConnection(objConnection)
        cmd.CommandText = "DELETE * FROM " & tbl & " WHERE " & fieldSearch & " LIKE '" & SqlText(valueSearch) & "' ;"
        cmd.Execute()
        objConnection.Close()

        objConnection = Nothing

        cmd = Nothing

    End Sub

    ''' <summary>
    ''' Narrows the table to rows whose fieldSearch1 equals ValSearch as text, then finds the first
    ''' of them whose fieldSearch2 equals seachFor and returns its fieldName, or False. seachFor is
    ''' placed in the criterion without quotes, so it has to be a number or an already quoted
    ''' literal.
    ''' </summary>
    Public Function getFieldValue2(ByRef myDB As String, ByRef tbl As String, ByRef fieldSearch1 As String, _
            ByRef fieldSearch2 As String, ByRef ValSearch As Object, ByRef fieldName As String, _
            ByRef seachFor As Object) As Object

        Dim conMDBPath As String = Win32ApiRegistration.RegStr("MDBPath")
        Dim conMDB As Connection = New ConnectionClass
        Dim rsrd As Recordset = New Recordset
        Dim db As String

        getFieldValue2 = False

        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & conMDBPath & "\" & myDB
        conMDB.Open(db)

        rsrd.Open("SELECT * FROM " & tbl & " WHERE " & fieldSearch1 & " = '" & SqlText(ValSearch) & "'" & ";", conMDB, 1, 1)

        If Not rsrd.AbsolutePosition = -1 Then
            With rsrd
                If IsNumeric(seachFor) Then
                    .Find(fieldSearch2 & " = " & seachFor, 0, 1)
                Else
                    .Find(fieldSearch2 & " = " & seachFor, 0, 1)
                End If

                If Not .EOF Then
                    getFieldValue2 = .Fields.Item(fieldName).Value
                Else
                    getFieldValue2 = False
                End If
            End With
        End If
        rsrd.Close()
        conMDB.Close()

        conMDB = Nothing

        rsrd = Nothing

    End Function

    ''' <summary>
    ''' Counterpart of updField with the quoting swapped: valueUpd goes in unquoted, so text must
    ''' arrive already quoted, while valueSearch is compared as quoted text.
    ''' </summary>
    Public Sub updField1(ByRef myDB As String, ByRef tbl As String, ByRef fieldSearch As String, _
    ByRef fieldUpd As String, ByRef valueUpd As Object, ByRef valueSearch As Object)

        Dim conMDBPath As String = Win32ApiRegistration.RegStr("MDBPath")
        Dim objConnection As Connection = New ConnectionClass
        Dim db As String
        Dim cmd As Command = New CommandClass
        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                ";Data Source=" & conMDBPath & "\" & myDB
        objConnection.Open(db)

        cmd.let_ActiveConnection(objConnection)
        cmd.CommandText = "UPDATE " & tbl & " SET " & fieldUpd & "=" & valueUpd & " WHERE " & fieldSearch & " = " & "'" & SqlText(valueSearch) & "'" & ";"
        cmd.Execute()
        objConnection.Close()

        objConnection = Nothing

        cmd = Nothing

    End Sub

    ''' <summary>
    ''' Returns through ArrData the fieldName value of every row whose fieldSearch matches seachFor
    ''' with LIKE, in recordset order. ArrData is reset to one empty element first, so with no match
    ''' it still has one element; three matches give ArrData(0) to ArrData(2).
    ''' </summary>
    Public Sub getArrValue(ByRef myDB As String, ByRef fieldSearch As String, ByRef tbl As String,
                           ByRef fieldName As String, ByRef seachFor As Object, ByRef ArrData As Object)

        Dim conMDBPath As String
        Dim conMDB As Connection
        Dim rsrd As Recordset
        Dim db As String
        Dim i As Short
        conMDBPath = Win32ApiRegistration.RegStr("MDBPath")

        ReDim ArrData(0)
        conMDB = New ConnectionClass
        rsrd = New Recordset
        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & conMDBPath & "\" & myDB
        conMDB.Open(db)

        rsrd.Open("SELECT * FROM " & tbl & " WHERE " & fieldSearch & " like '" & SqlText(seachFor) & "'", conMDB, 1, 1)
        If Not rsrd.AbsolutePosition = -1 Then
            With rsrd
                .MoveFirst()
                i = 0
                Do While Not .EOF
                    ' Grows the array by one element per row while keeping earlier values.
                    ReDim Preserve ArrData(i)
                    ArrData(i) = .Fields.Item(fieldName).Value
                    i = i + 1
                    .MoveNext()
                Loop
            End With
        End If
        rsrd.Close()
        conMDB.Close()

        conMDB = Nothing

        rsrd = Nothing

    End Sub

    ''' <summary>
    ''' Among rows whose Convertion column is 0, returns the first column of the first row where
    ''' column fieldName equals the text fieldSearch; here fieldSearch is the value and fieldName
    ''' the column. Gives 1 when no Convertion = 0 row exists and -1 when anything fails.
    ''' </summary>
    Public Function getValueRow(ByRef myDB As String, ByRef fieldSearch As String, ByRef tbl As String,
                                ByRef fieldName As String) As Integer

        On Error GoTo ErrHndl
        Dim conMDBPath As String
        Dim conMDB As Connection
        Dim rsrd As Recordset
        Dim db As String

        conMDBPath = Win32ApiRegistration.RegStr("MDBPath")

        conMDB = New ConnectionClass
        rsrd = New Recordset
        db = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                    ";Data Source=" & conMDBPath & "\" & myDB
1:      conMDB.Open(db)
2:      rsrd.Open("SELECT * FROM " & tbl & " WHERE Convertion=0", conMDB, 1, 1)

        If Not rsrd.AbsolutePosition = -1 Then
            With rsrd
                If Not .EOF Then
3:                  .Filter = fieldName & " = '" & SqlText(fieldSearch) & "'"
                    ' If the filter leaves no row, reading the field raises an error and the
                    ' handler returns -1.
                    getValueRow = .Fields.Item(0).Value
                Else
                    getValueRow = 1
                End If
            End With
        Else
            getValueRow = 1
        End If

        rsrd.Close()
        conMDB.Close()
        conMDB = Nothing
        rsrd = Nothing

        Exit Function
ErrHndl:
        ' A State other than 0 means still open, so only open objects are closed before returning
        ' -1.
        ErrMsg("", "getValueRow", "ModSearchRec", 0, 0)
        If Not rsrd Is Nothing AndAlso rsrd.State <> 0 Then rsrd.Close()
        If Not conMDB Is Nothing AndAlso conMDB.State <> 0 Then conMDB.Close()
        getValueRow = -1

    End Function

End Module
