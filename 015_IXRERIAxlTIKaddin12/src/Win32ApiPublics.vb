''' <summary>
''' Constants passed to the registry and help declarations, plus a buffer length of 255. Access
''' masks are built by OR-ing single bits: KEY_READ is 131072 Or 1 Or 8 Or 16 = 131097
''' (&amp;H20019), KEY_WRITE is 131072 Or 2 Or 4 = 131078 (&amp;H20006), and KEY_EXECUTE is the same
''' as KEY_READ. The predefined hive handles start at &amp;H80000000, so as VB Integer literals they
''' are negative numbers. The value type codes run from REG_NONE (0) to
''' REG_RESOURCE_REQUIREMENTS_LIST (10), and REG_DWORD and REG_DWORD_LITTLE_ENDIAN are both 4. The
''' two string constants are key names.
''' </summary>
Module Win32ApiPublics

    '  Длина буфера
    Public Const LenBuffer As Short = 255

    Public Const HH_HELP_CONTEXT As Short = &HF
    Public Const HH_DISPLAY_TOPIC As Short = 0

    ' Access Rights
    Public Const KEY_QUERY_VALUE As Integer = 1
    Public Const KEY_SET_VALUE As Integer = 2
    Public Const KEY_CREATE_SUB_KEY As Integer = 4
    Public Const KEY_ENUMERATE_SUB_KEYS As Integer = 8
    Public Const KEY_NOTIFY As Integer = 16
    Public Const KEY_CREATE_LINK As Integer = 32
    Public Const READ_CONTROL As Integer = 131072

    Public Const KEY_READ As Integer = READ_CONTROL Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY
    Public Const KEY_WRITE As Integer = READ_CONTROL Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY
    Public Const KEY_EXECUTE As Integer = KEY_READ
    Public Const KEY_ALL_ACCESS As Integer = &HF003F
    ' Predefined Keys.
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const HKEY_USERS As Integer = &H80000003
    Public Const HKEY_CURRENT_CONFIG As Integer = &H80000005
    Public Const HKEY_DYN_DATA As Integer = &H80000006

    Public Const REG_OPTION_NON_VOLATILE As Short = 0
    Public Const REG_OPTION_VOLATILE As Short = 1
    ' FileDispositions
    Public Const REG_CREATED_NEW_KEY As Short = 1
    Public Const REG_OPENED_EXISTING_KEY As Short = 2
    ' Predefined Value Types.
    Public Const REG_NONE As Short = 0
    Public Const REG_SZ As Short = 1
    Public Const REG_EXPAND_SZ As Short = 2
    Public Const REG_BINARY As Short = 3
    Public Const REG_DWORD As Short = 4
    Public Const REG_DWORD_LITTLE_ENDIAN As Short = 4
    Public Const REG_DWORD_BIG_ENDIAN As Short = 5
    Public Const REG_LINK As Short = 6
    Public Const REG_MULTI_SZ As Short = 7
    Public Const REG_RESOURCE_LIST As Short = 8
    Public Const REG_FULL_RESOURCE_DESCRIPTOR As Short = 9
    Public Const REG_RESOURCE_REQUIREMENTS_LIST As Short = 10
    ' Имена ключей в реестре и .ini файле
    Public Const MDBPath As String = "MDBPath"
    Public Const OpenFromMelvotix As String = "OpenFromMelvotix"

End Module
