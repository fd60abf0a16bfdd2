' Handles events raised by the cube-definition user controls on the selection form, turning user
' picks into DataView row filters, rows in the settings views and child dialogs. Most Leave
' handlers simply call EditControls, and the destination one sets DimensionType first. Filter and
' calculated-measure choices are stored by deleting every existing row for the current SetName,
' calling SaveSettings, then adding fresh rows. The form-level views, SetName and the child-form
' fields frmSumGroups and frmFilter are state shared across these handlers. The update_ methods
' rewrite localized captions in the grids through ModLang.TXT. They unlock read-only columns only
' while they write.
Imports IXRERIA.DefineCube.Constants
Imports IXRERIA.ClassLib
Imports IXRERIA.ClassLib.ClsAdmin
Imports System.Data.SqlClient
Imports IXRERIA.ClassLib.ClsConexion
Imports IXRERIA.Lang.Language
Imports IXRERIA.Logs.Msg

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Controls "

    ''' <summary>
    ''' An existing indexes window is restored rather than recreated. Otherwise a filter is built
    ''' from the selected account type, and the sum-group view is loaded once into dvSumGroup and
    ''' reused on later calls.
    ''' </summary>
    Private Sub TeldenoAccounts1_evShowIndex() Handles TeldenoAccounts1.evShowIndex
        If frmSumGroups IsNot Nothing Then
            frmSumGroups.WindowState = FormWindowState.Normal
        Else
            ' Takes the first value of the selected item's underlying row. For example, a row
            ' whose first value is 7 gives " ID_AccX =7". This line sits outside any Try, so an
            ' empty selection throws here.
            Dim Filter As String = " ID_AccX =" & TeldenoAccounts1.CmbAccx.SelectedItem.ROW.ITEMARRAY(0)
            If dvSumGroup Is Nothing Then
                Try
                    SqlConnection1.Open()
                    ' The fill runs only while dvSumGroup is Nothing, so the database is read once
                    ' per form instance.
                    DaSumGroup.Fill(DsDefineCube1)
                    dvSumGroup = New DataView(DsDefineCube1.VWSumGroup)
                Catch ex As Exception
                    MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Indexes")
                    ' A failed load skips opening the window. The Finally block still closes the
                    ' connection.
                    Exit Sub
                Finally
                    SqlConnection1.Close()
                End Try
            End If
            Try
                ' frmSumGroups keeps its reference after this, so the next event takes the restore
                ' branch above.
                frmSumGroups = New frmIndexes(dvSumGroup, Filter, False)
                frmSumGroups.Show()
                Me.WindowState = FormWindowState.Normal
            Catch ex As Exception
                MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Indexes")
            End Try
        End If
    End Sub

    Private Sub TeldenoAccounts1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoAccounts1.Leave
        EditControls()
    End Sub

    Private Sub TeldenoBalance1_AccChenged() Handles TeldenoBalance1.AccChenged
        ' Passes the first column of the selected balance item to SetBalance.
        SetBalance(TeldenoBalance1.CmbAccx.SelectedItem.item(0))
    End Sub
    Private Sub TeldenoBalance1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoBalance1.Leave
        EditControls()
    End Sub

    ''' <summary>
    ''' Maps the name in the current date grid row to a Format_Id filter on dvDateFormat. For
    ''' example, "QUARTER" gives "Format_Id =2" and "All" gives "Format_Id =9". A name not listed
    ''' leaves the previous filter in place, and any exception, such as no current cell, is ignored.
    ''' </summary>
    Private Sub TeldenoDate1_evChangeDateFilter() Handles TeldenoDate1.evChangeDateFilter
        Try
            If TeldenoDate1.GridDate.DataRows.Count > 0 Then
                Select Case CStr(TeldenoDate1.GridDate.CurrentCell.ParentRow.Cells("Name").Value)
                    Case "All"
                        dvDateFormat.RowFilter = "Format_Id =" & 9
                    Case "YEAR"
                        dvDateFormat.RowFilter = "Format_Id =" & 1
                    Case "MonthName"
                        dvDateFormat.RowFilter = "Format_Id =" & 3
                    Case "QUARTER"
                        dvDateFormat.RowFilter = "Format_Id =" & 2
                    Case "WeekNumber"
                        dvDateFormat.RowFilter = "Format_Id =" & 4
                    Case "WeekDay"
                        dvDateFormat.RowFilter = "Format_Id =" & 6
                    Case "DAY"
                        dvDateFormat.RowFilter = "Format_Id =" & 5

                End Select



            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TeldenoDate1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoDate1.Leave
        EditControls()
    End Sub

    Private Sub TeldenoDestination1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoDestination1.Leave
        ' DimensionType is set before EditControls runs, unlike in the other Leave handlers.
        DimensionType = dDestination
        EditControls()
    End Sub
