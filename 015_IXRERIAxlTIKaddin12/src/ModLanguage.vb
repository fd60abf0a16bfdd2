' Keeps the interface language. The language table of an Access database, in the folder named by
' the registry value MDBPath, marks one code as default. setLanguage reads that code into
' GlobLang, LoadStrRec opens the persisted string recordset Lang.rs filtered to GlobLang, and
' LoadString looks texts up there with embedded resources as fallback. GlobLang must be set before
' LoadStrRec runs, since the filter is built from it.
Imports ADODB
Imports ADODB.ConnectionClass
Imports IXRERIA.Logs.Msg
Imports System.Runtime.InteropServices
Imports IXRERIA.CreateMeasure

Module ModLanguage
    Private Const sDbName As String = "Melvotixset.mdb"
    ''' <summary>
    ''' Shared between LoadStrRec, which fills and filters it, and LoadString, which reads it; while
    ''' Nothing, LoadString answers from resources only.
    ''' </summary>
    Public recLang As Recordset
    Public GlobLang As Object
    Public NotFindLang As Boolean

    Sub setLanguage()
        Dim DBStr As String

        Dim cn As Connection = New ConnectionClass
        Dim conMDB As String = Win32ApiRegistration.RegStr("MDBPath")

        ' Without the database the language falls back to code 2 and the table is left untouched.
        If Not FileFuncs.FileExists(conMDB & "\" & sDbName) Then
            GlobLang = 2
            Exit Sub
        End If

        Dim rsLang As Recordset
        Dim DataSourceStr As String

        DataSourceStr = conMDB & "\" & sDbName
        DBStr = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & DataSourceStr
        cn.Open(DBStr)

        rsLang = New Recordset
        With rsLang
            ' Cursor type 1 is a keyset cursor and lock type 3 optimistic locking, so RecordCount
            ' is known and rows can be added.
            .Open("tblLanguage", cn, 1, 3)
            .MoveFirst()
            ' Adds a third language row when fewer than three exist; by position the fields are
            ' code, abbreviation, text file and default flag, and 0 leaves it not default.
            If .RecordCount < 3 Then
                .AddNew()

                .Fields.Item(0).Value = 3
                .Fields.Item(1).Value = "Sp"
                .Fields.Item(2).Value = "ConSpanish.txt"
                .Fields.Item(3).Value = 0
                .Update()
            End If
        End With
        rsLang.Close()
        rsLang = Nothing
        cn.Close()
        cn = Nothing
        ' Reads LanCode of the row whose Default field is 1; getFieldValue gives False when no row
        ' matches.
        GlobLang = ModSearchRec.getFieldValue(sDbName, "Default", "tblLanguage", "LanCode", 1)
    End Sub
    ''' <summary>
    ''' Makes Index the only default language: field 3 is cleared on every row, then the row with
    ''' that code gets 1.
    ''' </summary>
    Sub SetDefLang(ByRef Index As Short)
        Dim DBStr As String

        Dim conMDB As String = Win32ApiRegistration.RegStr("MDBPath")

        If Not FileFuncs.FileExists(conMDB & "\" & sDbName) Then Exit Sub

        Dim cn As Connection = New ConnectionClass
        Dim rsLang As Recordset
        Dim DataSourceStr As String

        DataSourceStr = conMDB & "\" & sDbName
        DBStr = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
        ";Data Source=" & DataSourceStr
        cn.Open(DBStr)

        rsLang = New Recordset
        With rsLang
            .Open("tblLanguage", cn, 1, 3)
            .MoveFirst()

            Do While Not .EOF
                .Fields.Item(3).Value = 0
                .Update()
                .MoveNext()
            Loop

            ' Find searches forward from the current row, and the clearing loop left the cursor at
            ' EOF.
            .MoveFirst()

            .Find("Lancode =" & CStr(Index))
            .Fields.Item(3).Value = 1
            .Update()
        End With
        rsLang.Close()
        rsLang = Nothing
        cn.Close()
        cn = Nothing
    End Sub
    Function LoadStrRec() As Object
        recLang = New Recordset
        With recLang
            'Registreren van de recordset.rs file
            .Open(MelvoTix4InstallPath & "\Lang.rs", "Provider=MSPersist")
            .MoveFirst()
            recLang = FilterLang(recLang, "lid", GlobLang)
            LoadStrRec = True
        End With
    End Function
    ''' <summary>
    ''' Example: Ind 105 searches sId=105 among the rows the language filter leaves; with no match
    ''' the resource str105 is tried, and if that is empty too the text 105 itself is returned, so
    ''' callers always get something to show.
    ''' </summary>
    Public Function LoadString(ByVal Ind As Object) As String
        If NotFindLang Or (recLang Is Nothing) Then
            On Error Resume Next
            LoadString = My.Resources.ResourceManager.GetString("str" & Ind)
            On Error GoTo 0
            If LoadString = "" Then LoadString = Ind
        Else
            With recLang
                .MoveFirst()
                .Find("sId=" & Ind, 0, 1)
                If Not .EOF Then
                    LoadString = .Fields.Item(2).Value
                Else
                    On Error Resume Next
                    LoadString = My.Resources.ResourceManager.GetString("str" & Ind)
                    On Error GoTo 0
                    If LoadString = "" Then LoadString = Ind
                End If
            End With
        End If
    End Function
    ''' <summary>
    ''' Sets the filter on the lId column to the given code and hands back the same recordset; on
    ''' failure the error is shown and Nothing is returned.
    ''' </summary>
    Function FilterLang(ByRef rstTemp As Recordset, ByRef strField As String, ByVal strFilter As Short) As Recordset

        On Error GoTo Err_FilterLang
        rstTemp.Filter = "lId = " & strFilter
        FilterLang = rstTemp
        Exit Function

Err_FilterLang:

        MsgLogBox.MsgBox(Err.Number & Err.Description)
    End Function
    Sub mnulang()
        If FileFuncs.FileExists(MelvoTixInstallPath & "\" & "Lang.rs") Then
            Select Case GlobLang
                Case 1
                    GlobLang = 1
                    recLang.Close()
                    SetDefLang(1)
                    LoadStrRec()
                    recLang = FilterLang(recLang, "lid", 1)
                    reLoadLang = True
                Case 2
                    GlobLang = 2
                    SetDefLang(2)
                    recLang.Close()
                    LoadStrRec()
                    recLang = FilterLang(recLang, "lid", 2)
                    reLoadLang = True
                Case 3
                    GlobLang = 3
                    SetDefLang(3)
                    recLang.Close()
                    LoadStrRec()
                    recLang = FilterLang(recLang, "lid", 3)
                    reLoadLang = True
            End Select
        End If

    End Sub
End Module
