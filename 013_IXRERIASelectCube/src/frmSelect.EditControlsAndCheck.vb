' Copies what the user entered in the form's editor panels into the first row of the matching
' DataView, and validates and saves the current settings set. DimensionType picks the panel and
' view each step uses. EditControls writes control values into rows and runs the panels' error
' checks. ChekErrAndSave checks the destination panel, rejects measures whose name matches a
' dimension in the same set, calls SaveSettings, and then reloads the destination or date panel so
' it shows the saved values.
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.ClassLib.Modules
Imports IXRERIA.CreateMeasure
Imports IXRERIA.SelectCube.Module_Measures
Imports IXRERIA.DefineCubeControls

Partial Public Class frmSelect
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Writes the active panel back into its data row and clears RunMode first. Two Select blocks on
  ''' DimensionType run in turn, so at most one case in each applies.
  ''' </summary>
  Public Sub EditControls()
    RunMode = False
    Try
      Select Case DimensionType
        Case dDestination
          Dim drv As DataRowView
          ' Only row 0 of the view is written, so the view is expected to hold exactly the current
          ' set's row.
          drv = dvDestination.Item(0)
          With drv
            Dim strSourceType As String = Me.TeldenoDestination1.SelectCubeTypeToString
            .BeginEdit()
            .Item("SetName") = Me.SetName
            .Item("Server") = TeldenoDestination1.TxtCubeFile.Text
            ' Combo boxes store column 0 of the selected item's bound row. With no selection,
            ' SelectedItem is Nothing, and the exception goes to the Catch below.
            .Item("SourceType") = TeldenoDestination1.CmbSourceType.SelectedItem.ROW.ITEMARRAY(0)
            .Item("CubeName") = TeldenoDestination1.TxtCube.Text
            .Item("Catalog") = ""
            .Item("Provider") = ""
            .Item("AllowBlank") = TeldenoDestination1.ChckAllowPassword.Checked
            .Item("UserName") = TeldenoDestination1.TxtUserName.Text
            .Item("Password") = TeldenoDestination1.TxtPassword.Text
            .Item("CubeType") = TeldenoDestination1.CmbCubeTypeTarget.SelectedItem.ROW.ITEMARRAY(0)
            .Item("Incomplete") = TeldenoDestination1.CheckBoxAdvanced.Checked
            .Item("KeepTemporaryTables") = TeldenoDestination1.ChecKeepTemporaryTables.Checked
            .Item("KeepTablesOlP") = TeldenoDestination1.CheckKeepTablesOlP.Checked
            .Item("GetActAccNameFromDb") = TeldenoDestination1.CheckGetActAccNameFromDb.Checked
            .Item("CreateCubeScriptsOnly") = TeldenoDestination1.CheckBoxScriptsOnly.Checked
            .Item("CreateTabFile") = TeldenoDestination1.CheckBoxMakeTabFile.Checked
            .Item("NotKey") = TeldenoDestination1.CheckBoxNotKey.Checked
            .Item("Gl2") = TeldenoDestination1.CheckGl2.Checked
            .Item("GroupingBy") = TeldenoDestination1.CheckGroupping.Checked
            .Item("GroupMore") = TeldenoDestination1.chkGroupMore.Checked
            .Item("CompressTab") = TeldenoDestination1.chkGroupedTabFile.Checked
            .Item("GroupMonthly") = TeldenoDestination1.chkGroupMonthly.Checked
            .EndEdit()
          End With
        Case dBalance
          With Me.TeldenoBalance1.GridControl1
            If .DataRows.Count = 1 Then
              .DataRows(0).BeginEdit()
              ' With exactly one grid row, the current cell moves from cell 2 to cell 1 between
              ' BeginEdit and EndEdit, touching both cells of that row before the check.
              .CurrentCell = TeldenoBalance1.GridControl1.DataRows(0).Cells(2)
              .CurrentCell = TeldenoBalance1.GridControl1.DataRows(0).Cells(1)
              .DataRows(0).EndEdit()
            End If
          End With

          ' The Boolean returned by ChecError is not used here, for this case or for dDims.
          TeldenoBalance1.ChecError()

        Case dDims
          TeldenoDimNames1.ChecError()
      End Select

      ' The destination, balance and dimension-name types have no case in this block.
      Select Case DimensionType
        Case dDate
          Dim drv As DataRowView
          drv = dvDateType.Item(0)
          With drv
            .BeginEdit()
            .Item("Id_DateType") = TeldenoDate1.CmbDateType.SelectedItem.ROW.ITEMARRAY(0)
            .Item("chkDates") = TeldenoDate1.ChkDates.Checked
            .Item("FromDate") = TeldenoDate1.TxtFromDate.Value
            .Item("ToDate") = TeldenoDate1.TxtToDate.Value
            .Item("LimitSlicers") = TeldenoDate1.chkLimitSlicers.Checked
            .EndEdit()
            ' The date row is written before the check, so on an error the row already holds the
            ' new values when the Sub exits.
            If TeldenoDate1.ChecError Then Exit Sub
          End With
        Case dAcc
          ' Accounts are checked first, so on an error the row is left unchanged.
          If TeldenoAccounts1.ChecError Then Exit Sub
          Dim drv As System.Data.DataRowView
          drv = dvAccounts.Item(0)
          With drv
            .BeginEdit()
            .Item(0) = TeldenoAccounts1.CmbAccx.SelectedItem.ROW.ITEMARRAY(0)
            ' An empty label is stored as "0" rather than an empty string.
            If Me.TeldenoAccounts1.TeldenoFilter1.TxtLabel.Text.Length = 0 Then
              .Item(1) = "0"
            Else
              .Item(1) = Me.TeldenoAccounts1.TeldenoFilter1.TxtLabel.Text
            End If
            .Item(2) = Me.TeldenoAccounts1.TeldenoFilter1.TxtMember.Text
            ' An empty prefix box is set to "=" on the control itself.
            If Me.TeldenoAccounts1.TeldenoFilter1.TxtPrefix.Text = "" Then
              Me.TeldenoAccounts1.TeldenoFilter1.TxtPrefix.Text = "="
            End If
            .Item(6) = Me.TeldenoAccounts1.CheckIncludeBalance.Checked
            .EndEdit()
          End With

        Case dAct
          If TeldenoActivities1.ChecError Then Exit Sub
          Dim drv As System.Data.DataRowView
          drv = dvActivites.Item(0)
          With drv
            .BeginEdit()
            .Item(0) = Me.TeldenoActivities1.ChckDefault.Checked
            .Item(2) = Me.TeldenoActivities1.CmbActx.SelectedItem.ROW.ITEMARRAY(0)
            ' Unlike the other combos, OBS stores column 1 of its selected row.
            .Item(3) = Me.TeldenoActivities1.CmbOBS.SelectedItem.ROW.ITEMARRAY(1)
            .Item(4) = Me.TeldenoActivities1.TeldenoFilter1.TxtLabel.Text
            .Item(5) = Me.TeldenoActivities1.TeldenoFilter1.TxtMember.Text
            .Item(9) = Me.TeldenoActivities1.ChckShowAccinAct.Checked
            .EndEdit()
          End With

        Case dMeas
          ' With no measure row in the view, Exit Select skips the measure write and no error is
          ' shown.
          If dvMeasures.Count < 1 Then Exit Select
          Dim drv As DataRowView
          drv = dvMeasures.Item(0)
          Dim strMoneySet As String = Me.TeldenoMeasures1.SelectMoneyToString
          Dim id_Cur As String = Me.TeldenoMeasures1.SelectID_CurString

          With drv
            .BeginEdit()
            .Item("MoneyGroup") = strMoneySet
            .Item("ID_Cur") = id_Cur

            .Item("TypeMeasure") = TeldenoMeasures1.CmbMeasuresType.SelectedItem.ROW.ITEMARRAY(0)
            .Item("NumType") = TeldenoMeasures1.CmbQtyMonetary.SelectedItem.ROW.ITEMARRAY(0)
            If TeldenoMeasures1.CmbFormat.SelectedItem IsNot Nothing Then
              .Item("Format") = TeldenoMeasures1.CmbFormat.SelectedItem.ROW.ITEMARRAY(1)
            Else
              .Item("Format") = ""
            End If

            .Item("MoneyConvertion") = TeldenoMeasures1.CmbConvertion.SelectedItem.ROW.ITEMARRAY(0)

            ' With no rate selected, DateRate becomes Date.FromOADate(0), which is 30 Dec 1899,
            ' and Rate becomes 1. Otherwise columns 2 and 3 of the chosen rate row are used.
            If TeldenoMeasures1.CmbRates.SelectedItem Is Nothing Then
              .Item("DateRate") = Date.FromOADate(0)
              .Item("Rate") = 1
            Else
              .Item("DateRate") = TeldenoMeasures1.CmbRates.SelectedItem.ROW.ITEMARRAY(2)
              .Item("Rate") = TeldenoMeasures1.CmbRates.SelectedItem.ROW.ITEMARRAY(3)
            End If

            ' With no destination currency selected, only Id_Acredit is set, to 0, and ID_Cur_Dest
            ' keeps its previous value.
            If TeldenoMeasures1.Cmb_IDCurDest.SelectedItem Is Nothing Then
              .Item("Id_Acredit") = 0
            Else
              .Item("Id_Acredit") = TeldenoMeasures1.Cmb_IDCurDest.SelectedItem.ROW.ITEMARRAY(2)
              .Item("ID_Cur_Dest") = TeldenoMeasures1.Cmb_IDCurDest.SelectedItem.ROW.ITEMARRAY(0)
            End If
            .Item("AllMoneySet") = 0
            .Item("AllID_Cur") = 0
            .EndEdit()
          End With
      End Select
    Catch Ex As Exception
      ' Any exception is shown in full, with the form caption as the title.
      MsgBox(Ex.ToString, MsgBoxStyle.Critical, Me.Text)
    End Try

  End Sub

  ''' <summary>
  ''' Returns 1 on a destination error, when a measure name clashes with a dimension, the set name is empty, or SaveSettings
  ''' returns True. Returns 0 after a save.
  ''' </summary>
  Public Function ChekErrAndSave() As Long
    ' The destination panel is checked first. On an error it becomes the active type and is shown
    ' before the function returns 1.
    If Me.TeldenoDestination1.ChekError Then
      DimensionType = dDestination
      Me.TeldenoDestination1.BringToFront()
      Return 1
    End If

    ' Single quotes are doubled for the RowFilter literal, so a set named O'Neil gives SetName=
    ' 'O''Neil'.
    Dim strFilter As String = "SetName= '" & Replace(Me.SetName, "'", "''") & "'"
    Me.dvMeasures.RowFilter = strFilter
    Me.dvDimensions.RowFilter = strFilter

    Dim drvMes As DataRowView
    ' Each measure narrows dvDimensions to the same name. For example, a measure "Sales" in a set
    ' that also has a dimension "Sales" returns 1. Both views keep their filters after the
    ' function ends.
    For Each drvMes In dvMeasures

      Me.dvDimensions.RowFilter = strFilter & " AND Dim_Name = '" & Replace(drvMes(0).ToString, "'", "''") & "'"
      If dvDimensions.Count > 0 Then
        MsgBox(TXT(" MEASURE : ", Nothing) & drvMes(0) & vbCrLf & vbCrLf & TXT("Exist like Dimension. Please Reanme it", Nothing), MsgBoxStyle.Critical, "Save Settings")
        Return 1
      End If
    Next


    ' An empty set name returns 1 without a message, and only after the clash check has run.
    If Len(SetName) <= 0 Then
      Return 1
    Else
      SetName = SetName
    End If
    ' A True result from SaveSettings is treated as failure.
    If SaveSettings() Then
      Return 1
    End If

    ' Sets the return value to 0. The refresh steps below end without another assignment, so the
    ' caller gets 0.
    ChekErrAndSave = 0

    If Me.DimensionType = dDestination Then
      ' The Advanced checkbox is read before the reload and set back after SetCubeType, so the
      ' user's choice is kept.
      Dim bAdvanced As Boolean = Me.TeldenoDestination1.CheckBoxAdvanced.Checked
      Dim CubeType As String = ""
      Me.TeldenoDestination1.BringToFront()
      FilterDest(Me.SetName)
      ' Column 9 of the reloaded destination row supplies the target cube type.
      Dim CubeTypeTarget As String = Me.dvDestination.Item(0).Item(9)
      Me.TeldenoDestination1.CmbCubeTypeTarget.ClearSelected()
      Me.TeldenoDestination1.CmbCubeTypeTarget.Refresh()
      Me.TeldenoDestination1.SetCubeType(CubeTypeTarget)
      Me.TeldenoDestination1.CheckBoxAdvanced.Checked = bAdvanced
    End If

    If Me.DimensionType = dDate Then
      ' In date mode, the selected tree item is clicked again so the panel reloads.
      Me.ItemClick(Me.SmTrViewCube.SelectedItem)
      Exit Function
    End If
  End Function
End Class
