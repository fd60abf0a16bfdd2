Partial Public Class DsSettings
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DsSettings"
        Me.Prefix = ""
        Me.Namespace = "http://cubesettings.example/DsSettings.xsd"
        Me.Locale = New Global.System.Globalization.CultureInfo("en-US")
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblCrCCreateCube = New tblCrCCreateCubeDataTable()
        MyBase.Tables.Add(Me.tabletblCrCCreateCube)
        Me.tableTblCrCDimensions = New TblCrCDimensionsDataTable()
        MyBase.Tables.Add(Me.tableTblCrCDimensions)
        Me.tabletblCrCDatesFields = New tblCrCDatesFieldsDataTable()
        MyBase.Tables.Add(Me.tabletblCrCDatesFields)
        Me.tabletblCrCAccountFields = New tblCrCAccountFieldsDataTable()
        MyBase.Tables.Add(Me.tabletblCrCAccountFields)
        Me.tabletblCrCActivities = New tblCrCActivitiesDataTable()
        MyBase.Tables.Add(Me.tabletblCrCActivities)
        Me.tabletblCrCActivityFields = New tblCrCActivityFieldsDataTable()
        MyBase.Tables.Add(Me.tabletblCrCActivityFields)
        Me.tabletblCrCConvertion = New tblCrCConvertionDataTable()
        MyBase.Tables.Add(Me.tabletblCrCConvertion)
        Me.tabletblIDXOBSName = New tblIDXOBSNameDataTable()
        MyBase.Tables.Add(Me.tabletblIDXOBSName)
        Me.tableVwDimDates = New VwDimDatesDataTable()
        MyBase.Tables.Add(Me.tableVwDimDates)
        Me.tabletblNumAcredit = New tblNumAcreditDataTable()
        MyBase.Tables.Add(Me.tabletblNumAcredit)
        Me.tabletblDIDateTypes = New tblDIDateTypesDataTable()
        MyBase.Tables.Add(Me.tabletblDIDateTypes)
        Me.tabletblCrcTypeMeasures = New tblCrcTypeMeasuresDataTable()
        MyBase.Tables.Add(Me.tabletblCrcTypeMeasures)
        Me.tabletblNumGroupNames = New tblNumGroupNamesDataTable()
        MyBase.Tables.Add(Me.tabletblNumGroupNames)
        Me.tabletblIDXActX = New tblIDXActXDataTable()
        MyBase.Tables.Add(Me.tabletblIDXActX)
        Me.tabletblCrCOrderBy = New tblCrCOrderByDataTable()
        MyBase.Tables.Add(Me.tabletblCrCOrderBy)
        Me.tabletblCrCMergeType = New tblCrCMergeTypeDataTable()
        MyBase.Tables.Add(Me.tabletblCrCMergeType)
        Me.tabletblCrCStrongName = New tblCrCStrongNameDataTable()
        MyBase.Tables.Add(Me.tabletblCrCStrongName)
        Me.tabletblIDXSumGroup1 = New tblIDXSumGroup1DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup1)
        Me.tabletblCrCSourceType = New tblCrCSourceTypeDataTable()
        MyBase.Tables.Add(Me.tabletblCrCSourceType)
        Me.tabletblCrCCubeType = New tblCrCCubeTypeDataTable()
        MyBase.Tables.Add(Me.tabletblCrCCubeType)
        Me.tabletblCrCIncomplete = New tblCrCIncompleteDataTable()
        MyBase.Tables.Add(Me.tabletblCrCIncomplete)
        Me.tabletblCrCBalances = New tblCrCBalancesDataTable()
        MyBase.Tables.Add(Me.tabletblCrCBalances)
        Me.tabletblIDXOBS = New tblIDXOBSDataTable()
        MyBase.Tables.Add(Me.tabletblIDXOBS)
        Me.tabletblIDXSumGroup3 = New tblIDXSumGroup3DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup3)
        Me.tableVWSumGroup = New VWSumGroupDataTable()
        MyBase.Tables.Add(Me.tableVWSumGroup)
        Me.tabletblIDXSumGroup2 = New tblIDXSumGroup2DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup2)
        Me.tabletblCrcDateFormat = New tblCrcDateFormatDataTable()
        MyBase.Tables.Add(Me.tabletblCrcDateFormat)
        Me.tabletblIDXAccX = New tblIDXAccXDataTable()
        MyBase.Tables.Add(Me.tabletblIDXAccX)
        Me.tabletblIDXFirma = New tblIDXFirmaDataTable()
        MyBase.Tables.Add(Me.tabletblIDXFirma)
        Me.tableVWExtra = New VWExtraDataTable()
        MyBase.Tables.Add(Me.tableVWExtra)
        Me.tabletblNumRates = New tblNumRatesDataTable()
        MyBase.Tables.Add(Me.tabletblNumRates)
        Me.tabletblNumCurNames = New tblNumCurNamesDataTable()
        MyBase.Tables.Add(Me.tabletblNumCurNames)
        Me.tabletblNumType = New tblNumTypeDataTable()
        MyBase.Tables.Add(Me.tabletblNumType)
        Me.tablevwAcredit_Rate = New vwAcredit_RateDataTable()
        MyBase.Tables.Add(Me.tablevwAcredit_Rate)
        Me.tabletblIDXActivities = New tblIDXActivitiesDataTable()
        MyBase.Tables.Add(Me.tabletblIDXActivities)
        Me.tabletblIDXAccounts = New tblIDXAccountsDataTable()
        MyBase.Tables.Add(Me.tabletblIDXAccounts)
        Me.tabletblCrCDateType = New tblCrCDateTypeDataTable()
        MyBase.Tables.Add(Me.tabletblCrCDateType)
        Me.tabletblCrCGeneralDimensionsCaptions = New tblCrCGeneralDimensionsCaptionsDataTable()
        MyBase.Tables.Add(Me.tabletblCrCGeneralDimensionsCaptions)
        Me.tabletblCrCGeneralDimFilter = New tblCrCGeneralDimFilterDataTable()
        MyBase.Tables.Add(Me.tabletblCrCGeneralDimFilter)
        Me.tabletblCrCDestination = New tblCrCDestinationDataTable()
        MyBase.Tables.Add(Me.tabletblCrCDestination)
        Me.tabletblCrcGlobalSettings = New tblCrcGlobalSettingsDataTable()
        MyBase.Tables.Add(Me.tabletblCrcGlobalSettings)
        Me.tabletblIDXTikXlFileName = New tblIDXTikXlFileNameDataTable()
        MyBase.Tables.Add(Me.tabletblIDXTikXlFileName)
        Me.tabletblCrcAccount = New tblCrcAccountDataTable()
        MyBase.Tables.Add(Me.tabletblCrcAccount)
        Me.tabletblCrcCalcMeasures = New tblCrcCalcMeasuresDataTable()
        MyBase.Tables.Add(Me.tabletblCrcCalcMeasures)
        Me.tablevwGenAtt = New vwGenAttDataTable()
        MyBase.Tables.Add(Me.tablevwGenAtt)
        Me.tableVWOpenBalance = New VWOpenBalanceDataTable()
        MyBase.Tables.Add(Me.tableVWOpenBalance)
        Me.tabletblCrCMeasures = New tblCrCMeasuresDataTable()
        MyBase.Tables.Add(Me.tabletblCrCMeasures)
        Me.tabletblListFormat = New tblListFormatDataTable()
        MyBase.Tables.Add(Me.tabletblListFormat)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("tblCrCCreateCubeTblCrCDimensions", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.SetNameColumn})
        Me.tableTblCrCDimensions.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("TblCrCDimensionstblCrCDatesFields", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCDatesFields.Dim_NameColumn, Me.tabletblCrCDatesFields.SetNameColumn})
        Me.tabletblCrCDatesFields.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblCrcAccounttblCrCAccountFields", New Global.System.Data.DataColumn() {Me.tabletblCrcAccount.Dim_NameColumn, Me.tabletblCrcAccount.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCAccountFields.Dim_NameColumn, Me.tabletblCrCAccountFields.SetNameColumn})
        Me.tabletblCrCAccountFields.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("TblCrCDimensionstblCrCActivities", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCActivities.Dim_NameColumn, Me.tabletblCrCActivities.SetNameColumn})
        Me.tabletblCrCActivities.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblCrCActivitiestblCrCActivityFields", New Global.System.Data.DataColumn() {Me.tabletblCrCActivities.Dim_NameColumn, Me.tabletblCrCActivities.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCActivityFields.Dim_NameColumn, Me.tabletblCrCActivityFields.SetNameColumn})
        Me.tabletblCrCActivityFields.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("TblCrCDimensionstblCrCBalances", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCBalances.Dim_NameColumn, Me.tabletblCrCBalances.SetNameColumn})
        Me.tabletblCrCBalances.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXActXtblIDXOBS", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.ID_ActXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXOBS.ID_ActXColumn})
        Me.tabletblIDXOBS.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXActivities_tblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.tblIDXActivities_IdColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.tblIDXActivities_IdColumn})
        Me.tabletblIDXAccounts.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("TblCrCDimensionstblCrCDateType", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCDateType.Dim_NameColumn, Me.tabletblCrCDateType.SetNameColumn})
        Me.tabletblCrCDateType.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("TblCrCDimensionstblCrCGeneralDimensionsCaptions", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCGeneralDimensionsCaptions.Dim_NameColumn, Me.tabletblCrCGeneralDimensionsCaptions.SetNameColumn})
        Me.tabletblCrCGeneralDimensionsCaptions.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblCrCCreateCubetblCrCDestination", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCDestination.SetNameColumn})
        Me.tabletblCrCDestination.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("TblCrCDimensionstblCrcAccount", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrcAccount.Dim_NameColumn, Me.tabletblCrcAccount.SetNameColumn})
        Me.tabletblCrcAccount.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblCrCCreateCubetblCrcCalcMeasures", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrcCalcMeasures.SetNameColumn})
        Me.tabletblCrcCalcMeasures.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblCrCCreateCube_tblCrCMeasures", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCMeasures.SetNameColumn})
        Me.tabletblCrCMeasures.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationtblCrCCreateCubeTblCrCDimensions = New Global.System.Data.DataRelation("tblCrCCreateCubeTblCrCDimensions", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.SetNameColumn}, false)
        Me.Relations.Add(Me.relationtblCrCCreateCubeTblCrCDimensions)
        Me.relationTblCrCDimensionstblCrCDatesFields = New Global.System.Data.DataRelation("TblCrCDimensionstblCrCDatesFields", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCDatesFields.Dim_NameColumn, Me.tabletblCrCDatesFields.SetNameColumn}, false)
        Me.Relations.Add(Me.relationTblCrCDimensionstblCrCDatesFields)
        Me.relationtblCrcAccounttblCrCAccountFields = New Global.System.Data.DataRelation("tblCrcAccounttblCrCAccountFields", New Global.System.Data.DataColumn() {Me.tabletblCrcAccount.Dim_NameColumn, Me.tabletblCrcAccount.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCAccountFields.Dim_NameColumn, Me.tabletblCrCAccountFields.SetNameColumn}, false)
        Me.Relations.Add(Me.relationtblCrcAccounttblCrCAccountFields)
        Me.relationTblCrCDimensionstblCrCActivities = New Global.System.Data.DataRelation("TblCrCDimensionstblCrCActivities", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCActivities.Dim_NameColumn, Me.tabletblCrCActivities.SetNameColumn}, false)
        Me.Relations.Add(Me.relationTblCrCDimensionstblCrCActivities)
        Me.relationtblCrCActivitiestblCrCActivityFields = New Global.System.Data.DataRelation("tblCrCActivitiestblCrCActivityFields", New Global.System.Data.DataColumn() {Me.tabletblCrCActivities.Dim_NameColumn, Me.tabletblCrCActivities.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCActivityFields.Dim_NameColumn, Me.tabletblCrCActivityFields.SetNameColumn}, false)
        Me.Relations.Add(Me.relationtblCrCActivitiestblCrCActivityFields)
        Me.relationTblCrCDimensionstblCrCBalances = New Global.System.Data.DataRelation("TblCrCDimensionstblCrCBalances", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCBalances.Dim_NameColumn, Me.tabletblCrCBalances.SetNameColumn}, false)
        Me.Relations.Add(Me.relationTblCrCDimensionstblCrCBalances)
        Me.relationtblIDXActXtblIDXOBS = New Global.System.Data.DataRelation("tblIDXActXtblIDXOBS", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.ID_ActXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXOBS.ID_ActXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXActXtblIDXOBS)
        Me.relationtblIDXActivities_tblIDXAccounts = New Global.System.Data.DataRelation("tblIDXActivities_tblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.tblIDXActivities_IdColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.tblIDXActivities_IdColumn}, false)
        Me.relationtblIDXActivities_tblIDXAccounts.Nested = true
        Me.Relations.Add(Me.relationtblIDXActivities_tblIDXAccounts)
        Me.relationTblCrCDimensionstblCrCDateType = New Global.System.Data.DataRelation("TblCrCDimensionstblCrCDateType", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCDateType.Dim_NameColumn, Me.tabletblCrCDateType.SetNameColumn}, false)
        Me.Relations.Add(Me.relationTblCrCDimensionstblCrCDateType)
        Me.relationTblCrCDimensionstblCrCGeneralDimensionsCaptions = New Global.System.Data.DataRelation("TblCrCDimensionstblCrCGeneralDimensionsCaptions", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCGeneralDimensionsCaptions.Dim_NameColumn, Me.tabletblCrCGeneralDimensionsCaptions.SetNameColumn}, false)
        Me.Relations.Add(Me.relationTblCrCDimensionstblCrCGeneralDimensionsCaptions)
        Me.relationtblCrCCreateCubetblCrCDestination = New Global.System.Data.DataRelation("tblCrCCreateCubetblCrCDestination", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCDestination.SetNameColumn}, false)
        Me.Relations.Add(Me.relationtblCrCCreateCubetblCrCDestination)
        Me.relationTblCrCDimensionstblCrcAccount = New Global.System.Data.DataRelation("TblCrCDimensionstblCrcAccount", New Global.System.Data.DataColumn() {Me.tableTblCrCDimensions.Dim_NameColumn, Me.tableTblCrCDimensions.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrcAccount.Dim_NameColumn, Me.tabletblCrcAccount.SetNameColumn}, false)
        Me.Relations.Add(Me.relationTblCrCDimensionstblCrcAccount)
        Me.relationtblCrCCreateCubetblCrcCalcMeasures = New Global.System.Data.DataRelation("tblCrCCreateCubetblCrcCalcMeasures", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrcCalcMeasures.SetNameColumn}, false)
        Me.Relations.Add(Me.relationtblCrCCreateCubetblCrcCalcMeasures)
        Me.relationFK_tblCrCCreateCube_tblCrCMeasures = New Global.System.Data.DataRelation("FK_tblCrCCreateCube_tblCrCMeasures", New Global.System.Data.DataColumn() {Me.tabletblCrCCreateCube.SetNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCMeasures.SetNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblCrCCreateCube_tblCrCMeasures)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCCreateCube() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeTblCrCDimensions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCDatesFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCAccountFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCActivities() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCActivityFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCConvertion() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXOBSName() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeVwDimDates() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblNumAcredit() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblDIDateTypes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrcTypeMeasures() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblNumGroupNames() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXActX() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCOrderBy() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCMergeType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCStrongName() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCSourceType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCCubeType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCIncomplete() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCBalances() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXOBS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeVWSumGroup() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup2() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrcDateFormat() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXAccX() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXFirma() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeVWExtra() As Boolean
        Return false
    End Function
End Class
