Option Strict Off
Option Explicit On

Partial Public Class CubToTikDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MoneySetsMeasuresDataTable
        Inherits Global.System.Data.TypedTableBase(Of MoneySetsMeasuresRow)
        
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MoneySetsMeasuresRow
            Get
                Return CType(Me.Rows(index),MoneySetsMeasuresRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MoneySetsMeasuresRowChanging As MoneySetsMeasuresRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MoneySetsMeasuresRowChanged As MoneySetsMeasuresRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MoneySetsMeasuresRowDeleting As MoneySetsMeasuresRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MoneySetsMeasuresRowDeleted As MoneySetsMeasuresRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddMoneySetsMeasuresRow(ByVal row As MoneySetsMeasuresRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddMoneySetsMeasuresRow( _
                    ByVal SetName As String,  _
                    ByVal CountMoney As Integer,  _
                    ByVal MoneySets0 As String,  _
                    ByVal MoneySets1 As String,  _
                    ByVal MoneySets2 As String,  _
                    ByVal MoneySets3 As String,  _
                    ByVal MoneySets4 As String,  _
                    ByVal MoneySets5 As String,  _
                    ByVal MoneySets6 As String,  _
                    ByVal MoneySets7 As String,  _
                    ByVal MoneySets8 As String,  _
                    ByVal MoneySets9 As String,  _
                    ByVal MoneySets10 As String,  _
                    ByVal MoneySets11 As String,  _
                    ByVal MoneySets12 As String,  _
                    ByVal Measure0 As String,  _
                    ByVal Measure1 As String,  _
                    ByVal Measure2 As String,  _
                    ByVal Measure3 As String,  _
                    ByVal Measure4 As String,  _
                    ByVal Measure5 As String,  _
                    ByVal Measure6 As String,  _
                    ByVal Measure7 As String,  _
                    ByVal Measure8 As String,  _
                    ByVal Measure9 As String,  _
                    ByVal Measure10 As String,  _
                    ByVal Measure11 As String,  _
                    ByVal Measure12 As String,  _
                    ByVal IsCalculated0 As Boolean,  _
                    ByVal IsCalculated1 As Boolean,  _
                    ByVal IsCalculated2 As Boolean,  _
                    ByVal IsCalculated3 As Boolean,  _
                    ByVal IsCalculated4 As Boolean,  _
                    ByVal IsCalculated5 As Boolean,  _
                    ByVal IsCalculated6 As Boolean,  _
                    ByVal IsCalculated7 As Boolean,  _
                    ByVal IsCalculated8 As Boolean,  _
                    ByVal IsCalculated9 As Boolean,  _
                    ByVal IsCalculated10 As Boolean,  _
                    ByVal IsCalculated11 As Boolean,  _
                    ByVal IsCalculated12 As Boolean,  _
                    ByVal Qty0 As String,  _
                    ByVal Qty1 As String,  _
                    ByVal Qty2 As String,  _
                    ByVal Qty3 As String,  _
                    ByVal Qty4 As String,  _
                    ByVal Qty5 As String,  _
                    ByVal Qty6 As String,  _
                    ByVal Qty7 As String,  _
                    ByVal Qty8 As String,  _
                    ByVal Qty9 As String,  _
                    ByVal Qty10 As String,  _
                    ByVal Qty11 As String,  _
                    ByVal Qty12 As String) As MoneySetsMeasuresRow
            Dim rowMoneySetsMeasuresRow As MoneySetsMeasuresRow = CType(Me.NewRow,MoneySetsMeasuresRow)
            Dim columnValuesArray() As Object = New Object() {SetName, CountMoney, MoneySets0, MoneySets1, MoneySets2, MoneySets3, MoneySets4, MoneySets5, MoneySets6, MoneySets7, MoneySets8, MoneySets9, MoneySets10, MoneySets11, MoneySets12, Measure0, Measure1, Measure2, Measure3, Measure4, Measure5, Measure6, Measure7, Measure8, Measure9, Measure10, Measure11, Measure12, IsCalculated0, IsCalculated1, IsCalculated2, IsCalculated3, IsCalculated4, IsCalculated5, IsCalculated6, IsCalculated7, IsCalculated8, IsCalculated9, IsCalculated10, IsCalculated11, IsCalculated12, Qty0, Qty1, Qty2, Qty3, Qty4, Qty5, Qty6, Qty7, Qty8, Qty9, Qty10, Qty11, Qty12}
            rowMoneySetsMeasuresRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMoneySetsMeasuresRow)
            Return rowMoneySetsMeasuresRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function FindBySetName(ByVal SetName As String) As MoneySetsMeasuresRow
            Return CType(Me.Rows.Find(New Object() {SetName}),MoneySetsMeasuresRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MoneySetsMeasuresDataTable = CType(MyBase.Clone,MoneySetsMeasuresDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MoneySetsMeasuresDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnSetName = MyBase.Columns("SetName")
            Me.columnCountMoney = MyBase.Columns("CountMoney")
            Me.columnMoneySets0 = MyBase.Columns("MoneySets0")
            Me.columnMoneySets1 = MyBase.Columns("MoneySets1")
            Me.columnMoneySets2 = MyBase.Columns("MoneySets2")
            Me.columnMoneySets3 = MyBase.Columns("MoneySets3")
            Me.columnMoneySets4 = MyBase.Columns("MoneySets4")
            Me.columnMoneySets5 = MyBase.Columns("MoneySets5")
            Me.columnMoneySets6 = MyBase.Columns("MoneySets6")
            Me.columnMoneySets7 = MyBase.Columns("MoneySets7")
            Me.columnMoneySets8 = MyBase.Columns("MoneySets8")
            Me.columnMoneySets9 = MyBase.Columns("MoneySets9")
            Me.columnMoneySets10 = MyBase.Columns("MoneySets10")
            Me.columnMoneySets11 = MyBase.Columns("MoneySets11")
            Me.columnMoneySets12 = MyBase.Columns("MoneySets12")
            Me.columnMeasure0 = MyBase.Columns("Measure0")
            Me.columnMeasure1 = MyBase.Columns("Measure1")
            Me.columnMeasure2 = MyBase.Columns("Measure2")
            Me.columnMeasure3 = MyBase.Columns("Measure3")
            Me.columnMeasure4 = MyBase.Columns("Measure4")
            Me.columnMeasure5 = MyBase.Columns("Measure5")
            Me.columnMeasure6 = MyBase.Columns("Measure6")
            Me.columnMeasure7 = MyBase.Columns("Measure7")
            Me.columnMeasure8 = MyBase.Columns("Measure8")
            Me.columnMeasure9 = MyBase.Columns("Measure9")
            Me.columnMeasure10 = MyBase.Columns("Measure10")
            Me.columnMeasure11 = MyBase.Columns("Measure11")
            Me.columnMeasure12 = MyBase.Columns("Measure12")
            Me.columnIsCalculated0 = MyBase.Columns("IsCalculated0")
            Me.columnIsCalculated1 = MyBase.Columns("IsCalculated1")
            Me.columnIsCalculated2 = MyBase.Columns("IsCalculated2")
            Me.columnIsCalculated3 = MyBase.Columns("IsCalculated3")
            Me.columnIsCalculated4 = MyBase.Columns("IsCalculated4")
            Me.columnIsCalculated5 = MyBase.Columns("IsCalculated5")
            Me.columnIsCalculated6 = MyBase.Columns("IsCalculated6")
            Me.columnIsCalculated7 = MyBase.Columns("IsCalculated7")
            Me.columnIsCalculated8 = MyBase.Columns("IsCalculated8")
            Me.columnIsCalculated9 = MyBase.Columns("IsCalculated9")
            Me.columnIsCalculated10 = MyBase.Columns("IsCalculated10")
            Me.columnIsCalculated11 = MyBase.Columns("IsCalculated11")
            Me.columnIsCalculated12 = MyBase.Columns("IsCalculated12")
            Me.columnQty0 = MyBase.Columns("Qty0")
            Me.columnQty1 = MyBase.Columns("Qty1")
            Me.columnQty2 = MyBase.Columns("Qty2")
            Me.columnQty3 = MyBase.Columns("Qty3")
            Me.columnQty4 = MyBase.Columns("Qty4")
            Me.columnQty5 = MyBase.Columns("Qty5")
            Me.columnQty6 = MyBase.Columns("Qty6")
            Me.columnQty7 = MyBase.Columns("Qty7")
            Me.columnQty8 = MyBase.Columns("Qty8")
            Me.columnQty9 = MyBase.Columns("Qty9")
            Me.columnQty10 = MyBase.Columns("Qty10")
            Me.columnQty11 = MyBase.Columns("Qty11")
            Me.columnQty12 = MyBase.Columns("Qty12")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSetName = New Global.System.Data.DataColumn("SetName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSetName)
            Me.columnCountMoney = New Global.System.Data.DataColumn("CountMoney", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountMoney)
            Me.columnMoneySets0 = New Global.System.Data.DataColumn("MoneySets0", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets0)
            Me.columnMoneySets1 = New Global.System.Data.DataColumn("MoneySets1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets1)
            Me.columnMoneySets2 = New Global.System.Data.DataColumn("MoneySets2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets2)
            Me.columnMoneySets3 = New Global.System.Data.DataColumn("MoneySets3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets3)
            Me.columnMoneySets4 = New Global.System.Data.DataColumn("MoneySets4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets4)
            Me.columnMoneySets5 = New Global.System.Data.DataColumn("MoneySets5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets5)
            Me.columnMoneySets6 = New Global.System.Data.DataColumn("MoneySets6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets6)
            Me.columnMoneySets7 = New Global.System.Data.DataColumn("MoneySets7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets7)
            Me.columnMoneySets8 = New Global.System.Data.DataColumn("MoneySets8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets8)
            Me.columnMoneySets9 = New Global.System.Data.DataColumn("MoneySets9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets9)
            Me.columnMoneySets10 = New Global.System.Data.DataColumn("MoneySets10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets10)
            Me.columnMoneySets11 = New Global.System.Data.DataColumn("MoneySets11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets11)
            Me.columnMoneySets12 = New Global.System.Data.DataColumn("MoneySets12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoneySets12)
            Me.columnMeasure0 = New Global.System.Data.DataColumn("Measure0", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure0)
            Me.columnMeasure1 = New Global.System.Data.DataColumn("Measure1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure1)
            Me.columnMeasure2 = New Global.System.Data.DataColumn("Measure2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure2)
            Me.columnMeasure3 = New Global.System.Data.DataColumn("Measure3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure3)
            Me.columnMeasure4 = New Global.System.Data.DataColumn("Measure4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure4)
            Me.columnMeasure5 = New Global.System.Data.DataColumn("Measure5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure5)
            Me.columnMeasure6 = New Global.System.Data.DataColumn("Measure6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure6)
            Me.columnMeasure7 = New Global.System.Data.DataColumn("Measure7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure7)
            Me.columnMeasure8 = New Global.System.Data.DataColumn("Measure8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure8)
            Me.columnMeasure9 = New Global.System.Data.DataColumn("Measure9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure9)
            Me.columnMeasure10 = New Global.System.Data.DataColumn("Measure10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure10)
            Me.columnMeasure11 = New Global.System.Data.DataColumn("Measure11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure11)
            Me.columnMeasure12 = New Global.System.Data.DataColumn("Measure12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeasure12)
            Me.columnIsCalculated0 = New Global.System.Data.DataColumn("IsCalculated0", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated0)
            Me.columnIsCalculated1 = New Global.System.Data.DataColumn("IsCalculated1", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated1)
            Me.columnIsCalculated2 = New Global.System.Data.DataColumn("IsCalculated2", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated2)
            Me.columnIsCalculated3 = New Global.System.Data.DataColumn("IsCalculated3", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated3)
            Me.columnIsCalculated4 = New Global.System.Data.DataColumn("IsCalculated4", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated4)
            Me.columnIsCalculated5 = New Global.System.Data.DataColumn("IsCalculated5", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated5)
            Me.columnIsCalculated6 = New Global.System.Data.DataColumn("IsCalculated6", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated6)
            Me.columnIsCalculated7 = New Global.System.Data.DataColumn("IsCalculated7", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated7)
            Me.columnIsCalculated8 = New Global.System.Data.DataColumn("IsCalculated8", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated8)
            Me.columnIsCalculated9 = New Global.System.Data.DataColumn("IsCalculated9", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated9)
            Me.columnIsCalculated10 = New Global.System.Data.DataColumn("IsCalculated10", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated10)
            Me.columnIsCalculated11 = New Global.System.Data.DataColumn("IsCalculated11", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated11)
            Me.columnIsCalculated12 = New Global.System.Data.DataColumn("IsCalculated12", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalculated12)
            Me.columnQty0 = New Global.System.Data.DataColumn("Qty0", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty0)
            Me.columnQty1 = New Global.System.Data.DataColumn("Qty1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty1)
            Me.columnQty2 = New Global.System.Data.DataColumn("Qty2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty2)
            Me.columnQty3 = New Global.System.Data.DataColumn("Qty3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty3)
            Me.columnQty4 = New Global.System.Data.DataColumn("Qty4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty4)
            Me.columnQty5 = New Global.System.Data.DataColumn("Qty5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty5)
            Me.columnQty6 = New Global.System.Data.DataColumn("Qty6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty6)
            Me.columnQty7 = New Global.System.Data.DataColumn("Qty7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty7)
            Me.columnQty8 = New Global.System.Data.DataColumn("Qty8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty8)
            Me.columnQty9 = New Global.System.Data.DataColumn("Qty9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty9)
            Me.columnQty10 = New Global.System.Data.DataColumn("Qty10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty10)
            Me.columnQty11 = New Global.System.Data.DataColumn("Qty11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty11)
            Me.columnQty12 = New Global.System.Data.DataColumn("Qty12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQty12)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnSetName}, true))
            Me.columnSetName.AllowDBNull = false
            Me.columnSetName.Unique = true
            Me.columnSetName.MaxLength = 255
            Me.columnMoneySets0.MaxLength = 255
            Me.columnMoneySets1.MaxLength = 255
            Me.columnMoneySets2.MaxLength = 255
            Me.columnMoneySets3.MaxLength = 255
            Me.columnMoneySets4.MaxLength = 255
            Me.columnMoneySets5.MaxLength = 255
            Me.columnMoneySets6.MaxLength = 255
            Me.columnMoneySets7.MaxLength = 255
            Me.columnMoneySets8.MaxLength = 255
            Me.columnMoneySets9.MaxLength = 255
            Me.columnMoneySets10.MaxLength = 255
            Me.columnMoneySets11.MaxLength = 255
            Me.columnMoneySets12.MaxLength = 255
            Me.columnMeasure0.MaxLength = 255
            Me.columnMeasure1.MaxLength = 255
            Me.columnMeasure2.MaxLength = 255
            Me.columnMeasure3.MaxLength = 255
            Me.columnMeasure4.MaxLength = 255
            Me.columnMeasure5.MaxLength = 255
            Me.columnMeasure6.MaxLength = 255
            Me.columnMeasure7.MaxLength = 255
            Me.columnMeasure8.MaxLength = 255
            Me.columnMeasure9.MaxLength = 255
            Me.columnMeasure10.MaxLength = 255
            Me.columnMeasure11.MaxLength = 255
            Me.columnMeasure12.MaxLength = 255
            Me.columnQty0.MaxLength = 255
            Me.columnQty1.MaxLength = 255
            Me.columnQty2.MaxLength = 255
            Me.columnQty3.MaxLength = 255
            Me.columnQty4.MaxLength = 255
            Me.columnQty5.MaxLength = 255
            Me.columnQty6.MaxLength = 255
            Me.columnQty7.MaxLength = 255
            Me.columnQty8.MaxLength = 255
            Me.columnQty9.MaxLength = 255
            Me.columnQty10.MaxLength = 255
            Me.columnQty11.MaxLength = 255
            Me.columnQty12.MaxLength = 255
            Me.Locale = New Global.System.Globalization.CultureInfo("en-US")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewMoneySetsMeasuresRow() As MoneySetsMeasuresRow
            Return CType(Me.NewRow,MoneySetsMeasuresRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MoneySetsMeasuresRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MoneySetsMeasuresRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MoneySetsMeasuresRowChangedEvent) Is Nothing) Then
                RaiseEvent MoneySetsMeasuresRowChanged(Me, New MoneySetsMeasuresRowChangeEvent(CType(e.Row,MoneySetsMeasuresRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MoneySetsMeasuresRowChangingEvent) Is Nothing) Then
                RaiseEvent MoneySetsMeasuresRowChanging(Me, New MoneySetsMeasuresRowChangeEvent(CType(e.Row,MoneySetsMeasuresRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MoneySetsMeasuresRowDeletedEvent) Is Nothing) Then
                RaiseEvent MoneySetsMeasuresRowDeleted(Me, New MoneySetsMeasuresRowChangeEvent(CType(e.Row,MoneySetsMeasuresRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
