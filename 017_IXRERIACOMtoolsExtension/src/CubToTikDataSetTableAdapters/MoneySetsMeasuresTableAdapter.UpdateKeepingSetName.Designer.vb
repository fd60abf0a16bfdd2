Namespace CubToTikDataSetTableAdapters
    
    Partial Public Class MoneySetsMeasuresTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overridable Overloads Function Update( _
                    ByVal CountMoney As Global.System.Nullable(Of Integer),  _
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
                    ByVal Qty12 As String,  _
                    ByVal Original_SetName As String,  _
                    ByVal Original_CountMoney As Global.System.Nullable(Of Integer),  _
                    ByVal Original_MoneySets0 As String,  _
                    ByVal Original_MoneySets1 As String,  _
                    ByVal Original_MoneySets2 As String,  _
                    ByVal Original_MoneySets3 As String,  _
                    ByVal Original_MoneySets4 As String,  _
                    ByVal Original_MoneySets5 As String,  _
                    ByVal Original_MoneySets6 As String,  _
                    ByVal Original_MoneySets7 As String,  _
                    ByVal Original_MoneySets8 As String,  _
                    ByVal Original_MoneySets9 As String,  _
                    ByVal Original_MoneySets10 As String,  _
                    ByVal Original_MoneySets11 As String,  _
                    ByVal Original_MoneySets12 As String,  _
                    ByVal Original_Measure0 As String,  _
                    ByVal Original_Measure1 As String,  _
                    ByVal Original_Measure2 As String,  _
                    ByVal Original_Measure3 As String,  _
                    ByVal Original_Measure4 As String,  _
                    ByVal Original_Measure5 As String,  _
                    ByVal Original_Measure6 As String,  _
                    ByVal Original_Measure7 As String,  _
                    ByVal Original_Measure8 As String,  _
                    ByVal Original_Measure9 As String,  _
                    ByVal Original_Measure10 As String,  _
                    ByVal Original_Measure11 As String,  _
                    ByVal Original_Measure12 As String,  _
                    ByVal Original_IsCalculated0 As Boolean,  _
                    ByVal Original_IsCalculated1 As Boolean,  _
                    ByVal Original_IsCalculated2 As Boolean,  _
                    ByVal Original_IsCalculated3 As Boolean,  _
                    ByVal Original_IsCalculated4 As Boolean,  _
                    ByVal Original_IsCalculated5 As Boolean,  _
                    ByVal Original_IsCalculated6 As Boolean,  _
                    ByVal Original_IsCalculated7 As Boolean,  _
                    ByVal Original_IsCalculated8 As Boolean,  _
                    ByVal Original_IsCalculated9 As Boolean,  _
                    ByVal Original_IsCalculated10 As Boolean,  _
                    ByVal Original_IsCalculated11 As Boolean,  _
                    ByVal Original_IsCalculated12 As Boolean,  _
                    ByVal Original_Qty0 As String,  _
                    ByVal Original_Qty1 As String,  _
                    ByVal Original_Qty2 As String,  _
                    ByVal Original_Qty3 As String,  _
                    ByVal Original_Qty4 As String,  _
                    ByVal Original_Qty5 As String,  _
                    ByVal Original_Qty6 As String,  _
                    ByVal Original_Qty7 As String,  _
                    ByVal Original_Qty8 As String,  _
                    ByVal Original_Qty9 As String,  _
                    ByVal Original_Qty10 As String,  _
                    ByVal Original_Qty11 As String,  _
                    ByVal Original_Qty12 As String) As Integer
            Return Me.Update(Original_SetName, CountMoney, MoneySets0, MoneySets1, MoneySets2, MoneySets3, MoneySets4, MoneySets5, MoneySets6, MoneySets7, MoneySets8, MoneySets9, MoneySets10, MoneySets11, MoneySets12, Measure0, Measure1, Measure2, Measure3, Measure4, Measure5, Measure6, Measure7, Measure8, Measure9, Measure10, Measure11, Measure12, IsCalculated0, IsCalculated1, IsCalculated2, IsCalculated3, IsCalculated4, IsCalculated5, IsCalculated6, IsCalculated7, IsCalculated8, IsCalculated9, IsCalculated10, IsCalculated11, IsCalculated12, Qty0, Qty1, Qty2, Qty3, Qty4, Qty5, Qty6, Qty7, Qty8, Qty9, Qty10, Qty11, Qty12, Original_SetName, Original_CountMoney, Original_MoneySets0, Original_MoneySets1, Original_MoneySets2, Original_MoneySets3, Original_MoneySets4, Original_MoneySets5, Original_MoneySets6, Original_MoneySets7, Original_MoneySets8, Original_MoneySets9, Original_MoneySets10, Original_MoneySets11, Original_MoneySets12, Original_Measure0, Original_Measure1, Original_Measure2, Original_Measure3, Original_Measure4, Original_Measure5, Original_Measure6, Original_Measure7, Original_Measure8, Original_Measure9, Original_Measure10, Original_Measure11, Original_Measure12, Original_IsCalculated0, Original_IsCalculated1, Original_IsCalculated2, Original_IsCalculated3, Original_IsCalculated4, Original_IsCalculated5, Original_IsCalculated6, Original_IsCalculated7, Original_IsCalculated8, Original_IsCalculated9, Original_IsCalculated10, Original_IsCalculated11, Original_IsCalculated12, Original_Qty0, Original_Qty1, Original_Qty2, Original_Qty3, Original_Qty4, Original_Qty5, Original_Qty6, Original_Qty7, Original_Qty8, Original_Qty9, Original_Qty10, Original_Qty11, Original_Qty12)
        End Function
    End Class
    
End Namespace
