<Global.System.Data.Linq.Mapping.DatabaseAttribute(Name:="MailHost-SQL")>  _
Partial Public Class MailSettingsDataContext
	Inherits Global.System.Data.Linq.DataContext
	
	Private Shared mappingSource As Global.System.Data.Linq.Mapping.MappingSource = New Global.System.Data.Linq.Mapping.AttributeMappingSource
	
  #Region "Extensibility Method Declarations"
    
    Private Partial Sub OnCreated()
    End Sub
    
  #End Region
	
	Public Sub New(ByVal connection As String)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As Global.System.Data.IDbConnection)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As String, ByVal mappingSource As Global.System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As Global.System.Data.IDbConnection, ByVal mappingSource As Global.System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public ReadOnly Property tblMailDefinitions() As Global.System.Data.Linq.Table(Of tblMailDefinition)
		Get
			Return Me.GetTable(Of tblMailDefinition)
		End Get
	End Property
	
	Public ReadOnly Property tblMailGroups() As Global.System.Data.Linq.Table(Of tblMailGroup)
		Get
			Return Me.GetTable(Of tblMailGroup)
		End Get
	End Property
	
	Public ReadOnly Property tblMailLists() As Global.System.Data.Linq.Table(Of tblMailList)
		Get
			Return Me.GetTable(Of tblMailList)
		End Get
	End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tblMailDefinitions")>  _
