Imports Microsoft.Win32
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Sets registry values for a test and puts back what was there before.</summary>
Public Class RegistryValues
    Implements IDisposable
    ''' <summary>
    ''' Undo actions in the order they were recorded. Dispose runs them last to first, so when a key
    ''' is saved twice, the earliest state is the one left behind.
    ''' </summary>
    Private ReadOnly restore As New List(Of Action)

    Public Sub SetValue(ByVal key As String, ByVal name As String, ByVal value As Object)
        Using k = Registry.CurrentUser.CreateSubKey(key)
            ' Nothing here means the value did not exist, so the undo deletes it rather than
            ' writing it back.
            Dim old = k.GetValue(name)
            restore.Add(Sub()
                            Using k2 = Registry.CurrentUser.CreateSubKey(key)
                                ' With False, DeleteValue does not throw when the value is already
                                ' gone.
                                If old Is Nothing Then k2.DeleteValue(name, False) Else k2.SetValue(name, old)
                            End Using
                        End Sub)
            k.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>Saves a whole key (values only) to put it back, or delete it, at the end.</summary>
    Public Sub Keep(ByVal key As String, Optional ByVal root As RegistryKey = Nothing)
        Dim old As Dictionary(Of String, Object) = Nothing
        ' A key saved without a root is taken from HKCU.
        root = If(root, Registry.CurrentUser)
        Using k = root.OpenSubKey(key)
            If k IsNot Nothing Then old = k.GetValueNames().ToDictionary(Function(n) n, Function(n) k.GetValue(n))
        End Using
        restore.Add(Sub()
                        ' The whole tree is deleted and only the saved values are written back;
                        ' subkeys are not restored.
                        root.DeleteSubKeyTree(key, False)
                        ' A key that did not exist before is simply left deleted.
                        If old Is Nothing Then Return
                        Using k = root.CreateSubKey(key)
                            For Each v In old
                                k.SetValue(v.Key, v.Value)
                            Next
                        End Using
                    End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For i = restore.Count - 1 To 0 Step -1
            restore(i)()
        Next
    End Sub
End Class
