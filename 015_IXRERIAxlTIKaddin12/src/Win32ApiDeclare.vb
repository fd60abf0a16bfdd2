''' <summary>
''' Declares the ANSI ("A") entry points of the advapi32 registry functions, the kernel32 profile
''' (.ini) functions and hhctrl's HtmlHelp, with every handle passed as an Integer. Registry work
''' follows a fixed order: RegCreateKeyEx or RegOpenKeyEx writes a handle into lResult, the query,
''' set and flush calls take that handle as lKey, and RegCloseKey releases it. RegSetValueExA is
''' declared twice so that the same entry point can take either a string or an integer as its data.
''' For REG_DWORD data, lLenData is 4 bytes. The profile readers fill a String buffer supplied by
''' the caller, up to nSize characters, and return the count copied. The module also holds the
''' shared cubeMode flag.
''' </summary>
Module Win32ApiDeclare

    '+++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Уничтожаем ключ

    Declare Function RegDeleteKey Lib "advapi32" Alias "RegDeleteKeyA" (ByVal lKey As Integer, ByVal sValue As String) As Integer
    ' Извлекаем тип информации и data.
    Declare Function RegQueryValueEx Lib "advapi32" _
  Alias "RegQueryValueExA" (ByVal lKey As Integer, _
  ByVal sValueName As String, ByVal lReserved As Integer, _
  ByRef lType As Integer, ByRef sData As Integer, _
  ByRef lLen As Integer) As Integer

    Declare Function RegFlushKey Lib "advapi32" (ByVal lKey As Integer) As Integer

    Declare Function RegCloseKey Lib "advapi32" Alias "RegCloseKey" (ByVal lKey As Integer) As Integer

    ' Создаем новый ключ или открываем существующий
    Declare Function RegCreateKeyEx Lib "advapi32" Alias "RegCreateKeyExA" _
          (ByVal lKey As Integer, _
           ByVal sSubKey As String, _
           ByVal lReserved As Integer, _
           ByVal sClass As String, _
           ByVal lOptions As Integer, _
           ByVal lDesired As Integer, _
           ByRef lSecurityAttributes As Integer, _
           ByRef lResult As Integer, _
           ByRef lDisposition As Integer) As Integer
    ' открываем существующий ключ
    Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" _
     (ByVal lKey As Integer, ByVal sSubKey As String, _
     ByVal lOptions As Integer, _
     ByVal lDesired As Integer, ByRef lResult As Integer) As Integer

    ''' <summary>
    ''' Same entry point as RegSetValueExDW; two declarations let strings and integers marshal
    ''' differently. For REG_SZ, lLenData counts bytes including the terminating null.
    ''' </summary>
    ' The name and text go in as plain ANSI strings under Mono too (see OSRegCreateKey in Win32ApiRegistration).
    Declare Function RegSetValueExSZ Lib "advapi32" Alias "RegSetValueExA" _
     (ByVal lKey As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal sValueName As String, _
     ByVal lReserved As Integer, _
     ByVal lType As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpData As String, _
     ByVal lLenData As Integer) As Integer

    Declare Function RegSetValueExDW Lib "advapi32" _
     Alias "RegSetValueExA" (ByVal lKey As Integer, _
     ByVal sValueName As String, ByVal lReserved As Integer, _
     ByVal lType As Integer, ByVal lpData As Integer, _
     ByVal lLenData As Integer) As Integer

    Declare Function WritePrivateProfileSection Lib "kernel32" Alias "WritePrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpString As String, ByVal lpFilename As String) As Integer
    Declare Function GetPrivateProfileSectionNames Lib "kernel32" Alias "GetPrivateProfileSectionNamesA" (ByVal lpReturnBuffer As String, ByVal nSize As Integer, ByVal lpName As String) As Integer
    Declare Function GetPrivateProfileSection Lib "kernel32" Alias "GetPrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFilename As String) As Integer
    Declare Function GetProfileSection Lib "kernel32" Alias "GetProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Integer) As Integer
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal sSetting As String, ByVal sFilename As String) As Integer
    Declare Function GetProfileString Lib "kernel32" Alias "GetProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal sDefault As String, ByVal sReturnString As String, ByVal lReturnSize As Integer) As Integer
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal sDefault As String, ByVal sReturnString As String, ByVal lReturnSize As Integer, ByVal sFilename As String) As Integer

    Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpSection As String, ByVal sKEY As String, ByVal lDefault As Integer, ByVal sFilename As String) As Integer

    Declare Function WriteProfileString Lib "kernel32" Alias "WriteProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal sSetting As String) As Integer

    Declare Function HtmlHelpLongArg Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer

    Public cubeMode As Boolean

End Module
