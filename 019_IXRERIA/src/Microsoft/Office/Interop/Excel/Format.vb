' Declares dispatch-only COM interfaces for Excel's data model, its table collection and its pivot
' cache collection, so late-bound calls resolve by dispatch id. A Model yields ModelTables, whose
' default member returns ModelTable objects. Both collections support For Each through the DispId
' -4 enumerator, whose custom marshaler turns the COM enumerator into a .NET IEnumerator.
Option Explicit On
Imports System.Collections.Generic
Imports System.Runtime.InteropServices.Marshal

Imports System.Runtime.InteropServices


Namespace Microsoft.Office.Interop.Excel
    <ComImport, Guid("000244DB-0000-0000-C000-000000000046"),
      InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeIdentifier>
    Public Interface Model
#Region "Properties"
        <DispId(3106)>
        ReadOnly Property ModelTables As <MarshalAs(UnmanagedType.Interface)> Microsoft.Office.Interop.Excel.ModelTables
#End Region

#Region "Function"
        ''' <summary>
        ''' Refresh is dispatched by id 1417 and takes no arguments.
        ''' </summary>
        <DispId(1417)>
        Sub Refresh()

#End Region

    End Interface

#Region "My interfaces "
    ''' <summary>
    ''' Custom implementation of ModelTables, changed Default from VARIANT to OBJECT
    ''' so code invoking "_default" with a table index property will compile.
    ''' </summary>
    <ComImport, Guid("000244D8-0000-0000-C000-000000000046"),
  InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeIdentifier>
    Public Interface ModelTables
        Inherits IEnumerable

#Region "Properties"

        ''' <summary>
        ''' Count is read by dispatch id 118, so it is fetched from the COM object on each access
        ''' rather than cached.
        ''' </summary>
        <DispId(118)>
        ReadOnly Property Count As Integer

        ''' <summary>
        ''' DispId 0 makes this the default member, and the index travels as a VARIANT, so the call
        ''' site passes an Object.
        ''' </summary>
        <DispId(0)>
        Default ReadOnly Property _Default(<[In], MarshalAs(UnmanagedType.Struct)> ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> ModelTable
#End Region

#Region "Functions"
        ''' <summary>
        ''' Shadows IEnumerable.GetEnumerator so that For Each binds to DispId -4, the COM new-enum
        ''' id.
        ''' </summary>
        <DispId(-4)>
        Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
#End Region

    End Interface
#End Region

#Region "My Interfaces two"
    <ComImport, Guid("0002441D-0000-0000-C000-000000000046"),
  InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeIdentifier>
    Public Interface PivotCaches
        Inherits IEnumerable

#Region "Properties"

        ''' <summary>
        ''' Follows the same default-member pattern as ModelTables but returns a PivotCache.
        ''' </summary>
        <DispId(0)>
        Default ReadOnly Property _Default(<[In], MarshalAs(UnmanagedType.Struct)> ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> PivotCache

#End Region

#Region "Functions"
        ''' <summary>
        ''' Adapts the COM enumerator to IEnumerator with the same marshaler that ModelTables uses.
        ''' </summary>
        <DispId(-4)>
        Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
#End Region

    End Interface

#End Region

End Namespace
