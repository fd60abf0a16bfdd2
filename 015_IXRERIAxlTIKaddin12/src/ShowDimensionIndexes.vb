' Shows a modal chooser form with screen updating turned on, then reactivates the open workbook
' whose full path matches the saved last-opened path. Returns 1, or 0 if the form was cancelled or
' an error was raised. Cleanup always disposes the form and, when wbIndexes is set, restores every
' window to normal before maximizing that workbook's first window.
Option Explicit On
Option Strict On

#If VBA_MODE = 0 Then
Imports Microsoft.Office.Interop
Imports System.Environment

Module ShowDimensionIndexes


    Function ShowListObs() As Integer

        'Показываем списки значений по наименованиям

        Dim frmChoose As FrmChooseXls = Nothing

        Try

            frmChoose = New FrmChooseXls
            xlHost.ScreenUpdating = True
            frmChoose.ShowDialog()

            For Each wb As Excel.Workbook In xlHost.Workbooks
                ' The True argument ignores case, so paths that differ only in letter case still
                ' match.
                If String.Compare(wb.FullName, My.Settings.LastOpenWorkbookFullPath, True) = 0 Then
                    xlHost.ScreenUpdating = True
                    xlHost.UserControl = True
                    wb.Activate()
                    Exit For
                End If
            Next

            ' The matching workbook is activated even on cancel; cancelling changes only the
            ' return value.
            If frmChoose.CancelMode Then Return 0

            Return 1

        Catch ex As Exception
            Debug.Print(ex.Message)
            Return 0
        Finally
            ' The empty Catch stops a cleanup failure from escaping the Finally block and
            ' overriding the result.
            Try
                If frmChoose IsNot Nothing Then frmChoose.Dispose()

                If Not IsNothing(wbIndexes) Then
                    For Each xlWin As Excel.Window In xlHost.Windows
                        xlWin.WindowState = Excel.XlWindowState.xlNormal
                    Next

                    wbIndexes.Activate()
                    wbIndexes.Windows(1).WindowState = Excel.XlWindowState.xlMaximized
                End If
            Catch

            End Try
        End Try
    End Function

End Module
#End If
