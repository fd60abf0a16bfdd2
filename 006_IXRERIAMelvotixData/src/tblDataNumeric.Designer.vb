''' <summary>
''' No Metadata Documentation available.
''' </summary>
<Serializable(),  _
 System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="ModelImportData", Name:="tblDataNumeric"),  _
 System.Runtime.Serialization.DataContractAttribute(IsReference:=true)>  _
Public Class tblDataNumeric
    Inherits System.Data.Objects.DataClasses.EntityObject
    
    '''<summary>
    '''Create a new tblDataNumeric object.
    '''</summary>
    '''<param name="iD_Data">Initial value of the ID_Data property.</param>
    '''<param name="iD_File">Initial value of the ID_File property.</param>
    '''<param name="iD_Group">Initial value of the ID_Group property.</param>
    '''<param name="iD_NumType">Initial value of the ID_NumType property.</param>
    '''<param name="iD_Acredit">Initial value of the ID_Acredit property.</param>
    '''<param name="iD_Cur">Initial value of the ID_Cur property.</param>
    Public Shared Function CreatetblDataNumeric(ByVal iD_Data As Integer, ByVal iD_File As Short, ByVal iD_Group As Byte, ByVal iD_NumType As Byte, ByVal iD_Acredit As Byte, ByVal iD_Cur As Byte) As tblDataNumeric
        Dim tblDataNumeric As New tblDataNumeric()
        tblDataNumeric.ID_Data = iD_Data
        tblDataNumeric.ID_File = iD_File
        tblDataNumeric.ID_Group = iD_Group
        tblDataNumeric.ID_NumType = iD_NumType
        tblDataNumeric.ID_Acredit = iD_Acredit
        tblDataNumeric.ID_Cur = iD_Cur
        Return tblDataNumeric
    End Function
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID_Data() As Integer
        Get
            Return Me._ID_Data
        End Get
        Set
            If (Me._ID_Data <> value) Then
                Me.ReportPropertyChanging("ID_Data")
                Me._ID_Data = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Data")
            End If
        End Set
    End Property
    Private _ID_Data As Integer
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID_File() As Short
        Get
            Return Me._ID_File
        End Get
        Set
            If (Me._ID_File <> value) Then
                Me.ReportPropertyChanging("ID_File")
                Me._ID_File = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_File")
            End If
        End Set
    End Property
    Private _ID_File As Short
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID_Group() As Byte
        Get
            Return Me._ID_Group
        End Get
        Set
            If (Me._ID_Group <> value) Then
                Me.ReportPropertyChanging("ID_Group")
                Me._ID_Group = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Group")
            End If
        End Set
    End Property
    Private _ID_Group As Byte
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID_NumType() As Byte
        Get
            Return Me._ID_NumType
        End Get
        Set
            If (Me._ID_NumType <> value) Then
                Me.ReportPropertyChanging("ID_NumType")
                Me._ID_NumType = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_NumType")
            End If
        End Set
    End Property
    Private _ID_NumType As Byte
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID_Acredit() As Byte
        Get
            Return Me._ID_Acredit
        End Get
        Set
            If (Me._ID_Acredit <> value) Then
                Me.ReportPropertyChanging("ID_Acredit")
                Me._ID_Acredit = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Acredit")
            End If
        End Set
    End Property
    Private _ID_Acredit As Byte
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID_Cur() As Byte
        Get
            Return Me._ID_Cur
        End Get
        Set
            If (Me._ID_Cur <> value) Then
                Me.ReportPropertyChanging("ID_Cur")
                Me._ID_Cur = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Cur")
            End If
        End Set
    End Property
    Private _ID_Cur As Byte
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property Value() As System.Nullable(Of Decimal)
        Get
            Return Me._Value
        End Get
        Set
            Me.ReportPropertyChanging("Value")
            Me._Value = System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Value")
        End Set
    End Property
    Private _Value As System.Nullable(Of Decimal)
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.Xml.Serialization.XmlIgnoreAttribute(),  _
     System.Xml.Serialization.SoapIgnoreAttribute(),  _
     System.Runtime.Serialization.DataMemberAttribute(),  _
     System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("ModelImportData", "FK_tblDataNumeric_tblDataAttributes", "tblDataAttributes")>  _
    Public Property tblDataAttributes() As tblDataAttributes
        Get
            Return CType(Me, System.Data.Objects.DataClasses.IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataNumeric_tblDataAttributes", "tblDataAttributes").Value
        End Get
        Set
            CType(Me, System.Data.Objects.DataClasses.IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataNumeric_tblDataAttributes", "tblDataAttributes").Value = value
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <System.ComponentModel.BrowsableAttribute(false),  _
     System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property tblDataAttributesReference() As System.Data.Objects.DataClasses.EntityReference(Of tblDataAttributes)
        Get
            Return CType(Me, System.Data.Objects.DataClasses.IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataNumeric_tblDataAttributes", "tblDataAttributes")
        End Get
        Set
            If (Not (value) Is Nothing) Then
                CType(Me, System.Data.Objects.DataClasses.IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataNumeric_tblDataAttributes", "tblDataAttributes", value)
            End If
        End Set
    End Property
    
End Class
