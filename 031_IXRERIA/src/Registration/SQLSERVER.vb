' Keeps SQL Server connection settings as named values under one current-user registry key and
' builds connection strings from them. Each shared property reads or writes one value through
' ReadRegistry and WriteRegistry, and several write a default on first read. User and password are
' stored encrypted with Simple3Des and decrypted on read. ConStringBase and the ConnectionString
' overloads assemble a string from server, database, authentication mode, credentials and pooling,
' then add a connect timeout. Most accessors show an exception in a message box and return an
' empty string or False instead of throwing.
Namespace Registration
Public Class SQLSERVER
    Inherits Register
    ''' <summary>
    ''' Every value this class reads or writes lives under this key in HKEY_CURRENT_USER.
    ''' </summary>
    Private Const sSqlServer As String = "Software\IXRERIA\MelvoTix 17\SqlServer"
    Private Const DefaultServer As String = "DefaultServer"
    ''' <summary>
    ''' Both a missing and an empty value read back as "", and the setter stores the server name
    ''' unencrypted.
    ''' </summary>
    Public Shared Property SQLServerName() As String
        Get
            Try
                Dim retval As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, DefaultServer)
                If String.IsNullOrEmpty(retval) Then Return ""
                Return retval
            Catch ex As Exception
                MsgBox(ex.Message)
                Return ""
            End Try
        End Get
        Set(value As String)
            Try
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, DefaultServer) = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' A missing value is created as an empty entry and read as "". A stored value that DecryptData
    ''' turns into an empty string is taken as plain text: it is rewritten encrypted, and the plain
    ''' text is returned this time.
    ''' </summary>
    Public Shared Property SQLPwd() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd")
                If storedValue Is Nothing Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd") = ""
                    Return ""
                Else
                    If storedValue.ToString.Length > 0 Then
                        Dim oCry As New Simple3Des
                        Dim code As String = oCry.DecryptData(storedValue)
                        If code.Length = 0 Then
                            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd") = oCry.EncryptData(storedValue.ToString)
                        Else
                            storedValue = code
                        End If
                        oCry = Nothing
                    End If
                    Return storedValue
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                If value.Length > 0 Then
                    Dim oCry As New Simple3Des
                    value = oCry.EncryptData(value)
                    oCry = Nothing
                End If
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same read pattern as SQLPwd, under the value name "User": it creates an empty entry when
    ''' missing and re-encrypts a value stored as plain text.
    ''' </summary>
    Public Shared Property SQLUser() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User")
                If storedValue Is Nothing Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User") = ""
                    Return ""
                Else
                    If storedValue.ToString.Length > 0 Then
                        Dim oCry As New Simple3Des
                        Dim code As String = oCry.DecryptData(storedValue)
                        If code.Length = 0 Then
                            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User") = oCry.EncryptData(storedValue.ToString)
                        Else
                            storedValue = code
                        End If
                        oCry = Nothing
                    End If
                    Return storedValue
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                If value.Length > 0 Then
                    Dim oCry As New Simple3Des
                    value = oCry.EncryptData(value)
                    oCry = Nothing
                End If
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The first read of a missing value writes "False" and returns it; the result becomes the
    ''' Persist Security Info part of ConStringBase.
    ''' </summary>
    Public Shared Property SQLPersistSecurity() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "PersistSecurity")
                If storedValue Is Nothing Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "PersistSecurity") = "False"
                    storedValue = "False"
                End If
                Return storedValue
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "PersistSecurity") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The first read of a missing value stores "True" and returns it.
    ''' </summary>
    Public Shared Property SQLComandPooling() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLComandPooling")
                If storedValue Is Nothing Then
                    storedValue = "True"
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLComandPooling") = storedValue
                End If
                Return storedValue
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLComandPooling") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "True" on first read; ConStringBase puts the value in quotes as Pooling='True'.
    ''' </summary>
    Public Shared Property SQLPooling() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPooling")
                If storedValue Is Nothing Then
                    storedValue = "True"
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPooling") = storedValue
                End If
                Return storedValue
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPooling") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' No default applies here, so a missing value returns Nothing. The SSPIMode setter writes
    ''' either "Integrated Security=SSPI;" or "", and ConStringBase puts the value in front without
    ''' a separator, so it carries its own semicolon.
    ''' </summary>
    Public Shared Property SQLSSPI() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPI")
                Return storedValue
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPI") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Reads the database name from "DefaultDB", giving "" when it is missing or empty.
    ''' </summary>
    Public Shared Property SQLDBName() As String
        Get
            Dim result As String = ""
            Try
                Dim retval As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultDB")
                If String.IsNullOrEmpty(retval) Then Return ""
                Return retval
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return result
        End Get
        Set(ByVal value As String)
            Try
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultDB") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Builds on the stored connection string from conStringDB, not on the current individual
    ''' settings. The timeout is the TimeOut member's underlying number concatenated as text. A
    ''' value matching none of the three cases returns "".
    ''' </summary>
    Public Shared Function SqlConstr(tOut As TimeOut) As String
        Dim result As String = ""
        Select Case tOut
            Case TimeOut.Short
                result &= conStringDB & ";Connect Timeout=" & TimeOut.Short
            Case TimeOut.Medium
                result &= conStringDB & ";Connect Timeout=" & TimeOut.Medium
            Case TimeOut.Long
                result &= conStringDB & ";Connect Timeout=" & TimeOut.Long
        End Select
        Return result
    End Function
    ''' <summary>
    ''' An encrypted stored string decrypts to the result. A non-empty value that decrypts to "" is
    ''' treated as plain text: it is returned as is, and WriteSqlConnection replaces it with an
    ''' encrypted string built from the current settings. An empty stored value gives "".
    ''' </summary>
    Private Shared ReadOnly Property conStringDB() As String
        Get
            Dim result As String = ""
            Try
                Dim storedValue As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionString")
                Dim rDes As String = ""
                ' A missing value leaves storedValue as Nothing, so ToString throws and the catch block
                ' rebuilds the string.
                If storedValue.ToString.Length > 0 Then
                    Dim oCry As New Simple3Des
                    rDes = oCry.DecryptData(storedValue)
                    oCry = Nothing
                Else
                    result = storedValue
                End If
                If rDes.Length = 0 Then
                    result = ""
                    If storedValue.ToString.Length > 0 Then
                        WriteSqlConnection()
                        result = storedValue
                    End If
                Else
                    result = rDes
                End If
            Catch ex As Exception
                result = ""
                MsgBox(ex.Message)
                result = ConStringBase()
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionString") = result
            End Try
            Return result
        End Get
    End Property
    ''' <summary>
    ''' Empty server and database make the three-argument overload fall back to SQLServerName and
    ''' SQLDBName.
    ''' </summary>
    Public Shared Function ConnectionString(timeOut As TimeOut) As String
        Try
            ConnectionString = ConnectionString(timeOut, "", "")
        Catch ex As Exception
            MsgBox(ex.Message)
            ConnectionString = ""
        End Try
    End Function
    ''' <summary>
    ''' Passes an empty database, so the registry's default database is used.
    ''' </summary>
    Public Shared Function ConnectionString(timeOut As TimeOut, Server As String) As String
        Try
            ConnectionString = ConnectionString(timeOut, Server, "")
        Catch ex As Exception
            MsgBox(ex.Message)
            ConnectionString = ""
        End Try
    End Function
    ''' <summary>
    ''' Unlike SqlConstr, this builds the string from the individual registry settings and ignores
    ''' the stored connection string. Example: TimeOut.Short gives the ConStringBase text followed
    ''' by ";Connect Timeout=" and that member's number.
    ''' </summary>
    Public Shared Function ConnectionString(timeOut As TimeOut, Server As String, Database As String) As String
        Try
            Dim s As String = ""
            If String.IsNullOrEmpty(Server) Then Server = SQLServerName
            If String.IsNullOrEmpty(Database) Then Database = SQLDBName
            s = ConStringBase(Server, Database)
            Select Case timeOut
                Case TimeOut.Short
                    s &= ";Connect Timeout=" & TimeOut.Short
                Case TimeOut.Medium
                    s &= ";Connect Timeout=" & TimeOut.Medium
                Case TimeOut.Long
                    s &= ";Connect Timeout=" & TimeOut.Long
            End Select
            Return s
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Uses the server and database from the registry.
    ''' </summary>
    Public Shared Function ConStringBase() As String
        Return ConStringBase("", "")
    End Function
    ''' <summary>
    ''' Three forms exist. NT authentication gives a trusted connection with no credentials.
    ''' Otherwise the user and password are included, with the SQLSSPI fragment put in front when
    ''' SSPIMode is on. Example with NT authentication off, SSPIMode off, server SRV, database DB,
    ''' user u and password p;w: Persist Security Info=False;Initial Catalog=DB;User
    ''' ID='u';Password='p;w';Data Source=SRV;App=&lt;product&gt;;Pooling='True'.
    ''' </summary>
    Public Shared Function ConStringBase(Server As String, Database As String) As String
        If String.IsNullOrEmpty(Server) Then Server = SQLServerName
        If String.IsNullOrEmpty(Database) Then Database = SQLDBName
        If NTAuthentication = True Then
            Return "Persist Security Info=" & SQLPersistSecurity & ";Initial Catalog=" & Database & ";Trusted_connection=True;Data Source=" & Server & ";App=" & Application.ProductName & ";Pooling='" & SQLPooling & "'"
        Else
            If SSPIMode Then
                Return SQLSSPI & "Persist Security Info=" & SQLPersistSecurity & ";Initial Catalog=" & Database & ";User ID=" & ConStrValue(SQLUser) & ";Password=" & ConStrValue(SQLPwd) & ";Data Source=" & Server & ";App=" & Application.ProductName & ";Pooling='" & SQLPooling & "'"
            Else
                Return "Persist Security Info=" & SQLPersistSecurity & ";Initial Catalog=" & Database & ";User ID=" & ConStrValue(SQLUser) & ";Password=" & ConStrValue(SQLPwd) & ";Data Source=" & Server & ";App=" & Application.ProductName & ";Pooling='" & SQLPooling & "'"
            End If
        End If
    End Function
    ' Encloses a value in single quotes, doubling any single quote inside, so that
    ' semicolons and equals signs stay part of the value.
    Private Shared Function ConStrValue(value As String) As String
        ' An empty or missing credential leaves the key with no value, as in "User ID=;".
        If String.IsNullOrEmpty(value) Then Return ""
        Return "'" & value.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Returns True when NTAuthentication is on or when no SSPIMode value is stored. Otherwise it
    ''' returns the stored value converted to Boolean. A value that can't be converted is reported
    ''' and gives False.
    ''' </summary>
    Public Shared Property SSPIMode() As Boolean
        Get
            Try
                If NTAuthentication Then Return True
                If ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPIMode") Is Nothing Then Return True
                Return CType(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPIMode"), Boolean)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return False
        End Get
        Set(ByVal value As Boolean)
            Try
                ' The SQLSSPI fragment is written before the flag, so ConStringBase gets the
                ' matching prefix once both are stored.
                If value = True Then
                    SQLSSPI = "Integrated Security=SSPI;"
                Else
                    SQLSSPI = ""
                End If
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPIMode") = value
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' A missing value converts to False. A stored value that can't be converted to Boolean makes
    ''' the getter return True. The setter has no handler, so registry errors reach the caller.
    ''' </summary>
    Public Shared Property NTAuthentication() As Boolean
        Get
            Try
                Dim retval As Object = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "NTAuthentication")
                Return CType(retval, Boolean)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "NTAuthentication") = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the current settings as an encrypted connection string, which conStringDB decrypts on
    ''' its next read.
    ''' </summary>
    Public Shared Sub WriteSqlConnection()
        Try
            Dim strConn As String = ConStringBase()
            Dim oCry As New Simple3Des
            strConn = oCry.EncryptData(strConn)
            oCry = Nothing
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionString") = strConn
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
End Namespace
