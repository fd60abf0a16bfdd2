' Sets up the form's Xceed grids and switches between three of its tabs. Each iniGrid routine
' wraps its column changes in BeginInit and EndInit. It matches each column's FieldName against a
' column name from the typed dataset dsIDXs.DsIndexes1 to hide key columns, fix display order and
' set read-only state. It then runs every title through TXT and attaches cell event handlers to
' the grid's DataRowTemplate. The tab click handlers share form state: they set FormActive and
' CurrentGrid, enable or hide toolbar items for that view, bring CurrentGrid to the front and show
' its data row count in Panel1.
Imports System.Windows.Forms
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.SmartUI
Imports Xceed.Utils.Data

Imports IXRERIA.LANG.Language
Imports IXRERIA.UI.Classes.Message
Imports IXRERIA.UI.Classes.Functions
Imports IXRERIA.LogFiles
Imports IXRERIA.IDX.Classes.Functions
Imports IXRERIA.ConClassLib.ConEncrypt
Imports IXRERIA.ConDataLib.ClsSecurity
Imports IXRERIA.ConClassLib.ClsCombos
Imports IXRERIA.MelvoTixXl

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares GridControlSG3s from tblIDXSumGroup3 column names: the ID column and the SumCode1
    ''' and SumCode2 columns are hidden, SumCode3 is placed first and SumName3 is made editable.
    ''' Columns whose names match no case keep their designer settings.
    ''' </summary>
    Private Sub iniGridSG3s()
        With GridControlSG3s
            .BeginInit()
            For Each col As Column In .Columns
                Select Case col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXSumGroup3.ID_AccXColumn.ColumnName
                        col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXSumGroup3.SumCode2Column.ColumnName
                        col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXSumGroup3.SumCode1Column.ColumnName
                        col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXSumGroup3.SumCode3Column.ColumnName
                        col.VisibleIndex = 0
                    Case Is = dsIDXs.DsIndexes1.tblIDXSumGroup3.SumName3Column.ColumnName
                        col.VisibleIndex = 1
                        col.ReadOnly = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXSumGroup3.UnitName3Column.ColumnName
                        col.VisibleIndex = 1
                End Select
            Next
            ' Every column, hidden or not, has its title passed through TXT.
            For Each col As Column In .Columns
                col.Title = TXT(col.Title)
            Next
            .EndInit()
            ' Handlers are added after EndInit and on the template cells rather than on existing
            ' rows; every template cell here, whatever its column, gets cell_ValueChanging.
            For Each col As Cell In .DataRowTemplate.Cells
                AddHandler col.ValueChanging, AddressOf cell_ValueChanging
            Next
        End With
    End Sub

    ''' <summary>
    ''' Prepares GridControlAcc. The handler a data cell gets depends on its field: Status,
    ''' SumCode3, PL and CCname are the only cells that respond to MouseUp, and those four do not
    ''' get cell_ValueChanging.
    ''' </summary>
    Private Sub iniGridAccounts()
        With GridControlAcc
            .BeginInit()
            ' Header cells of ColumnManagerAcc, not data cells, get columnManagerCell_MouseUp, so
            ' a mouse release on a column header goes to that handler.
            For Each col As ColumnManagerCell In ColumnManagerAcc.Cells
                AddHandler col.MouseUp, AddressOf columnManagerCell_MouseUp
            Next
            ' Every data cell gets GridCel_KeyPress for KeyDown before the field-specific handlers
            ' below. Status sends value changes to StatusCel_ValueChanged, while SumCode3 and PL
            ' act through LeavingEdit when editing ends rather than while the value changes.
            For Each col As DataCell In .DataRowTemplate.Cells
                AddHandler col.KeyDown, AddressOf GridCel_KeyPress
                Select Case col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                        AddHandler col.ValueChanging, AddressOf StatusCel_ValueChanged
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                        AddHandler col.LeavingEdit, AddressOf cell_EditLeftEventArgs
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.PLColumn.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                        AddHandler col.LeavingEdit, AddressOf cell_EditLeftEventArgs
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.CCnameColumn.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                    ' Only fields not listed above land here, so AccName, for example, gets
                    ' cell_ValueChanging plus the KeyDown handler, while Status gets
                    ' StatusCel_ValueChanged in its place.
                    Case Else
                        AddHandler col.ValueChanging, AddressOf cell_ValueChanging
                End Select
            Next
            ' Visible order starts at 1 and runs Firma, AccCode, AccName, SumCode3, PL, CCname,
            ' Status up to 7. The first three are locked read-only, and the two ID columns and
            ' ObsName are hidden.
            For Each col As Column In .Columns
                Select Case col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.ID_AccXColumn.ColumnName
                        col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.FirmaColumn.ColumnName
                        col.VisibleIndex = 1
                        col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.AccCodeColumn.ColumnName
                        col.ReadOnly = True
                        col.VisibleIndex = 2
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.AccNameColumn.ColumnName
                        col.ReadOnly = True
                        col.VisibleIndex = 3
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName
                        col.VisibleIndex = 4
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.PLColumn.ColumnName
                        col.VisibleIndex = 5
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName
                        col.VisibleIndex = 7
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName
                        col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName
                        col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXAccounts.CCnameColumn.ColumnName
                        col.Visible = True
                        col.VisibleIndex = 6
                End Select
            Next
            For Each col As Column In .Columns
                col.Title = TXT(col.Title)
            Next
            .EndInit()
        End With
    End Sub

    ''' <summary>
    ''' Prepares GridControlActX by matching its columns against tblIDXActivities names; only
    ''' ID_ActX is changed, to read-only, and it stays visible. Unlike the SG3 grid, this one gets
    ''' its value-change handlers before EndInit.
    ''' </summary>
    Private Sub iniGridActXs()
        With GridControlActX
            .BeginInit()
            For Each Col As Xceed.Grid.Column In .Columns
                Select Case Col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.ID_ActXColumn.ColumnName
                        Col.ReadOnly = True
                End Select
            Next
            For Each col As Xceed.Grid.Column In .Columns
                col.Title = TXT(col.Title)
            Next

            For Each col As Cell In .DataRowTemplate.Cells
                AddHandler col.ValueChanging, AddressOf cell_ValueChanging
            Next
            .EndInit()
        End With
    End Sub

    ''' <summary>
    ''' Prepares GridControlObsNames: the ID_ActX column is hidden, titles are translated and every
    ''' template cell gets cell_ValueChanging.
    ''' </summary>
    Private Sub iniGridObsNames()
        With GridControlObsNames
            .BeginInit()
            For Each Col As Xceed.Grid.Column In .Columns
                Select Case Col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName
                        Col.Visible = False

                End Select
            Next

            For Each col As Xceed.Grid.Column In .Columns
                col.Title = TXT(col.Title)
            Next

            For Each col As Cell In .DataRowTemplate.Cells
                AddHandler col.ValueChanging, AddressOf cell_ValueChanging
            Next
            .EndInit()
        End With
    End Sub

    ''' <summary>
    ''' Prepares GridControlObs from tblIDXObs: ID_ActX and ObsName are hidden, and CCrank, CCname
    ''' and L1 take the first three visible positions. The other L columns keep their designer
    ''' order.
    ''' </summary>
    Private Sub iniGridOBS()
        With GridControlObs
            .BeginInit()
            For Each Col As Xceed.Grid.Column In .Columns
                Select Case Col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.ID_ActXColumn.ColumnName
                        Col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.ObsNameColumn.ColumnName
                        Col.Visible = False
                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.CCrankColumn.ColumnName
                        Col.VisibleIndex = 0
                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.CCnameColumn.ColumnName
                        Col.VisibleIndex = 1
                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.L1Column.ColumnName
                        Col.VisibleIndex = 2

                End Select
            Next
            ' First pass: every template cell, including CCrank and L1 to L8, gets
            ' cell_ValueChanging.
            For Each rowCell As Cell In .DataRowTemplate.Cells
                AddHandler rowCell.ValueChanging, AddressOf cell_ValueChanging

            Next

            For Each col As Xceed.Grid.Column In .Columns
                col.Title = TXT(col.Title)
            Next

            ' Second pass over the same cells: CCrank matches an empty case and gets nothing more.
            ' Each of the eight L columns also gets GridCel_MouseUp, so those cells carry both
            ' handlers.
            For Each col As DataCell In .DataRowTemplate.Cells
                Select Case col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.CCrankColumn.ColumnName

                    Case Is = dsIDXs.DsIndexes1.tblIDXObs.L1Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L2Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L3Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L4Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L5Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L6Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L7Column.ColumnName,
                dsIDXs.DsIndexes1.tblIDXObs.L8Column.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                End Select
            Next

            .EndInit()

        End With
    End Sub

    ''' <summary>
    ''' Prepares GridControlAct from tblIDXActivities: ID_ActX and ObsName are hidden, and Firma,
    ''' ActCode, ActName and CCname take positions 0 to 3 as read-only. Status at position 4 is the
    ''' only one of these left editable.
    ''' </summary>
    Private Sub iniGridActivities()
        With GridControlAct
            .BeginInit()
            For Each Col As Xceed.Grid.Column In .Columns
                Select Case Col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.ID_ActXColumn.ColumnName
                        Col.Visible = False
                        Col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.ObsNameColumn.ColumnName
                        Col.Visible = False
                        Col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.FirmaColumn.ColumnName
                        Col.VisibleIndex = 0
                        Col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.ActCodeColumn.ColumnName
                        Col.VisibleIndex = 1
                        Col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.ActNameColumn.ColumnName
                        Col.VisibleIndex = 2
                        Col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.CCnameColumn.ColumnName
                        Col.VisibleIndex = 3
                        Col.ReadOnly = True
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName
                        Col.VisibleIndex = 4

                End Select
            Next
            For Each col As Xceed.Grid.Column In .Columns
                col.Title = TXT(col.Title)
            Next
            .EndInit()
            ' After EndInit every template cell gets cell_ValueChanging. The loop below adds a
            ' second ValueChanging handler to CCname and Status, and .NET runs handlers in the
            ' order they were added, so cell_ValueChanging fires first on those two cells.
            For Each col As Xceed.Grid.Cell In .DataRowTemplate.Cells
                AddHandler col.ValueChanging, AddressOf cell_ValueChanging
            Next

            ' Every data cell also gets GridCel_KeyPress for KeyDown; only CCname and Status
            ' respond to MouseUp.
            For Each col As DataCell In .DataRowTemplate.Cells
                AddHandler col.KeyDown, AddressOf GridCel_KeyPress
                Select Case col.FieldName
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.CCnameColumn.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                        AddHandler col.ValueChanging, AddressOf CostCenterCel_ValueChanged
                    Case Is = dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName
                        AddHandler col.MouseUp, AddressOf GridCel_MouseUp
                        AddHandler col.ValueChanging, AddressOf StatusCel_ValueChanged

                End Select
            Next
        End With
    End Sub

    Private Sub iniGridFirmas()

    End Sub

    ''' <summary>
    ''' Switches to the accounts tab: the status-clearing menus and all filter controls are disabled
    ''' and False is passed to ShowExportImportXL. TaskAddRow is the only add task shown and all
    ''' three combo boxes are disabled. LeftCorner is not set here.
    ''' </summary>
    Private Sub TabAccXs_Click(sender As Object, e As SmartItemClickEventArgs) Handles TabAccXs.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False

        ShowExportImportXL(False)
        ComboBoxEditCell1.Enabled = False
        txtFilter.Enabled = False
        BtnFilter.Enabled = False
        BtnDesApplyFilter.Enabled = False
        TaskAddRow.Visible = True
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = False
        ComboBoxAccX.Enabled = False
        ComboBoxActX.Enabled = False
        ComboBoxObs.Enabled = False
        ComboBoxEditCell1.Enabled = False
        TaskReorderRank.Visible = False
        ' FormActive and CurrentGrid must be set before the count below, because Panel1 reads the
        ' row count from CurrentGrid; with 12 data rows it shows "12 rows".
        FormActive = ActiveFrm.AccX
        CurrentGrid = GridControlAccXs
        HelpProv.SetHelpKeyword(Me, "Main12210.htm")
        CurrentGrid.BringToFront()

        Panel1.Text = CurrentGrid.DataRows.Count & " rows"

    End Sub

    ''' <summary>
    ''' Switches to the first sum group tab: True is passed to ShowExportImportXL, TaskAddSSG3
    ''' replaces TaskAddRow, ComboBoxAccX is enabled and the text filter stays disabled.
    ''' </summary>
    Private Sub TabSG1s_Click(sender As Object, e As SmartItemClickEventArgs) Handles TabSG1s.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False
        ShowExportImportXL(True)
        ComboBoxEditCell1.Enabled = False
        txtFilter.Enabled = False
        BtnFilter.Enabled = False
        BtnDesApplyFilter.Enabled = False
        TaskReorderRank.Visible = False
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = True
        TaskAddRow.Visible = False
        ComboBoxAccX.Enabled = True

        ComboBoxActX.Enabled = False
        ComboBoxObs.Enabled = False
        ' ComboBoxEditCell1 was disabled above; this later assignment wins, so it ends up enabled.
        ComboBoxEditCell1.Enabled = True
        FormActive = ActiveFrm.SSG1
        CurrentGrid = GridControlSG1s

        CurrentGrid.BringToFront()
        HelpProv.SetHelpKeyword(Me, "Main12211.htm")
        ' LeftCorner is taken from the row selector of this tab's column manager.
        LeftCorner = Nothing

        LeftCorner = ColumnManagerSg1.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " rows"
    End Sub

    ''' <summary>
    ''' Same setup as TabSG1s, except the text filter and its two buttons are enabled. CurrentGrid
    ''' becomes GridControlSG2s, and LeftCorner becomes the row selector of ColumnManagerSg2.
    ''' </summary>
    Private Sub TabSG2s_Click(sender As Object, e As SmartItemClickEventArgs) Handles TabSG2s.Click
        PopupMenuClearStatus.Enabled = False
        MenuItemClearActStatus.Enabled = False
        MenuItemClearAccStatus.Enabled = False

        ShowExportImportXL(True)
        ComboBoxEditCell1.Enabled = False
        txtFilter.Enabled = True
        BtnFilter.Enabled = True
        BtnDesApplyFilter.Enabled = True
        TaskReorderRank.Visible = False
        TaskAddAccount.Visible = False
        TaskAddSSG3.Visible = True
        TaskAddRow.Visible = False
        ComboBoxAccX.Enabled = True

        ComboBoxActX.Enabled = False
        ComboBoxObs.Enabled = False
        ComboBoxEditCell1.Enabled = True
        FormActive = ActiveFrm.SSG2
        CurrentGrid = GridControlSG2s

        HelpProv.SetHelpKeyword(Me, "Main12212.htm")
        CurrentGrid.BringToFront()
        LeftCorner = ColumnManagerSg2.RowSelector
        Panel1.Text = CurrentGrid.DataRows.Count & " rows"

    End Sub

End Class
