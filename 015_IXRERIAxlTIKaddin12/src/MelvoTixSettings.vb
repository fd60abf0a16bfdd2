''' <summary>
''' Exposes, under a COM ProgId, the UI language, the activity and account number lengths, and the
''' last working folder. The constructor only settles the working folder, from the MDBPath registry
''' value or fallbacks. PalLen and ChesLen read and write through ActivityNumLen and AccountNumLen,
''' so the private fields only mirror them. Setting LastTikPath saves the folder and reloads the
''' cached values with IniTiKIni, and FiniTiKIni writes the cache back.
''' </summary>
<System.Runtime.InteropServices.ProgId("xlTIKaddin12.MelvoTixSettings")>
Public Class MelvoTixSettings

    'Default values
    Const DebugMode As Boolean = False
    ''' <summary>
    ''' 0 matches LangId.Hebrew.
    ''' </summary>
    Private DefAppUILang As Integer = 0 'Hebrew -f app UI version
    Const DefPalLen As Int16 = 4 ' default value for activity number length
    Const DefChesLen As Int16 = 5 '; default value for account number length

    'Save me defines
    Const SaveMeArrUb As Int32 = 3

    Private plUILanguage As Integer
    Private piPalLen As Int16
    Private piChesLen As Int16

    Private psMelvoTixPath As String
    Private psLastTikPath As String


    Private Sub Class_Initialize_Renamed()

        Dim DebugMode As Boolean = False


        GetMelvoTixWorkFolder()

    End Sub
    Sub New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        Dim DebugMode As Boolean = False

    End Sub
    Public Enum LangId
        Hebrew = 0
        English
        Spanish
    End Enum

    ''' <summary>
    ''' The language is held only in this object until FiniTiKIni passes it to PutLan.
    ''' </summary>
    Public Property UILanguage() As LangId
        Get
            UILanguage = plUILanguage
        End Get
        Set(ByVal Value As LangId)
            plUILanguage = Value
        End Set
    End Property

    ''' <summary>
    ''' Each read reloads ActivityNumLen, so changes made to it outside this class show through
    ''' here.
    ''' </summary>
    Public Property PalLen() As Int16
        Get
            piPalLen = ActivityNumLen
            PalLen = piPalLen
        End Get
        Set(ByVal Value As Int16)
            piPalLen = Value
            ActivityNumLen = piPalLen
        End Set
    End Property

    Public Property ChesLen() As Int16
        Get
            piChesLen = AccountNumLen
            ChesLen = piChesLen
        End Get
        Set(ByVal Value As Int16)
            piChesLen = Value
            AccountNumLen = piChesLen
        End Set
    End Property

    ''' <summary>
    ''' Reading goes to the MDBPath registry value each time; setting it stores the folder and then
    ''' reloads settings from that folder.
    ''' </summary>
    Public Property LastTikPath() As String
        Get
            psLastTikPath = RegStr("MDBPath")
            LastTikPath = psLastTikPath
        End Get
        Set(ByVal Value As String)
            psLastTikPath = Value
            RegStr("MDBPath") = psLastTikPath

            IniTiKIni()
        End Set
    End Property

    ''' <summary>
    ''' The folder is joined with "\TiK.ini", so "C:\Data" is checked as "C:\Data\TiK.ini"; without
    ''' the file, the defaults 4, 5 and 0 are cached but not saved.
    ''' </summary>
    Sub IniTiKIni()
        If FileExists(psLastTikPath & "\TiK.ini") Then

            piPalLen = ActivityNumLen
            piChesLen = AccountNumLen
            plUILanguage = iGetLan
        Else
            piPalLen = DefPalLen
            piChesLen = DefChesLen

            plUILanguage = DefAppUILang
        End If

    End Sub
    ''' <summary>
    ''' The constructor does not call IniTiKIni, so calling this before IniTiKIni or the property
    ''' setters writes zero lengths and language 0.
    ''' </summary>
    Sub FiniTiKIni()

        PutLan(plUILanguage)
        ActivityNumLen = piPalLen
        AccountNumLen = piChesLen


    End Sub

    ''' <summary>
    ''' Only an empty MDBPath leads to a search: GetLastTiKPath first, otherwise the application
    ''' folder, which is also saved as LastOpenedPath under the current user's key.
    ''' </summary>
    Private Sub GetMelvoTixWorkFolder()
        Dim t_lResult As Integer
        Dim t_lKey As Integer
        Dim t_lRetVal As Integer
        Dim t_sKeyName As String
        Dim t_sValueName As String    ' subkeys of subkey: LastOpenedPath
        Dim t_vValue As String

        If RegStr("MDBPath") = "" Then
            If GetLastTiKPath(psLastTikPath) Then
                RegStr("MDBPath") = psLastTikPath

            Else
                psLastTikPath = My.Application.Info.DirectoryPath
                RegStr("MDBPath") = My.Application.Info.DirectoryPath

                t_sKeyName = "Software\IXRERIA\Tik"
                If CreateUserKey(t_sKeyName, Win32ApiPublics.HKEY_CURRENT_USER) Then
                    t_sKeyName = "Software\IXRERIA\Tik"

                    t_lKey = OpenUserKey(t_sKeyName, Win32ApiPublics.HKEY_CURRENT_USER)
                    ' A nonzero handle means the key was opened; otherwise the value is not
                    ' written.
                    If t_lKey Then
                        t_sValueName = "LastOpenedPath"
                        t_vValue = psLastTikPath
                        t_lRetVal = RegSetValueExSZ(t_lKey, t_sValueName, 0, REG_SZ, t_vValue, Len(t_vValue))
                        ' The flush writes the value to disk before the handle is closed.
                        RegFlushKey(t_lKey)
                        t_lResult = RegCloseKey(t_lKey)
                    End If
                End If

            End If
        Else
            psLastTikPath = RegStr("MDBPath")

        End If
    End Sub
End Class
