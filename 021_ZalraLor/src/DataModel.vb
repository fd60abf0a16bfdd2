' Plain data classes with no behaviour of their own. Each class holds column-like properties, and
' several form parent-child pairs. In each pair the parent owns an ObservableCollection of
' children, and each child points back through a single reference property. Overridable on those
' link properties lets a derived type replace their getters and setters. Nothing here sets the
' back-references or checks that shared key values match, so whoever fills these objects must keep
' both sides consistent.
Imports System.Collections.ObjectModel
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations


''' <summary>
''' Shares SetName with tblConvertToPDFHeader, but the header link is a separate property and is not
''' derived from SetName.
''' </summary>
Public Class tblConvertToPDFDetail
    Public Property SetName As String
    Public Property FileName As String
    Public Property RangeAll As Boolean
    Public Property PageRange As String
    Public Property PublishWhat As Int16
    Public Property DocumentProperties As Boolean
    Public Property PDFacompliant As Boolean
    Public Property Optimizefor As Int16
    Public Property DocumentStruct As Boolean
    Public Property ID As Decimal
    Public Overridable Property tblConvertToPDFHeader As tblConvertToPDFHeader
End Class


Public Class tblConvertToPDFHeader
    ''' <summary>
    ''' Creating the collection here means a new header starts with an empty list rather than
    ''' Nothing, so details can be added at once; ObservableCollection raises CollectionChanged on
    ''' each add or remove.
    ''' </summary>
    Public Sub New()
        Me.tblConvertToPDFDetails = New ObservableCollection(Of tblConvertToPDFDetail)()
    End Sub
    Public Property SetName As String
    Public Overridable Property tblConvertToPDFDetails As ObservableCollection(Of tblConvertToPDFDetail)
End Class

Public Class tblCrCCreateCube
    Public Property SetName As String
    Public Property Description As String
End Class
Public Class tblDeleteData
    Public Property Name As String

End Class
Public Class tblDI_Global
    Public Sub New()
        Me.tblDI_SourceName = New ObservableCollection(Of tblDI_SourceName)()
    End Sub

    Public Property GlobalName As String
    Public Overridable Property tblDI_SourceName As ObservableCollection(Of tblDI_SourceName)
End Class
Public Class tblDI_SourceName
    ''' <summary>
    ''' These properties have no access modifier but are still Public, the default for properties in
    ''' a Visual Basic class.
    ''' </summary>
    Property GlobalName As String
    Property SourceName As String
    Property ID_SourceType As Short
    Overridable Property tblDI_Global As tblDI_Global
End Class
Public Class tblFreezingList
    Public Property ID As Integer
    Public Property GroupName As String
    Public Property FilePath As String
End Class
Public Class tblIDXAccX
    Public Property ID_AccX As Byte
    Public Property AccXName As String

End Class
Public Class tblIDXActX
    ''' <summary>
    ''' Like the other parent constructors, this guarantees the child list exists before any caller
    ''' touches it.
    ''' </summary>
    Public Sub New()
        tblIDXObsNames = New ObservableCollection(Of tblIDXObsName)()
    End Sub
    Public Property ID_ActX As Int16
    Public Property ActXName As String
    Public Overridable Property tblIDXObsNames As ObservableCollection(Of tblIDXObsName)
End Class
''' <summary>
''' Pairs with tblIDXObsName through the same ID_ActX and ObsName values, which nothing here
''' compares.
''' </summary>
Public Class tblIDXOb
    Public Property ID_ActX As Short
    Public Property ObsName As String
    Public Property CCname As String
    Public Property CCrank As Short
    Public Property L1 As String
    Public Property L2 As String
    Public Property L3 As String
    Public Property L4 As String
    Public Property L5 As String
    Public Property L6 As String
    Public Property L7 As String
    Public Property L8 As String

    Public Overridable Property tblIDXObsName As tblIDXObsName

End Class
Public Class tblIDXObsName
    Public Sub New()
        tblIDXObs = New ObservableCollection(Of tblIDXOb)()
    End Sub
    Public Property ID_ActX As Int16
    Public Property ObsName As String
    Public Property ObsFriendlyName As String
    Public Overridable Property tblIDXActX As tblIDXActX
    Public Overridable Property tblIDXObs As ObservableCollection(Of tblIDXOb)
End Class
Public Class tblMailGroup
    Public Property GroupName As String
End Class

Public Class tblOperationDetail
    Public Property RunID As Short
    Public Property GlobalName As String
    Public Property OperationOrder As Short
    ''' <summary>
    ''' As a Byte, OperationType can only hold 0 through 255.
    ''' </summary>
    Public Property OperationType As Byte
    Public Property OperationName As String
    Public Property OperationDetail1 As String
    Public Property OperationDetail2 As String
    Public Property OperationDetail3 As String

    Public Overridable Property tblOperationsMain As tblOperationsMain

End Class
''' <summary>
''' tblOperationDetail rows carry the same RunID and GlobalName as their run; only the
''' tblOperationsMain property actually links them.
''' </summary>
Public Class tblOperationsMain
    Public Sub New()
        Me.tblOperationDetails = New ObservableCollection(Of tblOperationDetail)()
    End Sub

    Public Property RunID As Short
    Public Property GlobalName As String
    ''' <summary>
    ''' These are Nullable, so a run may have no start time or repeat settings; callers must check
    ''' HasValue before reading Value.
    ''' </summary>
    Public Property StartDateTime As Nullable(Of Date)
    Public Property RepeatType As String
    Public Property RepeatTypeUnits As Nullable(Of Short)
    Public Property RepeatTimes As Nullable(Of Short)
    Public Overridable Property tblOperationDetails As ObservableCollection(Of tblOperationDetail)
End Class
