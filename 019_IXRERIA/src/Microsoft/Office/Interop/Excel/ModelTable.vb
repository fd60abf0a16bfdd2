Option Explicit On
Imports System.Runtime.InteropServices.Marshal


Imports System.Runtime.InteropServices


'NOTE: These .Net interops only require to be imported, not to be made COM visible with regasm.

<Assembly: TypeLibVersion(1, 8)> 

<Assembly: Guid("00020813-0000-0000-C000-000000000046")> 

Namespace Microsoft.Office.Interop.Excel
#Region "Enums"
#End Region
    ''' <summary>
    ''' Dispatch-only local type matched to Excel by GUID; calls go through DispId, so 110 must
    ''' match Excel's ModelTable.Name.
    ''' </summary>
    <ComImport, Guid("000244D7-0000-0000-C000-000000000046"),
      InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeIdentifier>
    Public Interface ModelTable
#Region "Properties"
        <DispId(110)>
        ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
#End Region
    End Interface
End Namespace
