' Routes user messages and exception reports through two MsgOut writers: one for the default
' destination and one for the error log. The exception overloads record and show only the first
' error. Later ones are skipped unless isStopWhenSilent is passed, because ErrorFound stays set
' until a caller clears it. LogSilent switches message boxes on both writers together, while LogTo
' redirects only the default writer. LogPath finds a log folder from a per-user registry value and
' falls back to application data.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports IXRERIA.Logs.Msg.LogFile
Namespace Msg
    Public Class MsgLogBox
        ''' <summary>
        ''' OutMsg carries normal text and the displayed exception, while ErrMsg receives the
        ''' exception details that are written to the error log.
        ''' </summary>
        Private Shared OutMsg As New MsgOut(LogDestiny.Default)
        Private Shared ErrMsg As New MsgOut(LogDestiny.[Error])
        Public Shared Event FatalErrorEvent()

        ''' <summary>
        ''' Acts as a latch, set by every exception overload and by LogWrite(Exception) and never
        ''' cleared inside this class.
        ''' </summary>
        Private Shared _ErrorFound As Boolean
        ''' <summary>
        ''' Indica si se encontro un error en la ejecucion del programa
        ''' </summary>
        Public Shared Property ErrorFound() As Boolean
            Get
                Return _ErrorFound
            End Get
            Set(ByVal value As Boolean)
                _ErrorFound = value
            End Set
        End Property
        Private Shared _LogSilent As Boolean
        Public Shared Property LogSilent() As Boolean
            Get
                Return _LogSilent
            End Get
            Set(ByVal value As Boolean)
                _LogSilent = value
                ' Both writers are updated so that silence covers normal and error output alike.
                OutMsg.ShowMessageBox = Not _LogSilent
                ErrMsg.ShowMessageBox = Not _LogSilent
            End Set
        End Property

        Private Shared _isRecommendedAlarm As Boolean = True
        Public Shared Property IsRecommendedAlarm() As Boolean
            Get
                Return _isRecommendedAlarm
            End Get
            Set(ByVal value As Boolean)
                _isRecommendedAlarm = value
            End Set
        End Property
        Private Shared _LogTo As LogFile.LogDestiny
        Public Shared Property LogTo() As LogFile.LogDestiny
            Get
                Return _LogTo
            End Get
            Set(ByVal value As LogFile.LogDestiny)
                ' Only OutMsg is redirected, so exception details keep going to the Error
                ' destination.
                OutMsg.LogFileType = value
                _LogTo = value

            End Set
        End Property


        Shared Sub New()
            ' The shared constructor pumps pending window messages once, before the class is first
            ' used.
            Application.DoEvents()
        End Sub

        Public Shared Function LogOpen() As DialogResult
            Return MsgOut.ShowLog
        End Function
        Public Shared Function MsgBox(ByVal Text As String) As DialogResult
            Return OutMsg.ShowMsg(Text)
        End Function
        Public Shared Function MsgBox(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle) As DialogResult
            Return OutMsg.ShowMsg(Text, MsgBoxStyle)
        End Function
        Public Shared Function MsgBox(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String) As MsgBoxResult
            Return OutMsg.ShowMsg(Text, MsgBoxStyle, Title)
        End Function
        Public Shared Function MsgBox(ByVal Ex As Exception, Optional isStopWhenSilent As Boolean = False) As DialogResult
            Try
                ' When ErrorFound is already true and isStopWhenSilent is false, nothing is logged
                ' or shown and OK is returned, so a second exception in the same run is dropped.
                If Not ErrorFound OrElse isStopWhenSilent Then
                    ErrorFound = True
                    ErrMsg.WriteLine(Ex)
                    Return OutMsg.ShowMsg(Ex)
                Else
                    Return DialogResult.OK
                End If
            Catch eError As Exception
                ' If logging or showing throws, that failure is shown in a plain message box, and
                ' the function then returns the enum's default value.
                Interaction.MsgBox(eError.ToString())
            Finally
            End Try
        End Function
        Public Shared Function MsgBox(ByVal Ex As Exception, ByVal MsgBoxStyle As MsgBoxStyle, Optional isStopWhenSilent As Boolean = False) As DialogResult
            Try
                If Not ErrorFound OrElse isStopWhenSilent Then
                    ErrorFound = True
                    ErrMsg.WriteLine(Ex)
                    Return OutMsg.ShowMsg(Ex, MsgBoxStyle)
                Else
                    Return DialogResult.OK
                End If
            Catch eError As Exception
                Interaction.MsgBox(eError.ToString())
            Finally
                ' Finally also runs after the Return statements, so any Critical style raises
                ' FatalErrorEvent while not silent, even when the exception was skipped as a
                ' repeat.
                If (Not LogSilent AndAlso MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle.Critical) Then
                    RaiseEvent FatalErrorEvent()
                End If
            End Try
        End Function
        Public Shared Function MsgBox(ByVal Ex As Exception, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String, Optional isStopWhenSilent As Boolean = False) As MsgBoxResult
            Try
                If Not ErrorFound OrElse isStopWhenSilent Then
                    ErrorFound = True
                    ErrMsg.WriteLine(Ex)
                    Return OutMsg.ShowMsg(Ex, MsgBoxStyle, Title)
                Else
                    Return Microsoft.VisualBasic.MsgBoxResult.Ok
                End If
            Catch eError As Exception
                Interaction.MsgBox(eError.ToString())
            Finally
                ' Same rule as the two-argument overload, here with a caller-supplied title.
                If (Not LogSilent AndAlso MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle.Critical) Then
                    RaiseEvent FatalErrorEvent()
                End If
            End Try
        End Function


        Public Shared Sub LogWrite(ByVal Text As String)
            OutMsg.WriteLine(Text)
        End Sub
        Public Shared Sub LogWrite(ByVal Ex As Exception)
            ErrorFound = True
            ' The default log gets a one-line summary that points to the error log, and the full
            ' exception goes through ErrMsg.
            OutMsg.WriteLine("ERROR: " & Ex.Message.ToString() & vbCrLf & "(see error log for details)")
            ErrMsg.WriteLine(Ex)
        End Sub

        Protected Friend Shared Function LogPath() As String
            Dim sBaseKey As String = "Software\IXRERIA\Melvotix 17"
            Dim sPath As String = Nothing
            Try
                ' A missing key and an empty LogPath value both lead to the same application data
                ' folder.
                Using oKey As RegistryKey = Registry.CurrentUser.OpenSubKey(sBaseKey)

                If oKey IsNot Nothing Then
                    sPath = CStr(oKey.GetValue("LogPath"))
                    If String.IsNullOrEmpty(sPath) Then
                        sPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Log"
                    End If
                Else
                    sPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Log"
                End If
                End Using
            Catch eError As Exception
                Try
                    sPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Log"
                Catch exc As Exception
                    ' This fixed path is used only when the application data lookup itself throws,
                    ' and only this branch creates the directory. A failure to create it is
                    ' reported through MsgBox(Exception), which also sets ErrorFound.
                    sPath = "c:\Melvotix17\log"
                    Try
                        My.Computer.FileSystem.CreateDirectory(sPath)
                    Catch exc0 As Exception
                        MsgBox(exc0, False)
                    End Try
                End Try
            End Try
            ' A trailing backslash is appended so callers can add file names directly.
            Return sPath & "\"
        End Function

    End Class
End Namespace
