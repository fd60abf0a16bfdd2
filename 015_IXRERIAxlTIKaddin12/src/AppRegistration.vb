Option Strict Off
Option Explicit On

Imports IXRERIA.Logs.Msg

''' <summary>
''' Keeps the application's registration and expiry record in a binary key file in the install
''' folder and mirrors its fields into RegStrLOCYAH, so each copy can be checked against the other.
''' Customer names are turned into dash-separated letter codes by NameToCode and back by CodeToName,
''' and a stored name counts as registered only when decoding its code gives that name again.
''' AppSecurityInfo is the state shared by every routine here: GetAppSecurityInfo loads it, the
''' registering and expiry routines change it, and SaveAppSecurityInfo writes it back.
''' MelvoTixSecurity runs the full check, looping back to reload the file after each registration or
''' date form the user completes.
''' </summary>
Module AppRegistration

    Private Const bytExpireDelay As Byte = 31
    Private Const iExpireYear As Short = 2005
    Private Const bytExpireMonth As Byte = 1
    Private Const bytExpireDay As Byte = 1

    Private Const AppSecFile As String = "IXRERIASec1.dat"
    Private Const TypeAppSecurityInfoVersion As Integer = 1
    ''' <summary>
    ''' FileGet and FilePut read and write this structure field by field, so reordering or adding
    ''' fields changes the file layout. ThisTypeVersion and ZZTypeCheck, the first and last fields,
    ''' are always written with the same value, and MelvoTixSecurity treats a mismatch as a damaged
    ''' file.
    ''' </summary>
    Friend Structure tpMivibexSecurityInfo
        Dim ThisTypeVersion As Integer
        Dim SecVersion As Short
        Dim ExpireDelay As Short
        Dim ExpireDate As Date
        Dim DateExpired As Date
        Dim Expired As Boolean
        Dim DemoMode As Boolean
        Dim CustomerName As String
        Dim CustomerCode As String
        Dim ZZTypeCheck As Integer
    End Structure
    Public AppSecurityInfo As tpMivibexSecurityInfo
    ''' <summary>
    ''' When the key file is missing, AppSecurityInfo keeps whatever it already held. Otherwise the
    ''' record is read into a temporary structure and then copied over the shared one.
    ''' </summary>
    Public Function GetAppSecurityInfo() As Boolean
        Dim tempSecInfo As tpMivibexSecurityInfo
        Dim iSecFile As Short
        If Not FileFuncs.FileExists(MelvoTixInstallPath & "\" & AppSecFile) Then
            Exit Function
        End If
        iSecFile = FreeFile()
        FileOpen(iSecFile, MelvoTixInstallPath & "\" & AppSecFile, OpenMode.Binary)
        FileGet(iSecFile, tempSecInfo)
        AppSecurityInfo = tempSecInfo
        FileClose(iSecFile)
    End Function
    ''' <summary>
    ''' Writes AppSecurityInfo from the start of the key file. Binary mode creates the file if it
    ''' does not exist.
    ''' </summary>
    Private Function SaveAppSecurityInfo() As Boolean
        Dim iSecFile As Short
        iSecFile = FreeFile()
        FileOpen(iSecFile, MelvoTixInstallPath & "\" & AppSecFile, OpenMode.Binary)
        FilePut(iSecFile, AppSecurityInfo)
        FileClose(iSecFile)
    End Function


    Public Function Txt2ByteB(ByRef Txt As String) As String
        Dim i As Short
        Dim iLen As Integer
        Dim arrTxt() As Byte
        If Txt = "" Then
            Txt2ByteB = Txt
            Exit Function
        End If
        iLen = Len(Txt)
        ReDim arrTxt(iLen)
        For i = 1 To iLen
            arrTxt(i) = Asc(Mid(Txt, i))
        Next i
        Txt2ByteB = Txt
    End Function
    ''' <summary>
    ''' Replaces Txt in place with the character codes of its characters, in order. With Encripted
    ''' set, each code is first raised by its 1-based position, and CodeToName later subtracts that
    ''' position again.
    ''' </summary>
    Public Sub sTxt2Byte(ByRef Txt As String, Optional ByRef Encripted As Boolean = False)
        Dim i As Short
        Dim iLen As Integer
        Dim tempTxt As String = ""
        If Txt = "" Then
            Exit Sub
        End If
        iLen = Len(Txt)
        For i = 1 To iLen
            If Encripted Then
                ' Mod ranks above + and "1" converts to 1, so only the position is reduced modulo
                ' 743. For example, "A" at position 2 gives 65 + 2 = 67.
                tempTxt = tempTxt & New String(CStr(Asc(Mid(Txt, i)) + i * "1" Mod 743), "000")
            Else
                tempTxt = tempTxt & New String(CStr(Asc(Mid(Txt, i))), "000")
            End If
        Next
        Txt = tempTxt
    End Sub
    ''' <summary>
    ''' Hex pads nothing, so codes below 16 give a single digit. The joined result therefore cannot
    ''' always be split back into characters.
    ''' </summary>
    Public Sub sTxt2Hex(ByRef Txt As String)
        Dim i As Short
        Dim iLen As Integer
        Dim tempTxt As String = ""
        If Txt = "" Then
            Exit Sub
        End If
        iLen = Len(Txt)
        For i = 1 To iLen
            tempTxt = tempTxt & Hex(Asc(Mid(Txt, i)))
        Next
        Txt = tempTxt
    End Sub
    ''' <summary>
    ''' Subtracts each power of two from 2^14 down to 1, writing 1 or 0 for each, and so uses up the
    ''' ByRef n. For example, n = 5 builds "000000000000101", which Val turns into "101". A negative
    ''' n gives all zeros and is left unchanged.
    ''' </summary>
    Public Function sDecimaliToBinStr(ByRef n As Short) As String
        Dim i As Short
        Dim tempNum As Double
        Dim tempStr As String = ""

        i = 14     'power of 2, Max value is 32767
        Do Until i < 0
            tempNum = Math.Pow(2, i)
            If n >= tempNum Then
                n = n - tempNum
                tempStr = tempStr & "1"
            Else
                tempStr = tempStr & "0"
            End If
            i = i - 1
        Loop
        sDecimaliToBinStr = Val(tempStr)
    End Function


    Public Function NameToCode(ByRef NumCode As String, Optional ByRef Version As String = "1") As String
        'NAME TO CODE
        Dim n As Short
        Dim tempTxt, strTemp1, Strtemp2 As String
        Dim s As Short
        Dim strNumCode As String = ""
        Dim i As Short
        Dim pipcounter As Byte
        ' NumCode is ByRef, so the caller's variable is trimmed here and is later replaced by the
        ' intermediate digit string.
        NumCode = Trim(NumCode)
        If NumCode = "" Then
            Return strNumCode
        End If
        s = Len(NumCode)
        ' Names shorter than 8 characters are padded with spaces, and CodeToName trims the padding
        ' off again.
        If s < 8 Then NumCode = NumCode & Space(8 - s)
        sTxt2Byte(NumCode, True)
        s = Len(NumCode)
        ' The number of three-character slices after the first, rounded as the conversion to Short
        ' rounds.
        n = ((s - 1) / 3)
        ' Moves the first character to the end; CodeToName rotates it back the other way.
        NumCode = Right(NumCode, s - 1) & Left(NumCode, 1)
        ' Swaps the last character of each slice with the first character of the next. These
        ' swapped pairs never overlap, so running the same swaps again undoes them.
        For i = 1 To n
            tempTxt = Left(NumCode, 3 * (i - 1) + 2)
            strTemp1 = Mid(NumCode, 3 * (i - 1) + 4, 1)
            Strtemp2 = Mid(NumCode, 3 * (i - 1) + 3, 1)
            NumCode = tempTxt & strTemp1 & Strtemp2 & Mid(NumCode, 3 * (i - 1) + 5)
        Next
        For i = 0 To n
            tempTxt = Mid(NumCode, 3 * i + 1, 3)
            ' Each slice's value is split into a quotient and remainder by 32, one letter from
            ' each alphabet. For example, 97 gives 97 \ 32 = 3, the fourth character "D" of
            ' CodeChars1, and 97 Mod 32 = 1, the second character "2" of CodeChars2.
            strNumCode = strNumCode & Mid(CodeChars1, Fix(Val(tempTxt) / 32) + 1, 1)
            strNumCode = strNumCode & Mid(CodeChars2, Val(tempTxt) Mod 32 + 1, 1)
            ' Inserts a dash after every fourth code character. pipcounter holds the number of
            ' dashes added so far, so they are left out of the count.
            If (Len(strNumCode) - pipcounter) Mod 4 = 0 Then
                strNumCode = strNumCode & "-"
                pipcounter = pipcounter + 1
            End If
        Next
        ' Removes a dash left at the very end when the code length is a multiple of four.
        If InStr(1, Right(strNumCode, 1), "-", vbTextCompare) > 0 Then
            strNumCode = Left(strNumCode, Len(strNumCode) - 1)
        End If
        NameToCode = strNumCode
    End Function
    Public Function CodeToName(NumCode As String) As String
        Dim n As Short
        Dim strTempD1 As String
        Dim s As Short
        Dim strCodeN As String = ""
        Dim strCodeL As String = ""
        Dim strChar3 As String = ""
        Dim strName As String = ""
        Dim i As Short
        Dim fCodeChar1 As Boolean = False
        On Error GoTo Lerr
        If NumCode = "" Then
            CodeToName = ""
            Exit Function
        End If
        s = Len(NumCode)
        n = ((s - 1) / 3)
        ' Characters missing from CodeChars1, such as the dashes, are skipped. Every other
        ' character switches between a first and a second character of a pair: the first
        ' contributes its CodeChars1 index times 32, and the second adds its CodeChars2 index. For
        ' example, "D2" gives 3 * 32 + 1 = 97, undoing the example in NameToCode.
        For i = 1 To Len(NumCode)
            strCodeN = Mid(NumCode, i, 1)
            s = InStr(1, CodeChars1, strCodeN, vbTextCompare)
            If s > 0 Then
                fCodeChar1 = Not (fCodeChar1)
                If fCodeChar1 Then
                    strChar3 = ((s - 1) * Len(CodeChars1))
                Else
                    s = InStr(1, CodeChars2, strCodeN, vbTextCompare)
                    strChar3 = strChar3 + s - 1
                    strCodeL = strCodeL & String.Format(strChar3, New String("0", 3))
                End If
            Else
                Continue For
            End If
        Next

        NumCode = strCodeL

        s = Len(NumCode)
        n = ((s - 1) / 3)
        ' Repeats NameToCode's disjoint swaps in the same order, which restores the slices to
        ' their earlier order.
        For i = 1 To n
            strCodeN = Left(NumCode, 3 * (i - 1) + 2)
            strCodeL = Mid(NumCode, 3 * (i - 1) + 4, 1)
            strChar3 = Mid(NumCode, 3 * (i - 1) + 3, 1)
            strTempD1 = Mid(NumCode, 3 * (i - 1) + 5)
            NumCode = strCodeN & strCodeL & strChar3 & strTempD1
        Next
        ' Rotates right by one character, undoing NameToCode's left rotation.
        NumCode = Right(NumCode, 1) & Left(NumCode, Len(NumCode) - 1)
        For i = 0 To n
            strCodeN = Mid(NumCode, 3 * i + 1, 3)
            ' Slice i (counting from zero) stands for the character at position i + 1, so that
            ' position is subtracted before Chr.
            strName = strName & Chr(Val(strCodeN) - (i + 1))
        Next
        CodeToName = Trim(strName)
        Exit Function
' Any conversion error, for example Chr receiving a value out of range, makes the result an empty
' string, which never matches a stored name.
Lerr:
        CodeToName = ""
        Exit Function

    End Function
    ''' <summary>
    ''' Without Code2, an expired record gets a 7-day extension. With Code2, the code is decoded
    ''' into an OLE Automation date number and accepted only when the rules below hold. The mirrored
    ''' values are then rewritten and the file is saved.
    ''' </summary>
    Public Function RemoveExpired(Optional ByRef Code2 As String = "") As Boolean
        Dim dateExp As Date
        On Error GoTo Lerr
        With AppSecurityInfo
            If IsNothing(Code2) Or Code2 = "" Then
                If Today >= .ExpireDate Then
                    ' Counts from today rather than from the old date; for example, expiring on
                    ' the 1st and running on the 10th gives the 17th.
                    .ExpireDate = Date.FromOADate(Today.ToOADate + 7)
                    .ExpireDelay = 7
                End If
            Else
                dateExp = Date.FromOADate(Val(CodeToName(Code2)))
                ' The new date must be after today, less than 400 days ahead and no earlier than
                ' the current ExpireDate. A rejected code falls back to the same 7-day extension.
                If dateExp > Today And Val(dateExp.ToOADate - Today.ToOADate) < 400 And dateExp >= .ExpireDate Then
                    .ExpireDate = dateExp
                    .ExpireDelay = 31
                Else
                    MsgBox("Wrong Code2 entered", vbExclamation)
                    If Today >= .ExpireDate Then
                        .ExpireDate = Date.FromOADate(Today.ToOADate + 7)
                        .ExpireDelay = 7
                    End If
                End If
            End If
            ' Clears the expired state and marks the record with the current versions, so
            ' MelvoTixSecurity's version and corruption checks pass on the next load.
            .ThisTypeVersion = TypeAppSecurityInfoVersion
            .ZZTypeCheck = TypeAppSecurityInfoVersion
            .Expired = False
            .DateExpired = Date.FromOADate(0)
            .SecVersion = SecVersion

            RegStrLOCYAH("SecVersion") = SecVersion
            RegStrLOCYAH("CustomerCode") = .CustomerCode
            RegStrLOCYAH("CustomerName") = .CustomerName
            RegStrLOCYAH("DemoMode") = CShort(.DemoMode)
            RegStrLOCYAH("DateExpired") = .DateExpired
            RegStrLOCYAH("Expired") = CShort(.Expired)

            ' DateSerial drops any time part, so the stored number is a whole day.
            RegStrLOCYAH("ExpireDate") = DateSerial(Year(.ExpireDate), Month(.ExpireDate), DateAndTime.Day(.ExpireDate)).ToOADate
            RegStrLOCYAH("ExpireDelay") = .ExpireDelay

        End With
        SaveAppSecurityInfo()
        Return True
' On error, the function reaches End Function without setting a result and returns False.
Lerr:  'IN CASE OF ERROR
    End Function
    ''' <summary>
    ''' Stores the name and code as given. Whether they match is only checked later, through
    ''' CusName, when the code is decoded and compared with the name.
    ''' </summary>
    Public Function RegisterApp(ByRef CustomerName As String, ByRef CustomerCode As String) As Boolean
        On Error GoTo Lerr
        With AppSecurityInfo
            .ThisTypeVersion = TypeAppSecurityInfoVersion
            .ZZTypeCheck = TypeAppSecurityInfoVersion

            .CustomerCode = CustomerCode
            .CustomerName = CustomerName
            .SecVersion = SecVersion

            RegStrLOCYAH("SecVersion") = SecVersion
            RegStrLOCYAH("CustomerCode") = .CustomerCode
            RegStrLOCYAH("CustomerName") = .CustomerName
            RegStrLOCYAH("DemoMode") = CShort(.DemoMode)
            ' The stored expired values are cleared here, but the file's Expired and DateExpired
            ' fields are left as they were.
            RegStrLOCYAH("DateExpired") = ""
            RegStrLOCYAH("Expired") = 0

            RegStrLOCYAH("ExpireDate") = DateSerial(Year(.ExpireDate), Month(.ExpireDate), DateAndTime.Day(.ExpireDate)).ToOADate
            RegStrLOCYAH("ExpireDelay") = .ExpireDelay
        End With
        SaveAppSecurityInfo()
        Return True
Lerr:  'IN CASE OF ERROR
    End Function

    Private mCusName As String
    Private mCusCode As String
    ''' <summary>
    ''' Reloads the key file when nothing is cached yet or when Initialise is set. The result is
    ''' NOTREGED unless decoding the cached code yields exactly the cached name. An empty name with
    ''' an empty code compares equal and stays empty, which MelvoTixSecurity reads as "not
    ''' registered yet".
    ''' </summary>
    Public ReadOnly Property CusName(Optional ByVal Initialise As Boolean = False) As String
        Get
            If mCusName = "" Or Initialise Then
                GetAppSecurityInfo()
                mCusName = Trim(AppSecurityInfo.CustomerName)
                mCusCode = Trim(AppSecurityInfo.CustomerCode)
            End If
            If StrComp(CodeToName(mCusCode), mCusName) <> 0 Then
                mCusName = NOTREGED
            End If
            CusName = mCusName
        End Get
    End Property

    Public Const SecVersion As String = "1"
    Public Const SHRT_MAX As Short = 32767
    Public Const LONG_MAX As Int32 = 2147483647
    Public Const SQRT_MAX_DBL As Integer = 31622776
    Public Const CodeChars1 As String = "ABCDEFHIKLMNPQRSTUVWXYZ123456789"
    Public Const CodeChars2 As String = "123456789ABCDEFHIKLMNPQRSTUVWXYZ"
    Public Const NAMECHANGEKEYFILE As String = "NAMECHANGEKEYFILE"
    Public Const NOTREGED As String = "NOT REGISTERED"
    Public Const NOT_EXPIRED As Integer = -180964

    Public ReadOnly Property ExpireDay() As Integer
        Get
            ' The Static value 0 means "not yet read". The first call runs the full
            ' MelvoTixSecurity check, with any dialogs it shows, and later calls return the cached
            ' day.
            Static intExpireDay As Integer
            If intExpireDay = 0 Then
                MelvoTixSecurity()
                intExpireDay = DateAndTime.Day(AppSecurityInfo.ExpireDate)
            End If
            Return (intExpireDay)
        End Get
    End Property
    Public ReadOnly Property ExpireMonth() As Integer
        Get
            Static intExpireMonth As Integer
            If intExpireMonth = 0 Then
                MelvoTixSecurity()
                intExpireMonth = Month(AppSecurityInfo.ExpireDate)
            End If
            Return intExpireMonth
        End Get
    End Property
    Public ReadOnly Property ExpireYear() As Integer
        Get
            Static intExpireYear As Integer
            If intExpireYear = 0 Then
                MelvoTixSecurity()
                intExpireYear = Year(AppSecurityInfo.ExpireDate)
            End If
            Return intExpireYear
        End Get
    End Property
    ''' <summary>
    ''' Writes a blank record that is already expired: no customer, ExpireDate at OLE Automation day
    ''' 0, DateExpired today and no grace days.
    ''' </summary>
    Public Sub CreateKey()
        With AppSecurityInfo
            .ThisTypeVersion = TypeAppSecurityInfoVersion
            .ZZTypeCheck = TypeAppSecurityInfoVersion
            .SecVersion = SecVersion
            .CustomerCode = ""
            .CustomerName = ""
            .DemoMode = False
            .Expired = True
            .ExpireDate = Date.FromOADate(0)
            .DateExpired = Today
            .ExpireDelay = 0

            .ZZTypeCheck = TypeAppSecurityInfoVersion
        End With
        SaveAppSecurityInfo()
    End Sub
    ''' <summary>
    ''' Returns NOT_EXPIRED when every check passes and -1 after any failure or cancelled form,
    ''' showing a final alert in the failure case. Each form the user completes jumps back to
    ''' sLogin, so the file is reloaded and every check runs again.
    ''' </summary>
    Public Function MelvoTixSecurity() As Integer
        Dim iDaysToExpire As Integer
        Dim ExpireDate, ExpireDateReg, DateExpired, DateExpiredReg As Date
        Dim ExpireDelay, ExpireDelayReg As Short
        Dim DoLogin As Boolean
        MelvoTixSecurity = False
        On Error GoTo L1
sLogin:
        GetAppSecurityInfo()
        ' A zero ThisTypeVersion is what a record has when it was never loaded, such as when the
        ' file was missing from the start.
        If AppSecurityInfo.ThisTypeVersion = 0 Then
            DoLogin = False
            MsgBox("Registration KeyFile Unvalid ,Missing or Damaged" & vbCrLf &
                   vbCrLf &
                   MelvoTixInstallPath & "\" & AppSecFile & " missing, or damaged" & vbCrLf &
                   vbCrLf, MsgBoxStyle.Critical)
            GoTo L1
        End If
        If AppSecurityInfo.ThisTypeVersion <> AppSecurityInfo.ZZTypeCheck Then
            MsgBox("Registration KeyFile Corrupted!!" & vbCrLf &
                   vbCrLf &
                   MelvoTixInstallPath & "\" & AppSecFile & " damaged" & vbCrLf &
                   vbCrLf, MsgBoxStyle.Critical)
            GoTo L1
        End If
        ' Option Strict Off lets the stored Short be compared numerically with the string
        ' constant.
        If AppSecurityInfo.SecVersion < SecVersion Then
            MsgBox("KeyFile version " & AppSecurityInfo.SecVersion & " outdated!!" & vbCrLf &
                   vbCrLf &
                   MelvoTixInstallPath & "\" & AppSecFile & " outdated" & vbCrLf &
                   "get new keyfile" & vbCrLf, MsgBoxStyle.Critical)
            GoTo L1
        End If
        ' CusName(True) forces a reload. An empty result means no customer is stored yet, so the
        ' registration form is shown.
        If CusName(True) = "" Then
            Dim newreg = New frmAppReg
            If newreg.ShowFormNameMode("") Then
                GoTo sLogin
            Else
                GoTo L1
            End If
        Else
            'Check if TikiCode and ExpireDelay NOT outdated
            'Creates Reg key strings if not defined
            'Update to new expire date  - If something changes, rewrites all
            If RegStrLOCYAH("ExpireDate") = "" Then ExpireDateReg = Date.FromOADate(0) Else ExpireDateReg = RegStrLOCYAH("ExpireDate")
            ExpireDate = AppSecurityInfo.ExpireDate
            ' When the file carries a later expiry than the stored copy, the stored values are
            ' rewritten from the file. This happens only if the name still matches its code;
            ' otherwise the registration form is shown.
            If ExpireDate > ExpireDateReg Then
                If CusName <> NOTREGED Then
                    With AppSecurityInfo
                        If StrComp(RegStrLOCYAH("CustomerCode"), .CustomerCode _
                                 ) <> 0 Or
                           StrComp(RegStrLOCYAH("CustomerName"), .CustomerName _
                                 ) <> 0 Then
                            MsgBox("New username found, change registration to '" & .CustomerName & "'")
                        End If
                        RegStrLOCYAH("SecVersion") = .SecVersion
                        RegStrLOCYAH("CustomerCode") = .CustomerCode
                        RegStrLOCYAH("CustomerName") = .CustomerName
                        RegStrLOCYAH("DemoMode") = CShort(.DemoMode)
                        RegStrLOCYAH("DateExpired") = ""
                        RegStrLOCYAH("Expired") = 0

                        RegStrLOCYAH("ExpireDate") = DateSerial(Year(.ExpireDate), Month(.ExpireDate), DateAndTime.Day(.ExpireDate)).ToOADate
                        RegStrLOCYAH("ExpireDelay") = .ExpireDelay
                    End With
                Else
                    MsgBox(NOTREGED & vbCrLf & "Code and UserName not correct", vbCritical)
                    Dim newreg = New frmAppReg
                    If newreg.ShowFormNameMode("") Then
                        GoTo sLogin
                    Else
                        GoTo L1
                    End If
                End If
            End If
            ExpireDelayReg = Val(RegStrLOCYAH("ExpireDelay"))
            ExpireDelay = Val(AppSecurityInfo.ExpireDelay)
            ' Once the expiry date is reached, the record is marked expired a single time. The
            ' ExpireDelay grace days then apply. For example, ExpireDate on the 1st with a delay
            ' of 7, checked on the 3rd, gives 1 + 7 - 3 = 5 days left, ending on the 8th. After
            ' the grace period, iDaysToExpire becomes -1.
            If Today >= ExpireDate Then
                'Registered in case 1 day expireDelay
                If (Not AppSecurityInfo.Expired Or RegStrLOCYAH("Expired")) Then
                    RegStrLOCYAH("Expired") = -1
                    RegStrLOCYAH("DateExpired") = Today
                    AppSecurityInfo.Expired = True
                    AppSecurityInfo.DateExpired = Today
                    SaveAppSecurityInfo()
                End If
                iDaysToExpire = ExpireDate.ToOADate + AppSecurityInfo.ExpireDelay - Today.ToOADate
                If Date.FromOADate(ExpireDate.ToOADate + AppSecurityInfo.ExpireDelay) > Today Then
                    MsgBox("Application outdated, apply for upgrade" & vbCrLf &
                           vbCrLf &
                           "Application will stop functioning after " & iDaysToExpire & " day(s) at " & Date.FromOADate(ExpireDate.ToOADate + AppSecurityInfo.ExpireDelay), vbExclamation)
                Else
                    iDaysToExpire = -1
                End If
            End If
            ' A missing stored DateExpired counts as day 0, so only the file's date is compared
            ' then.
            If RegStrLOCYAH("DateExpired") = "" Then DateExpiredReg = Date.FromOADate(0) Else DateExpiredReg = RegStrLOCYAH("DateExpired")
            DateExpired = AppSecurityInfo.DateExpired
            ' Today falling before a recorded expiry day, while the record is marked expired,
            ' means the clock was turned back or an older file was put in place. In that case the
            ' date form is required.
            If ((Today < DateExpired) Or (Today < DateExpiredReg)) And
               (AppSecurityInfo.Expired Or RegStrLOCYAH("Expired")) Then
                MsgBox("Key expired, date changed on computer or keyfile replace by older version")
                Dim newreg = New frmAppReg
                If newreg.ShowFormDateMode Then
                    GoTo sLogin
                Else
                    GoTo L1
                End If
            ElseIf AppSecurityInfo.Expired And iDaysToExpire < 0 Then
                MsgBox("Application outdated, reply for upgrade", vbExclamation)
                Dim newreg = New frmAppReg
                If newreg.ShowFormDateMode Then
                    GoTo sLogin
                Else
                    GoTo L1
                End If
            ElseIf RegStrLOCYAH("Expired") And iDaysToExpire < 0 Then
                MsgBox("Application outdated, reply for upgrade", vbExclamation)
                Dim newreg = New frmAppReg
                If newreg.ShowFormDateMode Then
                    GoTo sLogin
                Else
                    GoTo L1
                End If
            Else
                'Success, EXIT FUNCTION
                GoTo Lexit
            End If
        End If

' Returning here means execution never falls through to the failure handler below.
Lexit:
        Return NOT_EXPIRED 'every thing Ok
L1:     'Error going here
        MelvoTixSecurity = -1
        MsgBox("Application Security alert, Contact Mivibex", MsgBoxStyle.Exclamation)
    End Function
End Module
