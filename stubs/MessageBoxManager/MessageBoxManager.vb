' Stand-in for MessageBoxManager.dll (System.Windows.Forms.MessageBoxManager), which swaps the
' standard message box button captions for its own while registered (a Win32 dialog hook). This
' one holds the captions; with no Win32 dialogs here, Register and Unregister hook nothing.
Namespace System.Windows.Forms
    Public NotInheritable Class MessageBoxManager
        Public Shared OK As String = "&OK"
        Public Shared Cancel As String = "Cancel"
        Public Shared Yes As String = "&Yes"
        Public Shared No As String = "&No"

        Public Shared Sub Register()
        End Sub

        Public Shared Sub Unregister()
        End Sub
    End Class
End Namespace
