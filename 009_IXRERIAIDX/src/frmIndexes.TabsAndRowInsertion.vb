' Drives the index editor's tabbed grids and the adding of new rows to the shared index dataset.
' Each tab click handler sets which menus, filter controls, selector combos and task items apply
' to its table. It then records the choice in FormActive and CurrentGrid, brings that grid to the
' front and shows its row count, so other handlers can act on whichever grid the user last picked.
' New summary groups, observation names and observations are created as typed rows in
' dsIDXs.DsIndexes1, often with companion rows in related tables, and stay in memory until
' UpdateDataSetIDX hands the dataset to Globals.dsIDXs. Some insertion-row handlers work in pairs:
' EndingEdit captures or stamps key values from the current selection, and RowInserted then reads
' the captured form fields to build the dependent rows.
Imports IXRERIA.LANG.Language
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.ConClassLib

Imports IXRERIA.MelvoTixXl
Imports IXRERIA.UI

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form


#Region " Fields "

#End Region

#Region " Methods "

#Region " Switching Tabs "

    ''' <summary>
    ''' Among the three selector combos, only ComboBoxAccX stays enabled on this tab, and
    ''' TaskAddSSG3 is offered instead of the generic TaskAddRow.
    ''' </summary>
    Private Sub TabSG3s_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TabSG3s.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False
        ShowExportImportXL(True)
        ComboBoxEditCell1.Enabled = True
        txtFilter.Enabled = True
        BtnFilter.Enabled = True
        BtnDesApplyFilter.Enabled = True
        TaskReorderRank.Visible = False
        TaskAddRow.Visible = False
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = True
        ComboBoxAccX.Enabled = True
        ComboBoxActX.Enabled = False
        ComboBoxObs.Enabled = False
        ComboBoxEditCell1.Enabled = True
        FormActive = ActiveFrm.SSG3
        CurrentGrid = GridControlSG3s
        HelpProv.SetHelpKeyword(Me, "Main12210.htm")
        CurrentGrid.BringToFront()
        LeftCorner = Nothing
        ' LeftCorner is pointed at the row selector of this grid's column manager row, so it
        ' follows whichever grid is now in front.
        LeftCorner = ColumnManagerRow7.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " rows"
    End Sub

    Private Sub TabAccounts_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TabAccounts.Click
        PopupMenuClearStatus.Enabled = True
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = True
        ShowExportImportXL(True)
        ComboBoxEditCell1.Enabled = True
        txtFilter.Enabled = True
        BtnFilter.Enabled = True
        BtnDesApplyFilter.Enabled = True

        TaskReorderRank.Visible = False
        TaskAddRow.Visible = False
        TaskAddAccount.Visible = True
        TaskAddSSG3.Visible = False
        TaskAddAccount.Visible = True
        ComboBoxAccX.Enabled = True
        ComboBoxActX.Enabled = True
        ComboBoxObs.Enabled = True
        ComboBoxEditCell1.Enabled = True
        ' Resets the edit-cell combo to its first entry each time the tab is entered; the SG3 tab
        ' enables the combo but leaves its previous choice.
        ComboBoxEditCell1.SelectedIndex = 0
        HelpProv.SetHelpKeyword(Me, "Main12214.htm")

        FormActive = ActiveFrm.Accounts
        CurrentGrid = GridControlAcc
        CurrentGrid.BringToFront()
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
        LeftCorner = Nothing
        LeftCorner = ColumnManagerAcc.RowSelector
    End Sub

    Private Sub TabActXs_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TabActXs.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False
        ' The ActX table disables export/import, filtering and every selector combo, and offers
        ' only the generic add-row task.
        ShowExportImportXL(False)
        ComboBoxEditCell1.Enabled = False
        txtFilter.Enabled = False
        BtnFilter.Enabled = False
        BtnDesApplyFilter.Enabled = False
        TaskReorderRank.Visible = False
        TaskAddRow.Visible = True
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = False
        ComboBoxAccX.Enabled = False
        ComboBoxActX.Enabled = False
        ComboBoxObs.Enabled = False
        ComboBoxEditCell1.Enabled = False
        FormActive = ActiveFrm.ActX
        CurrentGrid = GridControlActX
        HelpProv.SetHelpKeyword(Me, "Main12215.htm")
        CurrentGrid.BringToFront()
        LeftCorner = Nothing
        LeftCorner = ColumnManagerActx.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' Only ComboBoxActX stays enabled here, and the insertion-row handlers for this grid take
    ''' their ActX key from selActX.
    ''' </summary>
    Private Sub TabObsNames_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TabObsNames.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False
        ShowExportImportXL(False)
        txtFilter.Enabled = False
        BtnFilter.Enabled = False
        BtnDesApplyFilter.Enabled = True
        TaskReorderRank.Visible = False
        TaskAddRow.Visible = True
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = False
        ComboBoxAccX.Enabled = False
        ComboBoxActX.Enabled = True
        ComboBoxObs.Enabled = False
        ComboBoxEditCell1.Enabled = False
        FormActive = ActiveFrm.ObsNames
        CurrentGrid = GridControlObsNames
        HelpProv.SetHelpKeyword(Me, "Main12216.htm")
        CurrentGrid.BringToFront()
        LeftCorner = Nothing
        LeftCorner = ColumnManagerObsName.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' This is the only tab that shows TaskReorderRank. The ActX and Obs combos stay enabled
    ''' because InsertionRowObs_EndingEdit fills new rows from selActX and ComboBoxObs.Text.
    ''' </summary>
    Private Sub TabObs_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TabObs.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False
        ShowExportImportXL(True)
        ComboBoxEditCell1.Enabled = False
        txtFilter.Enabled = True
        BtnFilter.Enabled = True
        BtnDesApplyFilter.Enabled = True
        TaskReorderRank.Visible = True
        TaskAddRow.Visible = True
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = False
        ComboBoxAccX.Enabled = False
        ComboBoxActX.Enabled = True
        ComboBoxObs.Enabled = True
        HelpProv.SetHelpKeyword(Me, "Main12217.htm")
        With ComboBoxEditCell1
            .Enabled = False
        End With
        FormActive = ActiveFrm.Obs
        CurrentGrid = GridControlObs
        CurrentGrid.BringToFront()
        LeftCorner = Nothing
        LeftCorner = ColumnManagerObs.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' Enables every selector combo and both the general and the activity clear-status items. The
    ''' activity insertion row also takes ID_ActX and ObsName from selActX and ComboBoxObs.
    ''' </summary>
    Private Sub TabActivities_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TabActivities.Click
        PopupMenuClearStatus.Enabled = True
        MenuItemClearActStatus.Enabled = True
        MenuItemClearAccStatus.Enabled = False
        ShowExportImportXL(True)
        txtFilter.Enabled = True
        BtnFilter.Enabled = True
        BtnDesApplyFilter.Enabled = True
        TaskReorderRank.Visible = False
        TaskAddRow.Visible = True
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = False
        ComboBoxAccX.Enabled = True
        ComboBoxActX.Enabled = True
        ComboBoxObs.Enabled = True
        ComboBoxEditCell1.Enabled = True
        ComboBoxEditCell1.SelectedIndex = 0
        FormActive = ActiveFrm.Activities
        CurrentGrid = GridControlAct
        CurrentGrid.BringToFront()
        HelpProv.SetHelpKeyword(Me, "Main12218.htm")
        LeftCorner = Nothing
        LeftCorner = ColumnManagerAct.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' Commits pending edits first. Each table's CurrencyManager gets EndCurrentEdit, so a value
    ''' still being edited in a bound control is written into its DataRow. Calling
    ''' Globals.dsIDXs.UpdateDataSetIDX before this loop would leave that last edit out of the
    ''' dataset being passed on.
    ''' </summary>
    Public Sub UpdateDataSetIDX()
        For Each x As DataTable In Globals.dsIDXs.DsIndexes1.Tables
            Me.BindingContext(Globals.dsIDXs.DsIndexes1, x.TableName).EndCurrentEdit()
        Next
        Globals.dsIDXs.UpdateDataSetIDX()
    End Sub

    ''' <summary>
    ''' Diagnostic helper that displays the Name of ActiveGrid in a message box.
    ''' </summary>
    Private Sub ActiveGridName()
        Try
            MsgBox(ActiveGrid.Name)
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Preview and print both call ShowPrintDialog, so either menu item opens the same dialog.
    ''' </summary>
    Private Sub MenuItemPrintPreview_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemPrintPreview.Click
        ShowPrintDialog()
    End Sub

    Private Sub MenuItemPrint_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemPrint.Click
        ShowPrintDialog()
    End Sub

