''' <summary>
''' Starts the MelvoTix executable or opens the Tik add-in workbook in the shared xlHost Excel
''' instance, shows a help topic, and shuts down that Excel instance. Both launch functions first
''' enumerate top-level windows with a FindWindowLike callback. The callback is expected to set a
''' shared flag. Only if the flag stays False do they look up an install path and start the program
''' or open the workbook. Closexlhost must run last, because it releases xlHost and sets it to
''' Nothing.
''' </summary>
Module MenuActions

    Public Function ShowMelvotix() As Boolean 'returns false if melvotix23 needed
        ' The flag is reset first because the enumeration callback only reads as found when it
        ' sets the flag.
        FindWindowLike.FoundMelvotix = False
        Dim myRet, myFoundCallBack, lParam As Integer
        myRet = FindWindowLike.EnumWindows(AddressOf FindWindowLike.ShowMelvotixIfOpen, lParam)
        If FindWindowLike.FoundMelvotix = False Then
            Dim retval As Integer
            FindWindowLike.FoundMelvotix = False
            On Error Resume Next
            Err.Clear()
            MelvoTix4InstallPath = Win32ApiRegistration.InstallPathMelvotix4() 'MELVOTIX4 NOT MELVOTIX17
            ' A path shorter than two characters counts as not registered, so the application's
            ' own folder is used instead.
            If Len(MelvoTix4InstallPath) < 2 Then
                MelvoTix4InstallPath = My.Application.Info.DirectoryPath
            End If
            Dim FullTikiPath As String
            FullTikiPath = MelvoTix4InstallPath & "\IXRERIA.MelvoTix.17.exe" 'ALWAYS 17
            'full tiki path no longer contains version
            FullTikiPath = Left(FullTikiPath, 1) & Replace(FullTikiPath.Substring(1), "\\", "\") 'this seems necessary!!
            If FileFuncs.FileExists(FullTikiPath) Then
                retval = Shell(FullTikiPath, vbNormalFocus) ' Run MelvoTix
            Else
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("File not exists")
            End If
        End If
        Err.Clear()
        Return Nothing
    End Function

    Public Function ShowTik() As Boolean
        Dim myRet, myFoundCallBack, lParam As Integer

        Dim MelvotixNetinstallPath As String = ""
        FindWindowLike.FoundTik = False
        myRet = FindWindowLike.EnumWindows(AddressOf FindWindowLike.ShowTIKIfOpen, lParam)
        If FindWindowLike.FoundTik = False Then
            Dim retval As Integer
            FindWindowLike.FoundTik = False
            On Error Resume Next
            Err.Clear()
            Win32ApiRegistration.GetInstallDirMelvotixNet(MelvotixNetinstallPath)
            If MelvotixNetinstallPath = "" Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Melvotix17 client tools not properly registered on this machine")
            Else
                ' The registry path is concatenated without a separator, so it must end with a
                ' backslash.
                If FileFuncs.FileExists(MelvotixNetinstallPath & "Tik\Tik17.xlam") Then
                    xlHost.Workbooks.Open(MelvotixNetinstallPath & "Tik\Tik17.xlam")
                    xlHost.Workbooks("Indexes").Sheets("OBS").Activate()
                Else
                End If
            End If
            On Error GoTo 0
        Else
            On Error Resume Next
            ' When Tik is already open, only the OBS sheet is activated. An error from a missing
            ' workbook is ignored.
            xlHost.Workbooks("Indexes").Sheets("OBS").Activate()
            On Error GoTo 0
        End If
        IniFini.Fini(True, False)
        Return Nothing
    End Function

    Public Sub ShowHelp()
        Try
            Dim RetVal As Integer
            RetVal = Win32ApiDeclare.HtmlHelpLongArg(0, Tik9Globals.HelpFilePath, HH_HELP_CONTEXT, 1300)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        End Try
    End Sub
    Public Function Closexlhost() As Boolean '26 oct 2010
        Try
            xlHost.Quit()
        Catch ex As Exception
            ' Logging errors are swallowed so that the Finally block still runs.
            Try
                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Catch ex2 As Exception

            End Try
        Finally

            ' The COM reference is released even when Quit fails.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlHost)
            xlHost = Nothing
        End Try
    End Function

End Module
