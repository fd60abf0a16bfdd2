' Both routines reserve a catch-all group code in rows 6 to 125 of the "Summary Groupings" sheet.
' Each first clears any cell already holding that code, with its label in the next column, then
' writes the code as text into the first empty cell of its column, labelled with Tx(75). Put_999
' uses column AI and picks "999", or "ZZZ" if any code cell starts with a non-digit; Put_000 uses
' column H with "000".
Imports Microsoft.Office.Interop

Partial Module TiKIndexes

    Public Sub Put_999()
        Dim hasNonNumericCode As Boolean

        xlHost.ScreenUpdating = False

        Dim rr As Excel.Range
        Dim StbValues As Object

        StbValues = xlHost.Sheets("Summary Groupings").Range("h6:ak125").Formula

        For Tik9Globals.Cnt = 1 To 120
            ' Cnt2 steps through every third column from H, so Cnt2 = 10 gives index 28, column
            ' AI.
            For Cnt2 As Integer = 1 To 10
                If Not IsNumeric(UCase(Left(StbValues(Tik9Globals.Cnt, 1 + (Cnt2 - 1) * 3), 1))) And Len(UCase(Left(StbValues(Tik9Globals.Cnt, 1 + (Cnt2 - 1) * 3), 1))) > 0 Then
                    hasNonNumericCode = True
                    GoTo YYY
                End If
            Next
        Next

YYY:
        If hasNonNumericCode Then s999ZZZ = "ZZZ" Else s999ZZZ = "999"

        rr = xlHost.Sheets("Summary Groupings").Range("ai5")

        For Tik9Globals.Cnt = 1 To 120
            rr = rr.Offset(1, 0)
            If UCase(rr.Formula) = s999ZZZ Then
                rr.ClearContents()
                rr.Offset(0, 1).ClearContents()
            End If
        Next

        rr = xlHost.Sheets("Summary Groupings").Range("ai5")

        For Tik9Globals.Cnt = 1 To 120
            rr = rr.Offset(1, 0)
            If CStr(rr.Value) = "" Then
                ' A text format keeps the code from being stored as the number 999.
                rr.NumberFormat = "@"
                rr.Value = s999ZZZ
                rr.Offset(0, 1).Value = StringTablesTiK.Tx(75) & " " & s999ZZZ
                Exit For
            End If
        Next

    End Sub

    Public Sub Put_000()

        xlHost.ScreenUpdating = False
        Dim rr As Excel.Range
        rr = xlHost.Sheets("Summary Groupings").Range("H5")
        For Tik9Globals.Cnt = 1 To 120
            rr = rr.Offset(1, 0)
            ' Also matching the value "0" catches a "000" that was stored as a number.
            If rr.Formula = "000" Or rr.Value = "0" Then
                rr.ClearContents()
                rr.Offset(0, 1).ClearContents()
            End If
        Next

        rr = xlHost.Sheets("Summary Groupings").Range("H5")

        For Tik9Globals.Cnt = 1 To 120
            rr = rr.Offset(1, 0)
            If CStr(rr.Value) = "" Then
                rr.NumberFormat = "@"
                rr.Value = "000"
                rr.Offset(0, 1).Value = StringTablesTiK.Tx(75) & " 000"
                Exit For
            End If
        Next

    End Sub
End Module
