'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("Rates"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class Rates
    Inherits Global.System.Data.DataSet
    
    Private tabletblNumAcredit As tblNumAcreditDataTable
    
    Private tabletblCrCDateType As tblCrCDateTypeDataTable
    
    Private tabletblNumCurNames As tblNumCurNamesDataTable
    
    Private tabletblNumRates As tblNumRatesDataTable
    
    Private tabletblNumGroupNames As tblNumGroupNamesDataTable
    
    Private tabletblNumType As tblNumTypeDataTable
    
    Private tabletblDIDateTypes As tblDIDateTypesDataTable
    
    Private tabletblDI_UIFields As tblDI_UIFieldsDataTable
    
    Private tabletblCrCMeasures As tblCrCMeasuresDataTable
    
    Private tabletblIDXActX As tblIDXActXDataTable
    
    Private tabletblIDXAccX As tblIDXAccXDataTable
    
    Private tabletblIDXObsName As tblIDXObsNameDataTable
    
    Private tabletblCrcAccount As tblCrcAccountDataTable
    
    Private tabletblCrCActivities As tblCrCActivitiesDataTable
    
    Private tabletblIDXObs As tblIDXObsDataTable
    
    Private tabletblIDXSumGroup1 As tblIDXSumGroup1DataTable
    
    Private tabletblDI_DataFields As tblDI_DataFieldsDataTable
    
    Private relationtblNumAcredit_tblCrCDateType As Global.System.Data.DataRelation
    
    Private relationtblNumAcredittblNumRates As Global.System.Data.DataRelation
    
    Private relationtblNumCurNamestblNumRates As Global.System.Data.DataRelation
    
    Private relationtblIDXActXtblIDXObsName As Global.System.Data.DataRelation
    
    Private relationtblIDXObsNametblIDXObs As Global.System.Data.DataRelation
    
    Private relationtblIDXAccXtblIDXSumGroup1 As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblNumAcredit")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumAcreditDataTable(ds.Tables("tblNumAcredit")))
            End If
            If (Not (ds.Tables("tblCrCDateType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCDateTypeDataTable(ds.Tables("tblCrCDateType")))
            End If
            If (Not (ds.Tables("tblNumCurNames")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumCurNamesDataTable(ds.Tables("tblNumCurNames")))
            End If
            If (Not (ds.Tables("tblNumRates")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumRatesDataTable(ds.Tables("tblNumRates")))
            End If
            If (Not (ds.Tables("tblNumGroupNames")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumGroupNamesDataTable(ds.Tables("tblNumGroupNames")))
            End If
            If (Not (ds.Tables("tblNumType")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumTypeDataTable(ds.Tables("tblNumType")))
            End If
            If (Not (ds.Tables("tblDIDateTypes")) Is Nothing) Then
                MyBase.Tables.Add(New tblDIDateTypesDataTable(ds.Tables("tblDIDateTypes")))
            End If
            If (Not (ds.Tables("tblDI_UIFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblDI_UIFieldsDataTable(ds.Tables("tblDI_UIFields")))
            End If
            If (Not (ds.Tables("tblCrCMeasures")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCMeasuresDataTable(ds.Tables("tblCrCMeasures")))
            End If
            If (Not (ds.Tables("tblIDXActX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActXDataTable(ds.Tables("tblIDXActX")))
            End If
            If (Not (ds.Tables("tblIDXAccX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccXDataTable(ds.Tables("tblIDXAccX")))
            End If
            If (Not (ds.Tables("tblIDXObsName")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsNameDataTable(ds.Tables("tblIDXObsName")))
            End If
            If (Not (ds.Tables("tblCrcAccount")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcAccountDataTable(ds.Tables("tblCrcAccount")))
            End If
            If (Not (ds.Tables("tblCrCActivities")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCActivitiesDataTable(ds.Tables("tblCrCActivities")))
            End If
            If (Not (ds.Tables("tblIDXObs")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsDataTable(ds.Tables("tblIDXObs")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup1")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup1DataTable(ds.Tables("tblIDXSumGroup1")))
            End If
            If (Not (ds.Tables("tblDI_DataFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblDI_DataFieldsDataTable(ds.Tables("tblDI_DataFields")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblNumAcredit() As tblNumAcreditDataTable
        Get
            Return Me.tabletblNumAcredit
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCDateType() As tblCrCDateTypeDataTable
        Get
            Return Me.tabletblCrCDateType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblNumCurNames() As tblNumCurNamesDataTable
        Get
            Return Me.tabletblNumCurNames
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblNumRates() As tblNumRatesDataTable
        Get
            Return Me.tabletblNumRates
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblNumGroupNames() As tblNumGroupNamesDataTable
        Get
            Return Me.tabletblNumGroupNames
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblNumType() As tblNumTypeDataTable
        Get
            Return Me.tabletblNumType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDIDateTypes() As tblDIDateTypesDataTable
        Get
            Return Me.tabletblDIDateTypes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDI_UIFields() As tblDI_UIFieldsDataTable
        Get
            Return Me.tabletblDI_UIFields
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCMeasures() As tblCrCMeasuresDataTable
        Get
            Return Me.tabletblCrCMeasures
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXActX() As tblIDXActXDataTable
        Get
            Return Me.tabletblIDXActX
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXAccX() As tblIDXAccXDataTable
        Get
            Return Me.tabletblIDXAccX
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXObsName() As tblIDXObsNameDataTable
        Get
            Return Me.tabletblIDXObsName
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrcAccount() As tblCrcAccountDataTable
        Get
            Return Me.tabletblCrcAccount
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCActivities() As tblCrCActivitiesDataTable
        Get
            Return Me.tabletblCrCActivities
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXObs() As tblIDXObsDataTable
        Get
            Return Me.tabletblIDXObs
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXSumGroup1() As tblIDXSumGroup1DataTable
        Get
            Return Me.tabletblIDXSumGroup1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDI_DataFields() As tblDI_DataFieldsDataTable
        Get
            Return Me.tabletblDI_DataFields
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As Rates = CType(MyBase.Clone,Rates)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblNumAcredit")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumAcreditDataTable(ds.Tables("tblNumAcredit")))
            End If
            If (Not (ds.Tables("tblCrCDateType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCDateTypeDataTable(ds.Tables("tblCrCDateType")))
            End If
            If (Not (ds.Tables("tblNumCurNames")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumCurNamesDataTable(ds.Tables("tblNumCurNames")))
            End If
            If (Not (ds.Tables("tblNumRates")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumRatesDataTable(ds.Tables("tblNumRates")))
            End If
            If (Not (ds.Tables("tblNumGroupNames")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumGroupNamesDataTable(ds.Tables("tblNumGroupNames")))
            End If
            If (Not (ds.Tables("tblNumType")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumTypeDataTable(ds.Tables("tblNumType")))
            End If
            If (Not (ds.Tables("tblDIDateTypes")) Is Nothing) Then
                MyBase.Tables.Add(New tblDIDateTypesDataTable(ds.Tables("tblDIDateTypes")))
            End If
            If (Not (ds.Tables("tblDI_UIFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblDI_UIFieldsDataTable(ds.Tables("tblDI_UIFields")))
            End If
            If (Not (ds.Tables("tblCrCMeasures")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCMeasuresDataTable(ds.Tables("tblCrCMeasures")))
            End If
            If (Not (ds.Tables("tblIDXActX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActXDataTable(ds.Tables("tblIDXActX")))
            End If
            If (Not (ds.Tables("tblIDXAccX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccXDataTable(ds.Tables("tblIDXAccX")))
            End If
            If (Not (ds.Tables("tblIDXObsName")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsNameDataTable(ds.Tables("tblIDXObsName")))
            End If
            If (Not (ds.Tables("tblCrcAccount")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcAccountDataTable(ds.Tables("tblCrcAccount")))
            End If
            If (Not (ds.Tables("tblCrCActivities")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCActivitiesDataTable(ds.Tables("tblCrCActivities")))
            End If
            If (Not (ds.Tables("tblIDXObs")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsDataTable(ds.Tables("tblIDXObs")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup1")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup1DataTable(ds.Tables("tblIDXSumGroup1")))
            End If
            If (Not (ds.Tables("tblDI_DataFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblDI_DataFieldsDataTable(ds.Tables("tblDI_DataFields")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblNumAcredit = CType(MyBase.Tables("tblNumAcredit"),tblNumAcreditDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumAcredit) Is Nothing) Then
                Me.tabletblNumAcredit.InitVars
            End If
        End If
        Me.tabletblCrCDateType = CType(MyBase.Tables("tblCrCDateType"),tblCrCDateTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCDateType) Is Nothing) Then
                Me.tabletblCrCDateType.InitVars
            End If
        End If
        Me.tabletblNumCurNames = CType(MyBase.Tables("tblNumCurNames"),tblNumCurNamesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumCurNames) Is Nothing) Then
                Me.tabletblNumCurNames.InitVars
            End If
        End If
        Me.tabletblNumRates = CType(MyBase.Tables("tblNumRates"),tblNumRatesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumRates) Is Nothing) Then
                Me.tabletblNumRates.InitVars
            End If
        End If
        Me.tabletblNumGroupNames = CType(MyBase.Tables("tblNumGroupNames"),tblNumGroupNamesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumGroupNames) Is Nothing) Then
                Me.tabletblNumGroupNames.InitVars
            End If
        End If
        Me.tabletblNumType = CType(MyBase.Tables("tblNumType"),tblNumTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumType) Is Nothing) Then
                Me.tabletblNumType.InitVars
            End If
        End If
        Me.tabletblDIDateTypes = CType(MyBase.Tables("tblDIDateTypes"),tblDIDateTypesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDIDateTypes) Is Nothing) Then
                Me.tabletblDIDateTypes.InitVars
            End If
        End If
        Me.tabletblDI_UIFields = CType(MyBase.Tables("tblDI_UIFields"),tblDI_UIFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDI_UIFields) Is Nothing) Then
                Me.tabletblDI_UIFields.InitVars
            End If
        End If
        Me.tabletblCrCMeasures = CType(MyBase.Tables("tblCrCMeasures"),tblCrCMeasuresDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCMeasures) Is Nothing) Then
                Me.tabletblCrCMeasures.InitVars
            End If
        End If
        Me.tabletblIDXActX = CType(MyBase.Tables("tblIDXActX"),tblIDXActXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActX) Is Nothing) Then
                Me.tabletblIDXActX.InitVars
            End If
        End If
        Me.tabletblIDXAccX = CType(MyBase.Tables("tblIDXAccX"),tblIDXAccXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccX) Is Nothing) Then
                Me.tabletblIDXAccX.InitVars
            End If
        End If
        Me.tabletblIDXObsName = CType(MyBase.Tables("tblIDXObsName"),tblIDXObsNameDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXObsName) Is Nothing) Then
                Me.tabletblIDXObsName.InitVars
            End If
        End If
        Me.tabletblCrcAccount = CType(MyBase.Tables("tblCrcAccount"),tblCrcAccountDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrcAccount) Is Nothing) Then
                Me.tabletblCrcAccount.InitVars
            End If
        End If
        Me.tabletblCrCActivities = CType(MyBase.Tables("tblCrCActivities"),tblCrCActivitiesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCActivities) Is Nothing) Then
                Me.tabletblCrCActivities.InitVars
            End If
        End If
        Me.tabletblIDXObs = CType(MyBase.Tables("tblIDXObs"),tblIDXObsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXObs) Is Nothing) Then
                Me.tabletblIDXObs.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup1 = CType(MyBase.Tables("tblIDXSumGroup1"),tblIDXSumGroup1DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup1) Is Nothing) Then
                Me.tabletblIDXSumGroup1.InitVars
            End If
        End If
        Me.tabletblDI_DataFields = CType(MyBase.Tables("tblDI_DataFields"),tblDI_DataFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDI_DataFields) Is Nothing) Then
                Me.tabletblDI_DataFields.InitVars
            End If
        End If
        Me.relationtblNumAcredit_tblCrCDateType = Me.Relations("tblNumAcredit_tblCrCDateType")
        Me.relationtblNumAcredittblNumRates = Me.Relations("tblNumAcredittblNumRates")
        Me.relationtblNumCurNamestblNumRates = Me.Relations("tblNumCurNamestblNumRates")
        Me.relationtblIDXActXtblIDXObsName = Me.Relations("tblIDXActXtblIDXObsName")
        Me.relationtblIDXObsNametblIDXObs = Me.Relations("tblIDXObsNametblIDXObs")
        Me.relationtblIDXAccXtblIDXSumGroup1 = Me.Relations("tblIDXAccXtblIDXSumGroup1")
    End Sub
    
End Class
