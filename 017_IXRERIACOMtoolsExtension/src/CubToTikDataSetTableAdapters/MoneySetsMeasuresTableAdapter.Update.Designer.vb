Namespace CubToTikDataSetTableAdapters
    
    Partial Public Class MoneySetsMeasuresTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overloads Overridable Function Update( _
                    ByVal SetName As String,  _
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
            If (SetName Is Nothing) Then
                Throw New Global.System.ArgumentNullException("SetName")
            Else
                Me.Adapter.UpdateCommand.Parameters(0).Value = CType(SetName,String)
            End If
            If (CountMoney.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(1).Value = CType(CountMoney.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (MoneySets0 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(2).Value = CType(MoneySets0,String)
            End If
            If (MoneySets1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(3).Value = CType(MoneySets1,String)
            End If
            If (MoneySets2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(4).Value = CType(MoneySets2,String)
            End If
            If (MoneySets3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(5).Value = CType(MoneySets3,String)
            End If
            If (MoneySets4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(6).Value = CType(MoneySets4,String)
            End If
            If (MoneySets5 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(7).Value = CType(MoneySets5,String)
            End If
            If (MoneySets6 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(8).Value = CType(MoneySets6,String)
            End If
            If (MoneySets7 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(9).Value = CType(MoneySets7,String)
            End If
            If (MoneySets8 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(10).Value = CType(MoneySets8,String)
            End If
            If (MoneySets9 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(11).Value = CType(MoneySets9,String)
            End If
            If (MoneySets10 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(12).Value = CType(MoneySets10,String)
            End If
            If (MoneySets11 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(13).Value = CType(MoneySets11,String)
            End If
            If (MoneySets12 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(14).Value = CType(MoneySets12,String)
            End If
            If (Measure0 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(15).Value = CType(Measure0,String)
            End If
            If (Measure1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(16).Value = CType(Measure1,String)
            End If
            If (Measure2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(17).Value = CType(Measure2,String)
            End If
            If (Measure3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(18).Value = CType(Measure3,String)
            End If
            If (Measure4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(19).Value = CType(Measure4,String)
            End If
            If (Measure5 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(20).Value = CType(Measure5,String)
            End If
            If (Measure6 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(21).Value = CType(Measure6,String)
            End If
            If (Measure7 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(22).Value = CType(Measure7,String)
            End If
            If (Measure8 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(23).Value = CType(Measure8,String)
            End If
            If (Measure9 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(24).Value = CType(Measure9,String)
            End If
            If (Measure10 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(25).Value = CType(Measure10,String)
            End If
            If (Measure11 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(26).Value = CType(Measure11,String)
            End If
            If (Measure12 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(27).Value = CType(Measure12,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(28).Value = CType(IsCalculated0,Boolean)
            Me.Adapter.UpdateCommand.Parameters(29).Value = CType(IsCalculated1,Boolean)
            Me.Adapter.UpdateCommand.Parameters(30).Value = CType(IsCalculated2,Boolean)
            Me.Adapter.UpdateCommand.Parameters(31).Value = CType(IsCalculated3,Boolean)
            Me.Adapter.UpdateCommand.Parameters(32).Value = CType(IsCalculated4,Boolean)
            Me.Adapter.UpdateCommand.Parameters(33).Value = CType(IsCalculated5,Boolean)
            Me.Adapter.UpdateCommand.Parameters(34).Value = CType(IsCalculated6,Boolean)
            Me.Adapter.UpdateCommand.Parameters(35).Value = CType(IsCalculated7,Boolean)
            Me.Adapter.UpdateCommand.Parameters(36).Value = CType(IsCalculated8,Boolean)
            Me.Adapter.UpdateCommand.Parameters(37).Value = CType(IsCalculated9,Boolean)
            Me.Adapter.UpdateCommand.Parameters(38).Value = CType(IsCalculated10,Boolean)
            Me.Adapter.UpdateCommand.Parameters(39).Value = CType(IsCalculated11,Boolean)
            Me.Adapter.UpdateCommand.Parameters(40).Value = CType(IsCalculated12,Boolean)
            If (Qty0 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty0")
            Else
                Me.Adapter.UpdateCommand.Parameters(41).Value = CType(Qty0,String)
            End If
            If (Qty1 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty1")
            Else
                Me.Adapter.UpdateCommand.Parameters(42).Value = CType(Qty1,String)
            End If
            If (Qty2 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty2")
            Else
                Me.Adapter.UpdateCommand.Parameters(43).Value = CType(Qty2,String)
            End If
            If (Qty3 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty3")
            Else
                Me.Adapter.UpdateCommand.Parameters(44).Value = CType(Qty3,String)
            End If
            If (Qty4 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty4")
            Else
                Me.Adapter.UpdateCommand.Parameters(45).Value = CType(Qty4,String)
            End If
            If (Qty5 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty5")
            Else
                Me.Adapter.UpdateCommand.Parameters(46).Value = CType(Qty5,String)
            End If
            If (Qty6 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty6")
            Else
                Me.Adapter.UpdateCommand.Parameters(47).Value = CType(Qty6,String)
            End If
            If (Qty7 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty7")
            Else
                Me.Adapter.UpdateCommand.Parameters(48).Value = CType(Qty7,String)
            End If
            If (Qty8 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty8")
            Else
                Me.Adapter.UpdateCommand.Parameters(49).Value = CType(Qty8,String)
            End If
            If (Qty9 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty9")
            Else
                Me.Adapter.UpdateCommand.Parameters(50).Value = CType(Qty9,String)
            End If
            If (Qty10 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty10")
            Else
                Me.Adapter.UpdateCommand.Parameters(51).Value = CType(Qty10,String)
            End If
            If (Qty11 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty11")
            Else
                Me.Adapter.UpdateCommand.Parameters(52).Value = CType(Qty11,String)
            End If
            If (Qty12 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty12")
            Else
                Me.Adapter.UpdateCommand.Parameters(53).Value = CType(Qty12,String)
            End If
            If (Original_SetName Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_SetName")
            Else
                Me.Adapter.UpdateCommand.Parameters(54).Value = CType(Original_SetName,String)
            End If
            If (Original_CountMoney.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(55).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(56).Value = CType(Original_CountMoney.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(55).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(56).Value = Global.System.DBNull.Value
            End If
            If (Original_MoneySets0 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(57).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(57).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(58).Value = CType(Original_MoneySets0,String)
            End If
            If (Original_MoneySets1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(59).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(59).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(60).Value = CType(Original_MoneySets1,String)
            End If
            If (Original_MoneySets2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(61).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(61).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(62).Value = CType(Original_MoneySets2,String)
            End If
            If (Original_MoneySets3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(63).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(63).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(64).Value = CType(Original_MoneySets3,String)
            End If
            If (Original_MoneySets4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(65).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(66).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(65).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(66).Value = CType(Original_MoneySets4,String)
            End If
            If (Original_MoneySets5 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(67).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(68).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(67).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(68).Value = CType(Original_MoneySets5,String)
            End If
            If (Original_MoneySets6 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(69).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(70).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(69).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(70).Value = CType(Original_MoneySets6,String)
            End If
            If (Original_MoneySets7 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(71).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(71).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(72).Value = CType(Original_MoneySets7,String)
            End If
            If (Original_MoneySets8 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(73).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(74).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(73).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(74).Value = CType(Original_MoneySets8,String)
            End If
            If (Original_MoneySets9 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(75).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(76).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(75).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(76).Value = CType(Original_MoneySets9,String)
            End If
            If (Original_MoneySets10 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(77).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(78).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(77).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(78).Value = CType(Original_MoneySets10,String)
            End If
            If (Original_MoneySets11 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(79).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(80).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(79).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(80).Value = CType(Original_MoneySets11,String)
            End If
            If (Original_MoneySets12 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(81).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(82).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(81).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(82).Value = CType(Original_MoneySets12,String)
            End If
            If (Original_Measure0 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(83).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(84).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(83).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(84).Value = CType(Original_Measure0,String)
            End If
            If (Original_Measure1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(85).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(86).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(85).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(86).Value = CType(Original_Measure1,String)
            End If
            If (Original_Measure2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(87).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(88).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(87).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(88).Value = CType(Original_Measure2,String)
            End If
            If (Original_Measure3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(89).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(90).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(89).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(90).Value = CType(Original_Measure3,String)
            End If
            If (Original_Measure4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(91).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(92).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(91).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(92).Value = CType(Original_Measure4,String)
            End If
            If (Original_Measure5 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(93).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(94).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(93).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(94).Value = CType(Original_Measure5,String)
            End If
            If (Original_Measure6 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(95).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(96).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(95).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(96).Value = CType(Original_Measure6,String)
            End If
            If (Original_Measure7 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(97).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(98).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(97).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(98).Value = CType(Original_Measure7,String)
            End If
            If (Original_Measure8 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(99).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(100).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(99).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(100).Value = CType(Original_Measure8,String)
            End If
            If (Original_Measure9 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(101).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(102).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(101).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(102).Value = CType(Original_Measure9,String)
            End If
            If (Original_Measure10 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(103).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(104).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(103).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(104).Value = CType(Original_Measure10,String)
            End If
            If (Original_Measure11 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(105).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(106).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(105).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(106).Value = CType(Original_Measure11,String)
            End If
            If (Original_Measure12 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(108).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(108).Value = CType(Original_Measure12,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(109).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(110).Value = CType(Original_IsCalculated0,Boolean)
            Me.Adapter.UpdateCommand.Parameters(111).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(112).Value = CType(Original_IsCalculated1,Boolean)
            Me.Adapter.UpdateCommand.Parameters(113).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(114).Value = CType(Original_IsCalculated2,Boolean)
            Me.Adapter.UpdateCommand.Parameters(115).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(116).Value = CType(Original_IsCalculated3,Boolean)
            Me.Adapter.UpdateCommand.Parameters(117).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(118).Value = CType(Original_IsCalculated4,Boolean)
            Me.Adapter.UpdateCommand.Parameters(119).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(120).Value = CType(Original_IsCalculated5,Boolean)
            Me.Adapter.UpdateCommand.Parameters(121).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(122).Value = CType(Original_IsCalculated6,Boolean)
            Me.Adapter.UpdateCommand.Parameters(123).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(124).Value = CType(Original_IsCalculated7,Boolean)
            Me.Adapter.UpdateCommand.Parameters(125).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(126).Value = CType(Original_IsCalculated8,Boolean)
            Me.Adapter.UpdateCommand.Parameters(127).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(128).Value = CType(Original_IsCalculated9,Boolean)
            Me.Adapter.UpdateCommand.Parameters(129).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(130).Value = CType(Original_IsCalculated10,Boolean)
            Me.Adapter.UpdateCommand.Parameters(131).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(132).Value = CType(Original_IsCalculated11,Boolean)
            Me.Adapter.UpdateCommand.Parameters(133).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(134).Value = CType(Original_IsCalculated12,Boolean)
            If (Original_Qty0 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty0")
            Else
                Me.Adapter.UpdateCommand.Parameters(135).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(136).Value = CType(Original_Qty0,String)
            End If
            If (Original_Qty1 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty1")
            Else
                Me.Adapter.UpdateCommand.Parameters(137).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(138).Value = CType(Original_Qty1,String)
            End If
            If (Original_Qty2 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty2")
            Else
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = CType(Original_Qty2,String)
            End If
            If (Original_Qty3 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty3")
            Else
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = CType(Original_Qty3,String)
            End If
            If (Original_Qty4 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty4")
            Else
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = CType(Original_Qty4,String)
            End If
            If (Original_Qty5 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty5")
            Else
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = CType(Original_Qty5,String)
            End If
            If (Original_Qty6 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty6")
            Else
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = CType(Original_Qty6,String)
            End If
            If (Original_Qty7 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty7")
            Else
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = CType(Original_Qty7,String)
            End If
            If (Original_Qty8 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty8")
            Else
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = CType(Original_Qty8,String)
            End If
            If (Original_Qty9 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty9")
            Else
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = CType(Original_Qty9,String)
            End If
            If (Original_Qty10 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty10")
            Else
                Me.Adapter.UpdateCommand.Parameters(155).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(156).Value = CType(Original_Qty10,String)
            End If
            If (Original_Qty11 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty11")
            Else
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = CType(Original_Qty11,String)
            End If
            If (Original_Qty12 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_Qty12")
            Else
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = CType(Original_Qty12,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
            If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.UpdateCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.UpdateCommand.Connection.Close
                End If
            End Try
        End Function
        
    End Class
    
End Namespace
