' Declares a dispatch-only COM interface for an Excel font, exposing Color and ColorIndex as
' variants reached by dispatch id.
Option Explicit On
Imports System.Runtime.InteropServices.Marshal

Imports System.Runtime.InteropServices


Namespace Microsoft.Office.Interop.Excel
#Region "Enums"
#End Region
    ''' <summary>
    ''' Interface type 2 is InterfaceIsIDispatch, so members are called through IDispatch rather
    ''' than a vtable.
    ''' </summary>
    <ComImport, Guid("0002084D-0000-0000-C000-000000000046"),
      System.Runtime.InteropServices.InterfaceTypeAttribute(CType(2, System.Int16)), TypeIdentifier>
    Public Interface Font
#Region "Properties"
        ''' <summary>
        ''' Struct marshalling means a VARIANT, which arrives here as Object.
        ''' </summary>
        <DispId(99)>
        Property Color() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

        <DispId(97)>
        Property ColorIndex() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

#End Region
#Region "Functions"
#End Region

#Region "Events"
#End Region
    End Interface
End Namespace
