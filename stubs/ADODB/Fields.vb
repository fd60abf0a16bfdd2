' Stand-in for ADODB.Fields / ADODB.Field (ADO 2.x COM library): the columns of a Recordset's
' current row, or (for CDO's Configuration and body parts) a list of named values.
Public Class Fields
    Private ReadOnly _list As New List(Of Field)
    ''' <summary>CDO's field lists take any name: an unknown one is added on first use.</summary>
    Friend AddOnDemand As Boolean

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As Field
        Get
            If TypeOf Index Is String Then
                Dim found As Field = _list.Find(Function(f) String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If found Is Nothing AndAlso AddOnDemand Then
                    found = New Field(Nothing, -1, CStr(Index))
                    _list.Add(found)
                End If
                If found IsNot Nothing Then Return found
            ElseIf IsNumeric(Index) AndAlso CInt(Index) >= 0 AndAlso CInt(Index) < _list.Count Then
                Return _list(CInt(Index))
            End If
            Throw AdoError(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
        End Get
    End Property

    ''' <summary>Commits the values; CDO reads them when it sends.</summary>
    Public Sub Update()
    End Sub

    Friend Sub Add(field As Field)
        _list.Add(field)
    End Sub

    Friend Sub Clear()
        _list.Clear()
    End Sub
End Class

Public Class Field
    Private ReadOnly _recordset As Recordset
    Private ReadOnly _ordinal As Integer
    Private _value As Object

    Friend Sub New(recordset As Recordset, ordinal As Integer, name As String)
        _recordset = recordset
        _ordinal = ordinal
        Me.Name = name
    End Sub

    Public ReadOnly Property Name As String

    Public Property Value As Object
        Get
            If _recordset Is Nothing Then Return _value
            Return _recordset.CurrentRow(_ordinal)
        End Get
        Set(value As Object)
            If _recordset Is Nothing Then
                _value = value
            Else
                _recordset.CurrentRow(_ordinal) = If(value, DBNull.Value)
            End If
        End Set
    End Property
End Class
