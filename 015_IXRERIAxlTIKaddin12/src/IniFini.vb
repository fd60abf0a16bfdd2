' Ini and Fini bracket work on the Excel host. Ini counts nested calls, saves the status bar on
' the outermost call, and turns off interaction, alerts, screen updating, events and user control.
' Fini undoes this only when the count is back at the outermost level or ForceFini is set, so each
' Ini needs one matching Fini. Ini also records the active workbook's path, and may close a saved
' workbook whose name has no dot and then reopen that path. ScrUpd refreshes the display while the
' work is running.
Imports IXRERIA.Logs.Msg
Imports Microsoft.Office.Interop

Module IniFini

  ''' <summary>
  ''' Status bar value captured by the outermost Ini; the outermost Fini puts it back, or False when
  ''' nothing was captured.
  ''' </summary>
  Private OrginalStatusBarText As Object
  ''' <summary>
  ''' Nesting depth shared by Ini and Fini. Two Ini calls give 2; the first Fini leaves the host as
  ''' it is and drops the depth to 1, and the second restores the host and drops it to 0.
  ''' </summary>
  Private CallLevel As Integer

  Sub Ini(Optional ByRef StatusBarText As Object = Nothing)
    CallLevel = CallLevel + 1
    Dim xlHostApp = Globals_Renamed.xlHost
    ' Only the outermost call saves the status bar, so text passed by nested calls never replaces
    ' the value Fini restores.
    If CallLevel = 1 Then
      OrginalStatusBarText = xlHostApp.StatusBar
    End If
    If Not IsNothing(StatusBarText) Then
      xlHostApp.StatusBar = CStr(StatusBarText)
    End If
    Try
      If Not IsNothing(xlHostApp.ActiveWorkbook) Then
        If FileExists(xlHostApp.ActiveWorkbook.FullName) Then _
        My.Settings.LastOpenWorkbookFullPath = xlHostApp.ActiveWorkbook.FullName
        '
        For Each wb As Excel.Workbook In Globals_Renamed.xlHost.Workbooks
          ' Only books whose full name has no dot, such as "Book1", are considered, and of those
          ' only one with no unsaved changes is closed; the Exit For ends the loop after the first
          ' close.
          If wb.FullName.IndexOf(".") > 0 Then Continue For
          If wb.Saved Then
            wb.Close()
            Try
              ' After the close, the recorded path goes to OpenBook when no book is active or the
              ' active book's name differs from it ignoring case, and the file exists.
              If IsNothing(xlHostApp.ActiveWorkbook) OrElse
                String.Compare(My.Settings.LastOpenWorkbookFullPath,
                               xlHostApp.ActiveWorkbook.FullName,
                               True) <> 0 Then
                If FileExists(My.Settings.LastOpenWorkbookFullPath) Then
                  OpenBook(My.Settings.LastOpenWorkbookFullPath)
                End If
              End If
            Catch ex As Exception
              MsgLogBox.LogWrite(ex)
            End Try
            Exit For
          End If
        Next

        Try
          ' An error from setting manual calculation is swallowed, so the host settings below are
          ' still applied.
          xlHostApp.Calculation = Excel.XlCalculation.xlCalculationManual
        Catch ex As Exception
        End Try
      End If
      xlHostApp.Interactive = False
      xlHostApp.DisplayAlerts = False
      xlHostApp.ScreenUpdating = False
      xlHostApp.EnableEvents = False
      xlHostApp.UserControl = False
    Catch ex As Exception
      MsgLogBox.MsgBox(ex, False)
    End Try
    xlHostApp = Nothing
  End Sub

  Sub Fini(Optional ByRef StatusBarText As Object = Nothing, Optional ByRef ForceFini As Boolean = False)
    Dim xlHostApp = Globals_Renamed.xlHost
    If Not IsNothing(StatusBarText) Then
      ' The text "False", in any case, sets StatusBar to False, the same as passing no text, which
      ' returns the bar to Excel's own messages.
      If String.Compare(CStr(StatusBarText), "False", True) = 0 Then
        xlHostApp.StatusBar = False
      Else
        xlHostApp.StatusBar = StatusBarText
      End If
    Else
      xlHostApp.StatusBar = False
    End If

    ' A forced call, or one without a matching Ini, is treated as outermost, so the host is
    ' restored and CallLevel ends at 0.
    If ForceFini Or CallLevel < 1 Then
      CallLevel = 1
    End If
    If CallLevel = 1 Then
      xlHostApp.StatusBar = If(IsNothing(OrginalStatusBarText), False, OrginalStatusBarText)
      Try
        ' Ini saves no calculation mode, so this sets semiautomatic whatever the mode was before
        ' Ini.
        xlHostApp.Calculation = Excel.XlCalculation.xlCalculationSemiautomatic
      Catch ex As Exception
      End Try
      xlHostApp.Interactive = True
      xlHostApp.ScreenUpdating = True
      xlHostApp.EnableEvents = True
      xlHostApp.DisplayAlerts = True
      xlHostApp.UserControl = True
    End If
    xlHostApp = Nothing
    CallLevel = CallLevel - 1
  End Sub

  Sub ScrUpd(Optional ByRef SingleUpdate As Boolean = True)
    ' Val reads the leading number of the version string: "16.0" gives 16 and takes this branch,
    ' while "14.0" gives 14 and toggles ScreenUpdating instead.
    If Val(Globals_Renamed.xlHost.Application.Version) > 14 Then
      Globals_Renamed.xlHost.Application.ActiveWindow.Activate()
      Globals_Renamed.xlHost.Application.ActiveCell.Show()
    Else
      With Globals_Renamed.xlHost
        .ScreenUpdating = True
        If SingleUpdate Then .ScreenUpdating = False
      End With
    End If
  End Sub
End Module
