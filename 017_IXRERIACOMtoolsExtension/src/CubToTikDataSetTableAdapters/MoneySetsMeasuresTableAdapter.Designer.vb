Option Strict Off
Option Explicit On

Namespace CubToTikDataSetTableAdapters
    
    Partial Public Class MoneySetsMeasuresTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal SetName As String, ByVal CountMoney As Global.System.Nullable(Of Integer), ByVal MoneySets0 As String, ByVal MoneySets1 As String, ByVal MoneySets2 As String, ByVal MoneySets3 As String, ByVal MoneySets4 As String, ByVal MoneySets5 As String, ByVal MoneySets6 As String, ByVal MoneySets7 As String, ByVal MoneySets8 As String, ByVal MoneySets9 As String, ByVal MoneySets10 As String, ByVal MoneySets11 As String, ByVal MoneySets12 As String, ByVal Measure0 As String, ByVal Measure1 As String, ByVal Measure2 As String, ByVal Measure3 As String, ByVal Measure4 As String, ByVal Measure5 As String, ByVal Measure6 As String, ByVal Measure7 As String, ByVal Measure8 As String, ByVal Measure9 As String, ByVal Measure10 As String, ByVal Measure11 As String, ByVal Measure12 As String, ByVal IsCalculated0 As Boolean, ByVal IsCalculated1 As Boolean, ByVal IsCalculated2 As Boolean, ByVal IsCalculated3 As Boolean, ByVal IsCalculated4 As Boolean, ByVal IsCalculated5 As Boolean, ByVal IsCalculated6 As Boolean, ByVal IsCalculated7 As Boolean, ByVal IsCalculated8 As Boolean, ByVal IsCalculated9 As Boolean, ByVal IsCalculated10 As Boolean, ByVal IsCalculated11 As Boolean, ByVal IsCalculated12 As Boolean, ByVal Qty0 As String, ByVal Qty1 As String, ByVal Qty2 As String, ByVal Qty3 As String, ByVal Qty4 As String, ByVal Qty5 As String, ByVal Qty6 As String, ByVal Qty7 As String, ByVal Qty8 As String, ByVal Qty9 As String, ByVal Qty10 As String, ByVal Qty11 As String, ByVal Qty12 As String) As Integer
            If (SetName Is Nothing) Then
                Throw New Global.System.ArgumentNullException("SetName")
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(SetName,String)
            End If
            If (CountMoney.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(CountMoney.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (MoneySets0 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(MoneySets0,String)
            End If
            If (MoneySets1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(MoneySets1,String)
            End If
            If (MoneySets2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(MoneySets2,String)
            End If
            If (MoneySets3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(MoneySets3,String)
            End If
            If (MoneySets4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(MoneySets4,String)
            End If
            If (MoneySets5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(MoneySets5,String)
            End If
            If (MoneySets6 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(MoneySets6,String)
            End If
            If (MoneySets7 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(MoneySets7,String)
            End If
            If (MoneySets8 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(MoneySets8,String)
            End If
            If (MoneySets9 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(MoneySets9,String)
            End If
            If (MoneySets10 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(MoneySets10,String)
            End If
            If (MoneySets11 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(MoneySets11,String)
            End If
            If (MoneySets12 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(MoneySets12,String)
            End If
            If (Measure0 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(Measure0,String)
            End If
            If (Measure1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Measure1,String)
            End If
            If (Measure2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(Measure2,String)
            End If
            If (Measure3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(Measure3,String)
            End If
            If (Measure4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(Measure4,String)
            End If
            If (Measure5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(Measure5,String)
            End If
            If (Measure6 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(Measure6,String)
            End If
            If (Measure7 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(Measure7,String)
            End If
            If (Measure8 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(Measure8,String)
            End If
            If (Measure9 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Measure9,String)
            End If
            If (Measure10 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(Measure10,String)
            End If
            If (Measure11 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(Measure11,String)
            End If
            If (Measure12 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(Measure12,String)
            End If
            Me.Adapter.InsertCommand.Parameters(28).Value = CType(IsCalculated0,Boolean)
            Me.Adapter.InsertCommand.Parameters(29).Value = CType(IsCalculated1,Boolean)
            Me.Adapter.InsertCommand.Parameters(30).Value = CType(IsCalculated2,Boolean)
            Me.Adapter.InsertCommand.Parameters(31).Value = CType(IsCalculated3,Boolean)
            Me.Adapter.InsertCommand.Parameters(32).Value = CType(IsCalculated4,Boolean)
            Me.Adapter.InsertCommand.Parameters(33).Value = CType(IsCalculated5,Boolean)
            Me.Adapter.InsertCommand.Parameters(34).Value = CType(IsCalculated6,Boolean)
            Me.Adapter.InsertCommand.Parameters(35).Value = CType(IsCalculated7,Boolean)
            Me.Adapter.InsertCommand.Parameters(36).Value = CType(IsCalculated8,Boolean)
            Me.Adapter.InsertCommand.Parameters(37).Value = CType(IsCalculated9,Boolean)
            Me.Adapter.InsertCommand.Parameters(38).Value = CType(IsCalculated10,Boolean)
            Me.Adapter.InsertCommand.Parameters(39).Value = CType(IsCalculated11,Boolean)
            Me.Adapter.InsertCommand.Parameters(40).Value = CType(IsCalculated12,Boolean)
            If (Qty0 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty0")
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(Qty0,String)
            End If
            If (Qty1 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty1")
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(Qty1,String)
            End If
            If (Qty2 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty2")
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(Qty2,String)
            End If
            If (Qty3 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty3")
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(Qty3,String)
            End If
            If (Qty4 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty4")
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(Qty4,String)
            End If
            If (Qty5 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty5")
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(Qty5,String)
            End If
            If (Qty6 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty6")
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(Qty6,String)
            End If
            If (Qty7 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty7")
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(Qty7,String)
            End If
            If (Qty8 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty8")
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(Qty8,String)
            End If
            If (Qty9 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty9")
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(Qty9,String)
            End If
            If (Qty10 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty10")
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(Qty10,String)
            End If
            If (Qty11 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty11")
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(Qty11,String)
            End If
            If (Qty12 Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Qty12")
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(Qty12,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
        
    End Class
    
End Namespace
