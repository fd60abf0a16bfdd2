Option Strict Off
Option Explicit On

Partial Public Class CubToTikDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PeriodsRow
        Inherits Global.System.Data.DataRow
        
        Private tablePeriods As PeriodsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PeriodName7() As String
            Get
                If Me.IsPeriodName7Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePeriods.PeriodName7Column),String)
                End If
            End Get
            Set
                Me(Me.tablePeriods.PeriodName7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PeriodName8() As String
            Get
                If Me.IsPeriodName8Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePeriods.PeriodName8Column),String)
                End If
            End Get
            Set
                Me(Me.tablePeriods.PeriodName8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PeriodName9() As String
            Get
                If Me.IsPeriodName9Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePeriods.PeriodName9Column),String)
                End If
            End Get
            Set
                Me(Me.tablePeriods.PeriodName9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PeriodName10() As String
            Get
                If Me.IsPeriodName10Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePeriods.PeriodName10Column),String)
                End If
            End Get
            Set
                Me(Me.tablePeriods.PeriodName10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PeriodName11() As String
            Get
                If Me.IsPeriodName11Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePeriods.PeriodName11Column),String)
                End If
            End Get
            Set
                Me(Me.tablePeriods.PeriodName11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PeriodName12() As String
            Get
                If Me.IsPeriodName12Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePeriods.PeriodName12Column),String)
                End If
            End Get
            Set
                Me(Me.tablePeriods.PeriodName12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate1() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate1' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate2() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate2' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate3() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate3' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate4() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate4' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate5() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate5Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate5' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate6() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate6Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate6' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate7() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate7Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate7' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate8() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate8Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate8' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate9() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate9Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate9' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate10() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate10Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate10' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate11() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate11Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate11' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FromDate12() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.FromDate12Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FromDate12' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.FromDate12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate1() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate1' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate2() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate2' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate3() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate3' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate4() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate4' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate5() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate5Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate5' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate6() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate6Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate6' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate7() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate7Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate7' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate8() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate8Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate8' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate9() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate9Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate9' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate10() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate10Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate10' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate11() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate11Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate11' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UntillDate12() As Date
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.UntillDate12Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UntillDate12' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.UntillDate12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans1() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans1Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans1' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans2() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans2Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans2' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans3() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans3Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans3' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans4() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans4Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans4' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans5() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans5Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans5' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans6() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans6Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans6' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans7() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans7Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans7' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans8() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans8Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans8' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans9() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans9Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans9' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property includeOpenBalans10() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePeriods.includeOpenBalans10Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'includeOpenBalans10' in table 'Periods' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePeriods.includeOpenBalans10Column) = value
            End Set
        End Property
        
    End Class
    
End Class
