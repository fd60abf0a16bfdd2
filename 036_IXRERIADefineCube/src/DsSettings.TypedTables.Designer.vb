' The typed tables and rows of DsSettings, and the DataSet members that use them. Each table lists
' its columns as the adapters' mappings and the callers name them, in their order, and the key that
' its FindBy method reads.
Partial Public Class DsSettings

    Public ReadOnly Property tblIDXAccX() As tblIDXAccXDataTable
        Get
            Return Me.tabletblIDXAccX
        End Get
    End Property

    Public ReadOnly Property tblIDXFirma() As tblIDXFirmaDataTable
        Get
            Return Me.tabletblIDXFirma
        End Get
    End Property

    Public ReadOnly Property VWExtra() As VWExtraDataTable
        Get
            Return Me.tableVWExtra
        End Get
    End Property

    Public ReadOnly Property tblNumRates() As tblNumRatesDataTable
        Get
            Return Me.tabletblNumRates
        End Get
    End Property

    Public ReadOnly Property tblNumCurNames() As tblNumCurNamesDataTable
        Get
            Return Me.tabletblNumCurNames
        End Get
    End Property

    Public ReadOnly Property tblNumType() As tblNumTypeDataTable
        Get
            Return Me.tabletblNumType
        End Get
    End Property

    Public ReadOnly Property vwAcredit_Rate() As vwAcredit_RateDataTable
        Get
            Return Me.tablevwAcredit_Rate
        End Get
    End Property

    Public ReadOnly Property tblIDXActivities() As tblIDXActivitiesDataTable
        Get
            Return Me.tabletblIDXActivities
        End Get
    End Property

    Public ReadOnly Property tblIDXAccounts() As tblIDXAccountsDataTable
        Get
            Return Me.tabletblIDXAccounts
        End Get
    End Property

    Public ReadOnly Property tblCrCDateType() As tblCrCDateTypeDataTable
        Get
            Return Me.tabletblCrCDateType
        End Get
    End Property

    Public ReadOnly Property tblCrCGeneralDimensionsCaptions() As tblCrCGeneralDimensionsCaptionsDataTable
        Get
            Return Me.tabletblCrCGeneralDimensionsCaptions
        End Get
    End Property

    Public ReadOnly Property tblCrCGeneralDimFilter() As tblCrCGeneralDimFilterDataTable
        Get
            Return Me.tabletblCrCGeneralDimFilter
        End Get
    End Property

    Public ReadOnly Property tblCrCDestination() As tblCrCDestinationDataTable
        Get
            Return Me.tabletblCrCDestination
        End Get
    End Property

    Public ReadOnly Property tblCrcGlobalSettings() As tblCrcGlobalSettingsDataTable
        Get
            Return Me.tabletblCrcGlobalSettings
        End Get
    End Property

    Public ReadOnly Property tblIDXTikXlFileName() As tblIDXTikXlFileNameDataTable
        Get
            Return Me.tabletblIDXTikXlFileName
        End Get
    End Property

    Public ReadOnly Property tblCrcAccount() As tblCrcAccountDataTable
        Get
            Return Me.tabletblCrcAccount
        End Get
    End Property

    Public ReadOnly Property tblCrcCalcMeasures() As tblCrcCalcMeasuresDataTable
        Get
            Return Me.tabletblCrcCalcMeasures
        End Get
    End Property

    Public ReadOnly Property vwGenAtt() As vwGenAttDataTable
        Get
            Return Me.tablevwGenAtt
        End Get
    End Property

    Public ReadOnly Property VWOpenBalance() As VWOpenBalanceDataTable
        Get
            Return Me.tableVWOpenBalance
        End Get
    End Property

    Public ReadOnly Property tblCrCMeasures() As tblCrCMeasuresDataTable
        Get
            Return Me.tabletblCrCMeasures
        End Get
    End Property

    Public ReadOnly Property tblListFormat() As tblListFormatDataTable
        Get
            Return Me.tabletblListFormat
        End Get
    End Property

    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    ' Clone (and so GetChanges) gives a DsSettings whose table properties point at its own tables.
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DsSettings = CType(MyBase.Clone, DsSettings)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' What the typed tables share: the columns, given as "Name:type" (s String, b Boolean, y Byte,
    ''' h Int16, i Int32, a auto-numbered Int32, d DateTime, m Decimal), the primary key, and the
    ''' key columns that the relations of InitClass read.
    ''' </summary>
    Public MustInherit Class SettingsTable
        Inherits Global.System.Data.DataTable

        Protected Sub New(ByVal name As String, ByVal columns As String, ByVal key As String)
            MyBase.New(name)
            For Each spec As String In columns.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim part() As String = spec.Split(":"c)
                Dim col As Global.System.Data.DataColumn = Me.Columns.Add(part(0), ColumnType(part(1)))
                If part(1) = "a" Then
                    col.AutoIncrement = True
                    col.AllowDBNull = False
                    col.Unique = True
                End If
            Next
            If key.Length > 0 Then
                Me.PrimaryKey = Array.ConvertAll(key.Split(","c), Function(n) Me.Columns(n))
            End If
        End Sub

        Private Shared Function ColumnType(ByVal code As String) As Type
            Select Case code
                Case "b" : Return GetType(Boolean)
                Case "y" : Return GetType(Byte)
                Case "h" : Return GetType(Short)
                Case "i", "a" : Return GetType(Integer)
                Case "d" : Return GetType(Date)
                Case "m" : Return GetType(Decimal)
                Case Else : Return GetType(String)
            End Select
        End Function

        ' The columns are read by name, so there is nothing cached to refresh.
        Friend Sub InitVars()
        End Sub

        Public ReadOnly Property SetNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("SetName")
            End Get
        End Property

        Public ReadOnly Property Dim_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("Dim_Name")
            End Get
        End Property

        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("ID_ActX")
            End Get
        End Property

        Public ReadOnly Property tblIDXActivities_IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("tblIDXActivities_Id")
            End Get
        End Property
    End Class

    Public Class tblCrCCreateCubeDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCCreateCube", "SetName:s,Description:s", "SetName")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCCreateCubeRow(builder)
        End Function
        Public Function FindBySetName(ByVal SetName As String) As tblCrCCreateCubeRow
            Return CType(Me.Rows.Find(New Object() {SetName}), tblCrCCreateCubeRow)
        End Function
    End Class

    Public Class tblCrCCreateCubeRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class TblCrCDimensionsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("TblCrCDimensions", "Dim_Name:s,SetName:s", "Dim_Name,SetName")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TblCrCDimensionsRow(builder)
        End Function
        Public Function FindByDim_NameSetName(ByVal Dim_Name As String, ByVal SetName As String) As TblCrCDimensionsRow
            Return CType(Me.Rows.Find(New Object() {Dim_Name, SetName}), TblCrCDimensionsRow)
        End Function
        Public Function NewTblCrCDimensionsRow() As TblCrCDimensionsRow
            Return CType(Me.NewRow, TblCrCDimensionsRow)
        End Function
    End Class

    Public Class TblCrCDimensionsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCDatesFieldsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCDatesFields", "Include:b,Name:s,Caption:s,Dim_Name:s,SetName:s,Order_ID:i,LevelFormat:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCDatesFieldsRow(builder)
        End Function
    End Class

    Public Class tblCrCDatesFieldsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCAccountFieldsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCAccountFields", "Level_Name:s,Include:b,Level_Caption:s,Dim_Name:s,SetName:s,Order_ID:i,Merge_ID:y", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCAccountFieldsRow(builder)
        End Function
    End Class

    Public Class tblCrCAccountFieldsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCActivitiesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCActivities", "Strongs:b,Def_Cost_Center:s,Filter_Actx:h,Filter_Obs:s,Filter_Level:s,Filter_Member:s,Dim_Name:s,SetName:s,Prefix:s,ShowAccInAct:b", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCActivitiesRow(builder)
        End Function
    End Class

    Public Class tblCrCActivitiesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCActivityFieldsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCActivityFields", "Include:b,Level_Name:s,Level_Caption:s,Dim_Name:s,SetName:s,Order_ID:i,Merge_ID:y", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCActivityFieldsRow(builder)
        End Function
    End Class

    Public Class tblCrCActivityFieldsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCConvertionDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCConvertion", "Conv_Id:y,Conv_Name:s,Conv_Description:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCConvertionRow(builder)
        End Function
    End Class

    Public Class tblCrCConvertionRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXOBSNameDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXOBSName", "ID_ActX:h,ObsName:s,ObsFriendlyName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXOBSNameRow(builder)
        End Function
    End Class

    Public Class tblIDXOBSNameRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class VwDimDatesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("VwDimDates", "", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New VwDimDatesRow(builder)
        End Function
    End Class

    Public Class VwDimDatesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblNumAcreditDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblNumAcredit", "ID_Acredit:y,AcreditName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblNumAcreditRow(builder)
        End Function
    End Class

    Public Class tblNumAcreditRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblDIDateTypesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblDIDateTypes", "ID_DateName:y,DateName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDIDateTypesRow(builder)
        End Function
    End Class

    Public Class tblDIDateTypesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrcTypeMeasuresDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrcTypeMeasures", "Id_Type:y,TypeName:s,TypeDescription:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrcTypeMeasuresRow(builder)
        End Function
    End Class

    Public Class tblCrcTypeMeasuresRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblNumGroupNamesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblNumGroupNames", "ID_Group:y,GroupName:s,GroupCode:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblNumGroupNamesRow(builder)
        End Function
    End Class

    Public Class tblNumGroupNamesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXActXDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXActX", "ID_ActX:h,ActXName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXActXRow(builder)
        End Function
    End Class

    Public Class tblIDXActXRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCOrderByDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCOrderBy", "Order_ID:y,Oder_Name:s,Order_Caption:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCOrderByRow(builder)
        End Function
    End Class

    Public Class tblCrCOrderByRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCMergeTypeDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCMergeType", "Merge_ID:y,Merge_Name:s,Merge_Caption:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCMergeTypeRow(builder)
        End Function
    End Class

    Public Class tblCrCMergeTypeRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCStrongNameDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCStrongName", "Strong_ID:y,Strong_Name:s,Strong_Caption:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCStrongNameRow(builder)
        End Function
    End Class

    Public Class tblCrCStrongNameRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXSumGroup1DataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXSumGroup1", "ID_AccX:y,SumCode1:s,SumName1:s,BalanceName:s,Multiply:m,MultiplySum:m", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXSumGroup1Row(builder)
        End Function
    End Class

    Public Class tblIDXSumGroup1Row
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCSourceTypeDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCSourceType", "id:y,Name:s,Description:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCSourceTypeRow(builder)
        End Function
    End Class

    Public Class tblCrCSourceTypeRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCCubeTypeDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCCubeType", "id:y,Name:s,Description:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCCubeTypeRow(builder)
        End Function
    End Class

    Public Class tblCrCCubeTypeRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCIncompleteDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCIncomplete", "id:y,Name:s,Description:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCIncompleteRow(builder)
        End Function
    End Class

    Public Class tblCrCIncompleteRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCBalancesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCBalances", "Include:b,LevelCaption:s,Dim_Name:s,SetName:s,ColNumber:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCBalancesRow(builder)
        End Function
    End Class

    Public Class tblCrCBalancesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXOBSDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXOBS", "ID_ActX:h,ObsName:s,CCname:s,CCrank:h,L1:s,L2:s,L3:s,L4:s,L5:s,L6:s,L7:s,L8:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXOBSRow(builder)
        End Function
    End Class

    Public Class tblIDXOBSRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXSumGroup3DataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXSumGroup3", "ID_AccX:y,SumCode3:s,SumName3:s,UnitName3:s,SumCode2:s,SumCode1:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXSumGroup3Row(builder)
        End Function
    End Class

    Public Class tblIDXSumGroup3Row
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class VWSumGroupDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("VWSumGroup", "ID_AccX:y", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New VWSumGroupRow(builder)
        End Function
    End Class

    Public Class VWSumGroupRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXSumGroup2DataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXSumGroup2", "ID_AccX:y,SumCode2:s,SumName2:s,Multiply:m", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXSumGroup2Row(builder)
        End Function
    End Class

    Public Class tblIDXSumGroup2Row
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrcDateFormatDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrcDateFormat", "Format_Id:y,FormatName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrcDateFormatRow(builder)
        End Function
    End Class

    Public Class tblCrcDateFormatRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXAccXDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXAccX", "ID_AccX:y,AccXName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXAccXRow(builder)
        End Function
    End Class

    Public Class tblIDXAccXRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXFirmaDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXFirma", "Firma:s,FirmaName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXFirmaRow(builder)
        End Function
    End Class

    Public Class tblIDXFirmaRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class VWExtraDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("VWExtra", "Extra:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New VWExtraRow(builder)
        End Function
    End Class

    Public Class VWExtraRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblNumRatesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblNumRates", "ID_Cur:y,ID_Acredit:y,RateDate:d,Rate:m", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblNumRatesRow(builder)
        End Function
    End Class

    Public Class tblNumRatesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblNumCurNamesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblNumCurNames", "ID_Cur:y,CurName:s,CurCode:s,RatedToDate:d", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblNumCurNamesRow(builder)
        End Function
    End Class

    Public Class tblNumCurNamesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblNumTypeDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblNumType", "ID_NumType:y,NumTypeName:s,NumTypeCode:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblNumTypeRow(builder)
        End Function
    End Class

    Public Class tblNumTypeRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class vwAcredit_RateDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("vwAcredit_Rate", "ID_Cur:y,CurName:s,ID_Acredit:y", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vwAcredit_RateRow(builder)
        End Function
    End Class

    Public Class vwAcredit_RateRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXActivitiesDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXActivities", "ID_ActX:h,ObsName:s,Firma:s,ActCode:s,ActName:s,CCname:s,Status:y,tblIDXActivities_Id:a", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXActivitiesRow(builder)
        End Function
    End Class

    Public Class tblIDXActivitiesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXAccountsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXAccounts", "ID_AccX:y,Firma:s,AccCode:s,AccName:s,SumCode3:s,PL:h,Status:y,ID_ActX:h,ObsName:s,CCname:s,tblIDXActivities_Id:i", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXAccountsRow(builder)
        End Function
    End Class

    Public Class tblIDXAccountsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCDateTypeDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCDateType", "SetName:s,Dim_Name:s,Id_DateType:y,chkDates:b,FromDate:d,ToDate:d,LimitSlicers:b", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCDateTypeRow(builder)
        End Function
    End Class

    Public Class tblCrCDateTypeRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCGeneralDimensionsCaptionsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCGeneralDimensionsCaptions", "Include:b,Dim_Name:s,Caption:s,IncFilter:b,FilterField:s,SetName:s,FilterPrefix:s,Merge_ID:y", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCGeneralDimensionsCaptionsRow(builder)
        End Function
    End Class

    Public Class tblCrCGeneralDimensionsCaptionsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCGeneralDimFilterDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCGeneralDimFilter", "Iclude:b,Dim_Name:s,Caption:s,IncFilter:b,FilterSyntax:s,SetName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCGeneralDimFilterRow(builder)
        End Function
    End Class

    Public Class tblCrCGeneralDimFilterRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCDestinationDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCDestination", "SetName:s,Server:s,SourceType:y,CubeName:s,Catalog:s,Provider:s,AllowBlank:b,UserName:s,Password:s,CubeType:s,Incomplete:y,RenewTables:y,KeepTemporaryTables:b,KeepTablesOlP:b,GetActAccNameFromDb:b,CreateCubeScriptsOnly:b,CreateTabFile:b,NotKey:b,GL2:b,GroupingBy:b,GroupMore:b,CompressTab:b,GroupMonthly:b", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCDestinationRow(builder)
        End Function
        Public ReadOnly Property ServerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("Server")
            End Get
        End Property
        Public ReadOnly Property CubeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("CubeName")
            End Get
        End Property
    End Class

    Public Class tblCrCDestinationRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrcGlobalSettingsDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrcGlobalSettings", "UnasignedCostCenter:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrcGlobalSettingsRow(builder)
        End Function
    End Class

    Public Class tblCrcGlobalSettingsRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblIDXTikXlFileNameDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblIDXTikXlFileName", "ID_ActX:h,ActXName:s,ObsName:s,TikXlFileName:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIDXTikXlFileNameRow(builder)
        End Function
    End Class

    Public Class tblIDXTikXlFileNameRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrcAccountDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrcAccount", "Filter_AccX:y,Filter_Level:y,Filter_Member:s,Dim_Name:s,SetName:s,Prefix:s,IncludeBalance:b", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrcAccountRow(builder)
        End Function
    End Class

    Public Class tblCrcAccountRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrcCalcMeasuresDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrcCalcMeasures", "SetName:s,CalcMeasName:s,Order_ID:i", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrcCalcMeasuresRow(builder)
        End Function
    End Class

    Public Class tblCrcCalcMeasuresRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class vwGenAttDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("vwGenAtt", "GenAtt:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vwGenAttRow(builder)
        End Function
    End Class

    Public Class vwGenAttRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class VWOpenBalanceDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("VWOpenBalance", "OpenBalance:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New VWOpenBalanceRow(builder)
        End Function
    End Class

    Public Class VWOpenBalanceRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblCrCMeasuresDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblCrCMeasures", "SetName:s,Name:s,Description:s,MoneyGroup:s,TypeMeasure:y,NumType:y,MoneyConvertion:y,Id_Acredit:y,ID_Cur:s,DateRate:d,Rate:m,AllMoneySet:y,ID_Cur_Dest:i,AllID_Cur:y,Format:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCrCMeasuresRow(builder)
        End Function
    End Class

    Public Class tblCrCMeasuresRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class tblListFormatDataTable
        Inherits SettingsTable
        Public Sub New()
            MyBase.New("tblListFormat", "Id:i,Format:s", "")
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.New()
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblListFormatRow(builder)
        End Function
        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("Id")
            End Get
        End Property
        Public ReadOnly Property FormatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("Format")
            End Get
        End Property
    End Class

    Public Class tblListFormatRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

End Class