Partial Public Class tblMailDefinition
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _SetName As String
	
	Private _SenderEmail As String
	
	Private _SenderDisplayName As String
	
	Private _SenderEmailPassword As String
	
	Private _SMTPSERVER As String
	
	Private _Body As String
	
	Private _PORT As String
	
	Private _Subject As String
	
	Private _ISSSL As Boolean
	
	Private _MaxLenght As Nullable(Of Integer)
	
    #Region "Extensibility Method Declarations"
    
    Private Partial Sub OnCreated()
    End Sub
    
    #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SetName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SetName() As String
		Get
			Return Me._SetName
		End Get
		Set
			If (String.Equals(Me._SetName, value) = false) Then
				Me.SendPropertyChanging
				Me._SetName = value
				Me.SendPropertyChanged("SetName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SenderEmail", DbType:="NVarChar(100)")>  _
	Public Property SenderEmail() As String
		Get
			Return Me._SenderEmail
		End Get
		Set
			If (String.Equals(Me._SenderEmail, value) = false) Then
				Me.SendPropertyChanging
				Me._SenderEmail = value
				Me.SendPropertyChanged("SenderEmail")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SenderDisplayName", DbType:="NVarChar(100)")>  _
	Public Property SenderDisplayName() As String
		Get
			Return Me._SenderDisplayName
		End Get
		Set
			If (String.Equals(Me._SenderDisplayName, value) = false) Then
				Me.SendPropertyChanging
				Me._SenderDisplayName = value
				Me.SendPropertyChanged("SenderDisplayName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SenderEmailPassword", DbType:="NVarChar(100)")>  _
	Public Property SenderEmailPassword() As String
		Get
			Return Me._SenderEmailPassword
		End Get
		Set
			If (String.Equals(Me._SenderEmailPassword, value) = false) Then
				Me.SendPropertyChanging
				Me._SenderEmailPassword = value
				Me.SendPropertyChanged("SenderEmailPassword")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMTPSERVER", DbType:="NVarChar(50)")>  _
	Public Property SMTPSERVER() As String
		Get
			Return Me._SMTPSERVER
		End Get
		Set
			If (String.Equals(Me._SMTPSERVER, value) = false) Then
				Me.SendPropertyChanging
				Me._SMTPSERVER = value
				Me.SendPropertyChanged("SMTPSERVER")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Body", DbType:="NVarChar(500)")>  _
	Public Property Body() As String
		Get
			Return Me._Body
		End Get
		Set
			If (String.Equals(Me._Body, value) = false) Then
				Me.SendPropertyChanging
				Me._Body = value
				Me.SendPropertyChanged("Body")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PORT", DbType:="NVarChar(10)")>  _
	Public Property PORT() As String
		Get
			Return Me._PORT
		End Get
		Set
			If (String.Equals(Me._PORT, value) = false) Then
				Me.SendPropertyChanging
				Me._PORT = value
				Me.SendPropertyChanged("PORT")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Subject", DbType:="NVarChar(100)")>  _
	Public Property Subject() As String
		Get
			Return Me._Subject
		End Get
		Set
			If (String.Equals(Me._Subject, value) = false) Then
				Me.SendPropertyChanging
				Me._Subject = value
				Me.SendPropertyChanged("Subject")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ISSSL", DbType:="Bit NOT NULL")>  _
	Public Property ISSSL() As Boolean
		Get
			Return Me._ISSSL
		End Get
		Set
			If ((Me._ISSSL = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ISSSL = value
				Me.SendPropertyChanged("ISSSL")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxLenght")>  _
	Public Property MaxLenght() As Nullable(Of Integer)
		Get
			Return Me._MaxLenght
		End Get
		Set
			If (Me._MaxLenght.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._MaxLenght = value
				Me.SendPropertyChanged("MaxLenght")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tblMailGroup")>  _
Partial Public Class tblMailGroup
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _GroupName As String
	
	Private _tblMailLists As Global.System.Data.Linq.EntitySet(Of tblMailList)
	
    #Region "Extensibility Method Declarations"
    
    Private Partial Sub OnCreated()
    End Sub
    
    #End Region
	
	Public Sub New()
		MyBase.New
		Me._tblMailLists = New Global.System.Data.Linq.EntitySet(Of tblMailList)(AddressOf Me.attach_tblMailLists, AddressOf Me.detach_tblMailLists)
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property GroupName() As String
		Get
			Return Me._GroupName
		End Get
		Set
			If (String.Equals(Me._GroupName, value) = false) Then
				Me.SendPropertyChanging
				Me._GroupName = value
				Me.SendPropertyChanged("GroupName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tblMailGroup_tblMailList", Storage:="_tblMailLists", ThisKey:="GroupName", OtherKey:="GroupName")>  _
	Public Property tblMailLists() As Global.System.Data.Linq.EntitySet(Of tblMailList)
		Get
			Return Me._tblMailLists
		End Get
		Set
			Me._tblMailLists.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tblMailLists(ByVal entity As tblMailList)
		Me.SendPropertyChanging
		entity.tblMailGroup = Me
	End Sub
	
	Private Sub detach_tblMailLists(ByVal entity As tblMailList)
		Me.SendPropertyChanging
		entity.tblMailGroup = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tblMailList")>  _
Partial Public Class tblMailList
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _GroupName As String
	
	Private _RecipientEmail As String
	
	Private _Body As String
	
	Private _AttachFile1 As String
	
	Private _AttachFile2 As String
	
	Private _AttachFile3 As String
	
	Private _AttachFile4 As String
	
	Private _BCC As String
	
	Private _CC As String
	
	Private _Subject As String
	
	Private _ID As Integer
	
	Private _tblMailGroup As Global.System.Data.Linq.EntityRef(Of tblMailGroup)
	
    #Region "Extensibility Method Declarations"
    
    Private Partial Sub OnCreated()
    End Sub
    
    #End Region
	
	Public Sub New()
		MyBase.New
		Me._tblMailGroup = New Global.System.Data.Linq.EntityRef(Of tblMailGroup)
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property GroupName() As String
		Get
			Return Me._GroupName
		End Get
		Set
			If (String.Equals(Me._GroupName, value) = false) Then
				If Me._tblMailGroup.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._GroupName = value
				Me.SendPropertyChanged("GroupName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecipientEmail", DbType:="NVarChar(100)")>  _
	Public Property RecipientEmail() As String
		Get
			Return Me._RecipientEmail
		End Get
		Set
			If (String.Equals(Me._RecipientEmail, value) = false) Then
				Me.SendPropertyChanging
				Me._RecipientEmail = value
				Me.SendPropertyChanged("RecipientEmail")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Body", DbType:="NVarChar(500)")>  _
	Public Property Body() As String
		Get
			Return Me._Body
		End Get
		Set
			If (String.Equals(Me._Body, value) = false) Then
				Me.SendPropertyChanging
				Me._Body = value
				Me.SendPropertyChanged("Body")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AttachFile1", DbType:="NVarChar(250)")>  _
	Public Property AttachFile1() As String
		Get
			Return Me._AttachFile1
		End Get
		Set
			If (String.Equals(Me._AttachFile1, value) = false) Then
				Me.SendPropertyChanging
				Me._AttachFile1 = value
				Me.SendPropertyChanged("AttachFile1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AttachFile2", DbType:="NVarChar(250)")>  _
	Public Property AttachFile2() As String
		Get
			Return Me._AttachFile2
		End Get
		Set
			If (String.Equals(Me._AttachFile2, value) = false) Then
				Me.SendPropertyChanging
				Me._AttachFile2 = value
				Me.SendPropertyChanged("AttachFile2")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AttachFile3", DbType:="NVarChar(250)")>  _
	Public Property AttachFile3() As String
		Get
			Return Me._AttachFile3
		End Get
		Set
			If (String.Equals(Me._AttachFile3, value) = false) Then
				Me.SendPropertyChanging
				Me._AttachFile3 = value
				Me.SendPropertyChanged("AttachFile3")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AttachFile4", DbType:="NVarChar(250)")>  _
	Public Property AttachFile4() As String
		Get
			Return Me._AttachFile4
		End Get
		Set
			If (String.Equals(Me._AttachFile4, value) = false) Then
				Me.SendPropertyChanging
				Me._AttachFile4 = value
				Me.SendPropertyChanged("AttachFile4")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BCC", DbType:="NVarChar(100)")>  _
	Public Property BCC() As String
		Get
			Return Me._BCC
		End Get
		Set
			If (String.Equals(Me._BCC, value) = false) Then
				Me.SendPropertyChanging
				Me._BCC = value
				Me.SendPropertyChanged("BCC")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CC", DbType:="NVarChar(100)")>  _
	Public Property CC() As String
		Get
			Return Me._CC
		End Get
		Set
			If (String.Equals(Me._CC, value) = false) Then
				Me.SendPropertyChanging
				Me._CC = value
				Me.SendPropertyChanged("CC")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Subject", DbType:="NVarChar(100)")>  _
	Public Property Subject() As String
		Get
			Return Me._Subject
		End Get
		Set
			If (String.Equals(Me._Subject, value) = false) Then
				Me.SendPropertyChanging
				Me._Subject = value
				Me.SendPropertyChanged("Subject")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Integer
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tblMailGroup_tblMailList", Storage:="_tblMailGroup", ThisKey:="GroupName", OtherKey:="GroupName", IsForeignKey:=true)>  _
	Public Property tblMailGroup() As tblMailGroup
		Get
			Return Me._tblMailGroup.Entity
		End Get
		Set
			Dim previousValue As tblMailGroup = Me._tblMailGroup.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tblMailGroup.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tblMailGroup.Entity = Nothing
					previousValue.tblMailLists.Remove(Me)
				End If
				Me._tblMailGroup.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tblMailLists.Add(Me)
					Me._GroupName = value.GroupName
				Else
					Me._GroupName = Nothing
				End If
				Me.SendPropertyChanged("tblMailGroup")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
