' Maps one row of dbo.tbltikReports for LINQ to SQL, holding a worksheet name and a decimal
' identity key that the database generates. Both setters use the same sequence of compare,
' Changing hook, PropertyChanging, write, PropertyChanged, Changed hook, and they skip all of it
' for an equal value. The first event fires before the field changes so a tracker can capture the
' old state.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbltikReports")> _
Public Class tbltikReport
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _WorkSheet As String

    ''' <summary>
    ''' Decimal matches the Decimal(18,0) identity column. The value is 0 until the database assigns
    ''' one.
    ''' </summary>
    Private _ID As Decimal

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    Partial Private Sub OnWorkSheetChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnWorkSheetChanged()
    End Sub
    Partial Private Sub OnIDChanging(ByVal value As Decimal)
    End Sub
    Partial Private Sub OnIDChanged()
    End Sub
#End Region

    Public Sub New()
        MyBase.New()
        OnCreated()
    End Sub

    ''' <summary>
    ''' The column allows up to 244 characters and NULL, but the setter does not check length.
    ''' </summary>
    <Column(Storage:="_WorkSheet", DbType:="NVarChar(244)")> _
    Public Property WorkSheet() As String
        Get
            Return Me._WorkSheet
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkSheet, value) = False) Then
                Me.OnWorkSheetChanging(value)
                Me.SendPropertyChanging()
                Me._WorkSheet = value
                Me.SendPropertyChanged("WorkSheet")
                Me.OnWorkSheetChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because IsDbGenerated is set, LINQ to SQL omits ID from inserts. AutoSync.OnInsert makes it
    ''' read back the generated value afterwards and write it straight into _ID through Storage,
    ''' which bypasses this setter and its events.
    ''' </summary>
    <Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares value, not scale, so changing 1 to 1.0 raises no events.
            If ((Me._ID = value) _
                        = False) Then
                Me.OnIDChanging(value)
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
                Me.OnIDChanged()
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
