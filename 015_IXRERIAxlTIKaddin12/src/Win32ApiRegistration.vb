' Reads and writes per-user settings under Software\IXRERIA in HKEY_CURRENT_USER, using two
' mechanisms side by side: ANSI advapi32 calls wrapped in small helpers, and
' My.Computer.Registry.GetValue for some of the reads. Every write follows the same order:
' CreateUserKey makes sure the key exists, OpenUserKey gets a handle, RegSetValueExSZ stores a
' REG_SZ value, RegFlushKey is called, and the handle is closed. Reads through RegOpenKey record
' the opened handle and its full path text in the module-level hkeyCache. The install-folder
' lookups fall back to the folder reported by My.Application.Info when the registry holds no
' usable path.
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports Microsoft.Office.Interop

Module Win32ApiRegistration

#Region " REGISTRY "

    ''' <summary>
    ''' Pairs an open registry handle with the full path text it was opened under, such as
    ''' "HKEY_CURRENT_USER\Software\IXRERIA\Tik"; instances live only in hkeyCache.
    ''' </summary>
    Private Structure HKEY_CACHE
        Dim HKEY As Integer
        Dim strHkey As String
    End Structure

    ''' <summary>
    ''' Each of these paths is relative; every method in this module uses it under
    ''' HKEY_CURRENT_USER, either through the default root argument or a "HKEY_CURRENT_USER\"
    ''' prefix.
    ''' </summary>
    Public Const sTikKey As String = "Software\IXRERIA\Tik"
    Private Const sMelvoTixKey As String = "Software\IXRERIA\MelvoTix"
    Private Const sMelvoTixPathKey As String = "Software\IXRERIA\App Paths\MelvoTix.exe"
    Private Const sMelvoTix4PathKey As String = "Software\IXRERIA\MelvoTix 17"
    Private Const sTikAppPathKey As String = "Software\IXRERIA\App Paths\TiK.xla"
    ''' <summary>
    ''' This is the same path as sMelvoTix4PathKey, so InstallPath read through either constant is
    ''' one registry value.
    ''' </summary>
    Private Const sMivibexNetKey As String = "Software\IXRERIA\MelvoTix 17"

    ''' <summary>
    ''' Predefined Win32 root handles; as untyped hex literals they become Integer, so
    ''' &amp;H80000000 is negative and matches the Integer handle parameters and the Select Case in
    ''' strGetPredefinedHKEYString.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT = &H80000000
    Public Const HKEY_CURRENT_USER = &H80000001
    Public Const HKEY_LOCAL_MACHINE = &H80000002
    Public Const HKEY_USERS = &H80000003

    ''' <summary>
    ''' Win32 status codes compared against the Integer results of the API calls; 0 means success.
    ''' </summary>
    Private Const ERROR_SUCCESS As Short = 0
    Private Const ERROR_NO_MORE_ITEMS As Short = 259

    ''' <summary>
    ''' Win32 registry value type codes; REG_SZ is the only type that RegQueryStringValue accepts
    ''' and that the write methods here pass.
    ''' </summary>
    Private Const REG_SZ As Short = 1
    Private Const REG_BINARY As Short = 3
    Private Const REG_DWORD As Short = 4

    ''' <summary>
    ''' Stays Nothing until AddHkeyToCache first runs, and grows by one slot per new handle;
    ''' RegCloseKey does not remove entries.
    ''' </summary>
    Private hkeyCache() As HKEY_CACHE          ' array of "open" hkeys

    Private Declare Function OSRegCloseKey Lib "advapi32" _
    Alias "RegCloseKey" (ByVal HKEY As Integer) As Integer

    ' Names and text go in as plain ANSI strings: Mono hands a Declare's ByVal String back by its length in characters,
    ' which cuts the UTF-8 of a Hebrew name ("Partial byte sequence").
    Private Declare Function OSRegCreateKey Lib "advapi32" _
        Alias "RegCreateKeyA" (ByVal HKEY As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszSubKey As String, ByRef phkResult As Integer) As Integer

    Private Declare Function OSRegDeleteKey Lib "advapi32" _
    Alias "RegDeleteKeyA" (ByVal HKEY As Integer, ByVal lpszSubKey As String) As Integer

    Private Declare Function OSRegEnumKey Lib "advapi32" _
    Alias "RegEnumKeyA" (ByVal HKEY As Integer, ByVal iSubKey As Integer, _
    ByVal lpszName As String, ByVal cchName As Integer) As Integer

    ''' <summary>
    ''' RegOpenKeyA opens an existing key only, so a missing key gives a nonzero code rather than
    ''' creating it.
    ''' </summary>
    Private Declare Function OSRegOpenKey Lib "advapi32" _
        Alias "RegOpenKeyA" (ByVal HKEY As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszSubKey As String, ByRef phkResult As Integer) As Integer

    ''' <summary>
    ''' Because lpbData is a Declare's ByVal String, the text the API writes into it is copied back
    ''' into the caller's string, so the caller must size the buffer first; cbData goes in as the
    ''' buffer size and comes back as the byte count used.
    ''' </summary>
    Private Declare Function OSRegQueryValueEx Lib "advapi32" _
    Alias "RegQueryValueExA" (ByVal HKEY As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszValueName As String, _
    ByVal dwReserved As Integer, ByRef lpdwType As Integer, ByVal lpbData As String, _
    ByRef cbData As Integer) As Integer
    ' The same with no buffer (VB6's ByVal 0&), which asks only for the value's type and size.
    Private Declare Function OSRegQueryValueEx Lib "advapi32" _
    Alias "RegQueryValueExA" (ByVal HKEY As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszValueName As String, _
    ByVal dwReserved As Integer, ByRef lpdwType As Integer, ByVal lpbData As IntPtr, ByRef cbData As Integer) As Integer
    Private Declare Function OSRegSetValueEx Lib "advapi32" _
    Alias "RegSetValueExA" (ByVal HKEY As Integer, ByVal lpValueName As String, _
    ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpData As String, _
    ByVal cbData As Integer) As Integer

    ''' <summary>
    ''' lpData has no ByVal, so it goes by reference and the API receives the address of the Integer
    ''' as its data pointer, which is the form a 4-byte REG_DWORD write needs.
    ''' </summary>
    Private Declare Function OSRegSetValueNumEx Lib "advapi32" _
        Alias "RegSetValueExA" (ByVal HKEY As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, lpData As Integer, ByVal cbData As Integer) As Integer

    ''' <summary>
    ''' SHDeleteKeyA removes the named key together with all of its subkeys and values.
    ''' </summary>
    Private Declare Function RegDeleteAllKey Lib "Shlwapi" _
    Alias "SHDeleteKeyA" (ByVal HKEY As Integer, ByVal lpszSubKey As String) As Integer

    Private Declare Function LoadLibrary Lib "kernel32" _
    Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer

    Private Declare Function FreeLibrary Lib "kernel32" _
       (ByVal hLibModule As Integer) As Integer

    Private Declare Function RegRestoreKey Lib "advapi32" _
    Alias "RegRestoreKeyA" (ByVal HKEY As Integer, ByVal lpFile As String, _
    ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' A zero lpSecurityAttributes is passed as a null pointer; RegSaveKey writes the key in the
    ''' registry's binary hive format, not as .reg text.
    ''' </summary>
    Private Declare Function RegSaveKey Lib "advapi32" Alias "RegSaveKeyA" _
    (ByVal HKEY As Integer, ByVal lpFile As String, ByVal lpSecurityAttributes As Integer) As Integer

    Private Declare Function GetCurrentProcessId Lib "kernel32" () As Integer

    Public Declare Function ExtractFileFromCab Lib "vb6stkit.dll" (ByVal Cab As String, ByVal File As String, ByVal Dest As String, ByVal iCab As Integer, ByVal sSrc As String) As Integer

    ''' <summary>
    ''' Opens the key if it already exists or creates it along with any missing parent keys; it
    ''' returns the handle or 0 on any failure, so callers test for nonzero.
    ''' </summary>
    Public Function CreateUserKey(ByRef sSubKey As String, Optional ByRef HKEY As Integer = HKEY_CURRENT_USER) As Integer
        Dim lHandle As Integer ' returns created Hkey

        If OSRegCreateKey(HKEY, sSubKey, lHandle) _
            = ERROR_SUCCESS Then
            CreateUserKey = lHandle
        Else
            CreateUserKey = 0
        End If
    End Function

    ''' <summary>
    ''' Same contract as CreateUserKey but never creates the key, and unlike RegOpenKey it does not
    ''' record the handle in hkeyCache.
    ''' </summary>
    Public Function OpenUserKey(ByRef sKeyName As String, Optional ByRef HKEY As Integer = HKEY_CURRENT_USER) As Integer
        Dim lHandle As Integer
        Dim rc As Integer
        rc = OSRegOpenKey(HKEY, sKeyName, lHandle)
        If rc = ERROR_SUCCESS Then
            OpenUserKey = lHandle
        Else
            OpenUserKey = 0
        End If
    End Function

    ''' <summary>
    ''' Works in two passes: the first call has no buffer and learns the value's type and its size
    ''' in bytes, and the second fills a buffer of that size. It returns True only when both calls
    ''' succeed, and strData changes only then.
    ''' </summary>
    Private Function RegQueryStringValue(ByVal HKEY As Integer, _
        ByVal strValueName As String, ByRef strData As String) As Boolean

        Dim rc As Integer            ' return code
        Dim lDataTypeValue As Integer
        Dim lValueLength As Integer
        Dim sValue As String

        Dim Result As Boolean

        ' retrieve nul terminated string value lengths 
        rc = OSRegQueryValueEx(HKEY, strValueName, 0&, lDataTypeValue, IntPtr.Zero, lValueLength)
        If rc = ERROR_SUCCESS Then

            ' REG_EXPAND_SZ, REG_DWORD and every other type fall through here, returning False
            ' with strData untouched.
            If lDataTypeValue = REG_SZ Then
                ' The size from the first call is in bytes and includes the terminating nul, e.g.
                ' 6 for "Hello", so the buffer has room for it.
                sValue = Space(lValueLength)
                ' retrieve string value
                Try

                    ' A type of 0 is passed because the first call already checked it; an
                    ' exception from the call is reported through MsgBox instead of propagating.
                    rc = OSRegQueryValueEx(HKEY, strValueName, 0&, 0, sValue, lValueLength)

                Catch ex As Exception

                    MsgBox(ex, False)

                End Try

                If rc = ERROR_SUCCESS Then
                    Result = True
                    strData = StringFromBuffer(sValue)
                End If
            End If
        End If

        ' return buffered string value
        RegQueryStringValue = Result
    End Function

    ''' <summary>
    ''' Turns the Win32 code into a Boolean: True only for ERROR_SUCCESS.
    ''' </summary>
    Private Function RegCloseKey(ByVal HKEY As Integer) As Boolean
        Dim rc As Integer
        rc = OSRegCloseKey(HKEY)
        RegCloseKey = rc = ERROR_SUCCESS
    End Function


    ''' <summary>
    ''' On success phkResult holds a new handle that the caller must pass to RegCloseKey; on failure
    ''' it returns False and nothing is added to the cache.
    ''' </summary>
    Private Function RegOpenKey(ByVal HKEY As Integer, _
        ByVal lpszSubKey As String, ByRef phkResult As Integer) As Boolean
        Dim rc As Integer
        Dim Result As Boolean
        Dim strHkey As String
        strHkey = strGetHKEYString(HKEY)
        rc = OSRegOpenKey(HKEY, lpszSubKey, _
                        phkResult)

        If rc = ERROR_SUCCESS Then
            Result = True
            ' The path is built from the parent handle before the open. For example,
            ' HKEY_CURRENT_USER and "Software\IXRERIA\Tik" give
            ' "HKEY_CURRENT_USER\Software\IXRERIA\Tik".
            AddHkeyToCache(phkResult, strHkey & "\" & lpszSubKey)
        End If
        RegOpenKey = Result
    End Function


    ''' <summary>
    ''' When the handle already has an entry, its path is overwritten in place; otherwise one slot
    ''' is appended and filled.
    ''' </summary>
    Private Sub AddHkeyToCache(ByVal HKEY As Integer, _
        ByVal strHkey As String)
        Dim intIndex As Short

        ' it is more efficient to just check for an
        ' invalid hkey
        intIndex = intGetHKEYIndex(HKEY)
        If intIndex < 0 Then
            ' hkey not in array, so add it
            On Error Resume Next
            ' UBound raises an error while hkeyCache is Nothing; Resume Next turns that into
            ' Err.Number, and the array is then created with one slot. Example: with entries 0 and
            ' 1, UBound is 1, the array grows to index 2, and the new entry goes there.
            ReDim Preserve hkeyCache(UBound(hkeyCache) + 1)
            If Err.Number Then
                ' array was deleted
                ReDim hkeyCache(0)
            End If
            On Error GoTo 0
            intIndex = UBound(hkeyCache)

        End If

        hkeyCache(intIndex).HKEY = HKEY
        hkeyCache(intIndex).strHkey = strHkey

    End Sub

    ''' <summary>
    ''' Looks for a predefined root name first, then a cached path, and returns "" when neither
    ''' matches.
    ''' </summary>
    Private Function strGetHKEYString(ByVal HKEY As Integer) As String
        Dim strPredefinedHkey As String
        Dim sngCacheIndex As Short

        strGetHKEYString = ""

        strPredefinedHkey = strGetPredefinedHKEYString(HKEY)
        If Len(strPredefinedHkey) > 0 Then
            strGetHKEYString = strPredefinedHkey
            Exit Function
        End If

        sngCacheIndex = intGetHKEYIndex(HKEY)
        If sngCacheIndex >= 0 Then
            strGetHKEYString = hkeyCache(sngCacheIndex).strHkey
        End If
    End Function

    ''' <summary>
    ''' Linear search that returns the first slot holding HKEY, or -1 when the handle is absent or
    ''' the array was never created; indexes are Short.
    ''' </summary>
    Private Function intGetHKEYIndex(ByVal HKEY As Integer) As Short
        Dim intMax As Short
        Dim intCount As Short

        On Error Resume Next

        intMax = UBound(hkeyCache)
        If Err.Number Then
            ' hkey array was deleted or never created
            intGetHKEYIndex = -1
            Exit Function
        End If
        On Error GoTo 0

        For intCount = 0 To intMax
            If hkeyCache(intCount).HKEY = HKEY Then
                intGetHKEYIndex = intCount
                Exit Function
            End If
        Next intCount

        ' hkey not found
        intGetHKEYIndex = -1

    End Function

    ''' <summary>
    ''' Any value that is not one of the four roots, including a handle from RegOpenKey, reaches
    ''' Case Else and yields "HKEY_CURRENT_USER".
    ''' </summary>
    Private Function strGetPredefinedHKEYString(ByVal HKEY As Integer) As String
        Select Case HKEY
            Case HKEY_CLASSES_ROOT
                strGetPredefinedHKEYString = "HKEY_CLASSES_ROOT"
            Case HKEY_CURRENT_USER
                strGetPredefinedHKEYString = "HKEY_CURRENT_USER"
            Case HKEY_LOCAL_MACHINE
                strGetPredefinedHKEYString = "HKEY_LOCAL_MACHINE"
            Case HKEY_USERS
                strGetPredefinedHKEYString = "HKEY_USERS"
            Case Else
                strGetPredefinedHKEYString = "HKEY_CURRENT_USER"
        End Select
    End Function

    ''' <summary>
    ''' Stores sKeyString as a REG_SZ value named sKeyName under the MelvoTix key, or under a subkey
    ''' of it when DirName is given, and creates the key when it is missing.
    ''' </summary>
    Public Function RegKeyUserWrite(ByRef sKeyName As String, ByRef sKeyString As String, Optional ByRef DirName As String = "") As Integer
        Dim lHandle As Integer, Result As Integer
        Dim sSubKeyPath As String
        Dim lDataSize As Integer, lDataTypeValue As Integer
        ' An empty DirName targets the MelvoTix key itself, while "Menu" targets
        ' "Software\IXRERIA\MelvoTix\Menu".
        If DirName = "" Then
            sSubKeyPath = sMelvoTixKey
        Else
            sSubKeyPath = "Software\IXRERIA\MelvoTix\" & DirName
        End If
        If CreateUserKey(sSubKeyPath) <> 0 Then
            ' open sub key
            lHandle = OpenUserKey(sSubKeyPath)
            If lHandle <> 0 Then
                ' The size is the character count from Len, e.g. 3 for "abc", which for
                ' single-byte ANSI text equals the byte count.
                lDataSize = Len(sKeyString)
                lDataTypeValue = REG_SZ
                Result = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, sKeyString, lDataSize)
                RegFlushKey(lHandle)
                ' The returned Integer comes from the close, not the write: Boolean True converts
                ' to -1, so the result is -1 when the key was opened and closed and 0 when
                ' creating or opening failed.
                Result = RegCloseKey(lHandle)
            End If
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Returns "" when the key cannot be opened or when the value is missing or not REG_SZ, so an
    ''' empty result does not tell these cases apart.
    ''' </summary>
    Public Function RegKeyUserRead(ByRef sKeyName As String, Optional ByRef DirName As String = "") As String
        Dim Hkey As Integer
        Dim strBuffer As String
        Dim PathKey As String

        strBuffer = ""
        If DirName = "" Then
            PathKey = sMelvoTixKey
        Else
            PathKey = "Software\IXRERIA\MelvoTix\" & DirName
        End If
        If RegOpenKey(HKEY_CURRENT_USER, PathKey, Hkey) Then
            RegQueryStringValue(Hkey, sKeyName, strBuffer)
            RegCloseKey(Hkey)
        End If

        Return strBuffer
    End Function

    ''' <summary>
    ''' Saves the MelvoTix key, or the given subkey, with RegSaveKey and returns the Win32 result
    ''' code as text: "0" on success, another number on failure, and "" when the key could not be
    ''' opened.
    ''' </summary>
    Public Function RegKeyUserSaveToFile(Optional ByRef DirName As String = "") As String
        Dim Hkey As Integer
        Dim strBuffer As String
        Dim PathKey As String
        Dim TikPath As String

        strBuffer = ""
        If DirName = "" Then
            PathKey = sMelvoTixKey
        Else
            PathKey = "Software\IXRERIA\MelvoTix\" & DirName
        End If
        ' This name has no folder, so it resolves against the process's current directory.
        TikPath = "Tik2.reg"
        If RegOpenKey(HKEY_CURRENT_USER, PathKey, Hkey) Then
            ' The Integer result is converted implicitly to a String, e.g. 0 becomes "0".
            strBuffer = RegSaveKey(Hkey, TikPath, 0)
            RegCloseKey(Hkey)
        End If

        Return strBuffer
    End Function

    ''' <summary>
    ''' GetValue gives Nothing both when the key is missing and when InstallPath is absent, since
    ''' Nothing is the default passed; either case returns False with InstallDir set to "".
    ''' </summary>
    Public Function GetInstallDirMelvotixNet(ByRef InstallDir As String) As Boolean

        Dim sTikXLAinstPath As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & sMelvoTix4PathKey, "InstallPath", Nothing)
        If IsNothing(sTikXLAinstPath) Then
            InstallDir = ""
            Return False
        End If

        InstallDir = sTikXLAinstPath
        Return True
    End Function


    ''' <summary>
    ''' Returns True whenever the key opens, even if "Path" is absent or not REG_SZ; in that case
    ''' InstallDir is "".
    ''' </summary>
    Public Function GetMelvoTixInstallDir(ByRef InstallDir As String) As Boolean
        Dim Hkey As Integer
        Dim strBuffer As String

        strBuffer = ""
        If RegOpenKey(HKEY_CURRENT_USER, sMelvoTixPathKey, Hkey) Then
            RegQueryStringValue(Hkey, "Path", strBuffer)
            InstallDir = strBuffer
            RegCloseKey(Hkey)
            Return True
        Else
            InstallDir = ""
            Return False
        End If
    End Function

    ''' <summary>
    ''' Uses InstallPath when GetInstallDirMelvotixNet finds it and otherwise uses the folder that
    ''' My.Application.Info reports for this code.
    ''' </summary>
    Public Function InstallPathMelvotix4() As String
        Dim ApplicationDir As String = ""

        If Not GetInstallDirMelvotixNet(ApplicationDir) Then
            ApplicationDir = My.Application.Info.DirectoryPath
        End If
        Return ApplicationDir
    End Function


    ''' <summary>
    ''' Reads LastOpenedPath under the TiK.xla path key; StoreLastTiKPathInRegistry writes
    ''' DefaultTiKPath under that key, and StoreLastMelvotixPathInRegistry writes LastOpenedPath
    ''' under the MelvoTix.exe key.
    ''' </summary>
    Public Function GetLastTiKPath(ByRef InstallDir As String) As Boolean

        Dim sTikXLAinstPath As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & sTikAppPathKey, "LastOpenedPath", Nothing)
        If IsNothing(sTikXLAinstPath) Then
            InstallDir = ""
            Return False
        End If

        InstallDir = sTikXLAinstPath
        Return True
    End Function

    ''' <summary>
    ''' Records this code's folder as LastOpenedPath and its version as Version under the
    ''' MelvoTix.exe path key, flushing after each value and closing once at the end.
    ''' </summary>
    Public Sub StoreLastMelvotixPathInRegistry()
        Dim lResult As Integer
        Dim strBuffer As String, sKeyName As String
        Dim lDataSize As Integer, lDataTypeValue As Integer
        Dim lHandle As Integer
        If CreateUserKey(sMelvoTixPathKey) <> 0 Then
            ' open sub key
            lHandle = OpenUserKey(sMelvoTixPathKey)
            If lHandle <> 0 Then

                sKeyName = "LastOpenedPath"
                strBuffer = My.Application.Info.DirectoryPath
                lDataSize = Len(strBuffer)
                lDataTypeValue = REG_SZ
                lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                RegFlushKey(lHandle)

                sKeyName = "Version"
                strBuffer = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
                lDataSize = Len(strBuffer)
                lDataTypeValue = REG_SZ
                lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                RegFlushKey(lHandle)

                lResult = RegCloseKey(lHandle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The getter reads through GetValue and returns "" when the key or value is missing, while the
    ''' setter writes through the API and creates the key if needed.
    ''' </summary>
    Public Property RegStr(ByVal Key As String) As String
        Get
            Dim sTikXLAinstPath As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & _
                    sMivibexNetKey, Key, Nothing)
            If IsNothing(sTikXLAinstPath) Then
                Return ""
            End If
            Return sTikXLAinstPath
        End Get
        Set(ByVal Value As String)
            Dim lResult As Integer
            Dim strBuffer As String, sKeyName As String
            Dim lDataSize As Integer, lDataTypeValue As Integer
            Dim lHandle As Integer

            If CreateUserKey(sMivibexNetKey) <> 0 Then
                ' open sub key
                lHandle = OpenUserKey(sMivibexNetKey)
                If lHandle <> 0 Then
                    ' Only the setter trims the name, so setting " A " writes "A", while the
                    ' getter looks up Key exactly as it is given.
                    sKeyName = Trim(Key)
                    strBuffer = Value
                    lDataSize = Len(strBuffer)
                    lDataTypeValue = REG_SZ
                    lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                    RegFlushKey(lHandle)
                    lResult = RegCloseKey(lHandle)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same key and values as RegStr, with the same trimming difference
    ''' between getter and setter.
    ''' </summary>
    Public Property RegStrLOCYAH(ByVal Key As String) As String
        Get
            Dim sTikXLAinstPath As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & _
                    sMivibexNetKey, Key, Nothing)
            If IsNothing(sTikXLAinstPath) Then
                Return ""
            End If
            Return sTikXLAinstPath
        End Get
        Set(ByVal Value As String)
            Dim lResult As Integer
            Dim strBuffer As String, sKeyName As String
            Dim lDataSize As Integer, lDataTypeValue As Integer
            Dim lHandle As Integer

            If CreateUserKey(sMivibexNetKey) <> 0 Then
                ' open sub key
                lHandle = OpenUserKey(sMivibexNetKey)
                If lHandle <> 0 Then
                    sKeyName = Trim(Key)
                    strBuffer = Value
                    lDataSize = Len(strBuffer)
                    lDataTypeValue = REG_SZ
                    lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                    RegFlushKey(lHandle)
                    lResult = RegCloseKey(lHandle)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same behaviour as RegStr, but on the Tik settings key.
    ''' </summary>
    Public Property RegStrTiK(ByVal Key As String) As String
        Get
            Dim sTikXLAinstPath As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & _
                    sTikKey, Key, Nothing)
            If IsNothing(sTikXLAinstPath) Then
                Return ""
            End If
            Return sTikXLAinstPath
        End Get
        Set(ByVal Value As String)
            Dim lResult As Integer
            Dim strBuffer As String, sKeyName As String
            Dim lDataSize As Integer, lDataTypeValue As Integer
            Dim lHandle As Integer

            If CreateUserKey(sTikKey) <> 0 Then
                ' open sub key
                lHandle = OpenUserKey(sTikKey)
                If lHandle <> 0 Then
                    sKeyName = Trim(Key)
                    strBuffer = Value
                    lDataSize = Len(strBuffer)
                    lDataTypeValue = REG_SZ
                    lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                    RegFlushKey(lHandle)
                    lResult = RegCloseKey(lHandle)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores TikPath as DefaultTiKPath under the TiK.xla path key, creating that key when it is
    ''' missing.
    ''' </summary>
    Public Sub StoreLastTiKPathInRegistry(ByRef TikPath As String)
        Dim lResult As Integer
        Dim strBuffer As String, sKeyName As String
        Dim lDataSize As Integer, lDataTypeValue As Integer
        Dim lHandle As Integer
        If CreateUserKey(sTikAppPathKey) <> 0 Then
            ' open sub key
            lHandle = OpenUserKey(sTikAppPathKey)
            If lHandle <> 0 Then

                sKeyName = "DefaultTiKPath"
                strBuffer = TikPath
                lDataSize = Len(strBuffer)
                lDataTypeValue = REG_SZ
                lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                RegFlushKey(lHandle)

                lResult = RegCloseKey(lHandle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the Menu subkey of the MelvoTix key, and does nothing when the MelvoTix key cannot
    ''' be opened.
    ''' </summary>
    Public Function DeleteMenuSettings() As Boolean
        Dim lResult As Integer

        Dim lHandle As Integer

        lHandle = OpenUserKey(sMelvoTixKey)
        If lHandle <> 0 Then

            ' SHDeleteKey removes Menu with all of its subkeys; the fallback RegDeleteKeyA deletes
            ' the key through the plain advapi32 call.
            If ShlwapiInstalled() Then
                lResult = RegDeleteAllKey(lHandle, "Menu")
            Else

                lResult = OSRegDeleteKey(lHandle, "Menu")
            End If
            RegFlushKey(lHandle)

            lResult = RegCloseKey(lHandle)
        End If
    End Function

    ''' <summary>
    ''' Probes for the library by loading it and freeing it at once; a zero module handle leaves the
    ''' result at its default of False.
    ''' </summary>
    Private Function ShlwapiInstalled() As Boolean
        Dim lngModule As Integer

        lngModule = LoadLibrary("Shlwapi")
        If lngModule Then
            ShlwapiInstalled = True
            FreeLibrary(lngModule)
        End If
    End Function

    ''' <summary>
    ''' The return value reports only whether the MivibexNet key opened, while InstDir always ends
    ''' up holding some path.
    ''' </summary>
    Public Function GetInstallNet(ByRef InstDir As String) As Boolean
        Dim Hkey As Integer
        Dim strBuffer As String

        strBuffer = ""
        If RegOpenKey(HKEY_CURRENT_USER, sMivibexNetKey, Hkey) Then
            RegQueryStringValue(Hkey, "InstallPath", strBuffer)
            InstDir = strBuffer
            RegCloseKey(Hkey)
            GetInstallNet = True
        Else
            InstDir = ""
            GetInstallNet = False
        End If
        ' Empty or one-character paths, after trimming, count as unset. The fallback reads the
        ' same InstallPath value again through sMelvoTix4PathKey, and otherwise uses the add-in's
        ' own folder. The return value still says only whether the key could be opened.
        If Len(Trim(InstDir)) < 2 Then
            InstDir = InstallPathMelvotix4()
            ' The check adds the executable name to the chosen folder, e.g. "D:\Apps" becomes
            ' "D:\Apps\IXRERIA.Net.exe".
            If FileExists(InstDir & "\IXRERIA.Net.exe") Then
                ' This records the add-in's own folder as INSTALLNET under the MelvoTix.exe path
                ' key, which is not necessarily the folder just checked.
                StoreNETPathInRegistry()
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes this code's folder as INSTALLNET under the MelvoTix.exe path key, creating that key
    ''' when it is missing.
    ''' </summary>
    Public Sub StoreNETPathInRegistry()
        Dim lResult As Integer
        Dim strBuffer As String, sKeyName As String
        Dim lDataSize As Integer, lDataTypeValue As Integer
        Dim lHandle As Integer
        If CreateUserKey(sMelvoTixPathKey) <> 0 Then
            ' open sub key
            lHandle = OpenUserKey(sMelvoTixPathKey)
            If lHandle <> 0 Then

                sKeyName = "INSTALLNET"
                strBuffer = My.Application.Info.DirectoryPath
                lDataSize = Len(strBuffer)
                lDataTypeValue = REG_SZ
                lResult = RegSetValueExSZ(lHandle, sKeyName, 0&, lDataTypeValue, strBuffer, lDataSize)
                RegFlushKey(lHandle)

            End If
        End If
    End Sub

#End Region ' REGISTRY

End Module
