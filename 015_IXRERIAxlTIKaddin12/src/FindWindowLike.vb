''' <summary>
''' Finds an open window of MelvoTix or of Tik by its title. EnumWindows
''' calls the callback for the main window of each running process until the callback returns False;
''' the Show*IfOpen callbacks set FoundMelvotix / FoundTik and bring the window to the front.
''' </summary>
Module FindWindowLike
    Public FoundMelvotix As Boolean
    Public FoundTik As Boolean
    Public Delegate Function EnumWindowsProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean

    Private ReadOnly windows As New Dictionary(Of IntPtr, Process)

    Public Function EnumWindows(ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As Integer) As Integer
        windows.Clear()
        For Each p As Process In Process.GetProcesses()
            Try
                If p.MainWindowHandle <> IntPtr.Zero Then windows(p.MainWindowHandle) = p
            Catch ex As Exception
            End Try
        Next
        For Each hwnd As IntPtr In windows.Keys
            If Not lpEnumFunc(hwnd, lParam) Then Return 0
        Next
        Return 1
    End Function

    Public Function ShowMelvotixIfOpen(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
        FoundMelvotix = ShowIfTitleLike(hwnd, "*MELVOTIX17*")
        Return Not FoundMelvotix
    End Function

    Public Function ShowTIKIfOpen(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
        FoundTik = ShowIfTitleLike(hwnd, "*TIK17*")
        Return Not FoundTik
    End Function

    Private Function ShowIfTitleLike(ByVal hwnd As IntPtr, ByVal pattern As String) As Boolean
        Dim p As Process = Nothing
        If Not windows.TryGetValue(hwnd, p) OrElse Not UCase(p.MainWindowTitle) Like pattern Then Return False
        Try
            AppActivate(p.Id)
        Catch ex As Exception
        End Try
        Return True
    End Function
End Module
