' Holds the add-in's shared state: install paths, host name and type, settings, menu and
' event-handler objects, and the Excel application and workbook references that raise events. It
' also provides Win32 helpers that attach a form window to an Office main window, and a check on
' whether the current host name is in a given list. The constants name the database files, the OLE
' DB provider string, the query component identifiers and the host kinds.
Option Explicit On
Option Strict Off
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs
Imports System.Windows.Forms


Module Globals_Renamed

    Const DebugMode = False

    Public MelvoTixInstallPath As String
    Public MelvoTix4InstallPath As String
    Public sHostName As String
    Public HostType As Short
    Public Settings As MelvoTixSettings
    Public TikMenu As xlTikMenu

    Public TikEventHndl As TiKEvents

    Public Const MSEXCEL As String = "Microsoft Excel"
    Public Const MSWORD As String = "Microsoft Word"
    Public Const MSPPT As String = "Microsoft PowerPoint"

    ''' <summary>
    ''' Short codes for the three host kinds, declared with the same type as HostType.
    ''' </summary>
    Public Const xlApp As Short = 0
    Public Const wdApp As Short = 1
    Public Const ppApp As Short = 2

    Public Const EXCELWORKSHEETMENUNAME As String = "Worksheet Menu Bar"
    Public Const EXCELCELLMENUNAME As String = "Cell"
    Public Const MELVOTIXCOMBARNAME As String = "Melvotix17"

    'API CONSTS
    Public Declare Function GetForegroundWindow Lib "user32" () As Integer
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Public Const GWL_HWNDPARENT As Short = (-8)
    Public Const GWL_HINSTANCE As Short = (-6)
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As Integer, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer


    ''' <summary>
    ''' WithEvents lets handlers declared with Handles xlHost fire for whatever Application object
    ''' is assigned here; assigning a new object moves the handlers to it.
    ''' </summary>
    Public WithEvents xlHost As Microsoft.Office.Interop.Excel.Application
    Public WithEvents wbIndexes As Microsoft.Office.Interop.Excel.Workbook


    ''' <summary>
    ''' Reads the class name of the proposed parent and only acts when it is one of the three Office
    ''' main-frame classes, so other windows are never used as owner. For such a parent it copies
    ''' the parent's instance handle into the child, then sets the owner through GWL_HWNDPARENT and
    ''' returns the previous owner from SetWindowLong. Any other class, or a zero handle, returns 0,
    ''' and On Error Resume Next hides API failures.
    ''' </summary>
    Public Function SetNewParent(ByRef hwndChild As Integer, ByRef hwndNewParent As Integer) As Integer
        On Error Resume Next
        Dim lastErr As Integer
        Dim strParent As String
        Dim lpHdl As Integer
        ' The ANSI API writes into this padded buffer and returns the count copied, so Left trims
        ' it; e.g. a count of 6 for "XLMAIN" drops the 249 trailing spaces.
        strParent = Space(255)
        lpHdl = GetClassName(hwndNewParent, strParent, Len(strParent))
        strParent = UCase(Left(strParent, lpHdl))
        If strParent = "PP9FRAMECLASS" Or strParent = "XLMAIN" Or strParent = "OPUSAPP" Then
            If hwndNewParent <> 0 Then
                Call SetWindowLong(hwndChild, GWL_HINSTANCE, GetWindowLong(hwndNewParent, GWL_HINSTANCE))
                lastErr = SetWindowLong(hwndChild, GWL_HWNDPARENT, hwndNewParent)
            End If
        Else
            lastErr = 0
        End If
        SetNewParent = lastErr
    End Function

    ''' <summary>
    ''' Compares sHostName, which must already be set, against each element with late-bound
    ''' equality. It returns True at the first match and False when the collection is empty or
    ''' nothing matches.
    ''' </summary>
    Public Function HostIsValid(ByRef vHostNames As Object) As Boolean
        Dim i As Object
        HostIsValid = False

        For Each i In vHostNames
            If sHostName = i Then
                HostIsValid = True
                Exit Function
            End If
        Next
    End Function



    Private Sub xlHost_WorkbookActivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook) Handles xlHost.WorkbookActivate


    End Sub


    Public reLoadLang As Boolean

    Public Const tblCube As String = "TblCube"
    Public Const tblCubeDetail As String = "TblCubeDetail"
    Public Const dbName As String = "MelvotixSet.mdb"
    Public Const sCubeToTikMDB_NET As String = "CubToTikNet.mdb"
    Public Const sCubeToTikMDB_VB6 As String = "CubToTik.mdb"
    Public Const oledbProvider As String = "Provider=Microsoft.ACE.OLEDB.12.0;"
    Public Const sDbPrvider As String = "Provider=Microsoft.ACE.OLEDB.12.0;"

    Public Const tikQueryVerVB6 As String = "IXRERIACubeQ17.ClMe"
    Public Const tikQueryVerNETQ As String = "IXRERIA.TikQuery17"

End Module
