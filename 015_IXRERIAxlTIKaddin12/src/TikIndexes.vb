' Makes sure the active workbook has its fixed set of index sheets. Each missing sheet is added
' again and filled by its matching update routine, and SaveMe runs after every check. The user's
' workbook, sheet and cell are then selected again. On an error, wbIndexes is cleared, Fini runs,
' garbage collection is forced and the exception is shown. Rebuilding OBS visits every sheet named
' OBS or OBS plus a number and lists the cost centers that were removed.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports IXRERIA.CreateMeasure

Partial Module TiKIndexes


    ''' <summary>
    ''' The starting workbook, sheet and cell are kept before any sheet is added, because
    ''' Worksheets.Add activates the new sheet. They are activated again in the second Try block.
    ''' </summary>
    Public Sub CheckAndFixIndexes()
        Dim rangeActiveCell As Range = Nothing
        Dim wsActiveSheet As Worksheet = Nothing
        Dim wbActivewb As Workbook = Nothing

        wbActivewb = xlHost.ActiveWorkbook
        wsActiveSheet = CType(wbActivewb.ActiveSheet, Worksheet)
        rangeActiveCell = xlHost.ActiveCell
        Settings = New MelvoTixSettings
        Settings.IniTiKIni()
        IniStrings(False)

        Try

            ' A sheet is rebuilt only when IfSheetExcists returns 0. SaveMe runs after each check
            ' even if nothing was rebuilt.
            If (IfSheetExcists("Statics", wbActivewb) = 0) Then
                RepairIndexSheet("Statics")
            End If
            SaveMe()


            If (IfSheetExcists("Cost Centers", wbActivewb) = 0) Then
                RepairIndexSheet("Cost Centers")
            End If
            SaveMe()

            If (IfSheetExcists("OBS", wbActivewb) = 0) Then
                RepairIndexSheet("OBS")
            End If
            SaveMe()


            If (IfSheetExcists("Summary Groupings", wbActivewb) = 0) Then
                RepairIndexSheet("Summary Groupings")
            End If
            SaveMe()


            If (IfSheetExcists("Super Summary Groupings", wbActivewb) = 0) Then
                RepairIndexSheet("Super Summary Groupings")
            End If
            SaveMe()

            If (IfSheetExcists("Activities", wbActivewb) = 0) Then
                RepairIndexSheet("Activities")
            End If
            SaveMe()


            If (IfSheetExcists("Accounts", wbActivewb) = 0) Then
                RepairIndexSheet("Accounts")
            End If
            SaveMe()
            ' wbIndexes is set only when all seven checks finish. The Catch sets it to Nothing.
            wbIndexes = xlHost.ActiveWorkbook

        Catch ex As Exception
            wbIndexes = Nothing
            Fini(False, True)
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)

        End Try


        ' This runs after a failure too, since the first Catch does not return.
        Try
            wbActivewb.Activate()
            wsActiveSheet.Activate()
            rangeActiveCell.Select()
            Fini(Nothing, False)


        Catch ex As Exception
            wbIndexes = Nothing
            Fini(False, True)
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            Return
        End Try

    End Sub

    ''' <summary>
    ''' The new sheet is the active sheet, so the gridline change and the routines called below act
    ''' on it. Reports and Rates get only an empty sheet with that name.
    ''' </summary>
    Private Sub RepairIndexSheet(ByRef SheetName As String)
        Dim wsIndexSheet As Worksheet = CType(xlHost.ActiveWorkbook.Worksheets.Add(), Worksheet)
        xlHost.ActiveWindow.DisplayGridlines = False

        wsIndexSheet.Name = SheetName
        Select Case SheetName
            Case "OBS"
                UpdateAnafimObsSheets()


            Case "Cost Centers"
                Put_agr_jdni()


            Case "Summary Groupings"
                Update_saif_tables()
            Case "Super Summary Groupings"
                Find_update_new_saifnumbers_obs()
            Case "Activities"
                UpdateMivibexPailotSheet(True)
            Case "Accounts"
                UpdateSaifNamesMivibexChesbon(True)

            Case "Reports"

            Case "Rates"

            Case "Statics"
                xlHost.Sheets("Statics").Visible = Excel.Constants.xlCorner

        End Select

    End Sub

    Public Sub UpdateAnafimObsSheets()

        Dim oSheet As Worksheet
        Dim sheetName As String
        Dim loc As Short

        ' The report loop reads columns 1 to UBound(obs, 2) only. A bound of 0 therefore means
        ' nothing is reported.
        Dim obs(1, 0) As String

        Dim sht As String = xlHost.ActiveSheet.Name
        For Each oSheet In xlHost.Worksheets
            sheetName = oSheet.Name

            loc = CShort(Len(sheetName))


            If StrComp(Left(sheetName, Len("OBS")), "OBS", CompareMethod.Text) = 0 Then


                ' "OBS12" passes because "12" is numeric. "OBSOLD" fails. A sheet named exactly
                ' "OBS" gives an empty remainder, which is not numeric, so the exact-name test is
                ' what lets it through.
                If IsNumeric(Right(sheetName, Len(sheetName) - Len("OBS"))) Or StrComp(sheetName, "OBS", CompareMethod.Text) = 0 Then


                    ' Ini and Fini run around each sheet's update.
                    Ini(Nothing)

                    UpdateAnafimObs(sheetName, obs)
                    Fini(Nothing, False)

                End If

            End If

        Next oSheet
        If UBound(obs, 2) > 0 Then
            Msg = "Cost Centers Deleted from OBS : " & vbNewLine & vbNewLine
            For Cnt = 1 To UBound(obs, 2)
                ' Each line shows row 0 and row 1 of a recorded column, joined by " > ".
                Msg = Msg & obs(0, Cnt) & " > " & obs(1, Cnt) & vbNewLine

            Next
            Fini(False, True)
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(Msg, MsgBoxStyle.Exclamation, Tx(0))

        End If

        ' Selects the sheet that was active at the start, by its name.
        xlHost.Sheets(sht).Select()

    End Sub

End Module
