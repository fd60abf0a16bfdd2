Partial Public Class dsIDX
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsIDX"
        Me.Prefix = ""
        Me.Namespace = "http://www.vendor.example/dsIDX.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblIDXActX = New tblIDXActXDataTable()
        MyBase.Tables.Add(Me.tabletblIDXActX)
        Me.tabletblIDXObsName = New tblIDXObsNameDataTable()
        MyBase.Tables.Add(Me.tabletblIDXObsName)
        Me.tabletblIDXObs = New tblIDXObsDataTable()
        MyBase.Tables.Add(Me.tabletblIDXObs)
        Me.tabletblIDXFirma = New tblIDXFirmaDataTable()
        MyBase.Tables.Add(Me.tabletblIDXFirma)
        Me.tabletblIDXAccounts = New tblIDXAccountsDataTable()
        MyBase.Tables.Add(Me.tabletblIDXAccounts)
        Me.tabletblIDXSumGroup3 = New tblIDXSumGroup3DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup3)
        Me.tabletblIDXAccX = New tblIDXAccXDataTable()
        MyBase.Tables.Add(Me.tabletblIDXAccX)
        Me.tabletblIDXActivities = New tblIDXActivitiesDataTable()
        MyBase.Tables.Add(Me.tabletblIDXActivities)
        Me.tableVwAccounts = New VwAccountsDataTable()
        MyBase.Tables.Add(Me.tableVwAccounts)
        Me.tableDistinctAccounts = New DistinctAccountsDataTable()
        MyBase.Tables.Add(Me.tableDistinctAccounts)
        Me.tabletblIDXSumGroup2 = New tblIDXSumGroup2DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup2)
        Me.tabletblIDXSumGroup1 = New tblIDXSumGroup1DataTable()
        MyBase.Tables.Add(Me.tabletblIDXSumGroup1)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXActXtblIDXObsName", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.ID_ActXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn})
        Me.tabletblIDXObsName.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXObsNametblIDXObs", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn, Me.tabletblIDXObsName.ObsNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn})
        Me.tabletblIDXObs.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXObstblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_ActXColumn, Me.tabletblIDXAccounts.ObsNameColumn, Me.tabletblIDXAccounts.CCnameColumn})
        Me.tabletblIDXAccounts.Constraints.Add(fkc)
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
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXSumGroup2tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn, Me.tabletblIDXSumGroup2.SumCode2Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode2Column})
        Me.tabletblIDXSumGroup3.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("tblIDXSumGroup1tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn, Me.tabletblIDXSumGroup1.SumCode1Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode1Column})
        Me.tabletblIDXSumGroup3.Constraints.Add(fkc)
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
        Me.relationtblIDXActXtblIDXObsName = New Global.System.Data.DataRelation("tblIDXActXtblIDXObsName", New Global.System.Data.DataColumn() {Me.tabletblIDXActX.ID_ActXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXActXtblIDXObsName)
        Me.relationtblIDXObsNametblIDXObs = New Global.System.Data.DataRelation("tblIDXObsNametblIDXObs", New Global.System.Data.DataColumn() {Me.tabletblIDXObsName.ID_ActXColumn, Me.tabletblIDXObsName.ObsNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObsNametblIDXObs)
        Me.relationtblIDXObstblIDXAccounts = New Global.System.Data.DataRelation("tblIDXObstblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_ActXColumn, Me.tabletblIDXAccounts.ObsNameColumn, Me.tabletblIDXAccounts.CCnameColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObstblIDXAccounts)
        Me.relationtblIDXFirmatblIDXAccounts = New Global.System.Data.DataRelation("tblIDXFirmatblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXFirma.FirmaColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.FirmaColumn}, false)
        Me.Relations.Add(Me.relationtblIDXFirmatblIDXAccounts)
        Me.relationtblIDXSumGroup3tblIDXAccounts = New Global.System.Data.DataRelation("tblIDXSumGroup3tblIDXAccounts", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode3Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXAccounts.ID_AccXColumn, Me.tabletblIDXAccounts.SumCode3Column}, false)
        Me.Relations.Add(Me.relationtblIDXSumGroup3tblIDXAccounts)
        Me.relationtblIDXSumGroup2tblIDXSumGroup3 = New Global.System.Data.DataRelation("tblIDXSumGroup2tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn, Me.tabletblIDXSumGroup2.SumCode2Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode2Column}, false)
        Me.Relations.Add(Me.relationtblIDXSumGroup2tblIDXSumGroup3)
        Me.relationtblIDXSumGroup1tblIDXSumGroup3 = New Global.System.Data.DataRelation("tblIDXSumGroup1tblIDXSumGroup3", New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn, Me.tabletblIDXSumGroup1.SumCode1Column}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup3.ID_AccXColumn, Me.tabletblIDXSumGroup3.SumCode1Column}, false)
        Me.Relations.Add(Me.relationtblIDXSumGroup1tblIDXSumGroup3)
        Me.relationtblIDXObstblIDXActivities = New Global.System.Data.DataRelation("tblIDXObstblIDXActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXObs.ID_ActXColumn, Me.tabletblIDXObs.ObsNameColumn, Me.tabletblIDXObs.CCnameColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.ID_ActXColumn, Me.tabletblIDXActivities.ObsNameColumn, Me.tabletblIDXActivities.CCnameColumn}, false)
        Me.Relations.Add(Me.relationtblIDXObstblIDXActivities)
        Me.relationtblIDXFirmatblIDXActivities = New Global.System.Data.DataRelation("tblIDXFirmatblIDXActivities", New Global.System.Data.DataColumn() {Me.tabletblIDXFirma.FirmaColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXActivities.FirmaColumn}, false)
        Me.Relations.Add(Me.relationtblIDXFirmatblIDXActivities)
        Me.relationtblIDXAccXtblIDXSumGroup2 = New Global.System.Data.DataRelation("tblIDXAccXtblIDXSumGroup2", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.ID_AccXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup2.ID_AccXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXAccXtblIDXSumGroup2)
        Me.relationtblIDXAccXtblIDXSumGroup1 = New Global.System.Data.DataRelation("tblIDXAccXtblIDXSumGroup1", New Global.System.Data.DataColumn() {Me.tabletblIDXAccX.ID_AccXColumn}, New Global.System.Data.DataColumn() {Me.tabletblIDXSumGroup1.ID_AccXColumn}, false)
        Me.Relations.Add(Me.relationtblIDXAccXtblIDXSumGroup1)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXActX() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXObsName() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXObs() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXFirma() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXAccounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXSumGroup3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXAccX() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializetblIDXActivities() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeVwAccounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
    Private Function ShouldSerializeDistinctAccounts() As Boolean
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
        Dim ds As dsIDX = New dsIDX()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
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
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblIDXActXDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIDXActXRow)
        
        Private columnID_ActX As Global.System.Data.DataColumn
        
        Private columnActXName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIDXActX"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ID_ActXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID_ActX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ActXNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActXName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIDXActXRow
            Get
                Return CType(Me.Rows(index),tblIDXActXRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblIDXActXRowChanging As tblIDXActXRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblIDXActXRowChanged As tblIDXActXRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblIDXActXRowDeleting As tblIDXActXRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event tblIDXActXRowDeleted As tblIDXActXRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddtblIDXActXRow(ByVal row As tblIDXActXRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddtblIDXActXRow(ByVal ID_ActX As Short, ByVal ActXName As String) As tblIDXActXRow
            Dim rowtblIDXActXRow As tblIDXActXRow = CType(Me.NewRow,tblIDXActXRow)
            Dim columnValuesArray() As Object = New Object() {ID_ActX, ActXName}
            rowtblIDXActXRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblIDXActXRow)
            Return rowtblIDXActXRow
        End Function
        
    End Class
    
End Class
