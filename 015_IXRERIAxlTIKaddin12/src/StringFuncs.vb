' Path-separator and quote constants, plus a helper that trims text and removes one pair of
' surrounding double quotes.
Option Explicit On
Option Strict On

Module StringFuncs
    Public Const gstrSEP_DIR As String = "\"
    Public Const gstrQUOTE As String = """"

    Public Function strUnQuoteString(ByVal strQuotedString As String) As Object
        strQuotedString = Trim(strQuotedString)
        If (Mid(strQuotedString, 1, 1) = gstrQUOTE) Then
            ' The length check keeps a lone quote as it is; a quote followed by ab and a closing
            ' quote becomes ab.
            If (Len(strQuotedString) > 1 AndAlso Right(strQuotedString, 1) = gstrQUOTE) Then
                strQuotedString = Mid(strQuotedString, 2, Len(strQuotedString) - 2)
            End If
        End If
        Return strQuotedString
    End Function

End Module
