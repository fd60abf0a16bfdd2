Namespace Global.IXRERIA.NetWork
    ''' <summary>
    ''' Turns a path on a mapped network drive into its universal (\\server\share\...) form, written
    ''' from its callers (frmWorkFiles, 006 ImportText). A path already in that form is returned as it
    ''' is; a drive that is not a network connection, or a system without mpr.dll, gives False.
    ''' User and Password are left as they are given.
    ''' </summary>
    Public Class UNC
        Private Declare Unicode Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnectionW" (ByVal localName As String, ByVal remoteName As System.Text.StringBuilder, ByRef length As Integer) As Integer

        Public Function GetUniversalName(ByVal LocalPath As String, ByRef UniversalName As String, ByRef User As String, ByRef Password As String) As Boolean
            Try
                If LocalPath.StartsWith("\\") Then
                    UniversalName = LocalPath
                    Return True
                End If
                Dim remote As New System.Text.StringBuilder(512)
                If WNetGetConnection(LocalPath.Substring(0, 2), remote, remote.Capacity) <> 0 Then Return False
                UniversalName = remote.ToString & LocalPath.Substring(2)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
