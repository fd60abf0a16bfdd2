' The parts of the typed DataSet Rates beside Rates.Designer.vb: InitClass, SchemaChanged and its
' 17 tables, written from the table mappings and parameters of RatesSettings' adapters.
Partial Public Class Rates

    ''' <summary>
    ''' Builds the 17 tables first and the relations afterwards. Each DataRelation is built from
    ''' columns the tables already hold, and Relations.Add accepts it only when both tables belong
    ''' to this DataSet, so swapping the two halves would fail.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "Rates"
        ' With EnforceConstraints off, rows are not checked against unique or foreign-key
        ' constraints when they are added or filled. Together with the False passed to every
        ' DataRelation below, this keeps a child row whose parent is missing instead of rejecting
        ' it.
        Me.EnforceConstraints = False
        ' Each table is stored in its field and added to Tables as that same instance, so the
        ' typed field and Tables(name) reach one object. The order of the adds is the order of
        ' Tables.
        Me.tabletblNumAcredit = New tblNumAcreditDataTable()
        MyBase.Tables.Add(Me.tabletblNumAcredit)
        Me.tabletblNumCurNames = New tblNumCurNamesDataTable()
        MyBase.Tables.Add(Me.tabletblNumCurNames)
        Me.tabletblNumRates = New tblNumRatesDataTable()
        MyBase.Tables.Add(Me.tabletblNumRates)
        Me.tabletblNumGroupNames = New tblNumGroupNamesDataTable()
        MyBase.Tables.Add(Me.tabletblNumGroupNames)
        Me.tabletblDIDateTypes = New tblDIDateTypesDataTable()
        MyBase.Tables.Add(Me.tabletblDIDateTypes)
        Me.tabletblCrCMeasures = New tblCrCMeasuresDataTable()
        MyBase.Tables.Add(Me.tabletblCrCMeasures)
        Me.tabletblDI_UIFields = New tblDI_UIFieldsDataTable()
        MyBase.Tables.Add(Me.tabletblDI_UIFields)
        Me.tabletblCrCDateType = New tblCrCDateTypeDataTable()
        MyBase.Tables.Add(Me.tabletblCrCDateType)
        Me.tabletblNumType = New tblNumTypeDataTable()
        MyBase.Tables.Add(Me.tabletblNumType)
        Me.tabletblIDXAccX = New tblIDXAccXDataTable()
        MyBase.Tables.Add(Me.tabletblIDXAccX)
        Me.tabletblIDXActX = New tblIDXActXDataTable()
        MyBase.Tables.Add(Me.tabletblIDXActX)
        Me.tabletblIDXObsName = New tblIDXObsNameDataTable()
        MyBase.Tables.Add(Me.tabletblIDXObsName)
        Me.tabletblCrcAccount = New tblCrcAccountDataTable()
        MyBase.Tables.Add(Me.tabletblCrcAccount)
        Me.tabletblCrCActivities = New tblCrCActivitiesDataTable()
        MyBase.Tables.Add(Me.tabletblCrCActivities)
        Me.tabletblIDXObs = New tblIDXObsDataTable()
        MyBase.Tables.Add(Me.tabletblIDXObs)
        Me.tabletblIDXSumGroup1 = New tblIDXSumGroup1DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup1)
        Me.tabletblDI_DataFields = New tblDI_DataFieldsDataTable()
        MyBase.Tables.Add(Me.tabletblDI_DataFields)
        ' Links a tblNumAcredit row to the tblCrCDateType rows whose Id_DateType equals its
        ' ID_Acredit. DataRelation needs parent and child columns of the same type, which holds
        ' because both are Byte; a type change must be made to both columns.
        Me.relationtblNumAcredit_tblCrCDateType = New Global.System.Data.DataRelation("tblNumAcredit_tblCrCDateType", New Global.System.Data.DataColumn() {Me.tabletblNumAcredit.Columns("ID_Acredit")}, New Global.System.Data.DataColumn() {Me.tabletblCrCDateType.Columns("Id_DateType")}, False)
        Me.Relations.Add(Me.relationtblNumAcredit_tblCrCDateType)
        ' The children are the tblNumRates rows with the same ID_Acredit. With
        ' tblNumCurNamestblNumRates below, each rate row has two parents, one for each key column.
        Me.relationtblNumAcredittblNumRates = New Global.System.Data.DataRelation("tblNumAcredittblNumRates", New Global.System.Data.DataColumn() {Me.tabletblNumAcredit.Columns("ID_Acredit")}, New Global.System.Data.DataColumn() {Me.tabletblNumRates.Columns("ID_Acredit")}, False)
        Me.Relations.Add(Me.relationtblNumAcredittblNumRates)
        ' Both ID_Cur columns are Byte. A rate row with ID_Cur 3 is a child of the tblNumCurNames
        ' row with ID_Cur 3, and GetChildRows on that parent with this relation returns it.
        Me.relationtblNumCurNamestblNumRates = New Global.System.Data.DataRelation("tblNumCurNamestblNumRates", New Global.System.Data.DataColumn() {Me.tabletblNumCurNames.Columns("ID_Cur")}, New Global.System.Data.DataColumn() {Me.tabletblNumRates.Columns("ID_Cur")}, False)
        Me.Relations.Add(Me.relationtblNumCurNamestblNumRates)
        ' Both ID_ActX columns here are Short, while tblDI_UIFields holds ID_ActX as Byte; this
        ' relation joins only the Short pair.
        Me.relationtblIDXActXtblIDXObsName = New Global.System.Data.DataRelation("tblIDXActXtblIDXObsName", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.Columns("ID_ActX")}, New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.Columns("ID_ActX")}, False)
        Me.Relations.Add(Me.relationtblIDXActXtblIDXObsName)
        ' A two-column key: the parent and child arrays must have the same length and pairwise
        ' equal types (Short, then String). A tblIDXObs row with ID_ActX 4 and ObsName "B" is a
        ' child only of the tblIDXObsName row holding both 4 and "B", not of a row that matches
        ' ID_ActX alone.
        Me.relationtblIDXObsNametblIDXObs = New Global.System.Data.DataRelation("tblIDXObsNametblIDXObs", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.Columns("ID_ActX"), Me.tabletblIDXObsName.Columns("ObsName")}, New Global.System.Data.DataColumn() {Me.tabletblIDXObs.Columns("ID_ActX"), Me.tabletblIDXObs.Columns("ObsName")}, False)
        Me.Relations.Add(Me.relationtblIDXObsNametblIDXObs)
        ' The relation names are the keys of Relations, so any lookup of a relation by name
        ' depends on these strings exactly as written.
        Me.relationtblIDXAccXtblIDXSumGroup1 = New Global.System.Data.DataRelation("tblIDXAccXtblIDXSumGroup1", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.Columns("ID_AccX")}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.Columns("ID_AccX")}, False)
        Me.Relations.Add(Me.relationtblIDXAccXtblIDXSumGroup1)
    End Sub

    ''' <summary>
    ''' Reacts to a collection change. Only a Remove action leads to InitVars; Add and Refresh
    ''' actions pass without any call.
    ''' </summary>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Serializable()>
    Partial Public Class tblNumAcreditDataTable
        Inherits Global.System.Data.DataTable
        ''' <summary>
        ''' The parameterless constructor creates an empty table named tblNumAcredit, the name
        ''' Tables finds it by. Its Byte ID_Acredit is the parent column of both relations that
        ''' start at this table.
        ''' </summary>
        Public Sub New()
            Me.TableName = "tblNumAcredit"
            Me.Columns.Add("ID_Acredit", GetType(Byte))
            Me.Columns.Add("AcreditName", GetType(String))
        End Sub
        ''' <summary>
        ''' Copies only the table name and each column's name and type from table, in that table's
        ''' order. Rows, constraints, nullability, defaults and expressions are not carried over,
        ''' and the columns come from table, not from the fixed list of the other constructor.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        ''' <summary>
        ''' Empty in this part of the class, so a call reaches no code here.
        ''' </summary>
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblNumCurNamesDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblNumCurNames"
            ' ID_Cur is Byte, the type tblNumRates.ID_Cur must share for
            ' tblNumCurNamestblNumRates, and it holds values from 0 to 255.
            Me.Columns.Add("ID_Cur", GetType(Byte))
            Me.Columns.Add("CurName", GetType(String))
            Me.Columns.Add("CurCode", GetType(String))
            Me.Columns.Add("RatedToDate", GetType(Date))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblNumRatesDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblNumRates"
            ' Each rate row carries two keys, ID_Cur and ID_Acredit, both Byte, and each is the
            ' child column of one relation in InitClass.
            Me.Columns.Add("ID_Cur", GetType(Byte))
            Me.Columns.Add("ID_Acredit", GetType(Byte))
            Me.Columns.Add("RateDate", GetType(Date))
            ' Rate is Decimal, so a rate keeps its decimal digits exactly instead of being rounded
            ' to a binary fraction.
            Me.Columns.Add("Rate", GetType(Decimal))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblNumGroupNamesDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblNumGroupNames"
            Me.Columns.Add("ID_Group", GetType(Byte))
            Me.Columns.Add("GroupName", GetType(String))
            Me.Columns.Add("GroupCode", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblDIDateTypesDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblDIDateTypes"
            Me.Columns.Add("ID_DateName", GetType(Byte))
            Me.Columns.Add("DateName", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblCrCMeasuresDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblCrCMeasures"
            Me.Columns.Add("SetName", GetType(String))
            Me.Columns.Add("Name", GetType(String))
            Me.Columns.Add("Description", GetType(String))
            Me.Columns.Add("MoneyGroup", GetType(String))
            ' TypeMeasure, NumType, MoneyConvertion, Id_Acredit, AllMoneySet and AllID_Cur are
            ' Byte, so each holds only 0 to 255. Assigning a larger value such as 300 fails.
            Me.Columns.Add("TypeMeasure", GetType(Byte))
            Me.Columns.Add("NumType", GetType(Byte))
            Me.Columns.Add("MoneyConvertion", GetType(Byte))
            Me.Columns.Add("Id_Acredit", GetType(Byte))
            ' ID_Cur here is String, and ID_Cur_Dest is Integer, while the ID_Cur columns of
            ' tblNumCurNames and tblNumRates are Byte. No relation in InitClass joins this table,
            ' so these types are never compared.
            Me.Columns.Add("ID_Cur", GetType(String))
            Me.Columns.Add("DateRate", GetType(Date))
            Me.Columns.Add("Rate", GetType(Decimal))
            Me.Columns.Add("AllMoneySet", GetType(Byte))
            Me.Columns.Add("ID_Cur_Dest", GetType(Integer))
            Me.Columns.Add("AllID_Cur", GetType(Byte))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblDI_UIFieldsDataTable
        Inherits Global.System.Data.DataTable
        ''' <summary>
        ''' Same column names, order and types as tblDI_UIFields in DataSet1, so a row's ItemArray
        ''' fits either table.
        ''' </summary>
        Public Sub New()
            Me.TableName = "tblDI_UIFields"
            ' ID_UI_Fields is String, as in tblDI_DataFields, so rows of the two tables match on
            ' that key by string comparison; the other ID columns here are Byte.
            Me.Columns.Add("ID_UI_Fields", GetType(String))
            Me.Columns.Add("ID_AccX", GetType(Byte))
            Me.Columns.Add("ID_ActX", GetType(Byte))
            Me.Columns.Add("ID_Acredit", GetType(Byte))
            Me.Columns.Add("ID_Date", GetType(Byte))
            Me.Columns.Add("ID_Group", GetType(Byte))
            Me.Columns.Add("ID_NumType", GetType(Byte))
            Me.Columns.Add("ID_Cur", GetType(Byte))
            Me.Columns.Add("ObsName", GetType(String))
            Me.Columns.Add("RateDate", GetType(Date))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblCrCDateTypeDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblCrCDateType"
            Me.Columns.Add("SetName", GetType(String))
            Me.Columns.Add("Dim_Name", GetType(String))
            ' Id_DateType is the child column of tblNumAcredit_tblCrCDateType and must stay Byte,
            ' like tblNumAcredit.ID_Acredit.
            Me.Columns.Add("Id_DateType", GetType(Byte))
            Me.Columns.Add("chkDates", GetType(Boolean))
            ' FromDate and ToDate are Date columns. A row may leave them as DBNull, since no
            ' column here is set to disallow nulls.
            Me.Columns.Add("FromDate", GetType(Date))
            Me.Columns.Add("ToDate", GetType(Date))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblNumTypeDataTable
        Inherits Global.System.Data.DataTable
        ''' <summary>
        ''' Same columns and types as tblNumType in DataSet1.
        ''' </summary>
        Public Sub New()
            Me.TableName = "tblNumType"
            Me.Columns.Add("ID_NumType", GetType(Byte))
            Me.Columns.Add("NumTypeName", GetType(String))
            Me.Columns.Add("NumTypeCode", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblIDXAccXDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblIDXAccX"
            Me.Columns.Add("ID_AccX", GetType(Byte))
            Me.Columns.Add("AccXName", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblIDXActXDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblIDXActX"
            ' ID_ActX is Short (Int16), the type it shares with tblIDXObsName and tblIDXObs for
            ' the chain of relations that starts here.
            Me.Columns.Add("ID_ActX", GetType(Short))
            Me.Columns.Add("ActXName", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblIDXObsNameDataTable
        Inherits Global.System.Data.DataTable
        ''' <summary>
        ''' tblIDXObsName sits in the middle of a chain: it is a child of tblIDXActX through
        ''' ID_ActX, and a parent of tblIDXObs through ID_ActX and ObsName together.
        ''' </summary>
        Public Sub New()
            Me.TableName = "tblIDXObsName"
            Me.Columns.Add("ID_ActX", GetType(Short))
            Me.Columns.Add("ObsName", GetType(String))
            Me.Columns.Add("ObsFriendlyName", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblCrcAccountDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblCrcAccount"
            Me.Columns.Add("Filter_AccX", GetType(Byte))
            Me.Columns.Add("Filter_Level", GetType(Byte))
            Me.Columns.Add("Filter_Member", GetType(String))
            Me.Columns.Add("Dim_Name", GetType(String))
            Me.Columns.Add("SetName", GetType(String))
            Me.Columns.Add("Prefix", GetType(String))
            Me.Columns.Add("IncludeBalance", GetType(Boolean))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblCrCActivitiesDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblCrCActivities"
            Me.Columns.Add("Strongs", GetType(Boolean))
            Me.Columns.Add("Def_Cost_Center", GetType(String))
            ' Filter_Actx is Short, like ID_ActX in the IDX tables. Filter_Level is String here
            ' but Byte in tblCrcAccount.
            Me.Columns.Add("Filter_Actx", GetType(Short))
            Me.Columns.Add("Filter_Obs", GetType(String))
            Me.Columns.Add("Filter_Level", GetType(String))
            Me.Columns.Add("Filter_Member", GetType(String))
            Me.Columns.Add("Dim_Name", GetType(String))
            Me.Columns.Add("SetName", GetType(String))
            Me.Columns.Add("Prefix", GetType(String))
            Me.Columns.Add("ShowAccInAct", GetType(Boolean))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblIDXObsDataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblIDXObs"
            ' ID_ActX and ObsName are the child columns of tblIDXObsNametblIDXObs; L1 to L8 that
            ' follow are eight plain String columns.
            Me.Columns.Add("ID_ActX", GetType(Short))
            Me.Columns.Add("ObsName", GetType(String))
            Me.Columns.Add("CCname", GetType(String))
            ' CCrank is Short, so sorting on it is numeric and puts 2 before 10, where a String
            ' column would put "10" first.
            Me.Columns.Add("CCrank", GetType(Short))
            Me.Columns.Add("L1", GetType(String))
            Me.Columns.Add("L2", GetType(String))
            Me.Columns.Add("L3", GetType(String))
            Me.Columns.Add("L4", GetType(String))
            Me.Columns.Add("L5", GetType(String))
            Me.Columns.Add("L6", GetType(String))
            Me.Columns.Add("L7", GetType(String))
            Me.Columns.Add("L8", GetType(String))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblIDXSumGroup1DataTable
        Inherits Global.System.Data.DataTable
        Public Sub New()
            Me.TableName = "tblIDXSumGroup1"
            Me.Columns.Add("ID_AccX", GetType(Byte))
            Me.Columns.Add("SumCode1", GetType(String))
            Me.Columns.Add("SumName1", GetType(String))
            Me.Columns.Add("BalanceName", GetType(String))
            ' Multiply and MultiplySum are Decimal, so a factor such as 0.1 is exact, where Double
            ' would store it only approximately.
            Me.Columns.Add("Multiply", GetType(Decimal))
            Me.Columns.Add("MultiplySum", GetType(Decimal))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblDI_DataFieldsDataTable
        Inherits Global.System.Data.DataTable
        ''' <summary>
        ''' Same columns, order and types as tblDI_DataFields in DataSet1 (Location Int16, MergeRank
        ''' and Lenght Byte, Mandatory Boolean), so rows can be carried between the two by
        ''' ItemArray.
        ''' </summary>
        Public Sub New()
            Me.TableName = "tblDI_DataFields"
            Me.Columns.Add("GlobalName", GetType(String))
            Me.Columns.Add("SourceName", GetType(String))
            Me.Columns.Add("DataLinkName", GetType(String))
            Me.Columns.Add("ID_UI_Fields", GetType(String))
            Me.Columns.Add("DataFieldName", GetType(String))
            Me.Columns.Add("MergeRank", GetType(Byte))
            Me.Columns.Add("Location", GetType(Short))
            Me.Columns.Add("Delimiter", GetType(String))
            ' Lenght is Byte, so a length above 255 cannot be stored.
            Me.Columns.Add("Lenght", GetType(Byte))
            Me.Columns.Add("Text", GetType(String))
            Me.Columns.Add("FunctionUserName", GetType(String))
            Me.Columns.Add("Mandatory", GetType(Boolean))
        End Sub
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            Me.TableName = table.TableName
            For Each c As Global.System.Data.DataColumn In table.Columns
                Me.Columns.Add(c.ColumnName, c.DataType)
            Next
        End Sub
        Friend Sub InitVars()
        End Sub
    End Class
End Class
