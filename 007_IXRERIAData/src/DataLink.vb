' Builds OLE DB connection strings by showing the Windows Data Link dialog (MSDASC DataLinks) over
' a late-bound ADODB connection, and hands the result back through two read-only properties.
' ConnectionString always prompts, starting from an SQLOLEDB template with Windows authentication,
' then parses the catalog and data source out of the chosen string into the Registration settings.
' ConnectionStringSettings prompts only when given a non-empty argument, either with a blank
' dialog or preloaded with a stored string, and adjusts ODBC and SQLNCLI11 results. Both paths
' share the oConn and strConToSQLDb fields, so each property returns whatever the last prompt left
' there, which is the previous result when a blank prompt is cancelled.
Imports MSDASC
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports IXRERIA.Logs.Msg
Public Class DataLink
    ''' <summary>
    ''' Declared as Object so the ADODB members are called late-bound; the Finally blocks release it
    ''' only when it is Open, otherwise it stays referenced until the next prompt replaces it.
    ''' </summary>
    Dim oConn As Object
    Dim strConToSQLDb As String = ""
    Dim strIniCat As String = "Initial Catalog="
    ''' <summary>
    ''' Default catalog name passed to Registration when the chosen string has no Initial Catalog
    ''' key.
    ''' </summary>
    Dim strSqlDestinationDB As String = "IXRERIA"
    Dim strDataSource As String = "Data Source="
    Dim strServerDataSource As String = ""
    Public ReadOnly Property ConnectionString() As String
        Get
            ' Every read opens the dialog again.
            ChooseConnection()
            Return strConToSQLDb
        End Get
    End Property
    ' ConnectionStringSetting for entries in database
    Public ReadOnly Property ConnectionStringSettings(Optional ByVal strCon As String = "") As String
        Get
            ' An empty argument shows no dialog and returns the current strConToSQLDb unchanged.
            If Len(strCon) = 0 Then
            Else
                ' Matched case-insensitively; calling with the default empty argument makes
                ' ChooseConnectionSettings open a blank PromptNew dialog.
                If strCon.ToLower = "Insert File".ToLower Then
                    ChooseConnectionSettings()
                Else
                    ' take the name of connection from the Registration settings/Environment settings
                    ChooseConnectionSettings(strCon)
                End If
            End If
            Return strConToSQLDb

        End Get
    End Property
    Private Sub ChooseConnection()
        Dim linkDialog As New DataLinks
        Dim oComobject As Object
        Dim strConToDataBase As String
        Try
            'Create a connection to a DB
            oConn = New ADODB.Connection
            ' This is the ONLY version that works
            'connstring= -- SQLNCLI10; On SQL Sever 2008
            '              SQLNCLI; sql(2000-2005)
            oConn.ConnectionString = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;"
            ' PromptEdit returns False on Cancel; in that case nothing is stored and the earlier
            ' strConToSQLDb is kept.
            If Not linkDialog.PromptEdit(oConn) OrElse oConn Is Nothing Then
                linkDialog = Nothing
                oConn = Nothing
                Exit Sub
            End If

            strConToDataBase = oConn.ConnectionString
            strConToSQLDb = oConn.ConnectionString
            If InStr(strConToSQLDb, "Pooling") < 0 Then strConToSQLDb += " ;Pooling='True'"
            ' remove Provider from strconToDataBase
            strConToDataBase = oConn.ConnectionString
            ' Drops everything up to the first semicolon, e.g. "Provider=SQLOLEDB.1;Integrated
            ' Security=SSPI" becomes "Integrated Security=SSPI".
            strConToDataBase = strConToDataBase.Substring(strConToDataBase.IndexOfAny(";") + 1)

            ' Example: "...;Initial Catalog=Sales;Data Source=SRV1" sets ind1 just past "Initial
            ' Catalog=", ind2 at the next semicolon, giving "Sales".
            Dim ind1 As Integer = strConToSQLDb.IndexOf(strIniCat)
            Dim ind2 As Integer
            If ind1 >= 0 Then
                ind1 += strIniCat.Length
                ind2 = strConToSQLDb.IndexOfAny(";", ind1)
                ' No semicolon follows, so the catalog is the last key and runs to the end of the
                ' string.
                If ind2 < 1 Then
                    strSqlDestinationDB = strConToSQLDb.Substring(ind1, strConToSQLDb.Length - ind1)
                Else
                    strSqlDestinationDB = strConToSQLDb.Substring(ind1, ind2 - ind1)
                End If
                strSqlDestinationDB = Trim(strSqlDestinationDB)
            End If

            'Getter for DataHost name
            If InStr(strConToSQLDb, strDataSource, CompareMethod.Text) > 0 Then
                ind1 = strConToSQLDb.IndexOf(strDataSource) + strDataSource.Length
                ind2 = strConToSQLDb.IndexOfAny(";", ind1)
                ' Data Source is the last key, so take the rest, e.g. "...;Data Source=SRV1" gives
                ' "SRV1".
                If ind2 = -1 Then ind2 = strConToSQLDb.Length
                strServerDataSource = strConToSQLDb.Substring(ind1, ind2 - ind1)
            Else
                strServerDataSource = "(Local)"
            End If

            ' An empty value such as "Data Source=;" also falls back to "(Local)".
            If strServerDataSource.Length = 0 Then
                strServerDataSource = "(Local)"

            End If
            ' assign SQL server to include in header of every report
            IXRERIA.Melvotix.Registration.SQLServerName = strServerDataSource
            IXRERIA.Melvotix.Registration.SQLDBName = strSqlDestinationDB
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            oComobject = Nothing
            linkDialog = Nothing
            If Not IsNothing(oConn) Then
                If oConn.State = ConnectionState.Open Then
                    oConn.Close()
                    oConn = Nothing
                End If
            End If
        End Try

    End Sub
    Private Sub ChooseConnectionSettings(Optional ByVal strCon As String = "")
        Dim linkDialog As New DataLinks
        Dim oComobject As Object
        Dim keyPair As New OleDb.OleDbConnectionStringBuilder
        Dim extProp As String
        Dim boolPromt As Boolean
        Try
            ' Anything shorter than 10 characters is treated as no stored string and opens a blank
            ' dialog.
            If Len(strCon) < 10 Then
                oConn = linkDialog.PromptNew
            Else
                ' SQLNCLI11 strings get DataTypeCompatibility=80 before editing, unless the key is
                ' already there.
                If strCon.Contains("SQLNCLI11") AndAlso Not strCon.Contains("DataTypeCompatibility") Then
                    strCon &= ";DataTypeCompatibility=80;"
                End If
                'Create a connection to a DB
                oConn = New ADODB.Connection
                oConn.ConnectionString = strCon

                Try
                    boolPromt = linkDialog.PromptEdit(oConn)
                    ' On Cancel the stored string, including any key appended above, becomes the
                    ' result without further parsing.
                    If boolPromt = True Then
                    Else
                        strConToSQLDb = strCon
                        Return
                    End If
                Catch exp As Exception
                    MsgLogBox.MsgBox(exp, False)
                    ' If the dialog cannot load the stored string, the error is logged and a blank
                    ' dialog is offered instead.
                    oConn = linkDialog.PromptNew
                End Try
            End If

            If oConn Is Nothing Then
                linkDialog = Nothing
                oConn = Nothing
                Exit Sub
            End If

            strConToSQLDb = oConn.ConnectionString
            Dim ind1 As Integer
            Dim ind2 As Integer

            ' MSDASQL.1 is the OLE DB provider for ODBC; the ODBC connection text lives in its
            ' "Extended Properties" property.
            If CType(oConn, ADODB.Connection).Provider.ToString = "MSDASQL.1" Then
                ' This is driver ODBC 
                Dim I As Integer
                ' The first property whose name matches case-insensitively supplies both the
                ' result and the server value.
                For I = 0 To CType(oConn, ADODB.Connection).Properties.Count - 1
                    If CType(oConn, ADODB.Connection).Properties(I).Name.ToLower = "Extended Properties".ToLower Then
                        extProp = CType(oConn, ADODB.Connection).Properties(I).Value
                        strConToSQLDb = extProp
                        strServerDataSource = extProp
                        Exit For
                    End If
                Next
            ElseIf Left(CType(oConn, ADODB.Connection).Provider.ToString, "SQLNCLI11".Length) = "SQLNCLI11" Then
                ' Send to SQLNCLI11
                keyPair = New OleDbConnectionStringBuilder With {.ConnectionString = strConToSQLDb}
                With keyPair
                    ' The builder parses the string into keys, so the compatibility value is
                    ' forced to 80 whether or not the dialog kept it.
                    If Not .ContainsKey("DataTypeCompatibility") Then
                        .Add("DataTypeCompatibility", 80)
                    Else
                        .Item("DataTypeCompatibility") = 80
                    End If
                    ' With a non-empty password, Persist Security Info is set True so the password
                    ' is not stripped from the string.
                    If .ContainsKey("Password") AndAlso Not String.IsNullOrEmpty(.Item("Password")) Then
                        If Not .ContainsKey("Persist Security Info") Then
                            .Add("Persist Security Info", True)
                        Else
                            .Item("Persist Security Info") = True
                        End If
                    End If
                    ' Unlike ChooseConnection, this path sets only the local server value and does
                    ' not update Registration.
                    strServerDataSource = .DataSource
                    strConToSQLDb = .ConnectionString
                End With

            Else
                ' This structure is for future developments
                If ind2 = -1 Then ind2 = strConToSQLDb.Length
                strServerDataSource = strConToSQLDb.Substring(ind1, ind2 - ind1)
            End If

        Catch ex2 As Exception
            MsgLogBox.MsgBox(ex2, False)
        Finally
            oComobject = Nothing
            linkDialog = Nothing
            ' Same cleanup as ChooseConnection: only an open connection is closed and released.
            If Not IsNothing(oConn) Then
                If oConn.State = ConnectionState.Open Then
                    oConn.Close()
                    oConn = Nothing
                End If
            End If
        End Try

    End Sub

End Class
