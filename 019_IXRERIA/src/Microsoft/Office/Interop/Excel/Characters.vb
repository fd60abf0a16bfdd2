Option Explicit On
Imports System.Runtime.InteropServices.Marshal

Imports System.Runtime.InteropServices


'NOTE: These .Net interops only require to be imported, not to be made COM visible with regasm.


Namespace Microsoft.Office.Interop.Excel

#Region "Enums"
#End Region
    <ComImport, Guid("00020878-0000-0000-C000-000000000046"),
      System.Runtime.InteropServices.InterfaceTypeAttribute(CType(2, System.Int16)), TypeIdentifier>
    Public Interface Characters
#Region "Properties"
        ''' <summary>
        ''' Returns the local Font declaration, so both types rely on TypeIdentifier GUID matching
        ''' to interoperate.
        ''' </summary>
        <DispId(146)>
        ReadOnly Property Font() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Microsoft.Office.Interop.Excel.Font
#End Region
#Region "Functions"
#End Region
    End Interface
End Namespace
