'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DsSettings"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DsSettings
    Inherits Global.System.Data.DataSet
    
    Private tabletblCrCCreateCube As tblCrCCreateCubeDataTable
    
    Private tableTblCrCDimensions As TblCrCDimensionsDataTable
    
    Private tabletblCrCDatesFields As tblCrCDatesFieldsDataTable
    
    Private tabletblCrCAccountFields As tblCrCAccountFieldsDataTable
    
    Private tabletblCrCActivities As tblCrCActivitiesDataTable
    
    Private tabletblCrCActivityFields As tblCrCActivityFieldsDataTable
    
    Private tabletblCrCConvertion As tblCrCConvertionDataTable
    
    Private tabletblIDXOBSName As tblIDXOBSNameDataTable
    
    Private tableVwDimDates As VwDimDatesDataTable
    
    Private tabletblNumAcredit As tblNumAcreditDataTable
    
    Private tabletblDIDateTypes As tblDIDateTypesDataTable
    
    Private tabletblCrcTypeMeasures As tblCrcTypeMeasuresDataTable
    
    Private tabletblNumGroupNames As tblNumGroupNamesDataTable
    
    Private tabletblIDXActX As tblIDXActXDataTable
    
    Private tabletblCrCOrderBy As tblCrCOrderByDataTable
    
    Private tabletblCrCMergeType As tblCrCMergeTypeDataTable
    
    Private tabletblCrCStrongName As tblCrCStrongNameDataTable
    
    Private tabletblIDXSumGroup1 As tblIDXSumGroup1DataTable
    
    Private tabletblCrCSourceType As tblCrCSourceTypeDataTable
    
    Private tabletblCrCCubeType As tblCrCCubeTypeDataTable
    
    Private tabletblCrCIncomplete As tblCrCIncompleteDataTable
    
    Private tabletblCrCBalances As tblCrCBalancesDataTable
    
    Private tabletblIDXOBS As tblIDXOBSDataTable
    
    Private tabletblIDXSumGroup3 As tblIDXSumGroup3DataTable
    
    Private tableVWSumGroup As VWSumGroupDataTable
    
    Private tabletblIDXSumGroup2 As tblIDXSumGroup2DataTable
    
    Private tabletblCrcDateFormat As tblCrcDateFormatDataTable
    
    Private tabletblIDXAccX As tblIDXAccXDataTable
    
    Private tabletblIDXFirma As tblIDXFirmaDataTable
    
    Private tableVWExtra As VWExtraDataTable
    
    Private tabletblNumRates As tblNumRatesDataTable
    
    Private tabletblNumCurNames As tblNumCurNamesDataTable
    
    Private tabletblNumType As tblNumTypeDataTable
    
    Private tablevwAcredit_Rate As vwAcredit_RateDataTable
    
    Private tabletblIDXActivities As tblIDXActivitiesDataTable
    
    Private tabletblIDXAccounts As tblIDXAccountsDataTable
    
    Private tabletblCrCDateType As tblCrCDateTypeDataTable
    
    Private tabletblCrCGeneralDimensionsCaptions As tblCrCGeneralDimensionsCaptionsDataTable
    
    Private tabletblCrCGeneralDimFilter As tblCrCGeneralDimFilterDataTable
    
    Private tabletblCrCDestination As tblCrCDestinationDataTable
    
    Private tabletblCrcGlobalSettings As tblCrcGlobalSettingsDataTable
    
    Private tabletblIDXTikXlFileName As tblIDXTikXlFileNameDataTable
    
    Private tabletblCrcAccount As tblCrcAccountDataTable
    
    Private tabletblCrcCalcMeasures As tblCrcCalcMeasuresDataTable
    
    Private tablevwGenAtt As vwGenAttDataTable
    
    Private tableVWOpenBalance As VWOpenBalanceDataTable
    
    Private tabletblCrCMeasures As tblCrCMeasuresDataTable
    
    Private tabletblListFormat As tblListFormatDataTable
    
    Private relationtblCrCCreateCubeTblCrCDimensions As Global.System.Data.DataRelation
    
    Private relationTblCrCDimensionstblCrCDatesFields As Global.System.Data.DataRelation
    
    Private relationtblCrcAccounttblCrCAccountFields As Global.System.Data.DataRelation
    
    Private relationTblCrCDimensionstblCrCActivities As Global.System.Data.DataRelation
    
    Private relationtblCrCActivitiestblCrCActivityFields As Global.System.Data.DataRelation
    
    Private relationTblCrCDimensionstblCrCBalances As Global.System.Data.DataRelation
    
    Private relationtblIDXActXtblIDXOBS As Global.System.Data.DataRelation
    
    Private relationtblIDXActivities_tblIDXAccounts As Global.System.Data.DataRelation
    
    Private relationTblCrCDimensionstblCrCDateType As Global.System.Data.DataRelation
    
    Private relationTblCrCDimensionstblCrCGeneralDimensionsCaptions As Global.System.Data.DataRelation
    
    Private relationtblCrCCreateCubetblCrCDestination As Global.System.Data.DataRelation
    
    Private relationTblCrCDimensionstblCrcAccount As Global.System.Data.DataRelation
    
    Private relationtblCrCCreateCubetblCrcCalcMeasures As Global.System.Data.DataRelation
    
    Private relationFK_tblCrCCreateCube_tblCrCMeasures As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblCrCCreateCube")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCCreateCubeDataTable(ds.Tables("tblCrCCreateCube")))
            End If
            If (Not (ds.Tables("TblCrCDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New TblCrCDimensionsDataTable(ds.Tables("TblCrCDimensions")))
            End If
            If (Not (ds.Tables("tblCrCDatesFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCDatesFieldsDataTable(ds.Tables("tblCrCDatesFields")))
            End If
            If (Not (ds.Tables("tblCrCAccountFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCAccountFieldsDataTable(ds.Tables("tblCrCAccountFields")))
            End If
            If (Not (ds.Tables("tblCrCActivities")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCActivitiesDataTable(ds.Tables("tblCrCActivities")))
            End If
            If (Not (ds.Tables("tblCrCActivityFields")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCActivityFieldsDataTable(ds.Tables("tblCrCActivityFields")))
            End If
            If (Not (ds.Tables("tblCrCConvertion")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCConvertionDataTable(ds.Tables("tblCrCConvertion")))
            End If
            If (Not (ds.Tables("tblIDXOBSName")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXOBSNameDataTable(ds.Tables("tblIDXOBSName")))
            End If
            If (Not (ds.Tables("VwDimDates")) Is Nothing) Then
                MyBase.Tables.Add(New VwDimDatesDataTable(ds.Tables("VwDimDates")))
            End If
            If (Not (ds.Tables("tblNumAcredit")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumAcreditDataTable(ds.Tables("tblNumAcredit")))
            End If
            If (Not (ds.Tables("tblDIDateTypes")) Is Nothing) Then
                MyBase.Tables.Add(New tblDIDateTypesDataTable(ds.Tables("tblDIDateTypes")))
            End If
            If (Not (ds.Tables("tblCrcTypeMeasures")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcTypeMeasuresDataTable(ds.Tables("tblCrcTypeMeasures")))
            End If
            If (Not (ds.Tables("tblNumGroupNames")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumGroupNamesDataTable(ds.Tables("tblNumGroupNames")))
            End If
            If (Not (ds.Tables("tblIDXActX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActXDataTable(ds.Tables("tblIDXActX")))
            End If
            If (Not (ds.Tables("tblCrCOrderBy")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCOrderByDataTable(ds.Tables("tblCrCOrderBy")))
            End If
            If (Not (ds.Tables("tblCrCMergeType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCMergeTypeDataTable(ds.Tables("tblCrCMergeType")))
            End If
            If (Not (ds.Tables("tblCrCStrongName")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCStrongNameDataTable(ds.Tables("tblCrCStrongName")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup1")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup1DataTable(ds.Tables("tblIDXSumGroup1")))
            End If
            If (Not (ds.Tables("tblCrCSourceType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCSourceTypeDataTable(ds.Tables("tblCrCSourceType")))
            End If
            If (Not (ds.Tables("tblCrCCubeType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCCubeTypeDataTable(ds.Tables("tblCrCCubeType")))
            End If
            If (Not (ds.Tables("tblCrCIncomplete")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCIncompleteDataTable(ds.Tables("tblCrCIncomplete")))
            End If
            If (Not (ds.Tables("tblCrCBalances")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCBalancesDataTable(ds.Tables("tblCrCBalances")))
            End If
            If (Not (ds.Tables("tblIDXOBS")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXOBSDataTable(ds.Tables("tblIDXOBS")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup3")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup3DataTable(ds.Tables("tblIDXSumGroup3")))
            End If
            If (Not (ds.Tables("VWSumGroup")) Is Nothing) Then
                MyBase.Tables.Add(New VWSumGroupDataTable(ds.Tables("VWSumGroup")))
            End If
            If (Not (ds.Tables("tblIDXSumGroup2")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXSumGroup2DataTable(ds.Tables("tblIDXSumGroup2")))
            End If
            If (Not (ds.Tables("tblCrcDateFormat")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcDateFormatDataTable(ds.Tables("tblCrcDateFormat")))
            End If
            If (Not (ds.Tables("tblIDXAccX")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccXDataTable(ds.Tables("tblIDXAccX")))
            End If
            If (Not (ds.Tables("tblIDXFirma")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXFirmaDataTable(ds.Tables("tblIDXFirma")))
            End If
            If (Not (ds.Tables("VWExtra")) Is Nothing) Then
                MyBase.Tables.Add(New VWExtraDataTable(ds.Tables("VWExtra")))
            End If
            If (Not (ds.Tables("tblNumRates")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumRatesDataTable(ds.Tables("tblNumRates")))
            End If
            If (Not (ds.Tables("tblNumCurNames")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumCurNamesDataTable(ds.Tables("tblNumCurNames")))
            End If
            If (Not (ds.Tables("tblNumType")) Is Nothing) Then
                MyBase.Tables.Add(New tblNumTypeDataTable(ds.Tables("tblNumType")))
            End If
            If (Not (ds.Tables("vwAcredit_Rate")) Is Nothing) Then
                MyBase.Tables.Add(New vwAcredit_RateDataTable(ds.Tables("vwAcredit_Rate")))
            End If
            If (Not (ds.Tables("tblIDXActivities")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXActivitiesDataTable(ds.Tables("tblIDXActivities")))
            End If
            If (Not (ds.Tables("tblIDXAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXAccountsDataTable(ds.Tables("tblIDXAccounts")))
            End If
            If (Not (ds.Tables("tblCrCDateType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCDateTypeDataTable(ds.Tables("tblCrCDateType")))
            End If
            If (Not (ds.Tables("tblCrCGeneralDimensionsCaptions")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCGeneralDimensionsCaptionsDataTable(ds.Tables("tblCrCGeneralDimensionsCaptions")))
            End If
            If (Not (ds.Tables("tblCrCGeneralDimFilter")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCGeneralDimFilterDataTable(ds.Tables("tblCrCGeneralDimFilter")))
            End If
            If (Not (ds.Tables("tblCrCDestination")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCDestinationDataTable(ds.Tables("tblCrCDestination")))
            End If
            If (Not (ds.Tables("tblCrcGlobalSettings")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcGlobalSettingsDataTable(ds.Tables("tblCrcGlobalSettings")))
            End If
            If (Not (ds.Tables("tblIDXTikXlFileName")) Is Nothing) Then
                MyBase.Tables.Add(New tblIDXTikXlFileNameDataTable(ds.Tables("tblIDXTikXlFileName")))
            End If
            If (Not (ds.Tables("tblCrcAccount")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcAccountDataTable(ds.Tables("tblCrcAccount")))
            End If
            If (Not (ds.Tables("tblCrcCalcMeasures")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrcCalcMeasuresDataTable(ds.Tables("tblCrcCalcMeasures")))
            End If
            If (Not (ds.Tables("vwGenAtt")) Is Nothing) Then
                MyBase.Tables.Add(New vwGenAttDataTable(ds.Tables("vwGenAtt")))
            End If
            If (Not (ds.Tables("VWOpenBalance")) Is Nothing) Then
                MyBase.Tables.Add(New VWOpenBalanceDataTable(ds.Tables("VWOpenBalance")))
            End If
            If (Not (ds.Tables("tblCrCMeasures")) Is Nothing) Then
                MyBase.Tables.Add(New tblCrCMeasuresDataTable(ds.Tables("tblCrCMeasures")))
            End If
            If (Not (ds.Tables("tblListFormat")) Is Nothing) Then
                MyBase.Tables.Add(New tblListFormatDataTable(ds.Tables("tblListFormat")))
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
    Public ReadOnly Property tblCrCCreateCube() As tblCrCCreateCubeDataTable
        Get
            Return Me.tabletblCrCCreateCube
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TblCrCDimensions() As TblCrCDimensionsDataTable
        Get
            Return Me.tableTblCrCDimensions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCDatesFields() As tblCrCDatesFieldsDataTable
        Get
            Return Me.tabletblCrCDatesFields
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCAccountFields() As tblCrCAccountFieldsDataTable
        Get
            Return Me.tabletblCrCAccountFields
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
    Public ReadOnly Property tblCrCActivityFields() As tblCrCActivityFieldsDataTable
        Get
            Return Me.tabletblCrCActivityFields
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCConvertion() As tblCrCConvertionDataTable
        Get
            Return Me.tabletblCrCConvertion
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXOBSName() As tblIDXOBSNameDataTable
        Get
            Return Me.tabletblIDXOBSName
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property VwDimDates() As VwDimDatesDataTable
        Get
            Return Me.tableVwDimDates
        End Get
    End Property
    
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
    Public ReadOnly Property tblDIDateTypes() As tblDIDateTypesDataTable
        Get
            Return Me.tabletblDIDateTypes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrcTypeMeasures() As tblCrcTypeMeasuresDataTable
        Get
            Return Me.tabletblCrcTypeMeasures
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
    Public ReadOnly Property tblIDXActX() As tblIDXActXDataTable
        Get
            Return Me.tabletblIDXActX
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCOrderBy() As tblCrCOrderByDataTable
        Get
            Return Me.tabletblCrCOrderBy
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCMergeType() As tblCrCMergeTypeDataTable
        Get
            Return Me.tabletblCrCMergeType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCStrongName() As tblCrCStrongNameDataTable
        Get
            Return Me.tabletblCrCStrongName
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
    Public ReadOnly Property tblCrCSourceType() As tblCrCSourceTypeDataTable
        Get
            Return Me.tabletblCrCSourceType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCCubeType() As tblCrCCubeTypeDataTable
        Get
            Return Me.tabletblCrCCubeType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCIncomplete() As tblCrCIncompleteDataTable
        Get
            Return Me.tabletblCrCIncomplete
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCrCBalances() As tblCrCBalancesDataTable
        Get
            Return Me.tabletblCrCBalances
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblIDXOBS() As tblIDXOBSDataTable
        Get
            Return Me.tabletblIDXOBS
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
    Public ReadOnly Property VWSumGroup() As VWSumGroupDataTable
        Get
            Return Me.tableVWSumGroup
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
    Public ReadOnly Property tblCrcDateFormat() As tblCrcDateFormatDataTable
        Get
            Return Me.tabletblCrcDateFormat
        End Get
    End Property
    
End Class
