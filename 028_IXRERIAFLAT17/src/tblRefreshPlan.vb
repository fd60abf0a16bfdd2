' Maps one row of dbo.tblRefreshPlan for LINQ to SQL, keyed by a page name and carrying a
' destination folder, a destination page name, two optional flags and an optional margin. Each
' property setter follows one sequence: it compares the new value with the stored one, calls the
' partial Changing hook, raises PropertyChanging, writes the field, raises PropertyChanged with
' the property name, then calls the partial Changed hook. PropertyChanging must come before the
' write so a change tracker listening to it sees the entity as it was. When the value is equal,
' nothing runs, so setting a property to its current value raises no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tblRefreshPlan")> _
Public Class tblRefreshPlan
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so no
    ''' object is allocated per change. Listeners learn only that the entity is about to change, not
    ''' which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _PageName As String
    Private _FolderDestination As String
    Private _PageNameDestination As String
    ''' <summary>
    ''' The three nullable fields match columns that allow NULL, and Nothing stands for a database
    ''' NULL.
    ''' </summary>
    Private _CreateFlatFormat As Boolean?
    ''' <summary>
    ''' Byte? matches the TinyInt column, so a margin ranges from 0 to 255 or is Nothing.
    ''' </summary>
    Private _Margin As Byte?
    Private _Append As Boolean?

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    Partial Private Sub OnPageNameChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnPageNameChanged()
    End Sub
    Partial Private Sub OnFolderDestinationChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnFolderDestinationChanged()
    End Sub
    Partial Private Sub OnPageNameDestinationChanging(ByVal value As String)
    End Sub
    Partial Private Sub OnPageNameDestinationChanged()
    End Sub
    Partial Private Sub OnCreateFlatFormatChanging(ByVal value As Boolean?)
    End Sub
    Partial Private Sub OnCreateFlatFormatChanged()
    End Sub
    Partial Private Sub OnMarginChanging(ByVal value As Byte?)
    End Sub
    Partial Private Sub OnMarginChanged()
    End Sub
    Partial Private Sub OnAppendChanging(ByVal value As Boolean?)
    End Sub
    Partial Private Sub OnAppendChanged()
    End Sub
#End Region

    Public Sub New()
        MyBase.New()
        ' Runs the OnCreated hook after base construction. A partial method with no implementation
        ' is removed by the compiler, so the call costs nothing.
        OnCreated()
    End Sub

    ''' <summary>
    ''' PageName is the primary key, and the mapping declares it NOT NULL and at most 50 characters.
    ''' The setter enforces neither rule; the database rejects violations on submit.
    ''' </summary>
    <Column(Storage:="_PageName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property PageName() As String
        Get
            Return Me._PageName
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally. Nothing
            ' to Nothing raises no events, but Nothing to "" and "Home" to "home" both count as
            ' changes.
            If (String.Equals(Me._PageName, value) = False) Then
                Me.OnPageNameChanging(value)
                Me.SendPropertyChanging()
                Me._PageName = value
                Me.SendPropertyChanged("PageName")
                Me.OnPageNameChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_FolderDestination", DbType:="NVarChar(250)")> _
    Public Property FolderDestination() As String
        Get
            Return Me._FolderDestination
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FolderDestination, value) = False) Then
                Me.OnFolderDestinationChanging(value)
                Me.SendPropertyChanging()
                Me._FolderDestination = value
                Me.SendPropertyChanged("FolderDestination")
                Me.OnFolderDestinationChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_PageNameDestination", DbType:="NVarChar(50)")> _
    Public Property PageNameDestination() As String
        Get
            Return Me._PageNameDestination
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PageNameDestination, value) = False) Then
                Me.OnPageNameDestinationChanging(value)
                Me.SendPropertyChanging()
                Me._PageNameDestination = value
                Me.SendPropertyChanged("PageNameDestination")
                Me.OnPageNameDestinationChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_CreateFlatFormat", DbType:="Bit")> _
    Public Property CreateFlatFormat() As Boolean?
        Get
            Return Me._CreateFlatFormat
        End Get
        Set(ByVal value As Boolean?)
            ' Nullable Equals treats Nothing as equal only to Nothing. Setting False on a field
            ' holding Nothing therefore raises both events, while False to False raises none.
            If (Me._CreateFlatFormat.Equals(value) = False) Then
                Me.OnCreateFlatFormatChanging(value)
                Me.SendPropertyChanging()
                Me._CreateFlatFormat = value
                Me.SendPropertyChanged("CreateFlatFormat")
                Me.OnCreateFlatFormatChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_Margin", DbType:="TinyInt")> _
    Public Property Margin() As Byte?
        Get
            Return Me._Margin
        End Get
        Set(ByVal value As Byte?)
            ' A margin set from 5 to 5 raises nothing, and 5 to Nothing is a change.
            If (Me._Margin.Equals(value) = False) Then
                Me.OnMarginChanging(value)
                Me.SendPropertyChanging()
                Me._Margin = value
                Me.SendPropertyChanged("Margin")
                Me.OnMarginChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_Append", DbType:="Bit")> _
    Public Property Append() As Boolean?
        Get
            Return Me._Append
        End Get
        Set(ByVal value As Boolean?)
            If (Me._Append.Equals(value) = False) Then
                Me.OnAppendChanging(value)
                Me.SendPropertyChanging()
                Me._Append = value
                Me.SendPropertyChanged("Append")
                Me.OnAppendChanged()
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate that VB generates for the event. It is
        ' Nothing until a handler is attached, so the raise is skipped when nobody listens.
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent IsNot Nothing) _
                    = True) Then
            ' Unlike the shared changing arguments, a new argument object is built on each raise
            ' so that it carries the changed property's name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
