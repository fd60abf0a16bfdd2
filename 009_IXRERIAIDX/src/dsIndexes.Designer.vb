Partial Public Class dsIndexes
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Friend Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblIDXObs = CType(MyBase.Tables("tblIDXObs"),tblIDXObsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXObs) Is Nothing) Then
                Me.tabletblIDXObs.InitVars
            End If
        End If
        Me.tabletblIDXObsName = CType(MyBase.Tables("tblIDXObsName"),tblIDXObsNameDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXObsName) Is Nothing) Then
                Me.tabletblIDXObsName.InitVars
            End If
        End If
        Me.tabletblIDXActX = CType(MyBase.Tables("tblIDXActX"),tblIDXActXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActX) Is Nothing) Then
                Me.tabletblIDXActX.InitVars
            End If
        End If
        Me.tabletblIDXActivities = CType(MyBase.Tables("tblIDXActivities"),tblIDXActivitiesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXActivities) Is Nothing) Then
                Me.tabletblIDXActivities.InitVars
            End If
        End If
        Me.tabletblIDXAccX = CType(MyBase.Tables("tblIDXAccX"),tblIDXAccXDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccX) Is Nothing) Then
                Me.tabletblIDXAccX.InitVars
            End If
        End If
        Me.tabletblIDXSumGroup3 = CType(MyBase.Tables("tblIDXSumGroup3"),tblIDXSumGroup3DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXSumGroup3) Is Nothing) Then
                Me.tabletblIDXSumGroup3.InitVars
            End If
        End If
        Me.tabletblIDXAccounts = CType(MyBase.Tables("tblIDXAccounts"),tblIDXAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXAccounts) Is Nothing) Then
                Me.tabletblIDXAccounts.InitVars
            End If
        End If
        Me.tabletblIDXFirma = CType(MyBase.Tables("tblIDXFirma"),tblIDXFirmaDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblIDXFirma) Is Nothing) Then
                Me.tabletblIDXFirma.InitVars
            End If
        End If
        Me.tableDistinctAccounts = CType(MyBase.Tables("DistinctAccounts"),DistinctAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDistinctAccounts) Is Nothing) Then
                Me.tableDistinctAccounts.InitVars
            End If
        End If
        Me.tableVwAccounts = CType(MyBase.Tables("VwAccounts"),VwAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVwAccounts) Is Nothing) Then
                Me.tableVwAccounts.InitVars
            End If
        End If
        Me.tabletblDI_UIFields = CType(MyBase.Tables("tblDI_UIFields"),tblDI_UIFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDI_UIFields) Is Nothing) Then
                Me.tabletblDI_UIFields.InitVars
            End If
        End If
        Me.tabletblDI_DataFields = CType(MyBase.Tables("tblDI_DataFields"),tblDI_DataFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDI_DataFields) Is Nothing) Then
                Me.tabletblDI_DataFields.InitVars
            End If
        End If
        Me.tableUiFieldsDataFields = CType(MyBase.Tables("UiFieldsDataFields"),UiFieldsDataFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableUiFieldsDataFields) Is Nothing) Then
                Me.tableUiFieldsDataFields.InitVars
            End If
        End If
        Me.tableAccXInCubeSetts = CType(MyBase.Tables("AccXInCubeSetts"),AccXInCubeSettsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAccXInCubeSetts) Is Nothing) Then
                Me.tableAccXInCubeSetts.InitVars
            End If
        End If
        Me.tableActXInCubeSetts = CType(MyBase.Tables("ActXInCubeSetts"),ActXInCubeSettsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableActXInCubeSetts) Is Nothing) Then
                Me.tableActXInCubeSetts.InitVars
            End If
        End If
        Me.tabletblCrCActivities = CType(MyBase.Tables("tblCrCActivities"),tblCrCActivitiesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCrCActivities) Is Nothing) Then
                Me.tabletblCrCActivities.InitVars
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
        Me.relationtblIDXObsNametblIDXObs = Me.Relations("tblIDXObsNametblIDXObs")
        Me.relationtblIDXActXtblIDXObsName = Me.Relations("tblIDXActXtblIDXObsName")
        Me.relationtblIDXObstblIDXActivities = Me.Relations("tblIDXObstblIDXActivities")
        Me.relationtblIDXFirmatblIDXActivities = Me.Relations("tblIDXFirmatblIDXActivities")
        Me.relationtblIDXSumGroup1tblIDXSumGroup3 = Me.Relations("tblIDXSumGroup1tblIDXSumGroup3")
        Me.relationtblIDXSumGroup2tblIDXSumGroup3 = Me.Relations("tblIDXSumGroup2tblIDXSumGroup3")
        Me.relationtblIDXFirmatblIDXAccounts = Me.Relations("tblIDXFirmatblIDXAccounts")
        Me.relationtblIDXSumGroup3tblIDXAccounts = Me.Relations("tblIDXSumGroup3tblIDXAccounts")
        Me.relationtblIDXObstblIDXAccounts = Me.Relations("tblIDXObstblIDXAccounts")
        Me.relationtblDI_UIFieldstblDI_DataFields = Me.Relations("tblDI_UIFieldstblDI_DataFields")
        Me.relationtblIDXObsNametblCrCActivities = Me.Relations("tblIDXObsNametblCrCActivities")
        Me.relationtblIDXAccXtblIDXSumGroup2 = Me.Relations("tblIDXAccXtblIDXSumGroup2")
        Me.relationtblIDXAccXtblIDXSumGroup1 = Me.Relations("tblIDXAccXtblIDXSumGroup1")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsIndexes"
        Me.Prefix = ""
        Me.Namespace = "http://www.vendor.example/dsIndexes.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblIDXObs = New tblIDXObsDataTable
        MyBase.Tables.Add(Me.tabletblIDXObs)
        Me.tabletblIDXObsName = New tblIDXObsNameDataTable
        MyBase.Tables.Add(Me.tabletblIDXObsName)
        Me.tabletblIDXActX = New tblIDXActXDataTable
        MyBase.Tables.Add(Me.tabletblIDXActX)
        Me.tabletblIDXActivities = New tblIDXActivitiesDataTable
        MyBase.Tables.Add(Me.tabletblIDXActivities)
        Me.tabletblIDXAccX = New tblIDXAccXDataTable
        MyBase.Tables.Add(Me.tabletblIDXAccX)
        Me.tabletblIDXSumGroup3 = New tblIDXSumGroup3DataTable
        MyBase.Tables.Add(Me.tabletblIDXSumGroup3)
        Me.tabletblIDXAccounts = New tblIDXAccountsDataTable
        MyBase.Tables.Add(Me.tabletblIDXAccounts)
        Me.tabletblIDXFirma = New tblIDXFirmaDataTable
        MyBase.Tables.Add(Me.tabletblIDXFirma)
        Me.tableDistinctAccounts = New DistinctAccountsDataTable
        MyBase.Tables.Add(Me.tableDistinctAccounts)
        Me.tableVwAccounts = New VwAccountsDataTable
        MyBase.Tables.Add(Me.tableVwAccounts)
        Me.tabletblDI_UIFields = New tblDI_UIFieldsDataTable
        MyBase.Tables.Add(Me.tabletblDI_UIFields)
        Me.tabletblDI_DataFields = New tblDI_DataFieldsDataTable
        MyBase.Tables.Add(Me.tabletblDI_DataFields)
        Me.tableUiFieldsDataFields = New UiFieldsDataFieldsDataTable
        MyBase.Tables.Add(Me.tableUiFieldsDataFields)
        Me.tableAccXInCubeSetts = New AccXInCubeSettsDataTable
        MyBase.Tables.Add(Me.tableAccXInCubeSetts)
        Me.tableActXInCubeSetts = New ActXInCubeSettsDataTable
        MyBase.Tables.Add(Me.tableActXInCubeSetts)
        Me.tabletblCrCActivities = New tblCrCActivitiesDataTable
        MyBase.Tables.Add(Me.tabletblCrCActivities)
        Me.tabletblIDXSumGroup2 = New tblIDXSumGroup2DataTable
        MyBase.Tables.Add(Me.tabletblIDXSumGroup2)
        Me.tabletblIDXSumGroup1 = New tblIDXSumGroup1DataTable
        MyBase.Tables.Add(Me.tabletblIDXSumGroup1)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXObsNametblIDXObs", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn, Me.tabletblIDXObsName.ObsNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn})
        Me.tabletblIDXObs.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXActXtblIDXObsName", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.ID_ActXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn})
        Me.tabletblIDXObsName.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXObstblIDXActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.ID_ActXColumn, Me.tabletblIDXActivities.ObsNameColumn, Me.tabletblIDXActivities.CCnameColumn})
        Me.tabletblIDXActivities.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXFirmatblIDXActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXFirma.FirmaColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.FirmaColumn})
        Me.tabletblIDXActivities.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXSumGroup1tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn, Me.tabletblIDXSumGroup1.SumCode1Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode1Column})
        Me.tabletblIDXSumGroup3.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXSumGroup2tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn, Me.tabletblIDXSumGroup2.SumCode2Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode2Column})
        Me.tabletblIDXSumGroup3.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXFirmatblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXFirma.FirmaColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.FirmaColumn})
        Me.tabletblIDXAccounts.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXSumGroup3tblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode3Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_AccXColumn, Me.tabletblIDXAccounts.SumCode3Column})
        Me.tabletblIDXAccounts.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXObstblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_ActXColumn, Me.tabletblIDXAccounts.ObsNameColumn, Me.tabletblIDXAccounts.CCnameColumn})
        Me.tabletblIDXAccounts.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblDI_UIFieldstblDI_DataFields", New Global.System.Data.DataColumn() {Me.tabletblDI_UIFields.ID_UI_FieldsColumn}, New Global.System.Data.DataColumn() {Me.tabletblDI_DataFields.ID_UI_FieldsColumn})
        Me.tabletblDI_DataFields.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXObsNametblCrCActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn, Me.tabletblIDXObsName.ObsNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCActivities.Filter_ActxColumn, Me.tabletblCrCActivities.Filter_ObsColumn})
        Me.tabletblCrCActivities.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXAccXtblIDXSumGroup2", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.ID_AccXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn})
        Me.tabletblIDXSumGroup2.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXAccXtblIDXSumGroup1", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.ID_AccXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn})
        Me.tabletblIDXSumGroup1.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationtblIDXObsNametblIDXObs = New Global.System.Data.DataRelation("tblIDXObsNametblIDXObs", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn, Me.tabletblIDXObsName.ObsNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObsNametblIDXObs)
        Me.relationtblIDXActXtblIDXObsName = New Global.System.Data.DataRelation("tblIDXActXtblIDXObsName", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.ID_ActXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXActXtblIDXObsName)
        Me.relationtblIDXObstblIDXActivities = New Global.System.Data.DataRelation("tblIDXObstblIDXActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.ID_ActXColumn, Me.tabletblIDXActivities.ObsNameColumn, Me.tabletblIDXActivities.CCnameColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObstblIDXActivities)
        Me.relationtblIDXFirmatblIDXActivities = New Global.System.Data.DataRelation("tblIDXFirmatblIDXActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXFirma.FirmaColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.FirmaColumn}, false)
        Me.Relations.Add(Me.relationtblIDXFirmatblIDXActivities)
        Me.relationtblIDXSumGroup1tblIDXSumGroup3 = New Global.System.Data.DataRelation("tblIDXSumGroup1tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn, Me.tabletblIDXSumGroup1.SumCode1Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode1Column}, false)
        Me.Relations.Add(Me.relationtblIDXSumGroup1tblIDXSumGroup3)
        Me.relationtblIDXSumGroup2tblIDXSumGroup3 = New Global.System.Data.DataRelation("tblIDXSumGroup2tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn, Me.tabletblIDXSumGroup2.SumCode2Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode2Column}, false)
        Me.Relations.Add(Me.relationtblIDXSumGroup2tblIDXSumGroup3)
        Me.relationtblIDXFirmatblIDXAccounts = New Global.System.Data.DataRelation("tblIDXFirmatblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXFirma.FirmaColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.FirmaColumn}, false)
        Me.Relations.Add(Me.relationtblIDXFirmatblIDXAccounts)
        Me.relationtblIDXSumGroup3tblIDXAccounts = New Global.System.Data.DataRelation("tblIDXSumGroup3tblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode3Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_AccXColumn, Me.tabletblIDXAccounts.SumCode3Column}, false)
        Me.Relations.Add(Me.relationtblIDXSumGroup3tblIDXAccounts)
        Me.relationtblIDXObstblIDXAccounts = New Global.System.Data.DataRelation("tblIDXObstblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_ActXColumn, Me.tabletblIDXAccounts.ObsNameColumn, Me.tabletblIDXAccounts.CCnameColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObstblIDXAccounts)
        Me.relationtblDI_UIFieldstblDI_DataFields = New Global.System.Data.DataRelation("tblDI_UIFieldstblDI_DataFields", New Global.System.Data.DataColumn() {Me.tabletblDI_UIFields.ID_UI_FieldsColumn}, New Global.System.Data.DataColumn() {Me.tabletblDI_DataFields.ID_UI_FieldsColumn}, false)
        Me.Relations.Add(Me.relationtblDI_UIFieldstblDI_DataFields)
        Me.relationtblIDXObsNametblCrCActivities = New Global.System.Data.DataRelation("tblIDXObsNametblCrCActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn, Me.tabletblIDXObsName.ObsNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblCrCActivities.Filter_ActxColumn, Me.tabletblCrCActivities.Filter_ObsColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObsNametblCrCActivities)
        Me.relationtblIDXAccXtblIDXSumGroup2 = New Global.System.Data.DataRelation("tblIDXAccXtblIDXSumGroup2", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.ID_AccXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXAccXtblIDXSumGroup2)
        Me.relationtblIDXAccXtblIDXSumGroup1 = New Global.System.Data.DataRelation("tblIDXAccXtblIDXSumGroup1", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.ID_AccXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXAccXtblIDXSumGroup1)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXObs() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXObsName() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXActX() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXActivities() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXAccX() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXAccounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXFirma() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDistinctAccounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeVwAccounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblDI_UIFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblDI_DataFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeUiFieldsDataFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeAccXInCubeSetts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeActXInCubeSetts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblCrCActivities() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup2() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsIndexes = New dsIndexes
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
End Class
