Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization

#Region "tblDataAttributes"

'''' <summary>
'''' Klasa e entitetit tblDataAttributes.
'''' </summary>
<Serializable> _
<EdmEntityTypeAttribute(NamespaceName:="ModelImportData", Name:="tblDataAttributes")> _
<DataContractAttribute(IsReference:=True)> _
Public Class tblDataAttributes
    Inherits EntityObject

    '''' <summary>
    '''' Krijoni një objekt të ri tblDataAttributes.
    '''' </summary>
    '''' <param name="iD_Data">Vlera fillestare e vetisë ID_Data.</param>
    '''' <param name="iD_File">Vlera fillestare e vetisë ID_File.</param>
    '''' <param name="openBalance">Vlera fillestare e vetisë OpenBalance.</param>
    Public Shared Function CreatetblDataAttributes(ByVal iD_Data As Global.System.Int32, ByVal iD_File As Global.System.Int16, ByVal openBalance As Global.System.Byte) As tblDataAttributes
        Dim tblDataAttributes As tblDataAttributes = New tblDataAttributes()
        tblDataAttributes.ID_Data = iD_Data
        tblDataAttributes.ID_File = iD_File
        tblDataAttributes.OpenBalance = openBalance
        Return tblDataAttributes
    End Function

    '''' <summary>
    '''' Prop ID_Data
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_Data() As Global.System.Int32
        Get
            Return _ID_Data
        End Get
        Set(ByVal value As Global.System.Int32)
            If ((_ID_Data = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_Data")
                _ID_Data = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Data")
            End If
        End Set
    End Property
    Private _ID_Data As Global.System.Int32

    '''' <summary>
    '''' Prop ID_File
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_File() As Global.System.Int16
        Get
            Return _ID_File
        End Get
        Set(ByVal value As Global.System.Int16)
            If ((_ID_File = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_File")
                _ID_File = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_File")
            End If
        End Set
    End Property
    Private _ID_File As Global.System.Int16

    '''' <summary>
    '''' Prop OpenBalance
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property OpenBalance() As Global.System.Byte
        Get
            Return _OpenBalance
        End Get
        Set(ByVal value As Global.System.Byte)
            Me.ReportPropertyChanging("OpenBalance")
            _OpenBalance = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("OpenBalance")
        End Set
    End Property
    Private _OpenBalance As Global.System.Byte

    '''' <summary>
    '''' Prop Extra
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True)> _
    <DataMemberAttribute()> _
    Public Property Extra() As Global.System.String
        Get
            Return _Extra
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("Extra")
            _Extra = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("Extra")
        End Set
    End Property
    Private _Extra As Global.System.String

    '''' <summary>
    '''' Prop GenAtt
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True)> _
    <DataMemberAttribute()> _
    Public Property GenAtt() As Global.System.String
        Get
            Return _GenAtt
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("GenAtt")
            _GenAtt = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("GenAtt")
        End Set
    End Property
    Private _GenAtt As Global.System.String

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataAttributes
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "FK_tblDataImportAccX_tblDataAttributes", "tblDataImportAccX")> _
    Public Property tblDataImportAccX() As EntityCollection(Of tblDataImportAccX)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of tblDataImportAccX)("ModelImportData.FK_tblDataImportAccX_tblDataAttributes", "tblDataImportAccX")
        End Get
        Set(ByVal value As EntityCollection(Of tblDataImportAccX))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of tblDataImportAccX)("ModelImportData.FK_tblDataImportAccX_tblDataAttributes", "tblDataImportAccX", value)
            End If
        End Set
    End Property

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataAttributes
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "FK_tblDataNumeric_tblDataAttributes", "tblDataNumeric")> _
    Public Property tblDataNumeric() As EntityCollection(Of tblDataNumeric)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of tblDataNumeric)("ModelImportData.FK_tblDataNumeric_tblDataAttributes", "tblDataNumeric")
        End Get
        Set(ByVal value As EntityCollection(Of tblDataNumeric))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of tblDataNumeric)("ModelImportData.FK_tblDataNumeric_tblDataAttributes", "tblDataNumeric", value)
            End If
        End Set
    End Property

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataAttributes
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "tblDataAttributes_tblDataDates_FK1", "tblDataDates")> _
    Public Property tblDataDates() As EntityCollection(Of tblDataDates)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of tblDataDates)("ModelImportData.tblDataAttributes_tblDataDates_FK1", "tblDataDates")
        End Get
        Set(ByVal value As EntityCollection(Of tblDataDates))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of tblDataDates)("ModelImportData.tblDataAttributes_tblDataDates_FK1", "tblDataDates", value)
            End If
        End Set
    End Property

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataAttributes
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "tblDataAttributes_tblDataImportActX_FK1", "tblDataImportActX")> _
    Public Property tblDataImportActX() As EntityCollection(Of tblDataImportActX)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of tblDataImportActX)("ModelImportData.tblDataAttributes_tblDataImportActX_FK1", "tblDataImportActX")
        End Get
        Set(ByVal value As EntityCollection(Of tblDataImportActX))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of tblDataImportActX)("ModelImportData.tblDataAttributes_tblDataImportActX_FK1", "tblDataImportActX", value)
            End If
        End Set
    End Property

End Class

'''' <summary>
'''' Klasa e entitetit tblDataDates.
'''' </summary>
<Serializable> _
<EdmEntityTypeAttribute(NamespaceName:="ModelImportData", Name:="tblDataDates")> _
<DataContractAttribute(IsReference:=True)> _
Public Class tblDataDates
    Inherits System.Data.Objects.DataClasses.EntityObject

    '''' <summary>
    '''' Krijoni një objekt të ri tblDataDates.
    '''' </summary>
    '''' <param name="iD_Data">Vlera fillestare e vetisë ID_Data.</param>
    '''' <param name="iD_File">Vlera fillestare e vetisë ID_File.</param>
    '''' <param name="iD_DateName">Vlera fillestare e vetisë ID_DateName.</param>
    '''' <param name="dates">Vlera fillestare e vetisë Dates.</param>
    Public Shared Function CreatetblDataDates(ByVal iD_Data As Global.System.Int32, ByVal iD_File As Global.System.Int16, ByVal iD_DateName As Global.System.Byte, ByVal dates As Global.System.DateTime) As tblDataDates
        Dim tblDataDates As tblDataDates = New tblDataDates()
        tblDataDates.ID_Data = iD_Data
        tblDataDates.ID_File = iD_File
        tblDataDates.ID_DateName = iD_DateName
        tblDataDates.Dates = dates
        Return tblDataDates
    End Function

    '''' <summary>
    '''' Prop ID_Data
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_Data() As Global.System.Int32
        Get
            Return _ID_Data
        End Get
        Set(ByVal value As Global.System.Int32)
            If ((_ID_Data = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_Data")
                _ID_Data = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Data")
            End If
        End Set
    End Property
    Private _ID_Data As Global.System.Int32

    '''' <summary>
    '''' Prop ID_File
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_File() As Global.System.Int16
        Get
            Return _ID_File
        End Get
        Set(ByVal value As Global.System.Int16)
            If ((_ID_File = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_File")
                _ID_File = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_File")
            End If
        End Set
    End Property
    Private _ID_File As Global.System.Int16

    '''' <summary>
    '''' Prop ID_DateName
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_DateName() As Global.System.Byte
        Get
            Return _ID_DateName
        End Get
        Set(ByVal value As Global.System.Byte)
            If ((_ID_DateName = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_DateName")
                _ID_DateName = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_DateName")
            End If
        End Set
    End Property
    Private _ID_DateName As Global.System.Byte

    '''' <summary>
    '''' Prop Dates
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property Dates() As Global.System.DateTime
        Get
            Return _Dates
        End Get
        Set(ByVal value As Global.System.DateTime)
            Me.ReportPropertyChanging("Dates")
            _Dates = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Dates")
        End Set
    End Property
    Private _Dates As Global.System.DateTime

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataDates
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "tblDataAttributes_tblDataDates_FK1", "tblDataAttributes")> _
    Public Property tblDataAttributes() As tblDataAttributes
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataDates_FK1", "tblDataAttributes").Value
        End Get
        Set(ByVal value As tblDataAttributes)
            CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataDates_FK1", "tblDataAttributes").Value = value
        End Set
    End Property

    '''' <summary>
    '''' Prop Referenca tblDataAttributes
    '''' </summary>
    <BrowsableAttribute(False)> _
    <DataMemberAttribute()> _
    Public Property tblDataAttributesReference() As EntityReference(Of tblDataAttributes)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataDates_FK1", "tblDataAttributes")
        End Get
        Set(ByVal value As EntityReference(Of tblDataAttributes))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataDates_FK1", "tblDataAttributes", value)
            End If
        End Set
    End Property

