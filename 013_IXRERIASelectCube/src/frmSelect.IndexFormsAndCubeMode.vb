' Manages the cube-set editor's side dialogs and navigation, and closes the editor.
' ChkFormIndexStatus closes the frmIndexes dialogs by mode. Each dialog's Closing handler copies
' its result into a filter panel, then disposes the dialog and clears its field. Tree selection
' goes through ItemClick, which sets DimensionType, the help keyword and the front panel, closes
' dialogs the new dimension doesn't use, and loads data through RefreshControl, PopulateNode or
' SelectNode. SetCubeMode enables or locks tree items and dimension cells from the selected cube
' type, and copy, rename, calculated-measure loading and duplicate lookup all key on SetName.
Imports System.Drawing
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls.TreeView
Imports Xceed.SmartUI.Controls.ExplorerTaskPane
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UI.BackGrounds

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

#Region "Check Closed Forms Declarations"
    ''' <summary>
    ''' Closes dialogs by mode and sets each field to Nothing: 0 closes all five, 1 only frmAccounts
    ''' and frmSumGroups, and 2 frmObs, frmActivities and frmAccDefault; any other value closes
    ''' nothing. ItemClick passes 1 for node 2 (dAct) and 2 for node 3 (dAcc), so frmAccounts and
    ''' frmSumGroups, which both fill TeldenoAccounts1's filter, survive a move to node 3, and
    ''' frmActivities and frmAccDefault, which fill TeldenoActivities1, survive a move to node 2.
    ''' </summary>
    Private Sub ChkFormIndexStatus(ByVal closeMode As Integer)
        Select Case closeMode
            Case 0
                If Not frmObs Is Nothing Then
                    frmObs.Close()
                    frmObs = Nothing
                End If
                If Not frmActivities Is Nothing Then
                    frmActivities.Close()
                    frmActivities = Nothing
                End If
                If Not frmAccounts Is Nothing Then
                    frmAccounts.Close()
                    frmAccounts = Nothing
                End If
                If Not frmSumGroups Is Nothing Then
                    frmSumGroups.Close()
                    frmSumGroups = Nothing
                End If
                If Not frmAccDefault Is Nothing Then
                    frmAccDefault.Close()
                    frmAccDefault = Nothing
                End If
            Case 1
                If Not frmAccounts Is Nothing Then
                    frmAccounts.Close()
                    frmAccounts = Nothing
                End If
                If Not frmSumGroups Is Nothing Then
                    frmSumGroups.Close()
                    frmSumGroups = Nothing
                End If
            Case 2
                If Not frmObs Is Nothing Then
                    frmObs.Close()
                    frmObs = Nothing
                End If
                If Not frmActivities Is Nothing Then
                    frmActivities.Close()
                    frmActivities = Nothing
                End If
                If Not frmAccDefault Is Nothing Then
                    frmAccDefault.Close()
                    frmAccDefault = Nothing
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the Closing handlers below run. Each field is Nothing while no dialog
    ''' of its kind is open, which the Nothing checks in ChkFormIndexStatus rely on.
    ''' </summary>
    Private WithEvents frmActivities As frmIndexes
    Private WithEvents frmSumGroups As frmIndexes
    Private WithEvents frmAccounts As frmIndexes
    Private WithEvents frmAccDefault As frmIndexes

    ''' <summary>
    ''' On OK, marks the activities filter active (button image 1, Panel2 shown), fills its label
    ''' and member boxes and enables BtnIndex; any other result copies nothing. Either way the
    ''' dialog is disposed, the main form restored to Normal and the field cleared.
    ''' </summary>
    Private Sub frmActivities_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles frmActivities.Closing
        With frmActivities
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                With TeldenoActivities1.TeldenoFilter1
                    .BtnFilter.ImageIndex = 1
                    .Panel2.Visible = True
                    ' Unlike the accounts handlers, which copy the dialog's iLevel, this handler
                    ' always puts the fixed value 10 in the label.
                    .TxtLabel.Text = 10
                    .TxtMember.Text = frmActivities.strMember
                End With
                TeldenoActivities1.BtnIndex.Enabled = True
            Else
            End If
            .Dispose()
            Me.WindowState = FormWindowState.Normal
            frmActivities = Nothing
        End With
    End Sub

    ''' <summary>
    ''' OK only ticks ChckDefault on the activities panel; after any result the dialog is disposed,
    ''' the form restored and the field cleared.
    ''' </summary>
    Private Sub frmAccDefault_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles frmAccDefault.Closing
        With frmAccDefault
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                TeldenoActivities1.ChckDefault.Checked = True
            Else
            End If
            .Dispose()
            Me.WindowState = FormWindowState.Normal
            frmAccDefault = Nothing
        End With
    End Sub
    ''' <summary>
    ''' Copies the dialog's iLevel and strMember into the accounts filter only when the result is OK
    ''' and DimensionType is dAcc; dDestination and any other type copy nothing. Dispose, clearing
    ''' and restoring run after the With block on every result.
    ''' </summary>
    Private Sub frmAccounts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles frmAccounts.Closing
        With frmAccounts
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                ' The branch follows DimensionType as ItemClick last set it, not which dialog is
                ' closing.
                Select Case DimensionType
                    Case dDestination
                    Case dAcc
                        With TeldenoAccounts1.TeldenoFilter1
                            .BtnFilter.ImageIndex = 1
                            .Panel2.Visible = True
                            .TxtLabel.Text = frmAccounts.iLevel
                            .TxtMember.Text = frmAccounts.strMember
                        End With
                End Select
            Else
            End If
        End With
        frmAccounts.Dispose()
        frmAccounts = Nothing
        Me.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' Fills the same TeldenoAccounts1 filter as frmAccounts_Closing. If both dialogs close with
    ''' OK, the one that closes last decides the label and member shown.
    ''' </summary>
    Private Sub frmSumGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles frmSumGroups.Closing
        With frmSumGroups
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                Select Case DimensionType
                    Case dDestination
                    Case dAcc
                        With TeldenoAccounts1.TeldenoFilter1
                            .BtnFilter.ImageIndex = 1
                            .Panel2.Visible = True
                            .TxtLabel.Text = frmSumGroups.iLevel
                            .TxtMember.Text = frmSumGroups.strMember
                        End With
                End Select
            Else
            End If
            .Dispose()
            frmSumGroups = Nothing
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        End With
    End Sub


    ''' <summary>
    ''' Only when RunMode is False does it close every index dialog and, if the dataset has pending
    ''' changes, ask Yes/No/Cancel. Yes saves through ChekErrAndSave, No drops the changes, and
    ''' Cancel keeps the form open. Exceptions in the prompt path land in the empty inner Catch, and
    ''' the outer Try absorbs anything the disposal throws, so closing continues.
    ''' </summary>
    Private Sub frmSelect_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Try
                If RunMode = False Then
                    ChkFormIndexStatus(0)
                    If DsDefineCube1.HasChanges Then
                        Select Case MsgLogBox.MsgBox(ModLang.TXT("Do you Want to to Save Changes?"), MsgBoxStyle.YesNoCancel)
                            Case Windows.Forms.DialogResult.Yes
                                ' If ChekErrAndSave throws, the inner Catch takes it, e.Cancel
                                ' stays False and the Finally still disposes the dataset, so the
                                ' form closes.
                                ChekErrAndSave()
                            Case Windows.Forms.DialogResult.No
                            Case Windows.Forms.DialogResult.Cancel
                                e.Cancel = True
                                Exit Sub
                        End Select
                    Else
                    End If

                End If
            Catch ex As Exception
            Finally
                ' This block runs on every path through the Try; unless Cancel keeps the form open, the
                ' dataset field is Nothing afterwards.
                If Not e.Cancel Then
                    ' The connection is disposed, but unlike the dataset its field keeps the
                    ' reference.
                    DsDefineCube1.Dispose()
                    DsDefineCube1 = Nothing
                    SqlConnection1.Dispose()
                End If
            End Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Asks for a set name, makes its cube and destination rows (FilterSetName), gives the destination the current
    ''' set's values, then copies the current set's dimensions and measures under it through InsertNewSet, which
    ''' saves and selects it.
    ''' </summary>
    Private Sub CopySet()
        Dim strsetName As String
        ' InputBox offers the current SetName as the default. Cancel or an emptied box returns "",
        ' which ends the copy before any row is made.
        strsetName = InputBox("Write Cube Set  Name ", "Set Name", SetName)
        If strsetName = "" Then Exit Sub
        ' FindInvalidChars returns the offending characters. After trimming, any nonempty result
        ' is shown and stops the copy.
        Dim ErrCarac As String = Trim(FindInvalidChars(strsetName))
        If Len(ErrCarac) > 0 Then
            MsgLogBox.MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & ErrCarac, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' A name that FindDuplicates finds among the set's dimensions and measures ends the copy.
        If FindDuplicates(strsetName) <> "" Then Exit Sub
        ' The current set's values of a column, once each; Nothing when the set has no rows there.
        Dim names = Function(tbl As DataTable, col As String) As String()
                        ' Rows come from a DataTable.Select filter on the current SetName, are
                        ' mapped to text with CStr and made unique with Distinct, so a name that
                        ' appears on two rows is passed once.
                        Dim n As String() = tbl.Select("SetName = '" & SetName & "'").Select(Function(r) CStr(r(col))).Distinct.ToArray
                        Return If(n.Length = 0, Nothing, n)
                    End Function
        ' Must run before the destination copy below, which looks up rows under the new name that
        ' this call creates.
        FilterSetName(strsetName)
        ' The copy's destination, which FilterSetName makes blank, takes the current set's values (cube file, cube
        ' name, options), as the rest of the set is copied.
        With DsDefineCube1.tblCrCDestination
            ' The source rows are taken once. If the current set has no destination row, Length 0
            ' leaves the new row's blank values unchanged.
            Dim src As System.Data.DataRow() = .Select("SetName = '" & SetName & "'")
            For Each dest As System.Data.DataRow In .Select("SetName = '" & strsetName & "'")
                For Each c As DataColumn In .Columns
                    ' SetNameColumn is skipped so the row stays under the new name. Example: a
                    ' source row (SetName A, cube name X) and a new row (SetName B, blank) end as
                    ' (B, X).
                    If src.Length > 0 AndAlso c IsNot .SetNameColumn Then dest(c) = src(0)(c)
                Next
            Next
        End With
        With DsDefineCube1
            ' All five arrays are built while SetName still names the old set, because arguments
            ' are evaluated before InsertNewSet runs and selects the copy. The order is date type,
            ' activities and account dimension names, measure names, calculated measure names,
            ' then the new name.
            InsertNewSet(names(.tblCrCDateType, "Dim_Name"), names(.tblCrCActivities, "Dim_Name"), names(.tblCrcAccount, "Dim_Name"), names(.tblCrCMeasures, "Name"), names(.tblCrcCalcMeasures, "CalcMeasName"), strsetName)
        End With
    End Sub
    ''' <summary>
    ''' ItemClick hides the four set tasks, so they are shown again here whether the copy ran or
    ''' stopped early.
    ''' </summary>
    Private Sub tskCopySet_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles tskCopySet.Click

        CopySet()
        TskAddNew.Visible = True
        tskCopySet.Visible = True
        TskRemoveSet.Visible = True
        TskRenameSet.Visible = True
    End Sub


    ''' <summary>
    ''' Drops the views first, then renames the set in the dataset through RenameSetInDset, then
    ''' shows the set tasks again as after a copy.
    ''' </summary>
    Private Sub TskRenameSet_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskRenameSet.Click
        ' DeleteViews logs and reports a connection it can't open itself, and the rename still runs.
        Try
            DeleteViews()
        Catch
        End Try
        RenameSetInDset()

        TskAddNew.Visible = True
        tskCopySet.Visible = True
        TskRemoveSet.Visible = True
        TskRenameSet.Visible = True
    End Sub

    Private Sub Group1_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles Group1.Click

    End Sub

    Private Sub GroupDefinitions_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles GroupDefinitions.Click

    End Sub

    ''' <summary>
    ''' Reads the type code from column 0 of each selected cube type. Pivot enables every top-level
    ''' tree item and the children of items 1 and 3, shows the grids, clears bOnlyTik and makes
    ''' dimension captions editable. Function and Reports switch the form to the bOnlyTik state.
    ''' Each item has its own Try, so a failure on one doesn't stop the loop, and with several
    ''' selected types the last one handled leaves its settings in force.
    ''' </summary>
    Public Sub SetCubeMode()
        Dim i As Integer
        Dim iItem As Integer

        With TeldenoDestination1.CmbCubeTypeTarget.SelectedItems()
            For iItem = 0 To .Count
                Try
                    Select Case CInt(.Item(iItem).item(0))
                        Case DefineCube.CubeType.Pivot
                            For i = 0 To SmTrViewCube.Items.Count - 1
                                SmTrViewCube.Items.Item(i).Enabled = True
                            Next

                            With TeldenoActivities1
                                .GridControl1.Visible = True
                                .ChckShowAccinAct.Enabled = True
                                .ChckDefault.Enabled = True
                            End With
                            TeldenoAccounts1.GridControl1.Visible = True
                            TeldenoDate1.GridDate.Visible = True
                            bOnlyTik = False
                            TeldenoDimNames1.GridControl1.Columns("Caption").ReadOnly = False
                            For i = 0 To SmTrViewCube.Items.Item(3).Items.Count - 1
                                SmTrViewCube.Items.Item(3).Items.Item(i).Enabled = True
                            Next
                            For i = 0 To SmTrViewCube.Items.Item(1).Items.Count - 1
                                SmTrViewCube.Items.Item(1).Items.Item(i).Enabled = True
                            Next
                            TeldenoDimNames1.GridControl1.ReadOnly = False

                        Case DefineCube.CubeType.Function, DefineCube.CubeType.Reports
                            ' Tests the first selected item, not the one at iItem, so a 0 there
                            ' sends every Function or Reports entry to the Else branch.
                            If .Item(0).item(0) <> 0 Then
                                bOnlyTik = True
                                For i = 0 To SmTrViewCube.Items.Count - 1
                                    Select Case i
                                        ' Items 0 to 3 and 6 are enabled and 4 is disabled. Index
                                        ' 5 changes no Enabled state but locks the dimension-name
                                        ' grid; items past 6 are left alone.
                                        Case 0, 1, 2, 3, 6
                                            SmTrViewCube.Items.Item(i).Enabled = True
                                        Case 4
                                            SmTrViewCube.Items.Item(i).Enabled = False
                                        Case 5
                                            TeldenoDimNames1.GridControl1.Columns("Caption").ReadOnly = True
                                            Dim dtrw As Xceed.Grid.DataRow

                                            For Each dtrw In TeldenoDimNames1.GridControl1.DataRows
                                                With dtrw
                                                    ' Only rows of the current set change; the
                                                    ' comparison ignores case.
                                                    If StrComp(.Cells("SetName").Value.ToString, SetName, CompareMethod.Text) = 0 Then
                                                        Select Case .Cells("Dim_Name").Value.ToString
                                                            ' GenAtt keeps an editable Include. Firma, Money
                                                            ' Group and OpenBalance are forced on and locked,
                                                            ' and every other row's Include is locked at its
                                                            ' current value. All non-GenAtt rows get Caption
                                                            ' reset to Dim_Name; for example, a Firma row with
                                                            ' Include False and caption "Company" ends as
                                                            ' Include True, caption "Firma", locked.
                                                            Case "GenAtt"
                                                                .Cells("Include").ReadOnly = False
                                                            Case "Firma", "Money Group", "OpenBalance"
                                                                If .Cells("Include").Value = False Then .Cells("Include").Value = True
                                                                If .Cells("Caption").Value <> .Cells("Dim_Name").Value Then .Cells("Caption").Value = .Cells("Dim_Name").Value
                                                                .Cells("Include").ReadOnly = True
                                                            Case Else
                                                                If .Cells("Caption").Value <> .Cells("Dim_Name").Value Then .Cells("Caption").Value = .Cells("Dim_Name").Value
                                                                .Cells("Include").ReadOnly = True
                                                        End Select
                                                    End If
                                                End With
                                            Next
                                    End Select
                                Next
                                With TeldenoActivities1
                                    .GridControl1.Visible = False
                                    .ChckShowAccinAct.Enabled = False
                                End With
                                TeldenoDate1.GridDate.Visible = True
                                TeldenoAccounts1.GridControl1.Visible = False
                                TeldenoDate1.GridDate.Visible = False
                                ' Runs after bOnlyTik is set True and the activities and accounts
                                ' grids are hidden.
                                CheckDimensionsforTik()
                            Else
                                ' A 0 in the first selected item only clears bOnlyTik; grids and
                                ' tree items keep whatever state they had.
                                bOnlyTik = False
                            End If

                    End Select
                Catch ex As Exception
                End Try
            Next
        End With
    End Sub

    ''' <summary>
    ''' Handles every tree selection. A node without ParentItem is dispatched by its own Index, a
    ''' child by its parent's Index. Each index maps to one DimensionType and help keyword: 0
    ''' dDestination, 1 dDate, 2 dAct, 3 dAcc, 4 dBalance, 5 dDims, 6 dMeas, 7 dCalcMeas.
    ''' </summary>
    Public Sub ItemClick(ByVal e As Node)
        Me.GroupDefinitions.Expanded = True
        ' The set tasks are hidden on each click; the copy and rename handlers show them again.
        Me.TskAddNew.Enabled = False
        TskAddNew.Visible = False
        tskCopySet.Visible = False
        TskRemoveSet.Visible = False
        TskRenameSet.Visible = False
        If e.ParentItem Is Nothing Then
            Select Case e.Index
                ' Indexes 0 to 5 caption the group with TXT(dAct); 6, 7 and any higher index use
                ' TXT(dMeas).
                Case 0 To 5
                    Me.GroupDefinitions.Text = TXT(dAct)
                Case Else
                    Me.GroupDefinitions.Text = TXT(dMeas)
            End Select
            ' ctlview1 comes forward first; cases 4 and 5 then raise their own panels above it.
            Me.ctlview1.BringToFront()
            Me.Refresh()
            Select Case e.Index
                Case 0
                    Me.ChkFormIndexStatus(0)
                    DimensionType = dDestination
                    HelpProv.SetHelpKeyword(Me, "Main1261.htm")
                    RefreshControl(False)
                    Me.PopulateNode(e.Text)
                Case 1
                    HelpProv.SetHelpKeyword(Me, "Main1268.htm")
                    Me.ChkFormIndexStatus(0)
                    Me.Refresh()
                    DimensionType = dDate
                    RefreshControl(True)
                    Me.SelectNode(e.Text)
                Case 3
                    HelpProv.SetHelpKeyword(Me, "Main1262.htm")
                    Me.ChkFormIndexStatus(2)
                    DimensionType = dAcc
                    RefreshControl(True)
                    Me.SelectNode(e.Text)
                Case 2
                    HelpProv.SetHelpKeyword(Me, "Main1264.htm")
                    Me.ChkFormIndexStatus(1)
                    RefreshControl(True)
                    DimensionType = dAct
                    Me.SelectNode(e.Text)
                Case 4
                    HelpProv.SetHelpKeyword(Me, "Main1263.htm")
                    Me.ChkFormIndexStatus(0)
                    Me.TeldenoBalance1.BringToFront()
                    Me.Refresh()
                    DimensionType = dBalance
                    RefreshControl(False)
                    Me.PopulateNode(e.Text)
                Case 5
                    HelpProv.SetHelpKeyword(Me, "Main1265.htm")
                    Me.ChkFormIndexStatus(0)
                    Me.TeldenoDimNames1.BringToFront()
                    Me.Refresh()
                    DimensionType = dDims
                    RefreshControl(False)
                    Me.PopulateNode(e.Text)
                Case 6
                    HelpProv.SetHelpKeyword(Me, "Main1267.htm")
                    Me.ChkFormIndexStatus(0)
                    Me.Refresh()
                    DimensionType = dMeas
                    ' Measures and calculated measures are the only nodes that pass a second False
                    ' to RefreshControl.
                    RefreshControl(True, False)
                    Me.SelectNode(e.Text)
                ' Closes no dialogs and loads nothing itself; it only sets the type and expands
                ' NodeCalcMeasures, whose children LoadCalcMeasures fills.
                Case 7
                    HelpProv.SetHelpKeyword(Me, "Main1266.htm")
                    DimensionType = dCalcMeas
                    RefreshControl(True, False)
                    Me.NodeCalcMeasures.Expanded = True
            End Select
        Else
            ' For a child, this first pass sets DimensionType and the help keyword from the
            ' parent; parents 0 and 4 refresh nothing.
            Select Case e.ParentItem.Index
                Case 0
                    DimensionType = dDestination
                    HelpProv.SetHelpKeyword(Me, "Main1261.htm")
                Case 1
                    DimensionType = dDate
                    RefreshControl(True)
                    HelpProv.SetHelpKeyword(Me, "Main1268.htm")
                Case 3
                    DimensionType = dAcc
                    HelpProv.SetHelpKeyword(Me, "Main1262.htm")
                    RefreshControl(True)
                Case 2
                    HelpProv.SetHelpKeyword(Me, "Main1264.htm")
                    DimensionType = dAct
                    RefreshControl(True)
                Case 4
                    HelpProv.SetHelpKeyword(Me, "Main1263.htm")
                    DimensionType = dBalance
                Case 5
                    HelpProv.SetHelpKeyword(Me, "Main1265.htm")
                    DimensionType = dDims
                    RefreshControl(False)
                Case 6
                    HelpProv.SetHelpKeyword(Me, "Main1267.htm")
                    DimensionType = dMeas
                    RefreshControl(True, False)
                Case 7
                    HelpProv.SetHelpKeyword(Me, "Main1266.htm")
                    DimensionType = dCalcMeas
                    RefreshControl(True, False)
            End Select
            Select Case e.ParentItem.Index
                Case 1, 2, 3, 6
                    ' If the parent's text already equals TXT(DimensionType), ignoring case, no
                    ' panel is raised. Otherwise the panel for the type comes forward and is
                    ' refreshed; for example, a child of node 3 whose parent text differs from
                    ' TXT(dAcc) raises TeldenoAccounts1.
                    If StrComp(TXT(DimensionType), e.ParentItem.Text, CompareMethod.Text) = 0 Then
                    Else
                        Select Case DimensionType
                            Case dDate
                                TeldenoDate1.BringToFront()
                                Me.Refresh()
                                RefreshControl(True)
                            Case dAcc
                                TeldenoAccounts1.BringToFront()
                                Me.Refresh()
                                RefreshControl(True)
                            Case dAct
                                TeldenoActivities1.BringToFront()
                                Me.Refresh()
                                RefreshControl(True)
                            Case dMeas
                                TeldenoMeasures1.BringToFront()
                                Me.Refresh()
                                RefreshControl(True, False)
                        End Select
                    End If
                    ' PopulateNode runs at most once, with the clicked node's text, and only if
                    ' some item under the parent is selected. The wait cursor covers that scan.
                    Cursor = Cursors.WaitCursor
                    If e.ParentItem.Items.Count > 0 Then
                        Dim itm As SmartItem
                        For Each itm In e.ParentItem.Items
                            If itm.Selected = True Then
                                PopulateNode(e.Text)
                                Exit For
                            End If
                        Next
                    End If
                    Cursor = Cursors.Default
                ' A calculated measure child only raises ctlview1; the first pass already set
                ' dCalcMeas.
                Case 7
                    DimensionType = dCalcMeas
                    Me.ctlview1.BringToFront()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sends each selection change through ItemClick, with the selected item cast to Node.
    ''' </summary>
    Private Sub SmTrViewCube_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmTrViewCube.SelectedItemChanged
        Dim nd As Node
        nd = DirectCast(DirectCast(sender, SmartTreeView).SelectedItem, Node)
        ItemClick(nd)
    End Sub

    Private Sub ChkGEtNameFromData_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)

    End Sub


    Private Sub tskSave_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tskSave.Resize

        ' The gradient is rebuilt at the new width and height so the background matches the
        ' control's size.
        tskSave.BackgroundImage = Gradient.MelvoTixGradient1(0, 0, tskSave.Width, tskSave.Height)
    End Sub

    Private Sub tskSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tskSave.Click
        tskSave.BackgroundImage = Gradient.MelvoTixGradient1(0, 0, tskSave.Width, tskSave.Height)

    End Sub

    ''' <summary>
    ''' At minimum form width, Panel1 is set to 148 pixels wide.
    ''' </summary>
    Private Sub frmSelect_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.Size.Width = MinimumSize.Width Then
            Dim loc As Point = New Point(364, 0)
            Me.Panel1.Width = 148
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Shows the current set's calculated measures as NodeCalcMeasures children in Order_ID order.
    ''' With no rows, it disables the node, hides the clear task and returns before Clear, so the
    ''' old children stay but are disabled.
    ''' </summary>
    Private Sub LoadCalcMeasures()

        Try
            ' Single quotes are doubled for the RowFilter expression: a set named A'B gives the
            ' filter SetName ='A''B'.
            dvCalcMeasures.RowFilter = "SetName ='" & Replace(SetName, "'", "''") & "'"
            dvCalcMeasures.Sort = "Order_ID"
            Dim I As Integer
            If dvCalcMeasures.Count = 0 Then
                Me.NodeCalcMeasures.Enabled = False
                Me.TskClearMeasures.Visible = False
                Me.TskClearMeasures.Enabled = False
                Return
            End If
            Me.NodeCalcMeasures.Enabled = True
            Me.TskClearMeasures.Visible = True
            Me.TskClearMeasures.Enabled = True
            With NodeCalcMeasures.Items
                .Clear()
                For I = 0 To dvCalcMeasures.Count - 1
                    .Add(dvCalcMeasures(I).Item("CalcMeasName"))
                Next
            End With

            ' The node is left collapsed after reload; ItemClick expands it for index 7.
            NodeCalcMeasures.Expanded = False
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns strFind when the current set already has a dimension (by SetName and Dim_Name) or
    ''' else a measure (by SetName and Name) with that name. Otherwise, or after an error shown
    ''' through MsgLogBox, it returns "". Each Sort is set to the two key columns because
    ''' DataView.Find matches its key array against the sort columns in order; this also changes the
    ''' row order of these views for other readers.
    ''' </summary>
    Function FindDuplicates(ByVal strFind As String) As String
        Try
            Dim vKey(1) As Object
            FindDuplicates = CType(False, String)
            dvDimensions.Sort = "SetName, Dim_Name"
            vKey(0) = SetName
            vKey(1) = strFind
            ' Example: SetName S and strFind Firma find the dvDimensions row (S, Firma) and return
            ' Firma. A miss gives -1, and the measures are searched next.
            Dim idx As Integer = dvDimensions.Find(vKey)
            If idx >= 0 Then
                FindDuplicates = strFind
                Exit Function
            End If
            dvMeasures.Sort = "SetName, Name"
            vKey(0) = SetName
            vKey(1) = strFind
            idx = dvMeasures.Find(vKey)
            If idx >= 0 Then
                FindDuplicates = strFind
                Exit Function
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        ' Reached when neither view matches, and also after a caught exception.
        FindDuplicates = ""
    End Function
End Class
