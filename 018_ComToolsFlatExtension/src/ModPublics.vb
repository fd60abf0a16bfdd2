' Wraps the Win32 ini-file functions for Plan.ini and Tik.ini under WorkPath, plus window-message
' interop, a WPF message-pump helper and constants shared across the add-in. Reads fill either a
' native buffer or a fixed string, which StringFromBuffer or ArrStringFromBuffer then split at
' null characters. GetMarginLanguage reads through IniTikRead and feeds the language state in
' ModGeneral. WorkPath must be set before any ini call, because every file path is built from it.
' GetNewApplication replaces the shared Excel instance that the ModGeneral helpers use.
Imports System.Runtime.InteropServices
Imports System.Windows.Threading
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.Melvotix.Registration

Public Module ModPublics

    ''' <summary>
    ''' LangId starts at 0 while eLang starts at 1 for the same languages, so convert when passing
    ''' values between them.
    ''' </summary>
    Public Enum LangId
        Hebrew = 0
        English = 1
        Spanish = 2
    End Enum

    ''' <summary>
    ''' Passed to the section APIs as a size in characters.
    ''' </summary>
    Public Const MAX_BUFFER As Long = 32767  'Buffer to store results
    ''' <summary>
    ''' Format sections are positive;negative;zero, and the empty zero section hides zeros. "_)"
    ''' pads positives by the width of ")" so they line up with bracketed negatives; BR shows
    ''' negatives in red, and GR also shows positives in green.
    ''' </summary>
    Public Const NumFormatBB As String = "#,##0_);(#,##0);;"
    Public Const NumFormatBB00 As String = "#,##0.00_);(#,##0.00);;"
    ''' <summary>
    ''' The trailing comma scales by a thousand, so 1234567 displays as 1,235.
    ''' </summary>
    Public Const NumFormatBB000 As String = "#,##0,_);(#,##0,);;"
    Public Const NumFormatBR As String = "#,##0_);[Red](#,##0);;"
    Public Const NumFormatBR00 As String = "#,##0.00_);[Red](#,##0.00);;"
    Public Const NumFormatBR000 As String = "#,##0,_);[Red](#,##0,);;"
    Public Const NumFormatGR As String = "[Green]#,##0_);[Red](#,##0);;"
    Public Const NumFormatGR00 As String = "[Green]#,##0.00_);[Red](#,##0.00);;"
    Public Const NumFormatGR000 As String = "[Green]#,##0,_);[Red](#,##0,);;"
    ''' <summary>
    ''' Passed as SForm to Format000, a three-character template pads "7" to "007".
    ''' </summary>
    Public Const SaifFormat As String = "000"
    Public Const BookOrAddinNamePresentError As Integer = -2146827284
    Public Const sMelvoTixKey As String = "Software\IXRERIA\MelvoTix"
    Public Const sMelvoTix4PathKey As String = "SOFTWARE\IXRERIA\MelvoTix 17"
    ''' <summary>
    ''' A full connection string is oledbProvider, then the file path, then connProps. HDR=Yes
    ''' treats the first row as column names, and IMEX=1 reads mixed-type columns as text.
    ''' </summary>
    Public Const oledbProvider As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
    Public Const connProps As String = ";Extended Properties='Excel 12.0;HDR=Yes;IMEX=1';"
    Public Const MandatoryFieldsXMLpath As String = "MandatoryMarginFields.xml"
    Public Const EXCELCONSOLODATE As String = "ExcelConsolodate.xlsX"
    Public Const PLAN_INI As String = "Plan.ini"
    Public Const TIK_INI As String = "Tik.ini"
    Public Const sIniCustomSourceFieldsSection As String = "ACTX"
    Public Const sIniSelectedMargin As String = "SelectedMargin"
    Public Const sDataDirectory As String = "Data"
    Public Const sFlatOutput As String = "FlatOutput.xlsx"
    Public Const PLANERR As String = "PlanErr"
    Public Const PLANLOG As String = "PLANLOG.rtf"
    ''' <summary>
    ''' Indexed from 1 by ReturnPosition.
    ''' </summary>
    Public Const ABC As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public Const X As String = "X"
    Public Const chrDelimeter As String = "_D_"
    Public Const MFields As Integer = 13

    Public UILanguage As Integer

    ' Function to read the Private profile string values of 32765 Character length...
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal sDefault As String, ByVal sReturnString As String, ByVal lReturnSize As Integer, ByVal sFilename As String) As Integer

    ' Function to Write the Private profile string values....
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal sSetting As String, ByVal sFilename As String) As Integer

    ''' <summary>
    ''' No CharSet is given, so the ANSI form is used, which matches the PtrToStringAnsi reads
    ''' below.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileSectionNames")>
    Public Function GetPrivateProfileSectionNames(ByVal lpszReturnBuffer As System.IntPtr,
       ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function

    <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileSection")>
    Public Function GetPrivateProfileSection(ByVal lpAppName As String,
            ByVal lpszReturnBuffer As System.IntPtr,
            ByVal nSize As Integer,
            ByVal lpFileName As String) As Integer
    End Function

    <DllImport("kernel32.dll", EntryPoint:="WritePrivateProfileSection")>
    Public Function WritePrivateProfileSection(ByVal lpAppName As String,
            ByVal lpString As String,
            ByVal lpFileName As String) As Boolean
    End Function

    ''' <summary>
    ''' Passing IntPtr.Zero as the class finds a window by title alone; FindWindowA instead searches
    ''' by class with a null title.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow")>
    Public Function FindWindow(ByVal zero As System.IntPtr, lpWindowName As String) As System.IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="FindWindowA")>
    Public Function FindWindowA(ByVal lpClassName As String,
             ByVal lpWindowName As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Function SendMessageNative(ByVal hWnd As IntPtr,
             ByVal wMsg As UInteger,
             ByVal wParam As IntPtr,
             ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' wMsg is masked to its low 32 bits before CUInt, so -1 becomes 4294967295 instead of
    ''' overflowing. The other arguments go through ToNativeInt, and the result is widened to Long.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As Long,
             ByVal wMsg As Long,
             ByVal wParam As Long,
             ByVal lParam As Long) As Long
        Return SendMessageNative(ToNativeInt(hWnd), CUInt(wMsg And &HFFFFFFFFL), ToNativeInt(wParam), ToNativeInt(lParam)).ToInt64()
    End Function

    ''' <summary>
    ''' On a 32-bit process New IntPtr(Long) would overflow outside the Int32 range, so only the low
    ''' four bytes are kept on a little-endian machine: &amp;H100000005 gives 5, and -1 stays -1.
    ''' </summary>
    Private Function ToNativeInt(ByVal value As Long) As IntPtr
        If IntPtr.Size = 4 Then Return New IntPtr(BitConverter.ToInt32(BitConverter.GetBytes(value), 0))
        Return New IntPtr(value)
    End Function

    ''' <summary>
    ''' Returns Plan.ini's section names by default. Any failure, including a file with no sections,
    ''' is logged and returns Nothing.
    ''' </summary>
    Public Function IniGetSections(Optional ini As String = PLAN_INI) As List(Of String)
        Dim nSiz As Integer = MAX_BUFFER
        Dim arrSections As List(Of String) = Nothing
        Try
            Dim cBuff As System.IntPtr = Marshal.AllocCoTaskMem(nSiz)
            Dim strFile As String = WorkPath & "\" & ini
            Dim lBuffer As Integer = GetPrivateProfileSectionNames(cBuff, nSiz, strFile)
            Dim tmpBuffer As String = Marshal.PtrToStringAnsi(cBuff, lBuffer)
            ' The buffer is freed before parsing; the managed string already holds a copy.
            Marshal.FreeCoTaskMem(cBuff)
            ' The copied length leaves a null after the last name, which is dropped before
            ' splitting: "A",null,"B",null gives ["A","B"].
            arrSections = tmpBuffer.Substring(0, tmpBuffer.Length - 1).Split(Chr(0)).ToList()
        Catch ex As Exception
            Debug.Print(ex.Message)
            LogWrite(ex)
        End Try
        Return arrSections
    End Function


    ''' <summary>
    ''' Writes the trimmed value to Tik.ini; the ByRef arguments are not changed. Returns the API
    ''' result, or Nothing if the call throws.
    ''' </summary>
    Public Function IniTikWrite(ByRef IniSec As String, ByRef IniKey As String, ByRef sValue As String) As Int32?
        Dim lRetVal As Int32?
        Try
            Dim strFile As String = WorkPath & "\" & TIK_INI
            lRetVal = WritePrivateProfileString(IniSec, IniKey, Trim(sValue), strFile)
        Catch ex As Exception
            LogWrite(ex)
        End Try
        Return lRetVal
    End Function


    ''' <summary>
    ''' A missing or non-numeric TikUILanguage makes CInt throw, which keeps the default "he".
    ''' </summary>
    Public Function GetMarginLanguage() As String
        Dim ret As String = "he"
        Try
            ret = If(CInt(IniTikRead("TIK", "TikUILanguage")) = 0, "he", "en")
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' The 255-space buffer holds at most 254 characters plus the terminating null. A missing key
    ''' yields "" through the empty default, and an exception yields Nothing.
    ''' </summary>
    Public Function IniTikRead(ByRef IniSec As String, ByRef IniKey As String) As String
        Dim strInfo As String = Nothing
        Try
            Dim strFileName As String = WorkPath & "\" & TIK_INI
            Dim strBuffer As String = New String(" "c, 255)
            Dim lLen As Integer = Len(strBuffer)
            Dim lRetVal As Integer
            lRetVal = GetPrivateProfileString(IniSec, IniKey, "", strBuffer, lLen, strFileName)
            strInfo = StringFromBuffer(strBuffer)
        Catch ex As Exception
            LogWrite(ex)
        End Try
        Return strInfo
    End Function

    ' Get information of ini to array
    Public Sub ComInPlanReadSection(IniSec As String, ByRef arr() As String)
        ' Fills arr with the "key=value" lines of a Plan.ini section; a missing or empty section
        ' leaves the caller's array as it was.
        Dim cBuff As IntPtr
        Dim lRetVal As Long
        Dim strFileName As String = WorkPath & "\" & PLAN_INI
        Dim NumOfBytes As Long = MAX_BUFFER
        Dim strBuffer As String
        Dim chrUnit As Char
        ' Len of a Char is 2, so this allocates twice MAX_BUFFER bytes, while the API is told
        ' MAX_BUFFER characters.
        cBuff = Marshal.AllocCoTaskMem(CInt(NumOfBytes * Len(chrUnit)))                        'allocate buffer to store the result
        lRetVal = GetPrivateProfileSection(IniSec, cBuff, MAX_BUFFER, strFileName)      'get the information
        strBuffer = Marshal.PtrToStringAnsi(cBuff, CInt(lRetVal))                                      'convert result to string
        Marshal.FreeCoTaskMem(cBuff)                                                                    'Free the buffer.
        ' 32765 is MAX_BUFFER minus 2, and it is treated like an empty section.
        If lRetVal = 32765 OrElse lRetVal = 0 Then Exit Sub
        ArrStringFromBuffer(strBuffer, arr)                                    'get array of trimmed strings

    End Sub

    ' This procedure receives the Buffer and returns the valid string before Chr(0)
    Public Function StringFromBuffer(ByRef Buffer As String) As String
        ' Cuts at the first null, so "abc" followed by a null and padding gives "abc"; without a
        ' null the whole buffer, padding included, is returned.
        Dim iPosition As Integer = InStr(Buffer, Chr(0))
        If iPosition > 0 Then
            Return Left(Buffer, iPosition - 1)
        Else
            ' Can get zero position for search in XLS tik ini
            Return Buffer
        End If
    End Function

    ' Delete Ini section..
    Public Sub DelIniSection(sSection As String)
        ' A Nothing key passed to WritePrivateProfileString removes the whole section from
        ' Plan.ini.
        Dim strFile As String = WorkPath & "\" & PLAN_INI
        Dim lRet As Long
        Dim Key As String = Nothing
        Dim Setting As String = Nothing
        lRet = WritePrivateProfileString(sSection, Key, Setting, strFile)

    End Sub
    '
    'Procedure to find array of trimmed Keys from the information in each section
    Public Sub ArrStringFromBuffer(ByVal Buffer As String, ByRef arrKey() As String)
        'Buffer received may have many strings like "Key1 chr$(0) Key2 Chr$(0) Key3 Chr$(0) Chr$(0)...
        'If only one Key is there then string received will be "Key1 chr$(0) Chr$(0) i.e., a chr$(0)  twice at the end
        'This procedure is to seperate all the keys and return the values as array
        Dim iString As Integer
        ' Trace for "a=1",null,"b=2",null: the first slice gives "a=1", iString moves to the null
        ' at 4, the next slice gives "b=2", and at 8 the loop stops. Each entry is a whole
        ' key=value line.
        Dim Limit As Long
        Dim i As Integer = 0
        iString = 1
        Limit = Len(Buffer)
        ' Text with no "=" yields a single-element array holding Nothing.
        If InStr(Buffer, "=") = 0 Then
            ReDim arrKey(0)
        Else
            Do While iString < Limit Or InStr(Buffer, Chr(0)) = 0
                Dim SeprString As String
                If iString = 1 Then
                    SeprString = Mid(Buffer, iString, InStr(iString + 2, Buffer, Chr(0)) + 1)
                Else
                    SeprString = Mid(Buffer, iString + 1, InStr(iString + 2, Buffer, Chr(0)) + 1)
                End If

                ' A double null inside the slice marks the end of the data.
                If InStr(1, Mid(SeprString, 2, 4), Chr(0) & Chr(0)) > 0 Then Exit Sub

                If iString > 0 Then
                    If SeprString = Chr(0) Then Exit Sub
                    ReDim Preserve arrKey(i)
                    If InStr(SeprString, "=") > 0 Then
                        ' A null in the first two characters means the slice began on a separator,
                        ' so the copy starts at character 2.
                        If InStr(1, Mid(SeprString, 1, 2), Chr(0)) > 0 Then         'If first two characters in string receivd ends with chr(0)
                            arrKey(i) = Mid(SeprString, 2, InStr(SeprString, Chr(0)))  'then get the Sub string after those two characters till chr(0)
                        Else
                            arrKey(i) = Mid(SeprString, 1, InStr(SeprString, Chr(0)) - 1)   'get the string till chr(0)
                        End If
                    Else
                        arrKey(i) = Mid(SeprString, 2)
                    End If

                    i = i + 1

                Else
                    ReDim Preserve arrKey(i)
                    arrKey(i) = Buffer
                End If
                ' Moves to the next null after the current one; the loop ends once this passes
                ' Limit.
                iString = InStr(iString + 1, Buffer, Chr(0))
                ' An empty entry also ends parsing.
                If arrKey(i - 1) = "" Then Exit Sub
            Loop
        End If
    End Sub

    ''' <summary>
    ''' 1 gives "A", 26 gives "Z", and 27 gives "".
    ''' </summary>
    Function ReturnPosition(iNumPos As Integer) As String
        Return Mid(ABC, iNumPos, 1)
    End Function

    ''' <summary>
    ''' Lets pending dispatcher work at higher than Background priority, such as input and
    ''' rendering, run before returning. A queued Background callback ends the nested frame.
    ''' </summary>
    Public Sub DoEvents()
        Try
            Dim frame As DispatcherFrame = New DispatcherFrame()
            Dispatcher.CurrentDispatcher.BeginInvoke(DispatcherPriority.Background, New DispatcherOperationCallback(AddressOf ExitFrame), frame)
            Dispatcher.PushFrame(frame)
        Catch
            ' Do nothing
        End Try
    End Sub

    Public Function ExitFrame(f As Object) As Object
        ' Setting Continue to False makes PushFrame return.
        DirectCast(f, DispatcherFrame).Continue = False
        Return Nothing
    End Function

    Public Sub GetNewApplication()
        ' The previous instance is overwritten without being quit.
        ViewModel.XLApp = New Microsoft.Office.Interop.Excel.Application()
    End Sub

    Public Property TargetMarginsProxy As Global.System.Collections.ObjectModel.ObservableCollection(Of MarginMember)

    ''' <summary>
    ''' Converts a 1-based column number to letters by recursing on the quotient: 28 gives
    ''' ColumnLetter(1) &amp; Chr(1+65), which is "AB"; 0 or less gives "".
    ''' </summary>
    Public Function ColumnLetter(Column As Integer) As String
        If Column < 1 Then Return ""
        Return ColumnLetter(CInt(Int((Column - 1) / 26))) & Chr(((Column - 1) Mod 26) + 65)
    End Function

    Enum eLang
        enumheb = 1
        enumeng = 2
        enumSpanish = 3
    End Enum

End Module
