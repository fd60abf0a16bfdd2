''' <summary>
''' Formats exception details as text and records errors either in the Windows event log or in a
''' text file. SetLogName fills the shared strLog, whose value is written at the head of each error
''' entry.
''' </summary>
Module Utilities
    Public strLog As String
    Public Function StrMsg(ByVal e As Exception) As String
        Dim strText As String = e.Message & vbCrLf & vbCrLf
        strText &= e.Source & vbCrLf & vbCrLf
        strText &= e.StackTrace & vbCrLf & vbCrLf
        Return strText
    End Function
    Sub WriteErrToLog(ByVal strFile As String, ByVal e As Exception)
        Dim Str As String = "XlsPivot: " & vbCrLf & strLog
        Str &= e.Message & vbCrLf
        Str &= "Source: " & e.Source & vbCrLf
        Str &= "Stack: " & e.StackTrace & vbCrLf
        Str &= "Target Site: " & e.TargetSite.Name & vbCrLf
        If Environment.OSVersion.Platform >= PlatformID.Win32NT Then
            ' The log and its source share the name IXRERIAMeasure. The source is registered only
            ' when that log is missing.
            Try
                If EventLog.Exists("IXRERIAMeasure") Then
                Else
                    EventLog.CreateEventSource("IXRERIAMeasure", "IXRERIAMeasure")
                End If
                EventLog.WriteEntry("IXRERIAMeasure", Str, EventLogEntryType.Error)
            Catch ex As Exception
            End Try
        Else
            Dim objFile As System.IO.StreamWriter
            ' The file branch runs only on platforms below Win32NT. strFile is created when
            ' missing and appended to otherwise.
            If System.IO.File.Exists(strFile) = False Then
                objFile = System.IO.File.CreateText(strFile)
            Else
                objFile = System.IO.File.AppendText(strFile)
            End If
            objFile.WriteLine(Str)
            objFile.Close()
        End If
    End Sub
    Public Sub SetLogName()
        strLog = IXRERIA.Melvotix.Registration.LogPath & "\XPivot.log"
        ' Removes the doubled separator when LogPath already ends in a backslash: C:\Logs\ would
        ' give C:\Logs\\XPivot.log, which becomes C:\Logs\XPivot.log.
        strLog = strLog.Replace("\\XPivot.log", "\XPivot.log")
    End Sub
End Module
