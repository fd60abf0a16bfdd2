' Drives the dimension panels of the cube-selection form. AddDimension asks for a new member name
' and validates it, stores it through SaveSettings, and adds it under the matching top-level node
' of SmTrViewCube, where SetItemInTreeView selects and clicks it. SelectNode rebuilds the side
' list for the current DimensionType from the distinct values in the rows of the current SetName.
' PopulateNode filters the same views down to one member and copies its first row into the panel
' controls. All three share DimensionType, SetName and bOnlyTik, and errors are reported through
' MsgLogBox instead of being rethrown.
Option Strict Off
Imports IXRERIA.DefineCubeControls
Imports IXRERIA.Logs
Imports IXRERIA.LANG
Imports IXRERIA.SelectCube.DataSupport
Imports IXRERIA.SelectCube.DataAccess

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raises the panel for the current DimensionType, narrows its DataView through the matching
    ''' Filter method and loads the controls from row 0. Row 0 is read without a count check, so a
    ''' filter that leaves no rows makes the DataView indexer throw, and the Catch block takes over.
    ''' </summary>
    Sub PopulateNode(ByVal strDim As String)
        Try
            Dim strName As String
            Dim intloop As Integer
            Select Case DimensionType
                Case dDestination
                    strName = ""
                    HelpProv.SetHelpKeyword(Me, "Main1261.htm")
                    Me.TeldenoDestination1.BringToFront()
                    ' Destination filtering takes only the set name, so strDim plays no part for
                    ' this dimension.
                    FilterDest(SetName)
                    Dim strCubeType As String
                    strCubeType = dvDestination(0)("CubeType")

                Case dDate

                    ' With bOnlyTik off the date grid is shown. With it on, every NodeDimDates
                    ' entry after the first is disabled, so only the first date set stays
                    ' selectable, as SelectNode also does when it builds that list.
                    If bOnlyTik = False Then
                        Me.TeldenoDate1.GridDate.Visible = True
                    Else
                        If Me.NodeDimDates.Items.Count > 1 Then
                            For intloop = 1 To Me.NodeDimDates.Items.Count - 1
                                Me.NodeDimDates.Items(intloop).Enabled = False
                            Next
                        End If
                    End If

                    HelpProv.SetHelpKeyword(Me, "Main1268.htm")

                    Me.TeldenoDate1.BringToFront()
                    FilterDate(SetName, strDim)

                    ' The date controls are read from row 0 of dvDateType after FilterDate. The
                    ' Checked assignments rely on Option Strict Off to convert the stored column
                    ' values to Boolean.
                    Me.TeldenoDate1.CmbDateType.SelectedValue = dvDateType(0)("ID_DateType")
                    Me.TeldenoDate1.TxtFromDate.Text = dvDateType(0)("FromDate")
                    Me.TeldenoDate1.TxtToDate.Text = dvDateType(0)("ToDate")
                    Me.TeldenoDate1.ChkDates.Checked = dvDateType(0)("chkDates")
                    Me.TeldenoDate1.chkLimitSlicers.Checked = dvDateType(0)("LimitSlicers")
                    Me.update_DatesNames()

                Case dAct

                    If bOnlyTik = False Then
                        Me.TeldenoActivities1.GridControl1.Visible = False
                    Else
                        Me.TeldenoActivities1.GridControl1.Visible = True
                    End If
                    HelpProv.SetHelpKeyword(Me, "Main1264.htm")

                    Me.TeldenoActivities1.BringToFront()
                    FilterAct(SetName, strDim)
                    ' A non-empty Filter_Member switches the filter button to image 1 and opens
                    ' the filter panel. An empty value restores image 0 and hides the panel, so
                    ' the button shows whether a filter is stored.
                    If Len(dvActivites(0)("Filter_Member")) > 0 Then
                        Me.TeldenoActivities1.TeldenoFilter1.BtnFilter.ImageIndex = 1
                        Me.TeldenoActivities1.TeldenoFilter1.Panel2.Visible = True

                    Else
                        Me.TeldenoActivities1.TeldenoFilter1.BtnFilter.ImageIndex = 0
                        Me.TeldenoActivities1.TeldenoFilter1.Panel2.Visible = False

                    End If
                    ' This block sets the final grid visibility and whether the
                    ' accounts-in-activities checkbox can be used: both are available only when
                    ' bOnlyTik is off.
                    If bOnlyTik = False Then
                        With Me.TeldenoActivities1
                            .GridControl1.Visible = True

                            .ChckShowAccinAct.Enabled = True
                        End With
                    Else
                        With Me.TeldenoActivities1
                            .GridControl1.Visible = False
                            .ChckShowAccinAct.Enabled = False
                        End With

                    End If
                    Me.update_ActivityNames()


                Case dAcc
                    HelpProv.SetHelpKeyword(Me, "Main1262.htm")
                    If bOnlyTik = False Then
                        Me.TeldenoAccounts1.GridControl1.Visible = True
                    Else
                        Me.TeldenoAccounts1.GridControl1.Visible = False
                    End If
                    Me.TeldenoAccounts1.BringToFront()
                    FilterAcc(SetName, strDim)
                    ' This is the same filter indicator as for activities, but the accounts view
                    ' is read by column position 2 rather than by name, so a change in that view's
                    ' column order changes what is tested.
                    If Len(dvAccounts(0)(2)) > 0 Then
                        Me.TeldenoAccounts1.TeldenoFilter1.BtnFilter.ImageIndex = 1
                        Me.TeldenoAccounts1.TeldenoFilter1.Panel2.Visible = True
                    Else
                        Me.TeldenoAccounts1.TeldenoFilter1.BtnFilter.ImageIndex = 0
                        Me.TeldenoAccounts1.TeldenoFilter1.Panel2.Visible = False
                    End If
                    Me.update_AccountNames()
                Case dMeas
                    Dim strMoney As String
                    Dim Id_Cur As String

                    HelpProv.SetHelpKeyword(Me, "Main1267.htm")
                    Me.TeldenoMeasures1.BringToFront()
                    FilterMeasures(SetName, strDim)
                    ' The money group is applied before the currency, and each list is cleared
                    ' before its value is set from row 0 of the measures view.
                    strMoney = dvMeasures(0)("MoneyGroup")
                    'get selected cur
                    Id_Cur = dvMeasures(0)("ID_Cur")
                    'the currency visible must to be like the id selected money
                    Me.TeldenoMeasures1.CmbMoneyGroup.ClearSelected()
                    With Me.TeldenoMeasures1
                        .SetSelectMoney(strMoney)
                        .ListID_Cur.ClearSelected()
                        .SetID_Cur(Id_Cur)
                        ' A MoneyConvertion greater than zero shows the destination-currency
                        ' combo; zero or less hides it. The change is wrapped in BeginUpdate and
                        ' EndUpdate.
                        If dvMeasures(0)("MoneyConvertion") > 0 Then
                            .Cmb_IDCurDest.BeginUpdate()
                            .Cmb_IDCurDest.Visible = True
                            .Cmb_IDCurDest.EndUpdate()
                        Else
                            .Cmb_IDCurDest.BeginUpdate()
                            .Cmb_IDCurDest.Visible = False
                            .Cmb_IDCurDest.EndUpdate()
                        End If
                    End With
                    'should be the select rate for select cur and acreedit
                    Select Case CInt(dvMeasures(0)("Id_Acredit"))
                        ' Id_Acredit chooses the rate setup. Value 0 filters dvNumRates on
                        ' ID_Acredit 0 and the member's ID_Cur_Dest and hides the rate controls.
                        ' Value 1 hides them and leaves the filter dvNumRates already had. Value 2
                        ' filters on it and shows them, e.g. ID_Cur_Dest 5 gives "ID_Acredit =  2
                        ' AND  ID_Cur = 5". Any other value changes nothing.
                        Case 0
                            'original cur
                            'no rates enable 
                            dvNumRates.RowFilter = "ID_Acredit = 0  AND  ID_Cur = " & dvMeasures(0)("ID_Cur_Dest")
                            Me.TeldenoMeasures1.CmbRates.Visible() = False
                            Me.TeldenoMeasures1.TxtValue.Visible() = False

                            Me.TeldenoMeasures1.Label2.Visible() = False
                        Case 1
                            'corporative cur
                            'no rates enable 

                            Me.TeldenoMeasures1.CmbRates.Visible() = False
                            Me.TeldenoMeasures1.TxtValue.Visible() = False

                            Me.TeldenoMeasures1.Label2.Visible() = False
                        Case 2
                            'cur must be set with rateCur = 2  and ID cur dest
                            dvNumRates.RowFilter = "ID_Acredit =  " & dvMeasures(0)("ID_Acredit") & " AND  ID_Cur = " & dvMeasures(0)("ID_Cur_Dest")
                            Me.TeldenoMeasures1.CmbRates.Visible() = True
                            Me.TeldenoMeasures1.TxtValue.Visible() = True

                            Me.TeldenoMeasures1.Label2.Visible() = True
                    End Select
                    ' Selects the first rate entry whose item array index 2 equals the stored
                    ' DateRate. If none matches, the combo keeps its previous selection. This runs
                    ' for every Id_Acredit value, even while the rate controls are hidden.
                    For intloop = 0 To Me.TeldenoMeasures1.CmbRates.Items.Count - 1
                        If Me.TeldenoMeasures1.CmbRates.Items(intloop).row.itemarray(2) = dvMeasures(0)("DateRate") Then
                            Me.TeldenoMeasures1.CmbRates.SelectedIndex = intloop
                            Exit For
                        End If
                    Next

                Case dBalance
                    HelpProv.SetHelpKeyword(Me, "Main1263.htm")

                    ' Balances are looked up by the first column of the account chosen in CmbAccx,
                    ' converted to Integer. With no account chosen, SelectedItem is Nothing and
                    ' the call ends in the Catch block.
                    Me.FindBalances(CInt(Me.TeldenoBalance1.CmbAccx.SelectedItem.row.itemarray(0)))

                    Me.TeldenoBalance1.GridControl1.Visible = True
                    Me.TeldenoBalance1.GridControl1.DataSource = dvBalances
                    Me.TeldenoBalance1.GridControl1.Refresh()
                Case dDims

                    HelpProv.SetHelpKeyword(Me, "Main1265.htm")

                    ' The dimension grid stays between BeginInit and EndInit while FindDimensions
                    ' reloads the data for the set and the grid is rebound to dvCrCGeneralDim. It
                    ' is refreshed after the names are updated.
                    Me.TeldenoDimNames1.GridControl1.BeginInit()
                    Me.FindDimensions(SetName)
                    Me.TeldenoDimNames1.GridControl1.Visible = True
                    Me.TeldenoDimNames1.GridControl1.DataSource = dvCrCGeneralDim
                    Me.TeldenoDimNames1.GridControl1.EndInit()
                    Me.update_DimensionsNames()



                    Me.TeldenoDimNames1.GridControl1.Refresh()


            End Select
        Catch ex As Exception
            ' A failure is shown with the exception and the method returns normally, which can
            ' leave the panel partly filled.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the side list for the current dimension from the distinct values of one column in
    ''' the current set's rows; PopulateNode then loads a single member.
    ''' </summary>
    Sub SelectNode(ByVal strDim As String)

        ' Every dimension other than destination first needs the destination panel to report
        ' ChekError = 0. Otherwise DimensionType is switched back to destination, that panel is
        ' raised and nothing is rebuilt.
        If DimensionType <> dDestination Then
            If Me.TeldenoDestination1.ChekError <> 0 Then
                DimensionType = dDestination
                Me.TeldenoDestination1.BringToFront()
                Exit Sub
            End If
        End If

        Try
            Dim BolYaExiste As Boolean = False
            Dim intloop, intloop2 As Integer
            Dim arrItems As New ArrayList
            Select Case DimensionType
                Case dDate
                    HelpProv.SetHelpKeyword(Me, "Main1268.htm")

                    ' The list is cleared before filtering, so a set with no rows leaves it empty
                    ' when the method exits just below.
                    Me.NodeDimDates.Items.Clear()
                    dvDate.RowFilter = "SetName= '" & SetName & "'"
                    If dvDate.Count <= 0 Then
                        Exit Sub
                    End If
                    ' Distinct values of column 3 are kept in first-seen order. The list is seeded
                    ' with row 0, and a row is appended only when no earlier entry compares equal.
                    ' Values "Q1", "Q2", "Q1", "Y" give "Q1", "Q2", "Y". The nested scan grows
                    ' with the square of the row count.
                    arrItems.Add(dvDate(0)(3))
                    For intloop = 0 To dvDate.Count - 1
                        BolYaExiste = False
                        For intloop2 = 0 To arrItems.Count - 1
                            If arrItems(intloop2) = dvDate(intloop)(3) Then
                                BolYaExiste = True
                                Exit For
                            End If
                        Next

                        If BolYaExiste = False Then
                            arrItems.Add(dvDate(intloop)(3))
                        End If


                    Next
                    ' Only the first collected value is tested: if it has zero length nothing is
                    ' added, even when later values are not empty.
                    If Len(arrItems(0)) > 0 Then
                        For intloop = 0 To arrItems.Count - 1
                            Me.NodeDimDates.Items.Add(arrItems(intloop))
                        Next
                        ' In bOnlyTik mode the date grid is shown and only the first entry stays
                        ' enabled, so just one date set can be picked.
                        If bOnlyTik = True Then
                            Me.TeldenoDate1.GridDate.Visible = True


                            'muestra solo 1er set con check e inhabilita el resto de sets en el tree view para que no se pueda seleccionar


                            With Me.NodeDimDates
                                If .Items.Count > 1 Then
                                    For intloop = 1 To .Items.Count - 1
                                        .Items(intloop).Enabled = False
                                    Next
                                End If
                            End With
                        End If
                    End If
                Case dAct
                    HelpProv.SetHelpKeyword(Me, "Main1264.htm")

                    Me.NodeDimAct.Items.Clear()
                    Me.dvActivites.RowFilter = "SetName= '" & SetName & "'"
                    If dvActivites.Count <= 0 Then
                        Exit Sub
                    End If
                    ' Activities are de-duplicated on column 6 in the same way, and no entries are
                    ' disabled in bOnlyTik mode.
                    arrItems.Add(dvActivites(0)(6))
                    For intloop = 0 To dvActivites.Count - 1
                        BolYaExiste = False
                        For intloop2 = 0 To arrItems.Count - 1
                            If arrItems(intloop2) = dvActivites(intloop)(6) Then
                                BolYaExiste = True
                                Exit For
                            End If
                        Next

                        If BolYaExiste = False Then
                            arrItems.Add(dvActivites(intloop)(6))
                        End If


                    Next
                    If Len(arrItems(0)) > 0 Then
                        For intloop = 0 To arrItems.Count - 1
                            Me.NodeDimAct.Items.Add(arrItems(intloop))
                        Next
                    End If

                Case dAcc

                    HelpProv.SetHelpKeyword(Me, "Main1262.htm")
                    Me.NodeDimAcc.Items.Clear()
                    Me.dvAccounts.RowFilter = "SetName= '" & SetName & "'"
                    If dvAccounts.Count <= 0 Then
                        Exit Sub
                    End If
                    ' Accounts are de-duplicated on column 3. In bOnlyTik mode the entries after
                    ' the first are disabled as for dates, without changing grid visibility.
                    arrItems.Add(dvAccounts(0)(3))
                    For intloop = 0 To dvAccounts.Count - 1
                        BolYaExiste = False
                        For intloop2 = 0 To arrItems.Count - 1
                            If arrItems(intloop2) = dvAccounts(intloop)(3) Then
                                BolYaExiste = True
                                Exit For
                            End If
                        Next

                        If BolYaExiste = False Then
                            arrItems.Add(dvAccounts(intloop)(3))
                        End If


                    Next
                    If Len(arrItems(0)) > 0 Then
                        For intloop = 0 To arrItems.Count - 1
                            Me.NodeDimAcc.Items.Add(arrItems(intloop))
                        Next
                        If bOnlyTik = True Then


                            'muestra solo 1er set con check e inhabilita el resto de sets en el tree view para que no se pueda seleccionar


                            With Me.NodeDimAcc
                                If .Items.Count > 1 Then
                                    For intloop = 1 To .Items.Count - 1
                                        .Items(intloop).Enabled = False
                                    Next
                                End If
                            End With
                        End If
                    End If

                Case dMeas
                    HelpProv.SetHelpKeyword(Me, "Main1267.htm")
                    Me.NodeMeasures.Items.Clear()
                    Me.dvMeasures.RowFilter = "SetName= '" & SetName & "'"
                    If dvMeasures.Count <= 0 Then
                        Exit Sub
                    End If
                    ' Measures are de-duplicated on the Name column, and the empty-first-value
                    ' rule below applies as well.
                    arrItems.Add(dvMeasures(0)("Name"))
                    For intloop = 0 To dvMeasures.Count - 1
                        BolYaExiste = False
                        For intloop2 = 0 To arrItems.Count - 1
                            If arrItems(intloop2) = dvMeasures(intloop)("Name") Then

                                BolYaExiste = True
                                Exit For
                            End If
                        Next

                        If BolYaExiste = False Then
                            arrItems.Add(dvMeasures(intloop)("Name"))

                        End If
                    Next
                    If Len(arrItems(0)) > 0 Then
                        For intloop = 0 To arrItems.Count - 1
                            Me.NodeMeasures.Items.Add(arrItems(intloop))
                        Next
                    End If
            End Select
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Sub AddDimension()

        ' The single-set checks run before DimensionType is updated from the selected node, so
        ' they test the type current before this call. A second date set is refused whenever node
        ' 1 has children. A second account set is refused only when the target cube type combo is
        ' at index 2.
        If bOnlyTik = True Then

            If DimensionType = dDate Then
                If Me.SmTrViewCube.Items(1).Items.Count > 0 Then
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Allowed only one set in", Nothing) + vbCrLf + vbCrLf + IXRERIA.LANG.Language.ModLang.TXT(dDate, Nothing))
                    Exit Sub
                End If
            End If

            If DimensionType = dAcc Then
                If Me.SmTrViewCube.Items(3).Items.Count > 0 Then
                    If Me.TeldenoDestination1.CmbCubeTypeTarget.SelectedIndex = 2 Then
                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Allowed only one set in", Nothing) + vbCrLf + vbCrLf + IXRERIA.LANG.Language.ModLang.TXT(dAcc, Nothing))
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' A selected top-level node fixes the dimension by index: 1 dates, 2 activities, 3
        ' accounts, 6 measures. Other indexes, or a child node, keep the current DimensionType.
        If (Me.SmTrViewCube.SelectedItem.ParentItem Is Nothing) = True Then
            Select Case Me.SmTrViewCube.SelectedItem.Index
                Case 1
                    DimensionType = dDate
                Case 3
                    DimensionType = dAcc
                Case 2
                    DimensionType = dAct
                Case 6
                    DimensionType = dMeas

            End Select
        End If

        Dim strDim As String
        ' Measures ask for the name with getInputBox(1) and other dimensions with getInputBox(0).
        ' A name for which FindInvalidChars returns any non-blank text is refused, and that text
        ' is shown.
        If DimensionType = dMeas Then
            strDim = Me.getInputBox(1)
            Dim StrValidator As String = Trim(MivibexStrings.FindInvalidChars(strDim))
            If Len(StrValidator) > 0 Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & StrValidator, MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' A measure may not share its name with a dimension of the same set: dvDimensions is
            ' filtered on SetName and Dim_Name, and any match stops the add. dvMeasures is also
            ' left filtered to the set.
            Dim strFilter As String = "SetName= '" & SetName & "'"
            dvMeasures.RowFilter = strFilter
            dvDimensions.RowFilter = strFilter
            dvDimensions.RowFilter = strFilter & " AND Dim_Name = '" & strDim & "'"
            If dvDimensions.Count > 0 Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT(" MEASURE : ", Nothing) & strDim & vbCrLf & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("Exist like Dimension. Please Reanme it", Nothing), MsgBoxStyle.Critical, "Save Settings")
                Exit Sub
            End If

        Else
            strDim = Me.getInputBox(0)
            Dim StrValidator As String = Trim(MivibexStrings.FindInvalidChars(strDim))
            If Len(StrValidator) > 0 Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & StrValidator, MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        ' A blank or whitespace-only name is dropped here, after the character check has already
        ' run.
        If Len(Trim(strDim)) = 0 Then Exit Sub

        Try

            ' Each branch selects the new member through its Filter method and saves. Only when
            ' SaveSettings returns zero is the name added under the top-level node whose index
            ' matches the mapping above; any other result leaves the tree unchanged.
            Select Case DimensionType
                Case dDate

                    Me.FilterDate(SetName, strDim)
                    ' A new date member starts with the first date type before it is saved.
                    Me.TeldenoDate1.CmbDateType.SelectedIndex = 0

                    If SaveSettings() <> 0 Then
                        Exit Sub
                    End If
                    Me.SetItemInTreeView(strDim, 1)

                Case dAct
                    Me.FilterAct(SetName, strDim)
                    If SaveSettings() <> 0 Then
                        Exit Sub
                    End If
                    Me.SetItemInTreeView(strDim, 2)

                    ' These activity defaults are applied after the save and the tree update above
                    ' have run.
                    Me.TeldenoActivities1.CmbActx.SelectedItem = 0
                    Me.TeldenoActivities1.CmbOBS.SelectedItem = 0
                    Me.TeldenoActivities1.ChckDefault.Checked = True

                Case dAcc
                    Me.FilterAcc(SetName, strDim)
                    If SaveSettings() <> 0 Then
                        Exit Sub
                    End If
                    Me.SetItemInTreeView(strDim, 3)

                Case dMeas

                    Me.FilterMeasures(SetName, strDim)
                    If SaveSettings() <> 0 Then Exit Sub
                    Me.SetItemInTreeView(strDim, 6)

            End Select
        Catch soex As StackOverflowException
            ' Errors are shown with their full text and a title naming the step; the method then
            ' returns.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(soex.ToString, MsgBoxStyle.Critical, "Stack Add Dimension")
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Add Dimension")
        End Try

    End Sub
    ''' <summary>
    ''' Finds or creates the child of top-level node ind whose text equals strDim, so an existing
    ''' name is never added twice.
    ''' </summary>
    Sub SetItemInTreeView(ByVal strDim As String, ByVal ind As Integer)
        Dim nodLoop As Xceed.SmartUI.SmartItem
        Dim BolAdd As Boolean
        Dim nodFound As Xceed.SmartUI.SmartItem = Nothing

        With Me.SmTrViewCube.Items(ind)
            ' The scan does not stop at a match, so if several children have equal text the last
            ' one is used.
            For Each nodLoop In .Items
                If nodLoop.Text = strDim Then
                    BolAdd = True
                    nodFound = nodLoop
                End If
            Next
            If BolAdd = False Then
                .Items.Add(strDim)
                nodFound = .Items(.Items.Count - 1)
            End If
            ' After an append, the last child is the new name; otherwise the matching item is used. It is selected and clicked.
            nodFound.Selected = True
            nodFound.DoClick()
        End With
    End Sub
End Class