#End Region

#Region " Dimensions defined on this App"

    ''' <summary>
    ''' Keeps column 0 of the first global-settings row in step with the unassigned cost-center text
    ''' box. The row is created when the view is empty, and an existing row is edited only when the
    ''' text differs.
    ''' </summary>
    Private Sub TeldenoDestination1_evChgUnsigned() Handles TeldenoDestination1.evChgUnsigned
        Dim dvRow As DataRowView

        If dvGlobalSettings.Count > 0 Then
            If dvGlobalSettings.Item(0).Item(0) <> TeldenoDestination1.txtUnasignedCostCenter.Text Then
                dvRow = dvGlobalSettings.Item(0)
                With dvRow
                    .BeginEdit()
                    .Item(0) = TeldenoDestination1.txtUnasignedCostCenter.Text
                    .EndEdit()
                End With
            End If
        Else
            dvRow = dvGlobalSettings.AddNew
            With dvRow
                .BeginEdit()
                .Item(0) = TeldenoDestination1.txtUnasignedCostCenter.Text
                .EndEdit()
            End With
        End If

    End Sub

    Private Sub TeldenoDestination1_evCubeMode() Handles TeldenoDestination1.evCubeMode
        SetCubeMode()
    End Sub

#End Region

#Region " Control General "

    ''' <summary>
    ''' Shows the filter combo and grid only for the five filterable dimensions, and only when a
    ''' saved filter row exists for the current SetName. Every other dimension hides them. Nothing
    ''' changes when the grid has no rows.
    ''' </summary>
    Private Sub TeldenoDimNames1_evApplyFilter(ByVal strDim As String) Handles TeldenoDimNames1.evApplyFilter
        Try
            If Me.TeldenoDimNames1.GridControl1.DataRows.Count > 0 Then

                Select Case strDim

                    Case "Firma", "Money Group", "Extra", "OpenBalance", "GenAtt"


                        ' The row filter stays on dvGeneralFilter after this method returns, so
                        ' other readers of the view see only this set and dimension.
                        dvGeneralFilter.RowFilter = "SetName= '" & SetName & "' AND Dim_Name = '" & strDim & "'"

                        If dvGeneralFilter.Count > 0 Then
                            TeldenoDimNames1.CmbFilter.Visible = True
                            TeldenoDimNames1.GridFilter.Visible = True

                        Else
                            TeldenoDimNames1.CmbFilter.Visible = False
                            TeldenoDimNames1.GridFilter.Visible = False
                        End If

                    Case Else
                        TeldenoDimNames1.CmbFilter.Visible = False
                        TeldenoDimNames1.GridFilter.Visible = False
                End Select
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Extra and GenAtt may use merge types 4 and 0, while all other dimensions are limited to
    ''' merge type 0. The choice follows the Dim_Name of the current grid row.
    ''' </summary>
    Private Sub TeldenoDimNames1_evChangeFormatFilter() Handles TeldenoDimNames1.evChangeFormatFilter
        Try
            If Me.TeldenoDimNames1.GridControl1.DataRows.Count > 0 Then
                With dvMergeTypeRAnk
                    Select Case CType(TeldenoDimNames1.GridControl1.CurrentCell.ParentRow.Cells("Dim_Name").Value, String)
                        Case "Extra", "GenAtt"
                            .RowFilter = "Merge_Id = 4 OR Merge_Id = 0"
                        Case Else
                            .RowFilter = "Merge_Id = 0 "
                    End Select
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Opens a value picker bound to the view of the chosen dimension, passing its value column and
    ''' display column. Extra1 and unknown names create no dialog.
    ''' </summary>
    Private Sub TeldenoDimNames1_evShowFilter(ByVal strDim As String) Handles TeldenoDimNames1.evShowFilter

        Select Case strDim
            Case "Firma"
                frmFilter = New frmShowFilter(dvFirma, "Firma", "Firma")
            Case "Extra"
                frmFilter = New frmShowFilter(dvExtra, "Extra", "Extra")
            ' Extra1 assigns nothing, so frmFilter keeps whatever it held and the Nothing check
            ' below decides whether to continue.
            Case "Extra1"
            Case "Money Group"
                frmFilter = New frmShowFilter(dvNumGroupName, "ID_Group", "GroupName")
            Case "GenAtt"
                frmFilter = New frmShowFilter(dvGenAtt, "GenAtt", "GenAtt")
            Case "OpenBalance"
                frmFilter = New frmShowFilter(dvOpenBalance, "OpenBalance", "OpenBalance")
            Case Else
                Exit Sub
        End Select

        If frmFilter Is Nothing Then Exit Sub

        ' Cancel skips all changes but still reaches the dispose at the end.
        If frmFilter.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If frmFilter.ArrReturn IsNot Nothing Then

                'Get the data filter for this dimension
                Dim dvRow As DataRowView
                ' The new selection replaces the old one. Every saved row for this set and
                ' dimension is deleted first, walking from the end because each delete shrinks the
                ' filtered view and would shift later indexes.
                dvGeneralFilter.RowFilter = "SetName= '" & SetName & "' AND Dim_Name = '" & strDim & "'"

                If dvGeneralFilter.Count > 0 Then

                    For i As Integer = dvGeneralFilter.Count - 1 To 0 Step -1

                        dvRow = dvGeneralFilter.Item(i)
                        With dvRow
                            .BeginEdit()
                            .Delete()
                            .EndEdit()
                        End With
                    Next
                    ' SaveSettings runs only when old rows were deleted, and it runs before the
                    ' new row is added.
                    SaveSettings()
                End If


                ' An empty selection leaves the dimension with no filter row. Otherwise the values
                ' are stored comma-joined in column 2, so {"A","B"} becomes "A,B".
                If CType(frmFilter.ArrReturn, String()).Length > 0 Then
                    dvRow = dvGeneralFilter.AddNew
                    With dvRow
                        .Item(0) = SetName
                        .Item(1) = strDim
                        .Item(2) = Join(CType(frmFilter.ArrReturn, String()), ",")
                        .EndEdit()
                    End With

                End If

                ' The filter controls are shown even when an empty selection has just removed the
                ' stored filter.
                TeldenoDimNames1.CmbFilter.Visible = True
                TeldenoDimNames1.GridFilter.Visible = True

                ' Refreshes captions so the grid is consistent before the edited dimension's row
                ' is reselected.
                update_DimensionsNames()

                ' Clears selection row by row until the row whose second cell equals the dimension
                ' name, then selects that row and stops. Rows after the match keep their current
                ' selection.
                For i As Integer = 0 To TeldenoDimNames1.GridControl1.DataRows.Count - 1
                    TeldenoDimNames1.GridControl1.DataRows(i).IsSelected = False
                    If TeldenoDimNames1.GridControl1.DataRows(i).Cells(1).Value = strDim Then
                        TeldenoDimNames1.GridControl1.DataRows(i).IsSelected = True
                        Exit For

                    End If
                Next
            End If

        Else

        End If
        ' The dialog is disposed and the field cleared on both OK and Cancel, so the next call
        ' starts from Nothing.
        frmFilter.Dispose()
        frmFilter = Nothing
    End Sub
