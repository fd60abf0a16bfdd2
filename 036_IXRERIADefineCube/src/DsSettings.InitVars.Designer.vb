Partial Public Class DsSettings
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblCrCCreateCube = CType(MyBase.Tables("tblCrCCreateCube"),tblCrCCreateCubeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCCreateCube) Is Nothing) Then
                Me.tabletblCrCCreateCube.InitVars
            End If
        End If
        Me.tableTblCrCDimensions = CType(MyBase.Tables("TblCrCDimensions"),TblCrCDimensionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTblCrCDimensions) Is Nothing) Then
                Me.tableTblCrCDimensions.InitVars
            End If
        End If
        Me.tabletblCrCDatesFields = CType(MyBase.Tables("tblCrCDatesFields"),tblCrCDatesFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCDatesFields) Is Nothing) Then
                Me.tabletblCrCDatesFields.InitVars
            End If
        End If
        Me.tabletblCrCAccountFields = CType(MyBase.Tables("tblCrCAccountFields"),tblCrCAccountFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCAccountFields) Is Nothing) Then
                Me.tabletblCrCAccountFields.InitVars
            End If
        End If
        Me.tabletblCrCActivities = CType(MyBase.Tables("tblCrCActivities"),tblCrCActivitiesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCActivities) Is Nothing) Then
                Me.tabletblCrCActivities.InitVars
            End If
        End If
        Me.tabletblCrCActivityFields = CType(MyBase.Tables("tblCrCActivityFields"),tblCrCActivityFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCActivityFields) Is Nothing) Then
                Me.tabletblCrCActivityFields.InitVars
            End If
        End If
        Me.tabletblCrCConvertion = CType(MyBase.Tables("tblCrCConvertion"),tblCrCConvertionDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCConvertion) Is Nothing) Then
                Me.tabletblCrCConvertion.InitVars
            End If
        End If
        Me.tabletblIDXOBSName = CType(MyBase.Tables("tblIDXOBSName"),tblIDXOBSNameDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXOBSName) Is Nothing) Then
                Me.tabletblIDXOBSName.InitVars
            End If
        End If
        Me.tableVwDimDates = CType(MyBase.Tables("VwDimDates"),VwDimDatesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVwDimDates) Is Nothing) Then
                Me.tableVwDimDates.InitVars
            End If
        End If
        Me.tabletblNumAcredit = CType(MyBase.Tables("tblNumAcredit"),tblNumAcreditDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumAcredit) Is Nothing) Then
                Me.tabletblNumAcredit.InitVars
            End If
        End If
        Me.tabletblDIDateTypes = CType(MyBase.Tables("tblDIDateTypes"),tblDIDateTypesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDIDateTypes) Is Nothing) Then
                Me.tabletblDIDateTypes.InitVars
            End If
        End If
        Me.tabletblCrcTypeMeasures = CType(MyBase.Tables("tblCrcTypeMeasures"),tblCrcTypeMeasuresDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrcTypeMeasures) Is Nothing) Then
                Me.tabletblCrcTypeMeasures.InitVars
            End If
        End If
        Me.tabletblNumGroupNames = CType(MyBase.Tables("tblNumGroupNames"),tblNumGroupNamesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumGroupNames) Is Nothing) Then
                Me.tabletblNumGroupNames.InitVars
            End If
        End If
        Me.tabletblIDXActX = CType(MyBase.Tables("tblIDXActX"),tblIDXActXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActX) Is Nothing) Then
                Me.tabletblIDXActX.InitVars
            End If
        End If
        Me.tabletblCrCOrderBy = CType(MyBase.Tables("tblCrCOrderBy"),tblCrCOrderByDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCOrderBy) Is Nothing) Then
                Me.tabletblCrCOrderBy.InitVars
            End If
        End If
        Me.tabletblCrCMergeType = CType(MyBase.Tables("tblCrCMergeType"),tblCrCMergeTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCMergeType) Is Nothing) Then
                Me.tabletblCrCMergeType.InitVars
            End If
        End If
        Me.tabletblCrCStrongName = CType(MyBase.Tables("tblCrCStrongName"),tblCrCStrongNameDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCStrongName) Is Nothing) Then
                Me.tabletblCrCStrongName.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup1 = CType(MyBase.Tables("tblIDXSumGroup1"),tblIDXSumGroup1DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup1) Is Nothing) Then
                Me.tabletblIDXSumGroup1.InitVars
            End If
        End If
        Me.tabletblCrCSourceType = CType(MyBase.Tables("tblCrCSourceType"),tblCrCSourceTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCSourceType) Is Nothing) Then
                Me.tabletblCrCSourceType.InitVars
            End If
        End If
        Me.tabletblCrCCubeType = CType(MyBase.Tables("tblCrCCubeType"),tblCrCCubeTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCCubeType) Is Nothing) Then
                Me.tabletblCrCCubeType.InitVars
            End If
        End If
        Me.tabletblCrCIncomplete = CType(MyBase.Tables("tblCrCIncomplete"),tblCrCIncompleteDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCIncomplete) Is Nothing) Then
                Me.tabletblCrCIncomplete.InitVars
            End If
        End If
        Me.tabletblCrCBalances = CType(MyBase.Tables("tblCrCBalances"),tblCrCBalancesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCBalances) Is Nothing) Then
                Me.tabletblCrCBalances.InitVars
            End If
        End If
        Me.tabletblIDXOBS = CType(MyBase.Tables("tblIDXOBS"),tblIDXOBSDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXOBS) Is Nothing) Then
                Me.tabletblIDXOBS.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup3 = CType(MyBase.Tables("tblIDXSumGroup3"),tblIDXSumGroup3DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup3) Is Nothing) Then
                Me.tabletblIDXSumGroup3.InitVars
            End If
        End If
        Me.tableVWSumGroup = CType(MyBase.Tables("VWSumGroup"),VWSumGroupDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVWSumGroup) Is Nothing) Then
                Me.tableVWSumGroup.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup2 = CType(MyBase.Tables("tblIDXSumGroup2"),tblIDXSumGroup2DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup2) Is Nothing) Then
                Me.tabletblIDXSumGroup2.InitVars
            End If
        End If
        Me.tabletblCrcDateFormat = CType(MyBase.Tables("tblCrcDateFormat"),tblCrcDateFormatDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrcDateFormat) Is Nothing) Then
                Me.tabletblCrcDateFormat.InitVars
            End If
        End If
        Me.tabletblIDXAccX = CType(MyBase.Tables("tblIDXAccX"),tblIDXAccXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccX) Is Nothing) Then
                Me.tabletblIDXAccX.InitVars
            End If
        End If
        Me.tabletblIDXFirma = CType(MyBase.Tables("tblIDXFirma"),tblIDXFirmaDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXFirma) Is Nothing) Then
                Me.tabletblIDXFirma.InitVars
            End If
        End If
        Me.tableVWExtra = CType(MyBase.Tables("VWExtra"),VWExtraDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVWExtra) Is Nothing) Then
                Me.tableVWExtra.InitVars
            End If
        End If
        Me.tabletblNumRates = CType(MyBase.Tables("tblNumRates"),tblNumRatesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumRates) Is Nothing) Then
                Me.tabletblNumRates.InitVars
            End If
        End If
        Me.tabletblNumCurNames = CType(MyBase.Tables("tblNumCurNames"),tblNumCurNamesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumCurNames) Is Nothing) Then
                Me.tabletblNumCurNames.InitVars
            End If
        End If
        Me.tabletblNumType = CType(MyBase.Tables("tblNumType"),tblNumTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNumType) Is Nothing) Then
                Me.tabletblNumType.InitVars
            End If
        End If
        Me.tablevwAcredit_Rate = CType(MyBase.Tables("vwAcredit_Rate"),vwAcredit_RateDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevwAcredit_Rate) Is Nothing) Then
                Me.tablevwAcredit_Rate.InitVars
            End If
        End If
        Me.tabletblIDXActivities = CType(MyBase.Tables("tblIDXActivities"),tblIDXActivitiesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActivities) Is Nothing) Then
                Me.tabletblIDXActivities.InitVars
            End If
        End If
        Me.tabletblIDXAccounts = CType(MyBase.Tables("tblIDXAccounts"),tblIDXAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccounts) Is Nothing) Then
                Me.tabletblIDXAccounts.InitVars
            End If
        End If
        Me.tabletblCrCDateType = CType(MyBase.Tables("tblCrCDateType"),tblCrCDateTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCDateType) Is Nothing) Then
                Me.tabletblCrCDateType.InitVars
            End If
        End If
        Me.tabletblCrCGeneralDimensionsCaptions = CType(MyBase.Tables("tblCrCGeneralDimensionsCaptions"),tblCrCGeneralDimensionsCaptionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCGeneralDimensionsCaptions) Is Nothing) Then
                Me.tabletblCrCGeneralDimensionsCaptions.InitVars
            End If
        End If
        Me.tabletblCrCGeneralDimFilter = CType(MyBase.Tables("tblCrCGeneralDimFilter"),tblCrCGeneralDimFilterDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCGeneralDimFilter) Is Nothing) Then
                Me.tabletblCrCGeneralDimFilter.InitVars
            End If
        End If
        Me.tabletblCrCDestination = CType(MyBase.Tables("tblCrCDestination"),tblCrCDestinationDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCDestination) Is Nothing) Then
                Me.tabletblCrCDestination.InitVars
            End If
        End If
        Me.tabletblCrcGlobalSettings = CType(MyBase.Tables("tblCrcGlobalSettings"),tblCrcGlobalSettingsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrcGlobalSettings) Is Nothing) Then
                Me.tabletblCrcGlobalSettings.InitVars
            End If
        End If
        Me.tabletblIDXTikXlFileName = CType(MyBase.Tables("tblIDXTikXlFileName"),tblIDXTikXlFileNameDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXTikXlFileName) Is Nothing) Then
                Me.tabletblIDXTikXlFileName.InitVars
            End If
        End If
        Me.tabletblCrcAccount = CType(MyBase.Tables("tblCrcAccount"),tblCrcAccountDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrcAccount) Is Nothing) Then
                Me.tabletblCrcAccount.InitVars
            End If
        End If
        Me.tabletblCrcCalcMeasures = CType(MyBase.Tables("tblCrcCalcMeasures"),tblCrcCalcMeasuresDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrcCalcMeasures) Is Nothing) Then
                Me.tabletblCrcCalcMeasures.InitVars
            End If
        End If
        Me.tablevwGenAtt = CType(MyBase.Tables("vwGenAtt"),vwGenAttDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevwGenAtt) Is Nothing) Then
                Me.tablevwGenAtt.InitVars
            End If
        End If
        Me.tableVWOpenBalance = CType(MyBase.Tables("VWOpenBalance"),VWOpenBalanceDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVWOpenBalance) Is Nothing) Then
                Me.tableVWOpenBalance.InitVars
            End If
        End If
        Me.tabletblCrCMeasures = CType(MyBase.Tables("tblCrCMeasures"),tblCrCMeasuresDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCMeasures) Is Nothing) Then
                Me.tabletblCrCMeasures.InitVars
            End If
        End If
        Me.tabletblListFormat = CType(MyBase.Tables("tblListFormat"),tblListFormatDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblListFormat) Is Nothing) Then
                Me.tabletblListFormat.InitVars
            End If
        End If
        Me.relationtblCrCCreateCubeTblCrCDimensions = Me.Relations("tblCrCCreateCubeTblCrCDimensions")
        Me.relationTblCrCDimensionstblCrCDatesFields = Me.Relations("TblCrCDimensionstblCrCDatesFields")
        Me.relationtblCrcAccounttblCrCAccountFields = Me.Relations("tblCrcAccounttblCrCAccountFields")
        Me.relationTblCrCDimensionstblCrCActivities = Me.Relations("TblCrCDimensionstblCrCActivities")
        Me.relationtblCrCActivitiestblCrCActivityFields = Me.Relations("tblCrCActivitiestblCrCActivityFields")
        Me.relationTblCrCDimensionstblCrCBalances = Me.Relations("TblCrCDimensionstblCrCBalances")
        Me.relationtblIDXActXtblIDXOBS = Me.Relations("tblIDXActXtblIDXOBS")
        Me.relationtblIDXActivities_tblIDXAccounts = Me.Relations("tblIDXActivities_tblIDXAccounts")
        Me.relationTblCrCDimensionstblCrCDateType = Me.Relations("TblCrCDimensionstblCrCDateType")
        Me.relationTblCrCDimensionstblCrCGeneralDimensionsCaptions = Me.Relations("TblCrCDimensionstblCrCGeneralDimensionsCaptions")
        Me.relationtblCrCCreateCubetblCrCDestination = Me.Relations("tblCrCCreateCubetblCrCDestination")
        Me.relationTblCrCDimensionstblCrcAccount = Me.Relations("TblCrCDimensionstblCrcAccount")
        Me.relationtblCrCCreateCubetblCrcCalcMeasures = Me.Relations("tblCrCCreateCubetblCrcCalcMeasures")
        Me.relationFK_tblCrCCreateCube_tblCrCMeasures = Me.Relations("FK_tblCrCCreateCube_tblCrCMeasures")
    End Sub
    
End Class
