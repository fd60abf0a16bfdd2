' Reorders the active Excel data through a series of ascending sorts, one for each recognised
' column of vm.TargetMarginFields. Column roles are found by matching each field's text against
' strings from TXTA: activity-number fields by containment, and the year, month, account and firm
' fields by suffix. A field's zero-based position in the list plus one gives its worksheet column,
' and ReturnPosition turns that number into the text placed before row 1 of a cell address. Sorts
' run in a fixed order: activity numbers, account number, firm, month, then year last; a role with
' no matching field is skipped.
Imports IXRERIA.Logs.Msg

Public Module ModMakeDB

  Public Sub FilterPage(vm As ViewModel)
    Try
      Dim JVNumberCol As UShort = 0
      Dim JVNameCol As UShort = 0

      Dim ActivityNumber As String = TXTA("Activity Number")
      Dim ActivityName As String = TXTA("Activity Name")

      Dim JournalEntryNumberCount As List(Of MarginMember) = Nothing
      Dim JournalEntryNameCount As List(Of MarginMember) = Nothing
      ' Each lookup has its own handler, so a failure is logged and leaves the list as Nothing
      ' instead of aborting; the IsNothing checks below depend on that.
      Try
        JournalEntryNumberCount = vm.TargetMarginFields.Where(Function(f) f.ToString.Contains(ActivityNumber)).ToList
      Catch ex As Exception
        MsgLogBox.LogWrite(ex)
        Debug.Print(ex.Message)
      End Try

      Try
        JournalEntryNameCount = vm.TargetMarginFields.Where(Function(f) f.ToString.Contains(ActivityName)).ToList
      Catch ex As Exception
        MsgLogBox.LogWrite(ex)
        Debug.Print(ex.Message)
      End Try

      If Not IsNothing(JournalEntryNumberCount) AndAlso JournalEntryNumberCount.Count > 0 Then JVNumberCol = JournalEntryNumberCount.Count
      If Not IsNothing(JournalEntryNameCount) AndAlso JournalEntryNameCount.Count > 0 Then JVNameCol = JournalEntryNameCount.Count

      ' Only the first field whose text ends with the suffix is used; the +1 turns its zero-based
      ' list index into a 1-based column, so index 0 becomes column 1, while 0 stays as the value
      ' that skips the matching sort.
      Dim FiscalYearInUse = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Year")))
      Dim FiscalYearColumn As UShort = 0
      If Not IsNothing(FiscalYearInUse) AndAlso FiscalYearInUse.Count > 0 Then FiscalYearColumn = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(FiscalYearInUse.First) + 1)

      Dim PeriodInUse = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Month")))
      Dim PeriodColumn As UShort = 0
      If Not IsNothing(PeriodInUse) AndAlso PeriodInUse.Count > 0 Then PeriodColumn = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(PeriodInUse.First) + 1)

      Dim AmountInUse = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Monetary value/Quantity")))
      Dim AmountColumn As UShort = 0
      If Not IsNothing(AmountInUse) AndAlso AmountInUse.Count > 0 Then AmountColumn = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(AmountInUse.First) + 1)

      Dim AccountNumInUse = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Account Number")))
      Dim AccountNumCol As UShort = 0
      If Not IsNothing(AccountNumInUse) AndAlso AccountNumInUse.Count > 0 Then AccountNumCol = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(AccountNumInUse.First) + 1)

      Dim AccountNameInUse = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Account Name")))
      Dim AccountNameCol As UShort = 0
      If Not IsNothing(AccountNameInUse) AndAlso AccountNameInUse.Count > 0 Then AccountNameCol = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(AccountNameInUse.First) + 1)

      Dim FirmInUse = vm.TargetMarginFields.Where(Function(f) f.ToString.EndsWith(TXTA("Firm")))
      Dim FirmsCol As UShort = 0
      If Not IsNothing(FirmInUse) AndAlso FirmInUse.Count > 0 Then FirmsCol = Convert.ToUInt16(vm.TargetMarginFields.IndexOf(FirmInUse.First) + 1)

      With ViewModel.XLApp
        Dim position As String = Nothing

        ' Each activity-number field gets its own sort, in list order; for example, fields at
        ' indexes 0 and 4 sort columns 1 and then 5.
        If Not IsNothing(JournalEntryNumberCount) AndAlso JournalEntryNumberCount.Count > 0 Then
          Dim i As Integer
          For i = 0 To JournalEntryNumberCount.Count - 1
            Dim n As Integer = vm.TargetMarginFields.IndexOf(JournalEntryNumberCount(i)) + 1
            position = ReturnPosition(n)
            ' Only the row-1 cell of the column is selected; Excel extends a single-cell sort to
            ' the surrounding data region, and xlGuess lets it decide whether that row is a
            ' header.
            .Range(position & "1").Select()
            .Selection.Sort(Key1:=.Range(position & "1"), Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlGuess,
                                  OrderCustom:=1, MatchCase:=False, Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns)
          Next
        End If

        Dim JVNumber As Object
        ' The account-number sort runs only when a matching field was found, since the column
        ' stays 0 otherwise.
        If AccountNumCol > 0 Then
          JVNumber = ReturnPosition(AccountNumCol)
1:        .Range(JVNumber & "1").Select()
2:        .Selection.Sort(Key1:=.Range(JVNumber & "1"), Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlGuess,
                                  OrderCustom:=1, MatchCase:=False, Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns)
        End If

        Dim FirmNames As Object
        If FirmsCol > 0 Then
          FirmNames = ReturnPosition(FirmsCol)
3:        .Range(FirmNames & "1").Select()
          .Selection.Sort(Key1:=.Range(FirmNames & "1"), Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlGuess,
                                  OrderCustom:=1, MatchCase:=False, Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns)
        End If

        Dim Periods As Object
        If PeriodColumn > 0 Then
          Periods = ReturnPosition(PeriodColumn)
          .Range(Periods & "1").Select()
          .Selection.Sort(Key1:=.Range(Periods & "1"), Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlGuess,
                                  OrderCustom:=1, MatchCase:=False, Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns)
        End If

        ' The year sort runs after all the others.
        Dim FiscalYears As Object
        If FiscalYearColumn > 0 Then
          FiscalYears = ReturnPosition(FiscalYearColumn)
4:        .Range(FiscalYears & "1").Select()
          .Selection.Sort(Key1:=.Range(FiscalYears & "1"), Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlGuess,
                                  OrderCustom:=1, MatchCase:=False, Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns)
        End If
      End With
    Catch ex As Exception
      ' A failure in any Excel call stops the remaining sorts; sorts already done stay applied,
      ' and the error is only logged.
      MsgLogBox.LogWrite(ex)
    End Try
  End Sub

End Module