End Class

'''' <summary>
'''' Klasa e entitetit tblDataImportAccX.
'''' </summary>
<Serializable> _
<EdmEntityTypeAttribute(NamespaceName:="ModelImportData", Name:="tblDataImportAccX")> _
<DataContractAttribute(IsReference:=True)> _
Public Class tblDataImportAccX
    Inherits EntityObject

    '''' <summary>
    '''' Krijoni një objekt të ri tblDataImportAccX.
    '''' </summary>
    '''' <param name="iD_Data">Vlera fillestare e vetisë ID_Data.</param>
    '''' <param name="iD_File">Vlera fillestare e vetisë ID_File.</param>
    '''' <param name="iD_AccX">Vlera fillestare e vetisë ID_AccX.</param>
    '''' <param name="firma">Vlera fillestare e vetisë Firma.</param>
    '''' <param name="accCode">Vlera fillestare e vetisë AccCode.</param>
    '''' <param name="accName">Vlera fillestare e vetisë AccName.</param>
    '''' <param name="accAtt">Vlera fillestare e vetisë AccAtt.</param>
    Public Shared Function CreatetblDataImportAccX(ByVal iD_Data As Global.System.Int32, ByVal iD_File As Global.System.Int16, ByVal iD_AccX As Global.System.Byte, ByVal firma As Global.System.String, ByVal accCode As Global.System.String, ByVal accName As Global.System.String, ByVal accAtt As Global.System.String) As tblDataImportAccX
        Dim tblDataImportAccX As tblDataImportAccX = New tblDataImportAccX()
        tblDataImportAccX.ID_Data = iD_Data
        tblDataImportAccX.ID_File = iD_File
        tblDataImportAccX.ID_AccX = iD_AccX
        tblDataImportAccX.Firma = firma
        tblDataImportAccX.AccCode = accCode
        tblDataImportAccX.AccName = accName
        tblDataImportAccX.AccAtt = accAtt
        Return tblDataImportAccX
    End Function

    '''' <summary>
    '''' Prop ID_Data
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_Data() As Global.System.Int32
        Get
            Return _ID_Data
        End Get
        Set(ByVal value As Global.System.Int32)
            If ((_ID_Data = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_Data")
                _ID_Data = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Data")
            End If
        End Set
    End Property
    Private _ID_Data As Global.System.Int32

    '''' <summary>
    '''' Prop ID_File
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_File() As Global.System.Int16
        Get
            Return _ID_File
        End Get
        Set(ByVal value As Global.System.Int16)
            If ((_ID_File = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_File")
                _ID_File = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_File")
            End If
        End Set
    End Property
    Private _ID_File As Global.System.Int16

    '''' <summary>
    '''' Prop ID_AccX
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_AccX() As Global.System.Byte
        Get
            Return _ID_AccX
        End Get
        Set(ByVal value As Global.System.Byte)
            If ((_ID_AccX = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_AccX")
                _ID_AccX = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_AccX")
            End If
        End Set
    End Property
    Private _ID_AccX As Global.System.Byte

    '''' <summary>
    '''' Prop Firma
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property Firma() As Global.System.String
        Get
            Return _Firma
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("Firma")
            _Firma = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("Firma")
        End Set
    End Property
    Private _Firma As Global.System.String

    '''' <summary>
    '''' Prop AccCode
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property AccCode() As Global.System.String
        Get
            Return _AccCode
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("AccCode")
            _AccCode = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("AccCode")
        End Set
    End Property
    Private _AccCode As Global.System.String

    '''' <summary>
    '''' Prop AccName
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property AccName() As Global.System.String
        Get
            Return _AccName
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("AccName")
            _AccName = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("AccName")
        End Set
    End Property
    Private _AccName As Global.System.String

    '''' <summary>
    '''' Prop AccAtt
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property AccAtt() As Global.System.String
        Get
            Return _AccAtt
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("AccAtt")
            _AccAtt = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("AccAtt")
        End Set
    End Property
    Private _AccAtt As Global.System.String

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataImportAccX
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "FK_tblDataImportAccX_tblDataAttributes", "tblDataAttributes")> _
    Public Property tblDataAttributes() As tblDataAttributes
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataImportAccX_tblDataAttributes", "tblDataAttributes").Value
        End Get
        Set(ByVal value As tblDataAttributes)
            CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataImportAccX_tblDataAttributes", "tblDataAttributes").Value = value
        End Set
    End Property

    '''' <summary>
    '''' Prop Referenca tblDataAttributes
    '''' </summary>
    <BrowsableAttribute(False)> _
    <DataMemberAttribute()> _
    Public Property tblDataAttributesReference() As EntityReference(Of tblDataAttributes)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataImportAccX_tblDataAttributes", "tblDataAttributes")
        End Get
        Set(ByVal value As EntityReference(Of tblDataAttributes))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of tblDataAttributes)("ModelImportData.FK_tblDataImportAccX_tblDataAttributes", "tblDataAttributes", value)
            End If
        End Set
    End Property

