' The syntax check of 040 frm_Measure.ChkSyntax. It asks the
' cube for the calculated measure: 0 when the expression returns data, 1 when it is accepted but
' returns none, and the provider's message when the cube rejects it.
Public Class ClsCheckSyntax
    <CLSCompliant(False)> Public Function CheckSyntaxFunction(ByVal adoCn As ADODB.Connection, ByVal sMdx As String, ByVal sName As String, ByVal sCube As String) As Object
        Dim sQuery As String = "WITH MEMBER [Measures].[" & sName & "] AS '" & sMdx.Replace("'", "''") & "' " &
            "SELECT {[Measures].[" & sName & "]} ON COLUMNS FROM [" & sCube & "]"
        Try
            Dim rs As ADODB.Recordset = adoCn.Execute(sQuery)
            If rs.EOF Then Return 1
            Return 0
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Class
