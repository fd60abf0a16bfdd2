Namespace Global.IXRERIA.Win32
    ''' <summary>
    ''' Base of the settings classes (029 Registration, 031 SQLSERVER, 007):
    ''' one registry value read or written per call. The read is the one in ModLang (026), so a
    ''' missing value or key gives Nothing; the write creates the key when it is missing.
    ''' </summary>
    Public Class Registration
        Public Shared ReadOnly Property ReadRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As Object
            Get
                Return IXRERIA.LANG.Language.ModLang.ReadRegistry(ParentKey, SubKey, ValueName)
            End Get
        End Property
        Public Shared WriteOnly Property WriteRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As Object
            Set(ByVal Value As Object)
                Using aKey As RegistryKey = ParentKey.CreateSubKey(SubKey)
                    aKey.SetValue(ValueName, Value)
                End Using
            End Set
        End Property
    End Class
End Namespace