#End Region

#Region " Filtering/Sorting "

    ''' <summary>
    ''' Applies one DataViewRowState to all nine DataViews, so every grid shows the same kind of
    ''' rows, for example only Added or only ModifiedCurrent. The views are set in order inside one
    ''' Try, so an exception on one view leaves the views after it unchanged.
    ''' </summary>
    Private Sub RowStateFilterChanged(ByVal dvrs As DataViewRowState)
        Try
            dvAccounts.RowStateFilter = dvrs
            dvAccXs.RowStateFilter = dvrs
            dvActivities.RowStateFilter = dvrs
            dvActXs.RowStateFilter = dvrs
            dvObs.RowStateFilter = dvrs
            dvObsNames.RowStateFilter = dvrs
            dvSG1s.RowStateFilter = dvrs
            dvSG2s.RowStateFilter = dvrs
            dvSG3s.RowStateFilter = dvrs
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

#End Region

#Region " Case Update Row "

    ''' <summary>
    ''' Creates a level-3 summary group for the selected account index. Any missing level-1 and
    ''' level-2 parent groups are created first. The sub then selects the group in the SG3 grid,
    ''' whether it was just added or already existed.
    ''' </summary>
    Private Sub AddSG3()
        Dim sum1, sum2 As String
        Dim name As String
        Try
            name = InputBox(TXT("Enter new SG"), Application.ProductName, "000").ToUpper
            ' Accepts exactly three characters, each a digit or an upper-case Latin letter. Input
            ' is upper-cased first, so 'a1b' becomes 'A1B' and passes. Or evaluates both sides, so
            ' ValidChars runs even when the length is wrong.
            If name.Length <> 3 Or ValidChars(name, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ") = False Then
                MsgBox("Invalid Summary Group '" & name & "'!")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex, False)
            Exit Sub
        End Try

        Dim sg3 As dsIndexes.tblIDXSumGroup3Row
        Try
            ' A selAccX value outside 0–255 makes CByte throw, so the sub exits here before any
            ' parent group row is added.
            sg3 = dsIDXs.DsIndexes1.tblIDXSumGroup3.FindByID_AccXSumCode3(CByte(selAccX), name)
        Catch ex As Exception
            MsgBox(ex, False)
            Exit Sub
        End Try

        ' Parent codes are prefixes of the new code: 'A1B' gives level-1 code 'A' and level-2 code
        ' 'A1'.
        sum1 = name.Substring(0, 1)
        sum2 = name.Substring(0, 2)

        Dim sg1 As dsIndexes.tblIDXSumGroup1Row
        Try
            ' The level-1 group is looked up by (ID_AccX, SumCode1) and created only when missing,
            ' so repeated calls under the same prefix reuse one row.
            sg1 = dsIDXs.DsIndexes1.tblIDXSumGroup1.FindByID_AccXSumCode1(CByte(selAccX), sum1)
            If sg1 Is Nothing Then
                sg1 = dsIDXs.DsIndexes1.tblIDXSumGroup1.NewtblIDXSumGroup1Row
                With sg1
                    .BeginEdit()
                    .ID_AccX = CByte(selAccX)
                    .SumCode1 = sum1
                    .SumName1 = sum1 '- ems är där invalda frågetecken i vissa IDX - fyll därför med sumcode
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup1.AddtblIDXSumGroup1Row(sg1)
            End If
        Catch ex As Exception
            MsgBox(ex)
            Exit Sub
        End Try

        Dim sg2 As dsIndexes.tblIDXSumGroup2Row
        Try
            ' Same find-or-create for the level-2 group, keyed by (ID_AccX, SumCode2).
            sg2 = dsIDXs.DsIndexes1.tblIDXSumGroup2.FindByID_AccXSumCode2(CByte(selAccX), sum2)
            If sg2 Is Nothing Then
                sg2 = dsIDXs.DsIndexes1.tblIDXSumGroup2.NewtblIDXSumGroup2Row
                With sg2
                    .BeginEdit()
                    .ID_AccX = CByte(selAccX)
                    .SumCode2 = sum2
                    .SumName2 = sum2 '- ems är där invalda frågetecken i vissa IDX - fyll därför med sumcode
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup2.AddtblIDXSumGroup2Row(sg2)
            End If
        Catch ex As Exception
            MsgBox(ex)
            Exit Sub
        End Try


        Try
            ' Looked up again rather than reusing the earlier result. When the group already
            ' exists, no row is added and the code only moves to it.
            sg3 = dsIDXs.DsIndexes1.tblIDXSumGroup3.FindByID_AccXSumCode3(CByte(selAccX), name)
            If sg3 Is Nothing Then


                sg3 = dsIDXs.DsIndexes1.tblIDXSumGroup3.NewtblIDXSumGroup3Row()

                With sg3
                    .BeginEdit()
                    .ID_AccX = CByte(selAccX)
                    .SumCode3 = name
                    .SumName3 = name '- ems är där invalda frågetecken i vissa IDX - fyll därför med sumcode
                    ' The parent codes stored on the level-3 row are the same prefixes ensured at
                    ' levels 1 and 2 above.
                    .SumCode2 = sum2
                    .SumCode1 = sum1
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup3.AddtblIDXSumGroup3Row(sg3)
            Else
            End If

            'go to row
            Dim r As Xceed.Grid.DataRow
            ' Scans the grid for the row with the same account key and code, then selects it and
            ' scrolls it into view. If the grid doesn't show that row, nothing is selected and no
            ' message appears.
            For Each r In GridControlSG3s.DataRows
                If r.Cells("ID_AccX").Value = sg3.ID_AccX And r.Cells("SumCode3").Value = sg3.SumCode3 Then
                    r.IsSelected = True
                    r.BringIntoView()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            MsgBox(ex)

        End Try
    End Sub

    Private Sub AddObsName()
        Try

        Catch ex As Exception
            MsgBox(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Seeds a newly inserted ActX with a default observation name 'Obs1' and a matching
    ''' observation row with a blank CCname and rank 0. The key comes from AddedActX, so this relies
    ''' on InsertionRowActX_EndingEdit having stored the new row's ID_ActX first.
    ''' </summary>
    Private Sub InsertionRowActX_RowInserted(ByVal sender As Object, ByVal e As Xceed.Grid.RowInsertedEventArgs)
        Dim obsrow As dsIndexes.tblIDXObsNameRow
        Dim actxrow As dsIndexes.tblIDXObsRow
        Try
            obsrow = dsIDXs.DsIndexes1.tblIDXObsName.NewtblIDXObsNameRow
            With obsrow
                .BeginEdit()
                .ID_ActX = AddedActX
                .ObsName = "Obs1"
                .ObsFriendlyName = ""
                .EndEdit()
            End With
            ' The name row is added before the observation row that uses the same (ID_ActX,
            ' ObsName) pair.
            dsIDXs.DsIndexes1.tblIDXObsName.AddtblIDXObsNameRow(obsrow)
            actxrow = dsIDXs.DsIndexes1.tblIDXObs.NewtblIDXObsRow
            With actxrow
                .BeginEdit()
                .ID_ActX = AddedActX
                .ObsName = "Obs1"
                .CCname = ""
                .CCrank = 0
                .EndEdit()
            End With
            dsIDXs.DsIndexes1.tblIDXObs.AddtblIDXObsRow(actxrow)
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the finished ActX row's ID_ActX in AddedActX for the RowInserted handler. A blank or
    ''' non-numeric cell makes CShort throw; the message is shown and AddedActX keeps the value it
    ''' held before.
    ''' </summary>
    Private Sub InsertionRowActX_EndingEdit(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim row As Xceed.Grid.InsertionRow = sender
            AddedActX = CShort(row.Cells("ID_ActX").Value)
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the typed name for InsertionRowObsNames_RowInserted. It also stamps the row with
    ''' selActX, so a new name always belongs to the selected ActX whatever was typed in that cell.
    ''' </summary>
    Private Sub InsertionRowObsNames_EndingEdit(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InsertionRowObsNames.EndingEdit
        Try
            Dim row As Xceed.Grid.InsertionRow = sender
            AddedObsName = CStr(row.Cells("ObsName").Value)
            row.Cells("ID_ActX").Value = CShort(selActX)
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gives each new observation name a matching tblIDXObs row under selActX, with a blank CCname
    ''' and rank 0. Example: with selActX 12 and 'Temp' typed, both tblIDXObsName and tblIDXObs get
    ''' a row keyed 12/'Temp'.
    ''' </summary>
    Private Sub InsertionRowObsNames_RowInserted(ByVal sender As Object, ByVal e As Xceed.Grid.RowInsertedEventArgs) Handles InsertionRowObsNames.RowInserted
        Dim obsrow As dsIndexes.tblIDXObsRow
        Try
            obsrow = dsIDXs.DsIndexes1.tblIDXObs.NewtblIDXObsRow
            With obsrow
                .BeginEdit()
                .ID_ActX = CShort(selActX)
                .ObsName = AddedObsName
                .CCname = ""
                .CCrank = 0
                .EndEdit()
            End With
            dsIDXs.DsIndexes1.tblIDXObs.AddtblIDXObsRow(obsrow)
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' New observation rows take their ActX and observation name from the current selection,
    ''' overwriting anything typed into those two cells.
    ''' </summary>
    Private Sub InsertionRowObs_EndingEdit(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InsertionRowObs.EndingEdit
        Dim row As Xceed.Grid.InsertionRow
        row = sender
        Try
            row.Cells("ID_ActX").Value = CShort(selActX)
            row.Cells("ObsName").Value = ComboBoxObs.Text
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps ID_ActX and ObsName on the activities insertion row from selActX and
    ''' ComboBoxObs.Text, exactly as InsertionRowObs_EndingEdit does for observations.
    ''' </summary>
    Private Sub InsertionRowAct_EndingEdit(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim row As Xceed.Grid.InsertionRow
        row = sender
        Try
            row.Cells("ID_ActX").Value = CShort(selActX)
            row.Cells("ObsName").Value = ComboBoxObs.Text
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

#End Region

#Region " Case Retreive Row "

    ''' <summary>
    ''' Account editing happens in a separate modal form. A form shown with ShowDialog isn't
    ''' disposed when it closes, so it is disposed here once the dialog returns.
    ''' </summary>
    Private Sub TaskAddAccount_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAddAccount.Click
        Dim f As New frmAccountEdit
        f.ShowDialog()
        f.Dispose()
        f = Nothing
    End Sub

    Private Sub frmIndexes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Reloads through LoaddsIDX only after the user confirms with OK, since the prompt warns that
    ''' all changes are undone. Beep signals that the reload has finished.
    ''' </summary>
    Private Sub TaskRefresh_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskRefresh.Click
        If MsgBox("Refresh Data and Undo All changes?", MsgBoxStyle.OkCancel) <> DialogResult.OK Then
            Exit Sub
        End If
        LoaddsIDX()
        Beep()
    End Sub

#End Region

    Private Sub daIDXSS3_RowUpdated(ByVal sender As Object, ByVal e As System.Data.SqlClient.SqlRowUpdatedEventArgs)
    End Sub

    ''' <summary>
    ''' TaskAddRow is visible on the ActX, ObsNames, Obs and Activities tabs, and its click passes
    ''' straight to AddRow.
    ''' </summary>
    Private Sub TaskAddRow_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAddRow.Click

        AddRow()
    End Sub

#End Region

End Class
