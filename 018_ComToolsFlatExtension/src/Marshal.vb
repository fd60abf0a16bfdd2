''' <summary>
''' The part's Marshal calls (the modules import System.Runtime.InteropServices). Excel objects are
''' COM objects in Excel and plain objects in the Excel stand-in under Mono; a plain object has no
''' COM reference to release, so ReleaseComObject returns 0 for it instead of throwing.
''' </summary>
Friend NotInheritable Class Marshal
    Public Shared Function ReleaseComObject(o As Object) As Integer
        If Not System.Runtime.InteropServices.Marshal.IsComObject(o) Then Return 0
        Return System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
    End Function
    Public Shared Function AllocCoTaskMem(cb As Integer) As IntPtr
        Return System.Runtime.InteropServices.Marshal.AllocCoTaskMem(cb)
    End Function
    Public Shared Sub FreeCoTaskMem(ptr As IntPtr)
        System.Runtime.InteropServices.Marshal.FreeCoTaskMem(ptr)
    End Sub
    Public Shared Function PtrToStringAnsi(ptr As IntPtr, len As Integer) As String
        Return System.Runtime.InteropServices.Marshal.PtrToStringAnsi(ptr, len)
    End Function
End Class