End Class

'''' <summary>
'''' Klasa e entitetit tblDataImportActX.
'''' </summary>
<Serializable> _
<EdmEntityTypeAttribute(NamespaceName:="ModelImportData", Name:="tblDataImportActX")> _
<DataContractAttribute(IsReference:=True)> _
Public Class tblDataImportActX
    Inherits EntityObject

    '''' <summary>
    '''' Krijoni një objekt të ri tblDataImportActX.
    '''' </summary>
    '''' <param name="iD_Data">Vlera fillestare e vetisë ID_Data.</param>
    '''' <param name="iD_File">Vlera fillestare e vetisë ID_File.</param>
    '''' <param name="iD_ActX">Vlera fillestare e vetisë ID_ActX.</param>
    '''' <param name="firma">Vlera fillestare e vetisë Firma.</param>
    '''' <param name="actCode">Vlera fillestare e vetisë ActCode.</param>
    '''' <param name="actName">Vlera fillestare e vetisë ActName.</param>
    Public Shared Function CreatetblDataImportActX(ByVal iD_Data As Global.System.Int32, ByVal iD_File As Global.System.Int16, ByVal iD_ActX As Global.System.Int16, ByVal firma As Global.System.String, ByVal actCode As Global.System.String, ByVal actName As Global.System.String) As tblDataImportActX
        Dim tblDataImportActX As tblDataImportActX = New tblDataImportActX()
        tblDataImportActX.ID_Data = iD_Data
        tblDataImportActX.ID_File = iD_File
        tblDataImportActX.ID_ActX = iD_ActX
        tblDataImportActX.Firma = firma
        tblDataImportActX.ActCode = actCode
        tblDataImportActX.ActName = actName
        Return tblDataImportActX
    End Function

    '''' <summary>
    '''' Prop ID_Data
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_Data() As Global.System.Int32
        Get
            Return _ID_Data
        End Get
        Set(ByVal value As Global.System.Int32)
            If ((_ID_Data = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_Data")
                _ID_Data = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_Data")
            End If
        End Set
    End Property
    Private _ID_Data As Global.System.Int32

    '''' <summary>
    '''' Prop ID_File
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_File() As Global.System.Int16
        Get
            Return _ID_File
        End Get
        Set(ByVal value As Global.System.Int16)
            If ((_ID_File = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_File")
                _ID_File = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_File")
            End If
        End Set
    End Property
    Private _ID_File As Global.System.Int16

    '''' <summary>
    '''' Prop ID_ActX
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ID_ActX() As Global.System.Int16
        Get
            Return _ID_ActX
        End Get
        Set(ByVal value As Global.System.Int16)
            If ((_ID_ActX = value) _
                        = False) Then
                Me.ReportPropertyChanging("ID_ActX")
                _ID_ActX = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ID_ActX")
            End If
        End Set
    End Property
    Private _ID_ActX As Global.System.Int16

    '''' <summary>
    '''' Prop Firma
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property Firma() As Global.System.String
        Get
            Return _Firma
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("Firma")
            _Firma = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("Firma")
        End Set
    End Property
    Private _Firma As Global.System.String

    '''' <summary>
    '''' Prop ActCode
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ActCode() As Global.System.String
        Get
            Return _ActCode
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("ActCode")
            _ActCode = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("ActCode")
        End Set
    End Property
    Private _ActCode As Global.System.String

    '''' <summary>
    '''' Prop ActName
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property ActName() As Global.System.String
        Get
            Return _ActName
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("ActName")
            _ActName = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("ActName")
        End Set
    End Property
    Private _ActName As Global.System.String

    '''' <summary>
    '''' Prop ActAtt
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True)> _
    <DataMemberAttribute()> _
    Public Property ActAtt() As Global.System.String
        Get
            Return _ActAtt
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("ActAtt")
            _ActAtt = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ActAtt")
        End Set
    End Property
    Private _ActAtt As Global.System.String

    '''' <summary>
    '''' Prop ObsName
    '''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True)> _
    <DataMemberAttribute()> _
    Public Property ObsName() As Global.System.String
        Get
            Return _ObsName
        End Get
        Set(ByVal value As Global.System.String)
            Me.ReportPropertyChanging("ObsName")
            _ObsName = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ObsName")
        End Set
    End Property
    Private _ObsName As Global.System.String

    '''' <summary>
    '''' Veti navigimi e lidhur me tblDataImportActX
    '''' </summary>
    <XmlIgnoreAttribute()> _
    <SoapIgnoreAttribute()> _
    <DataMemberAttribute()> _
    <EdmRelationshipNavigationPropertyAttribute("ModelImportData", "tblDataAttributes_tblDataImportActX_FK1", "tblDataAttributes")> _
    Public Property tblDataAttributes() As tblDataAttributes
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataImportActX_FK1", "tblDataAttributes").Value
        End Get
        Set(ByVal value As tblDataAttributes)
            CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataImportActX_FK1", "tblDataAttributes").Value = value
        End Set
    End Property

    '''' <summary>
    '''' Prop Referenca tblDataAttributes
    '''' </summary>
    <BrowsableAttribute(False)> _
    <DataMemberAttribute()> _
    Public Property tblDataAttributesReference() As EntityReference(Of tblDataAttributes)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataImportActX_FK1", "tblDataAttributes")
        End Get
        Set(ByVal value As EntityReference(Of tblDataAttributes))
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of tblDataAttributes)("ModelImportData.tblDataAttributes_tblDataImportActX_FK1", "tblDataAttributes", value)
            End If
        End Set
    End Property

End Class

#End Region
