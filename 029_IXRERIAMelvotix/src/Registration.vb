' Keeps the application's per-user settings in the registry under HKEY_CURRENT_USER. Each setting
' is a shared property that reads or writes one value through the inherited ReadRegistry and
' WriteRegistry, mostly under sMelvoTixKey or its SqlServer subkey. Many getters supply a default
' when the value reads back as Nothing, and some write that default back. The SQL settings feed
' ConStringBase: ConnectionString rebuilds from them on each call and adds a Connect Timeout
' chosen by TimeOut, while SqlConstr starts from the encrypted copy saved by WriteSqlConnection.
' Most errors are caught and reported through MsgBox.
Imports System.Windows.Forms
Imports System.Threading
Imports System.IO
Imports Microsoft.Win32
Imports System.Resources
Imports IXRERIA.Win32
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports System.ComponentModel
Imports IXRERIA.LANG.Language
Imports System.Diagnostics

''' <summary>
''' Shared properties treat a value that reads back as Nothing as absent. What an absent value
''' yields differs from property to property: a written-back default, an unwritten default, an empty
''' string, or whatever CStr, CInt or CBool make of Nothing. Check each getter before relying on a
''' default.
''' </summary>
Public Class Registration
    Inherits IXRERIA.Win32.Registration
    ''' <summary>
    ''' Every Simple3Des instance in this class is built with this key, both when encrypting and
    ''' when decrypting SQLUser, SQLPwd and the saved connection string. A value is therefore read
    ''' back with the same key it was written with.
    ''' </summary>
    Public Const stdKEY As String = "<ENCRYPTION_KEY>"
    ''' <summary>
    ''' Name of the value under sMelvoTixKey that GetInstallPath reads and writes.
    ''' </summary>
    Const sINSTALL As String = "InstallPath"
    Const sMelvoTixKey As String = "Software\IXRERIA\MelvoTix 17"
    ''' <summary>
    ''' sMelvoTixPathKeyC5LU, sMelvoTixPathKeyC5CU, sMelvoTixPathKey2005 and sMdbPathKey all hold
    ''' the same path as sMelvoTixKey, so a value written through any of them lands in that one key.
    ''' </summary>
    Const sMelvoTixPathKeyC5LU As String = "Software\IXRERIA\MelvoTix 17"
    Const sMelvoTixPathKeyC5CU As String = "Software\IXRERIA\MelvoTix 17"
    Const sMelvoTixPathKey2005 As String = "Software\IXRERIA\MelvoTix 17"
    Const sMelvoTixNetPathKey As String = "Software\IXRERIA\InstallNet"
    ''' <summary>
    ''' GetAppMivibexC3 opens this key to read its LastOpenedPath value.
    ''' </summary>
    Const sMelvoTixPathKeyC3 As String = "Software\IXRERIA\App Paths\MelvoTix.exe"
    Const sTikAppPathKey As String = "Software\IXRERIA\App Paths\TiK.xla"
    Const sMdbPathKey As String = "Software\IXRERIA\MelvoTix 17"
    ''' <summary>
    ''' Subkey of the main key that holds the SQL settings: server, database, credentials, pooling,
    ''' authentication flags, timeouts and the two saved connection strings.
    ''' </summary>
    Const sSqlServer As String = "Software\IXRERIA\MelvoTix 17\SqlServer"
    Const OpenFromMelvotix As String = "OpenFromMelvotix"
    ''' <summary>
    ''' Only updateOpenFromMelvotix uses this subkey, for its OpenFromMelvotix value.
    ''' </summary>
    Const sTikAppPathKeyMelvotix As String = "Software\IXRERIA\MelvoTix 17\TiK.xla"
    Const GUITypeKey As String = "GUIType"

    ''' <summary>
    ''' The LangSettings setter raises this event. It is shared, so handlers attach to the class and
    ''' not to an instance.
    ''' </summary>
    Public Shared Event LanguageChanged()
    ''' <summary>
    ''' Reads and writes the same MDBPath value as WorkPath. Unlike WorkPath, its setter writes no
    ''' log line.
    ''' </summary>
    Public Shared Property WorkC3Path() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MDBPath"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MDBPath") = Value.ToString
        End Set
    End Property
    ''' <summary>
    ''' The getter returns whatever CStr makes of the stored value, with no default.
    ''' </summary>
    Public Shared Property updateOpenFromMelvotix() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sTikAppPathKeyMelvotix, OpenFromMelvotix))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sTikAppPathKeyMelvotix, OpenFromMelvotix) = Value.ToString
            LogWrite("WorkPath Folder Changed to: " & Value)
        End Set
    End Property
    ''' <summary>
    ''' ExcelMeasuresPath and BackUPPath build their defaults by appending a name to this path.
    ''' Changing it therefore moves those defaults too, except where BackUPPath has already stored
    ''' its own.
    ''' </summary>
    Public Shared Property WorkPath() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MDBPath"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MDBPath") = Value.ToString
            LogWrite("WorkPath Folder Changed to: " & Value)
        End Set
    End Property
    Public Shared Property DownLoadPath() As String
        Get
            Dim dwPath As String
            dwPath = CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "DownLoadPath"))
            ' An absent or empty value falls back to Melvotix\Downloads under the local
            ' application data folder. The fallback is neither written back nor created on disk.
            If String.IsNullOrEmpty(dwPath) Then
                Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Melvotix\Downloads")
            End If
            Return dwPath
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "DownLoadPath") = Value.ToString
        End Set
    End Property
    Public Shared Property ExcelMeasuresPath() As String
        Get
            Dim dwPath As String
            dwPath = CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MeasuresLibrary"))
            ' With no library path stored, the file is taken to lie in WorkPath, e.g. a WorkPath
            ' of C:\Work gives C:\Work\MeasuresLibrary.xlsx. Nothing is written back.
            If String.IsNullOrEmpty(dwPath) Then
                Return String.Concat(WorkPath, "\MeasuresLibrary.xlsx")
            End If
            Return dwPath
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MeasuresLibrary") = Value.ToString
        End Set
    End Property
    Public Shared Property SQLServerName() As String
        Get
            Try
                ' Absent and empty values both give an empty string. ConStringBase and
                ' ConnectionString use this server whenever a caller passes none.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultServer")

                If String.IsNullOrEmpty(CStr(storedValue)) Then
                    Return ""
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultServer") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLServerNameSettings() As String
        Get
            SQLServerNameSettings = ""
            Try
                Dim storedValue As Object
                ' Unlike SQLServerName, this getter first makes sure the SqlServer subkey exists
                ' before reading. When OpenSubKey returns Nothing, it creates the subkey with an
                ' empty DefaultServer.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                If aKey Is Nothing Then
                    Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                    newKey.SetValue("DefaultServer", "")
                    newKey.Close()
                Else
                    aKey.Close()
                End If
                storedValue = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultServer")
                SQLServerNameSettings = CStr(storedValue)
            Catch ex As Exception

                ' If the read failed, creating the subkey is tried once more. The original
                ' exception is reported only when that retry throws too, and the getter still
                ' returns the empty string assigned at its start.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                Try
                    If aKey Is Nothing Then
                        Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                        newKey.SetValue("DefaultServer", "")
                        newKey.Close()
                    Else
                        aKey.Close()
                    End If
                Catch ex1 As Exception
                    MsgBox(ex, False)
                End Try
            Finally

            End Try
        End Get
        Set(ByVal Value As String)
            Try
                ' A missing subkey is created holding the new value directly. The WriteRegistry
                ' call after it then writes the same value again in both branches.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                If aKey Is Nothing Then
                    Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                    newKey.SetValue("DefaultServer", Value)
                    newKey.Close()
                Else
                    aKey.Close()
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultServer") = Value
            Catch ex As Exception
                ' Runs when WriteRegistry throws: it creates the subkey if needed, reopens it
                ' writable and sets the value directly. The original exception is shown only if
                ' this path fails as well.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                Try
                    If aKey Is Nothing Then
                        Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                        newKey.Close()
                        aKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                    End If
                    aKey.SetValue("DefaultServer", Value)
                    aKey.Close()
                Catch ex1 As Exception
                    Try
                        aKey.Close()
                    Catch ex2 As Exception
                    End Try
                    MsgBox(ex, False)
                End Try
            End Try
        End Set
    End Property
    Public Shared Property SSPIMode() As Boolean
        Get
            Try
                ' With NTAuthentication on, SSPI is reported as on without reading the stored
                ' flag, and an absent SSPIMode value also counts as on. ConStringBase reaches this
                ' getter only when NTAuthentication is off, so there the stored flag decides.
                If NTAuthentication Then Return True
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPIMode")
                If (storedValue Is Nothing) Then Return True
                Return CBool(storedValue)
            Catch ex As Exception
                ' After reporting an exception, such as a stored value CBool cannot convert, the
                ' getter ends without a Return and so yields False.
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Try
                ' Keeps SQLSSPI in step with the flag. In SSPI mode ConStringBase puts SQLSSPI in
                ' front of the connection string, so True makes that prefix Integrated
                ' Security=SSPI; and False clears it.
                If Value Then
                    SQLSSPI = "Integrated Security=SSPI;"
                Else
                    SQLSSPI = ""
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPIMode") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLPwd() As String
        Get
            SQLPwd = ""
            Try
                Dim storedValue As Object
                Dim val As String
                ' An absent value is created as an empty string so later reads find it. Empty
                ' values are returned as they are and never passed to Simple3Des.
                storedValue = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd")

                If storedValue Is Nothing Then
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd") = ""
                    Return ""
                End If
                If storedValue.ToString.Length > 0 Then
                    Dim AppCript As New Simple3Des(stdKEY)
                    val = AppCript.DecryptData(CStr(storedValue))
                    ' An empty DecryptData result is taken to mean the stored text was not
                    ' encrypted. That text is returned as it stands, and an encrypted copy
                    ' replaces it in the registry so the next read decrypts it.
                    If val.Length = 0 Then
                        Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd") = AppCript.EncryptData(storedValue.ToString)
                    Else
                        storedValue = val
                    End If
                    AppCript = Nothing
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                ' After reporting, the getter returns the empty string assigned at its start.
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                ' Only non-empty values are encrypted, matching the getter's rule of returning
                ' empty values without decrypting. A Nothing value throws at Length and is
                ' reported without writing anything.
                If Value.Length > 0 Then
                    Dim AppCript As New Simple3Des(stdKEY)
                    Value = AppCript.EncryptData(Value)
                    AppCript = Nothing
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPwd") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLUser() As String
        Get
            SQLUser = ""
            Try
                Dim storedValue As Object
                Dim val As String
                ' Same scheme as SQLPwd: created empty when absent, decrypted when non-empty, and
                ' re-stored encrypted when DecryptData gives an empty string.
                storedValue = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User")
                If storedValue Is Nothing Then
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User") = ""
                    Return ""
                End If
                If storedValue.ToString.Length > 0 Then
                    Dim AppCript As New Simple3Des(stdKEY)
                    val = AppCript.DecryptData(CStr(storedValue))
                    If val.Length = 0 Then
                        Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User") = AppCript.EncryptData(storedValue.ToString)
                    Else
                        storedValue = val
                    End If
                    AppCript = Nothing
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                ' Value.ToString throws on Nothing, so a Nothing user name is reported and nothing
                ' is written. Empty names are stored unencrypted, which the getter expects.
                If Value.ToString.Length > 0 Then
                    Dim AppCript As New Simple3Des(stdKEY)
                    Value = AppCript.EncryptData(Value)
                    AppCript = Nothing
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "User") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLPersistSecurity() As String
        Get
            SQLPersistSecurity = ""
            Try
                ' An absent value is written as the text False and returned. ConStringBase places
                ' this text after Persist Security Info=.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "PersistSecurity")
                If storedValue Is Nothing Then
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "PersistSecurity") = "False"
                    storedValue = "False"
                Else

                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "PersistSecurity") = Value

            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLComandPooling() As String
        Get
            SQLComandPooling = ""
            Try
                ' Defaults to the text True, written back on first read. The getter returns text,
                ' not a Boolean.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLComandPooling")
                If storedValue Is Nothing Then
                    storedValue = "True"
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLComandPooling") = storedValue
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLComandPooling") = Value

            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property

    Public Shared Property SQLPooling() As String
        Get
            SQLPooling = ""
            Try
                ' Defaults to True, written back on first read. ConStringBase places this text in
                ' single quotes after Pooling=, e.g. Pooling='True'.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPooling")
                If storedValue Is Nothing Then
                    storedValue = "True"
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPooling") = storedValue
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SQLPooling") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property

    Public Shared Property SQLSSPI() As String
        Get
            SQLSSPI = ""
            Try
                ' No default is written. An absent value comes back from CStr as Nothing, which
                ' the & concatenation in ConStringBase treats as empty. The SSPIMode setter is
                ' what fills this value.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPI")
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SSPI") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLDBName() As String
        Get
            SQLDBName = ""
            Try
                ' Absent and empty values both give an empty string. This is the database
                ' ConnectionString and ConStringBase use when a caller passes none.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultDB")
                If String.IsNullOrEmpty(CStr(storedValue)) Then
                    Return ""
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultDB") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLDBNameSettings() As String
        Get
            SQLDBNameSettings = ""
            Try
                ' Makes sure the SqlServer subkey exists before reading, creating it with an empty
                ' DefaultDB. An error in that step is ignored and the read still goes ahead.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                Try
                    If aKey Is Nothing Then
                        Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                        newKey.SetValue("DefaultDB", "")
                        newKey.Close()
                    Else
                        aKey.Close()
                    End If
                Catch ex As Exception

                End Try
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultDB")
                SQLDBNameSettings = CStr(storedValue)
            Catch ex As Exception
                ' If the read itself failed, the subkey is created if needed and DefaultDB is set
                ' to empty even when it already exists, so the next read finds a value. This call
                ' returns the empty string assigned at the start.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                Try
                    If aKey Is Nothing Then
                        Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                        newKey.Close()
                        aKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)
                    End If
                    aKey.SetValue("DefaultDB", "")
                    aKey.Close()
                Catch ex2 As Exception
                    MsgBox(ex, False)
                End Try
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "DefaultDB") = Value
            Catch ex As Exception
                ' Runs when WriteRegistry throws: it writes DefaultDB directly through a
                ' RegistryKey, creating the subkey when it does not exist. The first exception is
                ' shown only if this also fails.
                Dim aKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSqlServer, True)

                Try
                    If aKey Is Nothing Then
                        Dim newKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSqlServer)
                        newKey.SetValue("DefaultDB", Value)
                        newKey.Close()
                    Else
                        aKey.SetValue("DefaultDB", Value)
                        aKey.Close()
                    End If

                Catch ex2 As Exception
                    MsgBox(ex, False)
                End Try
            End Try
        End Set
    End Property
    Public Shared Property SQLCubeDb() As String
        Get
            SQLCubeDb = ""
            Try
                ' SQLCubeDb and SQLCubeServer sit beside the SQL settings but do not enter
                ' ConStringBase. Absent and empty values both give an empty string.
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "CubeDb")
                If String.IsNullOrEmpty(CStr(storedValue)) Then
                    Return ""
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "CubeDb") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    Public Shared Property SQLCubeServer() As String
        Get
            SQLCubeServer = ""
            Try
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "CubeServer")
                If String.IsNullOrEmpty(CStr(storedValue)) Then
                    Return ""
                End If
                Return CStr(storedValue)
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "CubeServer") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Connects to the Master database on the stored server, built from the current settings, then
    ''' appends the Connect Timeout for the chosen TimeOut. Every enum member maps to Short, Medium
    ''' or Long. A number outside 0 to 2 matches no case, and the function returns an empty string.
    ''' The Return in the Medium case gives the same result as falling through.
    ''' </summary>
    Public Shared Function SqlMasterConstr(ByVal timeout As TimeOut) As String
        SqlMasterConstr = ""
        ' Passing an empty server makes ConStringBase use SQLServerName.
        Dim Constr As String = ConStringBase("", "Master")

        Select Case timeout
            Case TimeOut.Short
                ' With TimeOutShort at its default of 15, the result ends in ;Connect Timeout=15.
                SqlMasterConstr &= Constr & ";Connect Timeout=" & TimeOutShort
            Case TimeOut.Medium
                SqlMasterConstr &= Constr & ";Connect Timeout=" & TimeOutMedium

                Return SqlMasterConstr
            Case TimeOut.Long
                SqlMasterConstr &= Constr & ";Connect Timeout=" & TimeOutLong
        End Select

    End Function
    ''' <summary>
    ''' Starts from the decrypted string that WriteSqlConnection saved, not from the current
    ''' settings. Settings changed since that call are not reflected until WriteSqlConnection runs
    ''' again. The default Normal equals Short, so a call without an argument appends TimeOutShort.
    ''' </summary>
    Public Shared Function SqlConstr(Optional ByVal timeout As TimeOut = TimeOut.Normal) As String
        SqlConstr = ""
        Select Case timeout
            Case TimeOut.Short
                SqlConstr &= conStringDB & ";Connect Timeout=" & TimeOutShort
            Case TimeOut.Medium
                SqlConstr &= conStringDB & ";Connect Timeout=" & TimeOutMedium

                Return SqlConstr
            Case TimeOut.Long
                SqlConstr &= conStringDB & ";Connect Timeout=" & TimeOutLong

        End Select
    End Function
    ''' <summary>
    ''' Saves an encrypted copy of ConStringBase, with no timeout part, as ConnectionString under
    ''' the SqlServer subkey; conStringDB reads it back for SqlConstr. Call it after changing
    ''' server, database, credentials or authentication if SqlConstr is to use the new values.
    ''' </summary>
    Public Shared Sub WriteSqlConnection()
        Try
            Dim Constr As String = ConStringBase()
            Dim AppCript As New Simple3Des(stdKEY)
            Constr = AppCript.EncryptData(Constr)
            AppCript = Nothing
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionString") = Constr

        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the saved connection string and decrypts it, and an empty stored value gives an empty
    ''' string. If DecryptData returns nothing, the stored text is returned and the saved string is
    ''' rebuilt from the current settings. An absent value makes ToString throw, and the catch then
    ''' builds the string from the current settings and saves it.
    ''' </summary>
    Private Shared ReadOnly Property conStringDB() As String
        Get
            Try
                Dim storedValue As Object
                Dim Constr As String = ""

                storedValue = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionString")

                If storedValue.ToString.Length > 0 Then
                    Dim AppCript As New Simple3Des(stdKEY)
                    Constr = AppCript.DecryptData(CStr(storedValue))
                    AppCript = Nothing
                Else
                    conStringDB = CStr(storedValue)
                End If
                If Constr.Length = 0 Then
                    conStringDB = ""

                    ' The text returned here is what was stored before WriteSqlConnection replaced
                    ' it. The newly built string is used only from the next read on.
                    If storedValue.ToString.Length > 0 Then
                        WriteSqlConnection()
                        conStringDB = CStr(storedValue)
                    End If
                Else
                    conStringDB = Constr
                End If
            Catch ex As Exception
                conStringDB = ""
                MsgBox(ex, False)
                conStringDB = ConStringBase()
                WriteSqlConnection()
            End Try
        End Get

    End Property
    ''' <summary>
    ''' Both shorter overloads pass empty strings on, which the full overload replaces with
    ''' SQLServerName and SQLDBName.
    ''' </summary>
    Public Shared Function ConnectionString(Optional ByVal timeOut As TimeOut = TimeOut.Normal) As String
        Try
            Return ConnectionString(timeOut, "", "")
        Catch ex As Exception
            MsgBox(ex, False)
            Return ""
        End Try
    End Function
    Public Shared Function ConnectionString(ByVal timeOut As TimeOut, ByVal Server As String) As String
        Try
            Return ConnectionString(timeOut, Server, "")
        Catch ex As Exception
            MsgBox(ex, False)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Unlike SqlConstr, this rebuilds the string from the current settings on every call. Example:
    ''' Server srv, Database db and TimeOut.Medium, with TimeOutMedium at its default, give
    ''' ConStringBase(srv, db) followed by ;Connect Timeout=1200. A TimeOut number outside the three
    ''' cases gets no timeout part.
    ''' </summary>
    Public Shared Function ConnectionString(ByVal timeOut As TimeOut, ByVal Server As String, ByVal Database As String) As String
        Try
            Dim ConStr As String = ""
            If String.IsNullOrEmpty(Server) Then Server = SQLServerName
            If String.IsNullOrEmpty(Database) Then Database = SQLDBName
            ConStr = ConStringBase(Server, Database)
            Select Case timeOut
                Case TimeOut.Short
                    ConStr = ConStr & ";Connect Timeout=" & TimeOutShort
                Case TimeOut.Medium
                    ConStr = ConStr & ";Connect Timeout=" & TimeOutMedium
                Case TimeOut.Long
                    ConStr = ConStr & ";Connect Timeout=" & TimeOutLong
            End Select
            Return ConStr
        Catch ex As Exception
            MsgBox(ex, False)
            Return ""
        End Try
    End Function
    Public Shared Function ConStringBase() As String
        Return ConStringBase("", "")
    End Function
    ''' <summary>
    ''' Chooses one of three layouts. With NTAuthentication on, the login is Trusted_connection=True
    ''' and no user or password is added. Otherwise user and password go in through ConStrValue, and
    ''' in SSPI mode SQLSSPI goes in front. Example with NTAuthentication on, PersistSecurity False,
    ''' pooling True and product name P: Persist Security Info=False;Initial
    ''' Catalog=db;Trusted_connection=True;Data Source=srv;App=P;Pooling='True'.
    ''' </summary>
    Public Shared Function ConStringBase(ByVal Server As String, ByVal Database As String) As String
        If String.IsNullOrEmpty(Server) Then Server = SQLServerName
        If String.IsNullOrEmpty(Database) Then Database = SQLDBName
        If NTAuthentication Then
            ConStringBase = "Persist Security Info=" & SQLPersistSecurity & ";Initial Catalog=" & Database & ";Trusted_connection=True" & ";Data Source=" & Server & ";App=" & Application.ProductName & ";Pooling='" & SQLPooling & "'"
        Else
            ' SSPIMode also returns True here when its stored value is absent, so the prefixed
            ' layout is the one used unless SSPIMode has been stored as False.
            If SSPIMode Then
                ConStringBase = SQLSSPI & "Persist Security Info=" & SQLPersistSecurity & ";Initial Catalog=" & Database & ";User ID=" & ConStrValue(SQLUser) & ";Password=" & ConStrValue(SQLPwd) & ";Data Source=" & Server & ";App=" & Application.ProductName & ";Pooling='" & SQLPooling & "'"
            Else
                ConStringBase = "Persist Security Info=" & SQLPersistSecurity & ";Initial Catalog=" & Database & ";User ID=" & ConStrValue(SQLUser) & ";Password=" & ConStrValue(SQLPwd) & ";Data Source=" & Server & ";App=" & Application.ProductName & ";Pooling='" & SQLPooling & "'"
            End If
        End If


    End Function
    ' A value holding a semicolon, an equals sign or a quote is enclosed in single quotes, any
    ' single quote inside doubled, so that it stays one value of the connection string.
    Private Shared Function ConStrValue(ByVal value As String) As String
        ' Examples: pa;ss becomes 'pa;ss' and it's becomes 'it''s'. Plain text such as abc comes
        ' back untouched, as do Nothing and the empty string.
        If String.IsNullOrEmpty(value) OrElse value.IndexOfAny(";='""".ToCharArray) < 0 Then Return value
        Return "'" & value.Replace("'", "''") & "'"
    End Function
    Public Shared Property LangSettings() As String
        Get
            Try
                ' Returns CStr of the stored CodeLanguage, which is Nothing when the value is
                ' absent. Only when the read throws is en written as the language, and that call
                ' still returns Nothing.
                Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CodeLanguage"))
            Catch ex As Exception
                Dim subk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMelvoTixKey & "\CodeLanguage")
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CodeLanguage") = "en"
                If Not IsNothing(subk) Then subk.Close()
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            ' The event is raised after the new value is written, so handlers that read
            ' LangSettings see the new language.
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CodeLanguage") = Value.ToString
            RaiseEvent LanguageChanged()
        End Set
    End Property
    Public Shared Property TimeOutLong() As String
        Get
            ' Defaults to 0, which SqlClient connection strings treat as no time limit. The value
            ' stays a string and is appended as it stands after Connect Timeout=.
            TimeOutLong = "0"
            Try
                Dim storedValue As String
                storedValue = CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutLong"))
                ' A missing, empty or non-numeric value, e.g. abc, is overwritten with 0 and 0 is
                ' returned. A read error is handled the same way in the catch.
                If String.IsNullOrEmpty(storedValue) OrElse Not (IsNumeric(storedValue)) Then
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutLong") = "0"
                    TimeOutLong = "0"
                    Exit Property
                End If
                TimeOutLong = storedValue
            Catch ex As Exception
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutLong") = "0"
                TimeOutLong = "0"
            Finally


            End Try
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutLong") = Value
        End Set
    End Property
    Public Shared Property TimeOutMedium() As String
        Get
            ' Same repair rule as TimeOutLong, with a default of 1200: a stored abc is replaced by
            ' 1200, and a stored 300 is returned as 300.
            TimeOutMedium = "1200"
            Try
                Dim storedValue As String

                storedValue = CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutMedium"))
                If String.IsNullOrEmpty(storedValue) OrElse Not (IsNumeric(storedValue)) Then
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutMedium") = "1200"
                    TimeOutMedium = "1200"
                    Exit Property
                End If
                TimeOutMedium = storedValue
            Catch ex As Exception
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutMedium") = "1200"
                TimeOutMedium = "1200"

            End Try
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutMedium") = Value
        End Set
    End Property
    Public Shared Property TimeOutShort() As String
        Get
            TimeOutShort = "60"
            Try
                Dim storedValue As String = CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutShort"))
                ' Missing, empty or non-numeric values, and any read error, are reset to 15 in the
                ' registry and 15 is returned.
                If String.IsNullOrEmpty(storedValue) OrElse Not (IsNumeric(storedValue)) Then
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutShort") = "15"
                    TimeOutShort = "15"
                    Exit Property
                End If
                TimeOutShort = storedValue
            Catch ex As Exception

                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutShort") = "15"
                TimeOutShort = "15"

            End Try
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "TimeOutShort") = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept apart from the encrypted ConnectionString value and stored as plain text. It is created
    ''' empty on first read and rewritten empty after a read error.
    ''' </summary>
    Public Shared Property conStringDBSettings() As String
        Get
            Try
                Dim storedValue As Object
                storedValue = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionStringSettings")
                If IsNothing(storedValue) Then
                    conStringDBSettings = ""
                    Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionStringSettings") = conStringDBSettings
                    Exit Property
                End If
                conStringDBSettings = CStr(storedValue)
            Catch ex As Exception
                conStringDBSettings = ""
                MsgBox(ex, False)
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionStringSettings") = conStringDBSettings
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                ' Example: Data Source=srv is stored as Data Source=srv;App=P, with P the product
                ' name. A string that already contains ;App= is stored unchanged.
                If Value.IndexOf(";App=") < 0 Then
                    Value &= ";App=" & Application.ProductName
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "ConnectionStringSettings") = Value
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' An instance property, unlike the others here. It opens the App Paths key read-only and
    ''' returns LastOpenedPath, or an empty string when the key is missing or the read fails.
    ''' </summary>
    Public ReadOnly Property GetAppMivibexC3() As String
        Get
            Try
                Dim dwPath As String
                Dim subk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMelvoTixPathKeyC3, False)
                If Not subk Is Nothing Then
                    dwPath = CStr(subk.GetValue("LastOpenedPath"))
                    subk.Close()
                    Return dwPath
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Reads InstallPath. When that is empty, it falls back to the folder of the running
    ''' executable, taken from the first command-line argument and given a trailing backslash. A
    ''' missing key leaves subk as Nothing, so GetValue throws and the getter returns Nothing after
    ''' reporting.
    ''' </summary>
    Public Shared Property GetInstallPath() As String
        Get
            Dim instPath As String = Nothing
            Dim appArgs As String()
            Try
                Dim dwPath As String = Nothing
                Dim subk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMelvoTixKey, False)
                dwPath = CStr(subk.GetValue(sINSTALL))
                subk.Close()

                If String.IsNullOrEmpty(dwPath) Then
                    appArgs = Environment.GetCommandLineArgs()
                    instPath = Path.GetDirectoryName(appArgs(0)) & "\"
                Else
                    instPath = dwPath

                End If
                Return instPath
            Catch ex As Exception
                Try
                    ' If reporting through MsgBox itself throws, a plain MessageBox shows the
                    ' exception text instead.
                    MsgBox(ex, False)
                Catch ex1 As Exception
                    MessageBox.Show(ex.ToString)
                End Try
                Return Nothing
            End Try

        End Get
        Set(ByVal Value As String)
            Try
                Dim settingsKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMelvoTixKey, True)
                ' The stored path is the AppDomain base directory of the running process.
                settingsKey.SetValue(sINSTALL, System.AppDomain.CurrentDomain.BaseDirectory)
                settingsKey.Close()
            Catch ex As Exception
                Try
                    ' A failure opening the key, for instance because it does not exist yet, is
                    ' handled by creating the key, reopening it writable and storing the same
                    ' directory.
                    Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sMelvoTixKey).Close()
                    Dim createdKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMelvoTixKey, True)
                    createdKey.SetValue(sINSTALL, System.AppDomain.CurrentDomain.BaseDirectory)
                    createdKey.Close()
                Catch ex2 As Exception
                    Try
                        MsgBox(ex2, False)
                    Catch ex1 As Exception
                        MessageBox.Show(ex2.ToString)
                    End Try
                End Try
            End Try
        End Set
    End Property
    Public Shared Property BackUPPath() As String
        Get
            ' An absent value is first written as WorkPath plus \BackUP, e.g. C:\Work\BackUP, and
            ' then read back. The default is therefore fixed at the WorkPath current at the first
            ' read, and only Nothing triggers it.
            If ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "BackUPPath") Is Nothing Then WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "BackUPPath") = String.Concat(WorkPath, "\BackUP")
            Return CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "BackUPPath"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "BackUPPath") = Value.ToString
        End Set
    End Property
    Public Shared Property BackUPNumber() As Integer
        Get
            ' CInt turns an absent value into 0. There is no Try here, so a stored value that
            ' cannot be converted throws to the caller.
            Return CInt(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "BackUPNumber"))
        End Get
        Set(ByVal Value As Integer)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "BackUPNumber") = Value
        End Set
    End Property
    ''' <summary>
    ''' LocaleApp, LocaleXlApp, LocaleXlPivot and LocaleUIApp are read and written as stored, with
    ''' no default and no error handling.
    ''' </summary>
    Public Shared Property LocaleApp() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleApp"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleApp") = Value
        End Set
    End Property
    Public Shared Property LocaleXlApp() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleXlApp"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleXlApp") = Value
        End Set
    End Property
    Public Shared Property LocaleXlPivot() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleXlPivot"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleXlPivot") = Value
        End Set
    End Property
    Public Shared Property LocaleUIApp() As String
        Get
            Return CStr(Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleUIApp"))
        End Get
        Set(ByVal Value As String)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LocaleUIApp") = Value
        End Set
    End Property
    Public Shared Property NTAuthentication() As Boolean
        Get
            Try
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "NTAuthentication")
                ' CBool turns an absent value into False. True comes back only when conversion
                ' throws, e.g. for stored text that is not a Boolean.
                Return CBool(storedValue)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "NTAuthentication") = Value
        End Set
    End Property
    Public Shared Property LimitedUser() As Boolean
        Get
            Try
                Dim storedValue As Object = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LimitedUser")
                ' Same rule as NTAuthentication: absent gives False, and an unconvertible value
                ' gives True.
                Return CBool(storedValue)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LimitedUser") = Value

        End Set
    End Property
    Public Shared Property TemplatePath() As String
        Get
            Dim dwPath As Object = Nothing
            Try
                ' Falls back to IXRERIA\Melvotix17\Templates under the common application data
                ' folder. Unlike LogPath and TempPath, this getter neither creates that folder nor
                ' writes the default back.
                dwPath = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TemplatePath")
                If String.IsNullOrEmpty(CStr(dwPath)) Then
                    dwPath = String.Concat(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "\IXRERIA\Melvotix17\Templates")
                End If

            Catch ex As Exception
                MsgBox(ex, False)
            End Try
            Return CStr(dwPath)
        End Get
        Set(ByVal Value As String)
            Try
                ' An empty value selects the default. The folder is created before the path is
                ' written, so a folder that cannot be created is not stored, and the failure is
                ' shown to the user instead.
                If String.IsNullOrEmpty(Value) Then Value = String.Concat(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "\IXRERIA\Melvotix17\Templates")
                If Not System.IO.Directory.Exists(Value) Then
                    System.IO.Directory.CreateDirectory(Value)
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TemplatePath") = Value
                LogWrite("TemplatePath Folder Changed to: " & Value)
            Catch ex As Exception
                MessageBox.Show(ModLang.TXT("Error with TemplatePath path ") + Value + vbCrLf _
                                + ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") + vbCrLf _
                                + ModLang.TXT("Check if sufficient user rights are granted") + vbCrLf _
                                + ModLang.TXT("Please consult the system administrator when needed"), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MsgBox(ex, False)
            End Try

        End Set
    End Property

    Public Shared Property LogPath() As String
        Get
            Dim dwPath As Object = Nothing
            Try
                ' Falls back to IXRERIA\Melvotix17\Log under the roaming application data folder
                ' and creates the folder on any read that finds it missing. The default is
                ' returned but not written back.
                dwPath = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LogPath")
                If String.IsNullOrEmpty(CStr(dwPath)) Then
                    dwPath = String.Concat(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "\IXRERIA\Melvotix17\Log")
                End If
                ' A folder that cannot be created is reported to the user, but the path is still
                ' returned to the caller.
                Try
                    If Not System.IO.Directory.Exists(CStr(dwPath)) Then
                        System.IO.Directory.CreateDirectory(CStr(dwPath))
                    End If
                Catch ex As Exception
                    MessageBox.Show(CStr(ModLang.TXT("Error with path ") & dwPath & vbCrLf _
                                    & ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") & vbCrLf _
                                    & ModLang.TXT("Check if sufficient user rights are granted") & vbCrLf _
                                    & ModLang.TXT("Please consult the system administrator when needed")), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    MsgBox(ex, False)
                End Try
            Catch ex As Exception

                MsgBox(ex, False)
            End Try
            Return CStr(dwPath)
        End Get
        Set(ByVal Value As String)
            Try
                ' As with TemplatePath, an empty value selects the default and the folder is
                ' created before the path is stored. LogWrite then records the change.
                If String.IsNullOrEmpty(Value) Then Value = String.Concat(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "\IXRERIA\Melvotix17\Log")
                If Not System.IO.Directory.Exists(Value) Then
                    System.IO.Directory.CreateDirectory(Value)
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LogPath") = Value
                LogWrite("LogPath Folder Changed to: " & Value)
            Catch ex As Exception

                MessageBox.Show(ModLang.TXT("Error with logfile path ") + Value + vbCrLf _
                                + ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") + vbCrLf _
                                + ModLang.TXT("Check if sufficient user rights are granted") + vbCrLf _
                                + ModLang.TXT("Please consult the system administrator when needed"), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MsgBox(ex, False)

            End Try
        End Set
    End Property

    Public Shared Property TempPath() As String
        Get
            Dim dwPath As Object = Nothing
            Try

                ' Same scheme as LogPath, with a Temp folder. TempPathToServer and
                ' TempPathFromServer fall back to this path, so reading either of them can create
                ' the folder.
                dwPath = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TempPath")
                If String.IsNullOrEmpty(CStr(dwPath)) Then
                    dwPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Temp"
                End If

                Try
                    If Not System.IO.Directory.Exists(CStr(dwPath)) Then
                        System.IO.Directory.CreateDirectory(CStr(dwPath))
                    End If
                Catch ex As Exception
                    MessageBox.Show(CStr(ModLang.TXT("Error with path ") & dwPath & vbCrLf _
                                    & ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") & vbCrLf _
                                    & ModLang.TXT("Check if sufficient user rights are granted") & vbCrLf _
                                    & ModLang.TXT("Please consult the system administrator when needed")), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    MsgBox(ex, False)
                End Try
            Catch ex As Exception

                MsgBox(ex, False)
            End Try
            Return CStr(dwPath)
        End Get
        Set(ByVal Value As String)
            Try
                If String.IsNullOrEmpty(Value) Then Value = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Temp"
                If Not System.IO.Directory.Exists(Value) Then
                    System.IO.Directory.CreateDirectory(Value)
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TempPath") = Value
                LogWrite("TempPath Folder Changed to: " & Value)

            Catch ex As Exception
                MsgBox(ModLang.TXT("Error with TempPath path ") + Value + vbCrLf _
                                + ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") + vbCrLf _
                                + ModLang.TXT("Check if sufficient user rights are granted") + vbCrLf _
                                + ModLang.TXT("Please consult the system administrator when needed"), MsgBoxStyle.Exclamation)

                MsgBox(ex, False)


            End Try
        End Set
    End Property

    Public Shared Property TempPathToServer() As String
        Get
            Dim dwPath As Object = Nothing

            Try
                ' An absent or empty value falls back to TempPath, which creates its folder if
                ' needed. The fallback is not written back.
                dwPath = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TempPathToServer")
                If String.IsNullOrEmpty(CStr(dwPath)) Then
                    dwPath = TempPath
                End If


            Catch ex As Exception
                MsgBox(ex, False)
            End Try

            Return CStr(dwPath)
        End Get
        Set(ByVal Value As String)
            Try
                ' An empty value is stored as an empty string, which sends later reads back to
                ' TempPath. Any other path is created first.
                If String.IsNullOrEmpty(Value) Then
                    Value = ""
                Else
                    If Not System.IO.Directory.Exists(Value) Then
                        System.IO.Directory.CreateDirectory(Value)
                    End If
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TempPathToServer") = Value
                LogWrite("TempPathToServer Folder Changed to: '" & Value & "'")
            Catch ex As Exception
                MsgBox(ModLang.TXT("Error with TempPathToServer path ") + Value + vbCrLf _
                                + ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") + vbCrLf _
                                + ModLang.TXT("Check if sufficient user rights are granted") + vbCrLf _
                                + ModLang.TXT("Please consult the system administrator when needed"), MsgBoxStyle.Exclamation)

                MsgBox(ex, False)
            End Try


        End Set
    End Property
    Public Shared Property TempPathFromServer() As String
        Get
            Dim dwPath As Object = Nothing

            Try
                dwPath = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TempPathFromServer")
                If String.IsNullOrEmpty(CStr(dwPath)) Then
                    dwPath = TempPath
                End If


            Catch ex As Exception
                MsgBox(ex, False)
            End Try

            Return CStr(dwPath)
        End Get
        Set(ByVal Value As String)
            Try
                ' Unlike TempPathToServer, a non-empty path is stored without checking for or
                ' creating the folder.
                If String.IsNullOrEmpty(Value) Then
                    Value = ""
                End If
                Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TempPathFromServer") = Value
                LogWrite("TempPathFromServer Folder Changed to: '" & Value & "'")
            Catch ex As Exception
                MsgBox(ModLang.TXT("Error with TempPathFromServer path ") + Value + vbCrLf _
                                + ModLang.TXT("This can cause failures executing this program when basic read\write functions are being denied") + vbCrLf _
                                + ModLang.TXT("Check if sufficient user rights are granted") + vbCrLf _
                                + ModLang.TXT("Please consult the system administrator when needed"), MsgBoxStyle.Exclamation)

                MsgBox(ex, False)
            End Try


        End Set
    End Property
    ''' <summary>
    ''' Clean True returns the stored InstallVersion text unchanged. Clean False returns the
    ''' parameterless InstallVersion below, which puts 5. in front, so a stored v comes back as 5.v.
    ''' </summary>
    Public Shared ReadOnly Property InstallVersion(ByVal Clean As Boolean) As String
        Get
            Dim InsVer As String = ""
            If Not Clean Then
                Return Registration.InstallVersion
            Else
                InsVer = CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "InstallVersion"))
                Return InsVer
            End If
        End Get
    End Property
    Public Shared ReadOnly Property InstallVersion() As String
        Get
            Dim InsVer As String = ""
            ' An exception leaves InsVer empty. An absent value is not an exception: CStr gives
            ' Nothing and the result is just 5.
            Try
                InsVer = CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "InstallVersion"))
                InsVer = "5." & InsVer
            Catch ex As Exception
            End Try
            Return InsVer
        End Get
    End Property
    Public Shared Property xlAppUsedVersion() As String
        Get
            Dim insVer As String = ""
            insVer = CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "xlAppUsedVersion"))
            Return insVer
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "xlAppUsedVersion") = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only here, so its value comes only from what is already stored; an absent value gives
    ''' Nothing.
    ''' </summary>
    Public Shared ReadOnly Property xlTargetVersion() As String
        Get

            Dim insVer As String = ""
            insVer = CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "xlTargetVersion"))
            Return insVer
        End Get
    End Property
    Public Shared ReadOnly Property CompanyName() As String
        Get
            Return CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CompanyName"))
        End Get
    End Property
    Public Shared ReadOnly Property UserName() As String
        Get
            Return CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "UserName"))
        End Get
    End Property
    Public Shared Property CheckForUpdatesAtStartup() As Boolean
        Get
            ' The first read with no stored value turns the check on, writes True and also sets
            ' CheckForUpdatesReleaseBetaPreview to 1. A stored value that CBool cannot convert
            ' gives False.
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckUpdatesAtStartup")
                If IsNothing(dwPath) Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckUpdatesAtStartup") = True
                    CheckForUpdatesReleaseBetaPreview = 1
                    Return True
                End If
                Return CBool(dwPath)
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal Value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckUpdatesAtStartup") = Value
        End Set
    End Property
    Public Shared Property CheckForUpdatesReleaseBetaPreview() As Short
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckForReleaseBetaPreview")
                ' CShort turns an absent value into 0, and a value that cannot be converted gives
                ' -1. The CheckForUpdatesAtStartup getter sets it to 1 on its first read.
                Return CShort(dwPath)
            Catch ex As Exception
                Return -1
            End Try
        End Get
        Set(ByVal Value As Short)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckForReleaseBetaPreview") = Value
        End Set
    End Property
    Public Shared Property SyncroniseDB() As Boolean
        Get
            Try
                Dim storedValue As Object
                ' Defaults to True, written back on first read. A read or conversion error also
                ' gives True but writes nothing.
                storedValue = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SyncroniseDB")
                If IsNothing(storedValue) Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SyncroniseDB") = True
                    Return True
                End If
                Return CBool(storedValue)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sSqlServer, "SyncroniseDB") = Value
        End Set
    End Property
    Public Shared Property LastOperationFinished() As Boolean
        Get
            Try
                Dim storedValue As Object
                ' Same pattern as SyncroniseDB, under the main key, and likewise for
                ' ShrinkAlwaysWhenOperationFinished and RefreshLicence below.
                storedValue = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LastOperationFinished")
                If IsNothing(storedValue) Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LastOperationFinished") = True
                    Return True
                End If
                Return CBool(storedValue)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LastOperationFinished") = Value
        End Set
    End Property
    Public Shared Property ShrinkAlwaysWhenOperationFinished() As Boolean
        Get
            Try
                Dim storedValue As Object
                storedValue = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "ShrinkAlwaysWhenOperationFinished")
                If IsNothing(storedValue) Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "ShrinkAlwaysWhenOperationFinished") = True
                    Return True
                End If
                Return CBool(storedValue)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "ShrinkAlwaysWhenOperationFinished") = Value
        End Set
    End Property
    Public Shared Property CheckForUpdatesAtStartupToken() As String
        Get
            Try
                Dim dwPath As Object
                ' Absent values and errors both give String.Empty; nothing is written back.
                ' OpenCntToken, TokenID, CA, PcID and LastUpdateCheckDate follow the same rule.
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckForUpdatesAtStartupToken")
                If IsNothing(dwPath) Then
                    Return String.Empty
                End If
                Return CStr(dwPath)
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CheckForUpdatesAtStartupToken") = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads the count, adds one and writes it back through the property. An absent or unreadable
    ''' count therefore becomes 1.
    ''' </summary>
    Public Shared Sub OpenMelvotixCountAddOne()
        OpenMelvotixCount += 1
    End Sub
    Public Shared Property OpenMelvotixCount() As Integer
        Get
            Try
                Dim dwPath As Object
                dwPath = Registration.ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "OpenMelvotixCount")
                If IsNothing(dwPath) Then
                    Return 0
                End If
                ' Val reads the leading number of the stored text, e.g. 12abc gives 12 and abc
                ' gives 0, so a damaged value does not raise an error.
                Return CInt(Val(dwPath))
            Catch ex As Exception
                Return 0
            End Try
        End Get
        Set(ByVal Value As Integer)
            ' The count is stored as text, which is why the getter parses it back with Val.
            Registration.WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "OpenMelvotixCount") = CInt(Val(Value)).ToString
        End Set
    End Property
    Public Shared Property OpenCntToken() As String
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "OpenCntToken")
                If IsNothing(dwPath) Then
                    Return ""
                End If
                Return CStr(dwPath)
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "OpenCntToken") = Value
        End Set
    End Property
    Public Shared Property TokenID() As String
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TokenID")
                If IsNothing(dwPath) Then
                    Return ""
                End If
                Return CStr(dwPath)
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "TokenID") = Value
        End Set
    End Property
    Public Shared Property RefreshLicence() As Boolean
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "RefreshLicence")
                If IsNothing(dwPath) Then
                    WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "RefreshLicence") = True
                    Return True
                End If
                Return CBool(dwPath)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "RefreshLicence") = Value
        End Set
    End Property
    Public Shared Property CA() As String
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CA")
                If IsNothing(dwPath) Then
                    Return ""
                End If
                Return CStr(dwPath)
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "CA") = Value
        End Set
    End Property
    Public Shared Property PcID() As String
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "PcID")
                If IsNothing(dwPath) Then
                    Return ""
                End If
                Return CStr(dwPath)
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "PcID") = Value
        End Set
    End Property
    Public Shared Property LastUpdateCheckDate() As String
        Get
            Try
                Dim dwPath As Object
                dwPath = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LastUpdateCheckDate")
                If IsNothing(dwPath) Then
                    Return ""
                End If
                Return CStr(dwPath)
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "LastUpdateCheckDate") = Value
        End Set
    End Property
    Public Shared Property UseBulkInsert() As Boolean
        Get
            Try
                Dim storedValue As Object
                ' Defaults to True without writing the default back, unlike SyncroniseDB.
                storedValue = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "UseBulkInsert")
                If IsNothing(storedValue) Then
                    Return True
                End If
                Return CBool(storedValue)
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal Value As Boolean)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "UseBulkInsert") = Value
        End Set
    End Property
    Public Shared Property MoveDataSetToDBRowCount() As Integer
        Get
            Dim returnValue As Object
            ' An absent value is written as 1000 and returned. There is no Try here, so a stored
            ' value CInt cannot convert throws to the caller.
            returnValue = ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MoveDataSetToDBRowCount")
            If IsNothing(returnValue) Then
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MoveDataSetToDBRowCount") = 1000
                Return 1000
            Else
                Return CInt(returnValue)
            End If
        End Get
        Set(ByVal Value As Integer)
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, "MoveDataSetToDBRowCount") = Value
        End Set
    End Property

    Public Shared Property GUIType() As GUITypes
        Get

            Try
                ' Stored as the member name and parsed back with Enum.Parse, which is
                ' case-sensitive here and also accepts numeric text. An absent value makes CStr
                ' give Nothing, so Parse throws, as it does for an unknown name. Both cases write
                ' Standard and return it.
                Return CType([Enum].Parse(GetType(GUITypes), CStr(ReadRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, GUITypeKey))), GUITypes)
            Catch ex As Exception
                Debug.Print(ex.Message)
                Dim subk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sMelvoTixKey & "\" & GUITypeKey)
                WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, GUITypeKey) = GUITypes.Standard.ToString()
                If Not IsNothing(subk) Then subk.Close()
                Return GUITypes.Standard
            End Try
        End Get
        Set(ByVal Value As GUITypes)
            ' Writes the member name, the form the getter parses.
            WriteRegistry(Microsoft.Win32.Registry.CurrentUser, sMelvoTixKey, GUITypeKey) = Value.ToString()
        End Set
    End Property
    ''' <summary>
    ''' Chooses which stored timeout (TimeOutShort, TimeOutMedium or TimeOutLong) is appended as
    ''' Connect Timeout. The other names are the ones callers use for the same three.
    ''' </summary>
    Public Enum TimeOut
        ''' <summary>
        ''' Only these three values are distinct. The Select blocks in SqlMasterConstr, SqlConstr
        ''' and ConnectionString switch on them, so every alias below lands in one of their cases.
        ''' </summary>
        [Short] = 0
        Medium = 1
        [Long] = 2
        ''' <summary>
        ''' Normal is the default of SqlConstr and ConnectionString, so a call without a TimeOut
        ''' appends TimeOutShort.
        ''' </summary>
        Normal = [Short]
        Standard = [Short]
        [Default] = [Short]
        Fast = [Short]
        ShortTime = [Short]
        DBShort = [Short]
        _System = [Short]
        ''' <summary>
        ''' Aliases of Medium append TimeOutMedium, 1200 unless changed.
        ''' </summary>
        Extended = Medium
        OneMinute = Medium
        Md1Min = Medium
        _30MIN = Medium
        ''' <summary>
        ''' Aliases of Long, None among them, append TimeOutLong, which defaults to 0.
        ''' </summary>
        LongRunning = [Long]
        LongTime = [Long]
        longTimeout = [Long]
        DBLong = [Long]
        taskMaxTimeOut = [Long]
        None = [Long]
    End Enum

End Class
