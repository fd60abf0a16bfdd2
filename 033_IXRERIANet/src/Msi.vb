Imports IXRERIA.Logs.Msg
Module Msi
    ''' <summary>
    ''' Starting the package path uses its file association; removal runs msiexec with "/x"
    ''' and the package path.
    ''' </summary>
    Public Sub InstallMelvotixMSI(ByVal remove As Boolean, ByVal MSIFile As String)

        Try
            Select Case remove
                Case False
                    Diagnostics.Process.Start(MSIFile)
                Case True
                    Diagnostics.Process.Start("msiexec.exe", "/x """ & MSIFile & """")
            End Select
        Catch ex As Exception
            ' A failure with the file present reports the exception; otherwise the missing path is
            ' reported.
            If System.IO.File.Exists(MSIFile) = True Then
                MsgBox(ex, False)
            Else
                MsgBox(MSIFile & " not found.", MsgBoxStyle.Exclamation)
            End If
        End Try

    End Sub
End Module
