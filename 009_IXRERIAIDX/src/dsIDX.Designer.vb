'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsIDX"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsIDX
    Inherits Global.System.Data.DataSet
    
    Private tabletblIDXActX As tblIDXActXDataTable
    
    Private tabletblIDXObsName As tblIDXObsNameDataTable
    
    Private tabletblIDXObs As tblIDXObsDataTable
    
    Private tabletblIDXFirma As tblIDXFirmaDataTable
    
    Private tabletblIDXAccounts As tblIDXAccountsDataTable
    
    Private tabletblIDXSumGroup3 As tblIDXSumGroup3DataTable
    
    Private tabletblIDXAccX As tblIDXAccXDataTable
    
    Private tabletblIDXActivities As tblIDXActivitiesDataTable
    
    Private tableVwAccounts As VwAccountsDataTable
    
    Private tableDistinctAccounts As DistinctAccountsDataTable
    
    Private tabletblIDXSumGroup2 As tblIDXSumGroup2DataTable
    
    Private tabletblIDXSumGroup1 As tblIDXSumGroup1DataTable
    
    Private relationtblIDXActXtblIDXObsName As Global.System.Data.DataRelation
    
    Private relationtblIDXObsNametblIDXObs As Global.System.Data.DataRelation
    
    Private relationtblIDXObstblIDXAccounts As Global.System.Data.DataRelation
    
    Private relationtblIDXFirmatblIDXAccounts As Global.System.Data.DataRelation
    
    Private relationtblIDXSumGroup3tblIDXAccounts As Global.System.Data.DataRelation
    
    Private relationtblIDXSumGroup2tblIDXSumGroup3 As Global.System.Data.DataRelation
    
    Private relationtblIDXSumGroup1tblIDXSumGroup3 As Global.System.Data.DataRelation
    
    Private relationtblIDXObstblIDXActivities As Global.System.Data.DataRelation
    
    Private relationtblIDXFirmatblIDXActivities As Global.System.Data.DataRelation
    
    Private relationtblIDXAccXtblIDXSumGroup2 As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblIDXActX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActXDataTable(ds.Tables("tblIDXActX")))
            End If
            If (Not (ds.Tables("tblIDXObsName")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsNameDataTable(ds.Tables("tblIDXObsName")))
            End If
            If (Not (ds.Tables("tblIDXObs")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsDataTable(ds.Tables("tblIDXObs")))
            End If
            If (Not (ds.Tables("tblIDXFirma")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXFirmaDataTable(ds.Tables("tblIDXFirma")))
            End If
            If (Not (ds.Tables("tblIDXAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccountsDataTable(ds.Tables("tblIDXAccounts")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup3")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup3DataTable(ds.Tables("tblIDXSumGroup3")))
            End If
            If (Not (ds.Tables("tblIDXAccX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccXDataTable(ds.Tables("tblIDXAccX")))
            End If
            If (Not (ds.Tables("tblIDXActivities")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActivitiesDataTable(ds.Tables("tblIDXActivities")))
            End If
            If (Not (ds.Tables("VwAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New VwAccountsDataTable(ds.Tables("VwAccounts")))
            End If
            If (Not (ds.Tables("DistinctAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New DistinctAccountsDataTable(ds.Tables("DistinctAccounts")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup2")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup2DataTable(ds.Tables("tblIDXSumGroup2")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup1")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup1DataTable(ds.Tables("tblIDXSumGroup1")))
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
    Public ReadOnly Property tblIDXActX() As tblIDXActXDataTable
        Get
            Return Me.tabletblIDXActX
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
    Public ReadOnly Property tblIDXObs() As tblIDXObsDataTable
        Get
            Return Me.tabletblIDXObs
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXFirma() As tblIDXFirmaDataTable
        Get
            Return Me.tabletblIDXFirma
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXAccounts() As tblIDXAccountsDataTable
        Get
            Return Me.tabletblIDXAccounts
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXSumGroup3() As tblIDXSumGroup3DataTable
        Get
            Return Me.tabletblIDXSumGroup3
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
    Public ReadOnly Property tblIDXActivities() As tblIDXActivitiesDataTable
        Get
            Return Me.tabletblIDXActivities
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property VwAccounts() As VwAccountsDataTable
        Get
            Return Me.tableVwAccounts
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DistinctAccounts() As DistinctAccountsDataTable
        Get
            Return Me.tableDistinctAccounts
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXSumGroup2() As tblIDXSumGroup2DataTable
        Get
            Return Me.tabletblIDXSumGroup2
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
        Dim cln As dsIDX = CType(MyBase.Clone,dsIDX)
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
            If (Not (ds.Tables("tblIDXActX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActXDataTable(ds.Tables("tblIDXActX")))
            End If
            If (Not (ds.Tables("tblIDXObsName")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsNameDataTable(ds.Tables("tblIDXObsName")))
            End If
            If (Not (ds.Tables("tblIDXObs")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXObsDataTable(ds.Tables("tblIDXObs")))
            End If
            If (Not (ds.Tables("tblIDXFirma")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXFirmaDataTable(ds.Tables("tblIDXFirma")))
            End If
            If (Not (ds.Tables("tblIDXAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccountsDataTable(ds.Tables("tblIDXAccounts")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup3")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup3DataTable(ds.Tables("tblIDXSumGroup3")))
            End If
            If (Not (ds.Tables("tblIDXAccX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccXDataTable(ds.Tables("tblIDXAccX")))
            End If
            If (Not (ds.Tables("tblIDXActivities")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActivitiesDataTable(ds.Tables("tblIDXActivities")))
            End If
            If (Not (ds.Tables("VwAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New VwAccountsDataTable(ds.Tables("VwAccounts")))
            End If
            If (Not (ds.Tables("DistinctAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New DistinctAccountsDataTable(ds.Tables("DistinctAccounts")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup2")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup2DataTable(ds.Tables("tblIDXSumGroup2")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup1")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup1DataTable(ds.Tables("tblIDXSumGroup1")))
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
        Me.tabletblIDXActX = CType(MyBase.Tables("tblIDXActX"),tblIDXActXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActX) Is Nothing) Then
                Me.tabletblIDXActX.InitVars
            End If
        End If
        Me.tabletblIDXObsName = CType(MyBase.Tables("tblIDXObsName"),tblIDXObsNameDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXObsName) Is Nothing) Then
                Me.tabletblIDXObsName.InitVars
            End If
        End If
        Me.tabletblIDXObs = CType(MyBase.Tables("tblIDXObs"),tblIDXObsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXObs) Is Nothing) Then
                Me.tabletblIDXObs.InitVars
            End If
        End If
        Me.tabletblIDXFirma = CType(MyBase.Tables("tblIDXFirma"),tblIDXFirmaDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXFirma) Is Nothing) Then
                Me.tabletblIDXFirma.InitVars
            End If
        End If
        Me.tabletblIDXAccounts = CType(MyBase.Tables("tblIDXAccounts"),tblIDXAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccounts) Is Nothing) Then
                Me.tabletblIDXAccounts.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup3 = CType(MyBase.Tables("tblIDXSumGroup3"),tblIDXSumGroup3DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup3) Is Nothing) Then
                Me.tabletblIDXSumGroup3.InitVars
            End If
        End If
        Me.tabletblIDXAccX = CType(MyBase.Tables("tblIDXAccX"),tblIDXAccXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccX) Is Nothing) Then
                Me.tabletblIDXAccX.InitVars
            End If
        End If
        Me.tabletblIDXActivities = CType(MyBase.Tables("tblIDXActivities"),tblIDXActivitiesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActivities) Is Nothing) Then
                Me.tabletblIDXActivities.InitVars
            End If
        End If
        Me.tableVwAccounts = CType(MyBase.Tables("VwAccounts"),VwAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVwAccounts) Is Nothing) Then
                Me.tableVwAccounts.InitVars
            End If
        End If
        Me.tableDistinctAccounts = CType(MyBase.Tables("DistinctAccounts"),DistinctAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDistinctAccounts) Is Nothing) Then
                Me.tableDistinctAccounts.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup2 = CType(MyBase.Tables("tblIDXSumGroup2"),tblIDXSumGroup2DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup2) Is Nothing) Then
                Me.tabletblIDXSumGroup2.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup1 = CType(MyBase.Tables("tblIDXSumGroup1"),tblIDXSumGroup1DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup1) Is Nothing) Then
                Me.tabletblIDXSumGroup1.InitVars
            End If
        End If
        Me.relationtblIDXActXtblIDXObsName = Me.Relations("tblIDXActXtblIDXObsName")
        Me.relationtblIDXObsNametblIDXObs = Me.Relations("tblIDXObsNametblIDXObs")
        Me.relationtblIDXObstblIDXAccounts = Me.Relations("tblIDXObstblIDXAccounts")
        Me.relationtblIDXFirmatblIDXAccounts = Me.Relations("tblIDXFirmatblIDXAccounts")
        Me.relationtblIDXSumGroup3tblIDXAccounts = Me.Relations("tblIDXSumGroup3tblIDXAccounts")
        Me.relationtblIDXSumGroup2tblIDXSumGroup3 = Me.Relations("tblIDXSumGroup2tblIDXSumGroup3")
        Me.relationtblIDXSumGroup1tblIDXSumGroup3 = Me.Relations("tblIDXSumGroup1tblIDXSumGroup3")
        Me.relationtblIDXObstblIDXActivities = Me.Relations("tblIDXObstblIDXActivities")
        Me.relationtblIDXFirmatblIDXActivities = Me.Relations("tblIDXFirmatblIDXActivities")
        Me.relationtblIDXAccXtblIDXSumGroup2 = Me.Relations("tblIDXAccXtblIDXSumGroup2")
        Me.relationtblIDXAccXtblIDXSumGroup1 = Me.Relations("tblIDXAccXtblIDXSumGroup1")
    End Sub
    
End Class