#End Region

#Region " Control Measures "

    Private Sub TeldenoMeasures1_evRateGroup() Handles TeldenoMeasures1.evRateGroup
        Try
            Dim ID_CurDest As Integer
            If TeldenoMeasures1.Cmb_IDCurDest.SelectedItem Is Nothing Then
            End If
            ID_CurDest = TeldenoMeasures1.Cmb_IDCurDest.SelectedItem.ROW.ITEMARRAY(0)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TeldenoMeasures1_evRateList() Handles TeldenoMeasures1.evRateList
        Try
            ' Copies the fourth column of the selected rate row into the value box and shows an
            ' empty string for DBNull. With no selection the exception is ignored and the box
            ' keeps its text.
            TeldenoMeasures1.TxtValue.Text = If(IsDBNull(TeldenoMeasures1.CmbRates.SelectedItem.ROW.ITEMARRAY(3)), "", TeldenoMeasures1.CmbRates.SelectedItem.ROW.ITEMARRAY(3))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The conversion type decides which ID_Acredit rows both rate views show and which rate
    ''' controls are visible. Type 0 uses acredit 0 and hides them all. Type 1 uses acredit 2 and
    ''' shows the rates, value and destination currency. Types 2 to 4 use acredit 1 and show only
    ''' the destination currency.
    ''' </summary>
    Private Sub TeldenoMeasures1_evRateType() Handles TeldenoMeasures1.evRateType
        Try
            Select Case CInt(TeldenoMeasures1.CmbConvertion.SelectedItem.ROW.ITEMARRAY(0))
                Case 0
                    dvNumRates.RowFilter = "ID_Acredit = " & 0
                    dvVwAcredit_Rate.RowFilter = "ID_Acredit = " & 0
                    With TeldenoMeasures1
                        .CmbRates.Visible = False
                        .TxtValue.Visible = False
                        .Label2.Visible = False
                    End With
                    TeldenoMeasures1.Cmb_IDCurDest.Visible = False
                Case 1
                    dvNumRates.RowFilter = "ID_Acredit = " & 2
                    dvVwAcredit_Rate.RowFilter = "ID_Acredit = " & 2
                    ' When no rates exist for the chosen type, the rate filter is reset to ID_Cur
                    ' 0 with acredit 0 and the combo goes back to its first entry. The handler
                    ' then stops before changing visibility.
                    If dvNumRates.Count = 0 Then
                        dvNumRates.RowFilter = "ID_Cur = '" & 0 & "' AND ID_Acredit = " & 0
                        TeldenoMeasures1.CmbConvertion.SelectedIndex = 0
                        Exit Sub
                    End If
                    With TeldenoMeasures1
                        .CmbRates.Visible = True
                        .TxtValue.Visible = True
                        .Label2.Visible = True
                        .Cmb_IDCurDest.Visible = True
                    End With

                Case 2, 3, 4
                    dvNumRates.RowFilter = "ID_Acredit = " & 1
                    dvVwAcredit_Rate.RowFilter = "ID_Acredit = " & 1
                    ' Same fallback as type 1 when no acredit 1 rates exist.
                    If dvNumRates.Count = 0 Then
                        dvNumRates.RowFilter = "ID_Cur = '" & 0 & "' AND ID_Acredit = " & 0
                        TeldenoMeasures1.CmbConvertion.SelectedIndex = 0
                        Exit Sub
                    End If
                    dvVwAcredit_Rate.RowFilter = "ID_Acredit = " & 1
                    With TeldenoMeasures1
                        .CmbRates.Visible = False
                        .TxtValue.Visible = False
                        .Label2.Visible = False
                    End With
                    TeldenoMeasures1.Cmb_IDCurDest.Visible = True

            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TeldenoDimNames1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoDimNames1.Leave
        EditControls()
    End Sub

    Private Sub TeldenoMeasures1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoMeasures1.Leave
        EditControls()

    End Sub

