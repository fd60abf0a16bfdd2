' Stand-in for the framework's System.Runtime.InteropServices.Marshal in each part that releases Excel objects, which
' links this file (<Compile Include="..\..\stubs\Marshal\Marshal.vb" Link="Marshal.vb" />): Visual Basic takes a class of
' the part before the framework's class of the same name, however the code spells it (Marshal.X,
' Runtime.InteropServices.Marshal.X, System.Runtime.InteropServices.Marshal.X). Excel's objects are COM objects in
' Excel and plain objects in the Excel stand-in (stubs/Microsoft.Office.Interop.Excel); a plain object holds no COM
' reference, so ReleaseComObject and FinalReleaseComObject pass over it (no reference is left) where the framework
' throws "Value must be a Com object". The other members that the parts call are the framework's own.
Namespace Global.System.Runtime.InteropServices
    Friend NotInheritable Class Marshal
        Private Shared ReadOnly Framework As Type = GetType(SafeHandle).Assembly.GetType("System.Runtime.InteropServices.Marshal")

        Private Shared Function Member(Of T As Class)(name As String, ParamArray types() As Type) As T
            Return TryCast([Delegate].CreateDelegate(GetType(T), Framework.GetMethod(name, types)), T)
        End Function

        Public Shared Function ReleaseComObject(o As Object) As Integer
            If o IsNot Nothing AndAlso Not IsComObject(o) Then Return 0
            Return Member(Of Func(Of Object, Integer))("ReleaseComObject", GetType(Object))(o)
        End Function
        Public Shared Function FinalReleaseComObject(o As Object) As Integer
            If o IsNot Nothing AndAlso Not IsComObject(o) Then Return 0
            Return Member(Of Func(Of Object, Integer))("FinalReleaseComObject", GetType(Object))(o)
        End Function
        Public Shared Function IsComObject(o As Object) As Boolean
            Return Member(Of Func(Of Object, Boolean))("IsComObject", GetType(Object))(o)
        End Function
        Public Shared Function GetActiveObject(progID As String) As Object
            Return Member(Of Func(Of String, Object))("GetActiveObject", GetType(String))(progID)
        End Function
        Public Shared Function GetTypeFromCLSID(clsid As Guid) As Type
            Return Member(Of Func(Of Guid, Type))("GetTypeFromCLSID", GetType(Guid))(clsid)
        End Function
        Public Shared Function GetLastWin32Error() As Integer
            Return Member(Of Func(Of Integer))("GetLastWin32Error")()
        End Function
        Public Shared Function AllocCoTaskMem(cb As Integer) As IntPtr
            Return Member(Of Func(Of Integer, IntPtr))("AllocCoTaskMem", GetType(Integer))(cb)
        End Function
        Public Shared Sub FreeCoTaskMem(ptr As IntPtr)
            Member(Of Action(Of IntPtr))("FreeCoTaskMem", GetType(IntPtr))(ptr)
        End Sub
        Public Shared Function PtrToStringAnsi(ptr As IntPtr, len As Integer) As String
            Return Member(Of Func(Of IntPtr, Integer, String))("PtrToStringAnsi", GetType(IntPtr), GetType(Integer))(ptr, len)
        End Function
    End Class
End Namespace
