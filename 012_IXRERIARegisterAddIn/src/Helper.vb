Imports Msg = IXRERIA.Logs.Msg.MsgLogBox
Imports Microsoft.Win32
Public Module Helper
    'The AdminUser function returns true if the current user has admin rights, false if it does not
    Public Function AdminUser() As Boolean
        ' Any failure counts as not admin.
        Try
            ' Bind to the current user identity.
            Dim myIdentity As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()

            ' Create a principal object for the identity, used to check
            ' the built-in Administrator role.
            Dim myPrincipal As New System.Security.Principal.WindowsPrincipal(myIdentity)
            ' Determine if user is in admin role or not.

            Return myPrincipal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
        Catch e As UnauthorizedAccessException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub RestoreAddIns()

        'array of arguments in base 0
        Dim addinArray As New List(Of String) From {"IXRERIA.TIK17.Addin", "IXRERIA.COM17", "IXRERIA.Melvotix17.Addin"}
        'array of arguments in base 0
        Dim friendlynameArray As New List(Of String) From {"Melvotix.IT v17 Tik Olap Tools Add-in", "Melvotix.IT v17 COM Addin", "Melvotix.IT v17 COM extension Addin"}
        Dim keyDesriptionArray As New List(Of String) From {"Melvotix.IT v17 Tik Olap Tools for financial reporting", "Melvotix.IT v17 COM extension Addin", "Melvotix.IT v17 COM Addin"}

        Try
            ' False makes a missing key a no-op, so an empty disabled list is not an error.
            Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Microsoft\Office\16.0\Excel\Resiliency\DisabledItems", False)
        Catch ex As Exception
            Msg.LogWrite(ex)
        End Try

        ' The three lists pair up by index, and each needs at least three entries.
        For i As Byte = 0 To 2
            Try
                ' Deleting first leaves no stale values from an earlier registration.
                Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Microsoft\Office\Excel\Addins\" & addinArray(i), False)
            Catch ex As Exception
                Msg.LogWrite(ex)
            End Try
        Next
        ' Logged for diagnosis only; the CurrentUser writes run either way.
        Msg.LogWrite(AdminUser)
        For i As Byte = 0 To 2
            ' A failure for one add-in is logged and the rest still run.
            Try
                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Office\Excel\Addins\" & addinArray(i))
                    key.SetValue("FriendlyName", friendlynameArray(i))
                    key.SetValue("Description", keyDesriptionArray(i))
                    ' 3 loads the add-in when the application starts.
                    key.SetValue("LoadBehavior", 3)
                    key.SetValue("CommandLineSafe", "0")
                End Using
            Catch ex As Exception
                Msg.LogWrite(ex)
            End Try
        Next

    End Sub
End Module