#End Region

#Region " Calc Measured Orders "

    ''' <summary>
    ''' Rewrites the stored order of calculated measures for the current SetName from the item order
    ''' in NodeCalcMeasures. Old rows are deleted from the end so indexes stay valid, and
    ''' SaveSettings runs between the deletes and the re-adds. Each item then gets a new row whose
    ''' Order_ID is its position, so the third item gets 2. Errors go to MsgLogBox.
    ''' </summary>
    Public Sub OrderCalcMeasures()
        Dim dvRow As DataRowView
        Dim i As Integer
        Try
            With NodeCalcMeasures
                ' This filter both selects the rows to delete and stays in place while the new
                ' rows are added.
                dvCalcMeasures.RowFilter = " SetName = '" & SetName & "'"
                For i = dvCalcMeasures.Count - 1 To 0 Step -1
                    dvRow = dvCalcMeasures.Item(i)
                    With dvRow
                        .BeginEdit()
                        .Delete()
                        .EndEdit()
                    End With
                Next
                SaveSettings()
                For i = 0 To .Items.Count - 1
                    dvRow = dvCalcMeasures.AddNew
                    dvRow.Item("SetName") = SetName
                    dvRow.Item("CalcMeasName") = .Items(i).Text
                    dvRow.Item("Order_ID") = i
                    dvRow.EndEdit()
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            dvRow = Nothing

        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Writes a localized caption into Original_Name for each known dimension. When bOnlyTik is set
    ''' it also locks the Include cell, except for GenAtt, which always stays editable. Dimension
    ''' names not listed are left untouched.
    ''' </summary>
    Public Sub update_DimensionsNames()

        Try
            ' BeginInit is matched by EndInit in Finally, so the grid leaves init mode even when
            ' an error is reported.
            TeldenoDimNames1.GridControl1.BeginInit()
            ' Original_Name is unlocked only for these writes and locked again after the loop.
            TeldenoDimNames1.GridControl1.Columns("Original_Name").ReadOnly = False
            For Each wrow As Xceed.Grid.DataRow In TeldenoDimNames1.GridControl1.DataRows
                With wrow

                    Select Case CStr(.Cells("Dim_Name").Value)
                        Case "Firma"
                            .Cells("Original_Name").Value = ModLang.TXT("Firma")
                            If bOnlyTik Then
                                .Cells("Include").ReadOnly = True
                            Else
                                .Cells("Include").ReadOnly = False
                            End If

                        Case "Extra"
                            .Cells("Original_Name").Value = ModLang.TXT("Extra Dim 1")
                            If bOnlyTik Then
                                .Cells("Include").ReadOnly = True
                            Else
                                .Cells("Include").ReadOnly = False
                            End If

                        Case "PL"
                            .Cells("Original_Name").Value = ModLang.TXT("GL Group")
                            If bOnlyTik Then
                                .Cells("Include").ReadOnly = True
                            Else
                                .Cells("Include").ReadOnly = False
                            End If

                        Case "OpenBalance"
                            .Cells("Original_Name").Value = ModLang.TXT("Opening Balance")
                            If bOnlyTik Then
                                .Cells("Include").ReadOnly = True
                            Else
                                .Cells("Include").ReadOnly = False
                            End If

                        Case "Money Group"
                            .Cells("Original_Name").Value = ModLang.TXT("Money Group")
                            If bOnlyTik Then
                                .Cells("Include").ReadOnly = True
                            Else
                                .Cells("Include").ReadOnly = False
                            End If

                        Case "GenAtt"
                            .Cells("Original_Name").Value = ModLang.TXT("Extra Dim 2")
                            .Cells("Include").ReadOnly = False

                        Case "MoneyRates"
                            .Cells("Original_Name").Value = ModLang.TXT("Money Rates")
                            If bOnlyTik Then
                                .Cells("Include").ReadOnly = True
                            Else
                                .Cells("Include").ReadOnly = False
                            End If

                    End Select
                End With
            Next
            TeldenoDimNames1.GridControl1.Columns("Original_Name").ReadOnly = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            TeldenoDimNames1.GridControl1.EndInit()
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the localized caption of each activity row, using its Order_ID as the index into
    ''' ArrCaptionAct. An index outside the array throws, stops the loop and is reported through
    ''' MsgLogBox. Rows not yet reached keep their old captions.
    ''' </summary>
    Public Sub update_ActivityNames()
        Dim wrow As Xceed.Grid.DataRow

        Try
            Dim iOrderId As Integer

            TeldenoActivities1.GridControl1.Columns("Original Name").ReadOnly = False
            For Each wrow In TeldenoActivities1.GridControl1.DataRows
                With wrow
                    iOrderId = CInt(.Cells("Order_ID").Value)

                    .BeginEdit()
                    .Cells("Original Name").Value = ModLang.TXT(ArrCaptionAct(iOrderId).getName)
                    .EndEdit()

                End With
            Next
            TeldenoActivities1.GridControl1.Columns("Original Name").ReadOnly = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            wrow = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same caption refresh for account rows, indexing ArrCaptionAcc by each row's Order_ID. An
    ''' out-of-range index ends the loop early and is reported through MsgLogBox.
    ''' </summary>
    Public Sub update_AccountNames()
        Dim wrow As Xceed.Grid.DataRow

        Try
            Dim iOrderId As Integer
            TeldenoAccounts1.GridControl1.Columns("Original Name").ReadOnly = False
            For Each wrow In TeldenoAccounts1.GridControl1.DataRows
                With wrow
                    iOrderId = CInt(.Cells("Order_ID").Value)
                    .BeginEdit()
                    .Cells("Original Name").Value = ModLang.TXT(ArrCaptionAcc(iOrderId).getName)
                    .EndEdit()

                End With
            Next
            TeldenoAccounts1.GridControl1.Columns("Original Name").ReadOnly = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            wrow = Nothing
        End Try

    End Sub

End Class
