' Handles the calculated-measure tasks and the activity and account control events of the cube
' selection form. Measures picked in the pivot editor dialog are added as rows to dvCalcMeasures
' and shown as items in NodeCalcMeasures, and the clear task removes both and saves settings. The
' activity and account controls raise events that narrow dvMergeTypeRAnk by the selected level
' name, or that open or restore frmIndexes windows over data views filled through SqlConnection1
' on first use. The windows frmObs, frmActivities and frmAccDefault share one filter built from
' the selected activity index and OBS name, and it is pushed to each open one when that selection
' changes.
Imports IXRERIA.Logs
Imports IXRERIA.LANG
Imports IXRERIA.DefineCubeControls
Imports IXRERIA.DefineCube
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Controls"
#End Region


    ''' <summary>
    ''' Opens the pivot measure editor for the current set's cube, then appends each returned
    ''' measure name to dvCalcMeasures and NodeCalcMeasures unless it is already listed. Afterwards
    ''' it shows or hides the clear task depending on whether any items remain.
    ''' </summary>
    Private Sub TskCalcMeasure_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskCalcMeasure.Click
        Try

            Dim str, folder As String
            Dim DRV_Set As DataRowView
            Dim EP As Measures.CreateMeasures.EditPivot
            Dim measureNames As Array
            Dim alreadyListed As Boolean

            Try


                dvDestination.RowFilter = ""
                ' Narrows the destination view to the current set, so index 0 below is that set's
                ' row.
                dvDestination.RowFilter = "SetName ='" & SetName & "'"
                folder = dvDestination(0)("Server")
                ' Drops the last four characters of the server file path and appends a backslash,
                ' so "C:\Cubes\Sales.abc" gives the folder "C:\Cubes\Sales\" and str becomes that
                ' folder plus the cube name and ".xml".
                folder = folder.Substring(0, folder.Length - 4) & "\"
                str = folder & dvDestination(0)("CubeName") & ".xml"

                ' Only the server file is checked here; the derived xml path is passed to the
                ' editor unchecked.
                If File.Exists(dvDestination(0)("Server")) = False Then
                    Msg.MsgBox(dvDestination(0)("Server") & vbNewLine & Language.ModLang.TXT(" not found"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If


                EP = New Measures.CreateMeasures.EditPivot(str, dvDestination(0)("Server"), CStr(dvDestination(0)("CubeName")))
                With EP
                    ' On cancel, EP is set to Nothing before Exit Sub so the Finally block does
                    ' not dispose it a second time.
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        measureNames = .ARRMEAS
                    Else
                        EP.Dispose()
                        EP = Nothing
                        DRV_Set = Nothing
                        Exit Sub
                    End If
                End With

                If Not measureNames Is Nothing Then
                    For x As Integer = 0 To UBound(measureNames)
                        alreadyListed = False
                        NodeCalcMeasures.Enabled = True
                        ' Compares trimmed text, so a returned name " Margin" counts as already
                        ' listed if the tree holds "Margin".
                        For i As Integer = 0 To NodeCalcMeasures.Items.Count - 1

                            If Trim(NodeCalcMeasures.Items(i).Text) = Trim(measureNames(x)) Then
                                alreadyListed = True
                                Exit For
                            End If
                        Next
                        If alreadyListed Then Continue For

                        Dim reason As String = ""
                        ' A non-empty reason stops the whole loop, so names earlier in the array
                        ' that were already added stay added and later ones are never processed.
                        reason = FindDuplicates(measureNames(x))
                        If reason <> "" Then
                            Msg.MsgBox(reason & " " & Language.ModLang.TXT("This name exists. Please Try again"))
                            Exit Sub

                        End If

                        DRV_Set = dvCalcMeasures.AddNew()
                        DRV_Set("SetName") = SetName
                        DRV_Set("CalcMeasName") = measureNames(x)
                        ' Order_ID is the index in the editor's array, not the position in the
                        ' tree. If measureNames(0) is skipped because it already exists, the new measureNames(1) is
                        ' stored with Order_ID 1.
                        DRV_Set("Order_ID") = x
                        ' EndEdit commits the new row to the view's table; nothing is saved to
                        ' settings here, unlike the clear task.
                        DRV_Set.EndEdit()

                        NodeCalcMeasures.Items.Add(measureNames(x))
                    Next
                End If

                ' An empty list disables the node and hides the clear task, which happens when the
                ' dialog returned no names.
                If NodeCalcMeasures.Items.Count = 0 Then
                    NodeCalcMeasures.Enabled = False
                    TskClearMeasures.Visible = False
                    TskClearMeasures.Enabled = False

                    Exit Sub
                End If
                NodeCalcMeasures.Enabled = True
                TskClearMeasures.Visible = True
                TskClearMeasures.Enabled = True

            Catch ex As Exception
                Msg.MsgBox(ex, False)
            Finally

                ' Runs on success, error and the cancel exit alike, so the editor is disposed on
                ' every path that still holds it.
                If Not EP Is Nothing Then EP.Dispose()
                EP = Nothing
                DRV_Set = Nothing
            End Try

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' After a Yes confirmation, deletes every calculated-measure row, saves settings, empties the
    ''' tree list and hides the clear task.
    ''' </summary>
    Private Sub TskClearMeasures_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskClearMeasures.Click
        Try
            If Msg.MsgBox(Language.ModLang.TXT("Are you sure?"), MsgBoxStyle.YesNo) = DialogResult.Yes Then

                Dim I As Integer

                Dim DROW As DataRowView
                ' Walks backwards because a deleted row leaves the view and later indexes shift
                ' down; with three rows, deleting index 0 first would leave index 2 out of range.
                For I = DVCalcMeasures.Count - 1 To 0 Step -1


                    DRow = DVCalcMeasures(I)
                    DRow.BeginEdit()
                    DRow.Delete()
                    DRow.EndEdit()

                Next
                DRow = Nothing
                SaveSettings()
                NodeCalcMeasures.Items.Clear()

                NodeCalcMeasures.Enabled = False
                TskClearMeasures.Visible = False
                TskClearMeasures.Enabled = False


            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub TeldenoActivities1_CLICKDefault() Handles TeldenoActivities1.CLICKDefault


    End Sub

    ''' <summary>
    ''' Requires both combos to have a selection. It narrows dvObsName to the OBS names of the
    ''' selected activity index and then sends the combined filter to each frmIndexes window that is
    ''' open.
    ''' </summary>
    Private Sub TeldenoActivities1_evFilterActX1() Handles TeldenoActivities1.evFilterActX


        If TeldenoActivities1.CmbActx.SelectedItem Is Nothing = False And TeldenoActivities1.CmbOBS.SelectedItem Is Nothing = False Then
            dvObsName.RowFilter = "ID_Actx = " & TeldenoActivities1.CmbActx.SelectedItem.ROW.itemarray(0)
            TeldenoActivities1.CmbOBS.Refresh()

            ' Column 0 of the activity row is its ID and column 1 of the OBS row is its name, so
            ' ID 7 with OBS "North" gives " ID_ActX =7 AND  ObsName ='North'".
            Dim filterstring As String = " ID_ActX =" & TeldenoActivities1.CmbActx.SelectedItem.ROW.itemarray(0) & " AND  ObsName =" & "'" & TeldenoActivities1.CmbOBS.SelectedItem.ROW.itemarray(1) & "'"

            If Not frmObs Is Nothing Then
                frmObs.setFilterinGrid(filterstring)

            End If

            If Not frmActivities Is Nothing Then
                frmActivities.setFilterinGrid(filterstring)
            End If
            If Not frmAccDefault Is Nothing Then
                frmAccDefault.setFilterinGrid(filterstring)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Chooses which merge types are offered for the activity level in the current grid row. For
    ''' example "L3" keeps Merge_Id 0 to 4, and "ActCode" clears the filter. A level name not listed
    ''' leaves the previous filter in place, and errors are ignored.
    ''' </summary>
    Private Sub TeldenoActivities1_evChangeFormatFilter1() Handles TeldenoActivities1.evChangeFormatFilter
        Try

            If TeldenoActivities1.GridControl1.DataRows.Count > 0 Then

                Dim Type As String = ""

                With dvMergeTypeRAnk
                    Select Case CStr(TeldenoActivities1.GridControl1.CurrentCell.ParentRow.Cells("Level_Name").Value)
                        Case "All"
                            .RowFilter = "Merge_Id =" & 11
                        Case "CcRank", "CcName"
                            .RowFilter = "Merge_Id <>" & 5
                        Case "ActCode", "ActName"
                            .RowFilter = ""
                        Case "ActAtt"
                            .RowFilter = "Merge_Id =" & 0 & " OR Merge_Id =" & 4
                        Case "L1", "L2", "L3", "L4", "L5", "L6", "L7", "L8"

                            .RowFilter = " Merge_Id < " & 5

                    End Select
                End With

            End If
        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Same filter as the activity-index event, but dvObsName is left as it is because only the OBS
    ''' choice changed.
    ''' </summary>
    Private Sub TeldenoActivities1_evFilterOBS1() Handles TeldenoActivities1.evFilterOBS
        If TeldenoActivities1.CmbActx.SelectedItem Is Nothing = False And TeldenoActivities1.CmbOBS.SelectedItem Is Nothing = False Then
            Dim filterstring As String = " ID_ActX =" & TeldenoActivities1.CmbActx.SelectedItem.ROW.itemarray(0) & " AND  ObsName = " & "'" & TeldenoActivities1.CmbOBS.SelectedItem.ROW.itemarray(1) & "'"
            Try

                If Not frmObs Is Nothing Then
                    frmObs.setFilterinGrid(filterstring)

                End If

                If Not frmActivities Is Nothing Then
                    frmActivities.setFilterinGrid(filterstring)
                End If
                If Not frmAccDefault Is Nothing Then
                    frmAccDefault.setFilterinGrid(filterstring)
                End If
            Catch ex As Exception
                Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Filter OBS")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Keeps one account-index window: if it exists, it is only restored from minimised. Otherwise
    ''' the accounts table is loaded on first use and a new window opens with the activity and OBS
    ''' filter.
    ''' </summary>
    Private Sub TeldenoActivities1_evShowAccount1() Handles TeldenoActivities1.evShowAccount

        If Not frmAccDefault Is Nothing Then
            frmAccDefault.WindowState = FormWindowState.Normal

            Exit Sub
        End If

        Dim strFilter As String = " ID_ActX =" & TeldenoActivities1.CmbActx.SelectedItem.ROW.itemarray(0) & " AND  ObsName =" & "'" & TeldenoActivities1.CmbOBS.SelectedItem.ROW.itemarray(1) & "'"

        If dvAccList Is Nothing Then


            Try
                ' The connection is closed in Finally even when the fill fails, and a failure
                ' exits before any window is created.
                SqlConnection1.Open()
                DaAccount.Fill(DsDefineCube1)
                dvAccList = New DataView(DsDefineCube1.tblIDXAccounts)
            Catch ex As Exception
                Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Indexes")
                Exit Sub
            Finally
                SqlConnection1.Close()
            End Try
        End If

        Try
            frmAccDefault = New frmIndexes(dvAccList, strFilter, True)

            frmAccDefault.Show()
        Catch ex As Exception

            Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Indexes")
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the account-index window over tblIDXActivities. Here a fill error goes to
    ''' the outer handler, so no window is created.
    ''' </summary>
    Private Sub TeldenoActivities1_evShowActivity1() Handles TeldenoActivities1.evShowActivity

        If Not frmActivities Is Nothing Then
            frmActivities.WindowState = FormWindowState.Normal

            Exit Sub
        End If
        Dim strFilter As String = " ID_ActX =" & TeldenoActivities1.CmbActx.SelectedItem.ROW.itemarray(0) & " AND  ObsName =" & "'" & TeldenoActivities1.CmbOBS.SelectedItem.ROW.itemarray(1) & "'"
        Try
            If dvActList Is Nothing Then


                Try
                    SqlConnection1.Open()
                    DaActivity.Fill(DsDefineCube1)
                    dvActList = New DataView(DsDefineCube1.tblIDXActivities)
                Finally
                    SqlConnection1.Close()
                End Try
            End If
            frmActivities = New frmIndexes(dvActList, strFilter, True)

            frmActivities.Show()
        Catch ex As Exception

            Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Indexes")
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern over tblIDXOBS. After showing the new window, it also restores this form from a
    ''' minimised or maximised state.
    ''' </summary>
    Private Sub TeldenoActivities1_evShowIndex1() Handles TeldenoActivities1.evShowIndex
        If Not frmObs Is Nothing Then
            frmObs.WindowState = FormWindowState.Normal

            Exit Sub
        End If

        Dim strFilter As String = " ID_ActX =" & TeldenoActivities1.CmbActx.SelectedItem.ROW.itemarray(0) & " AND  ObsName =" & "'" & TeldenoActivities1.CmbOBS.SelectedItem.ROW.itemarray(1) & "'"
        Try

            If dvObs Is Nothing Then

                Try
                    SqlConnection1.Open()
                    DatblIDXOBS.Fill(DsDefineCube1)
                    dvObs = New DataView(DsDefineCube1.tblIDXOBS)
                Finally
                    SqlConnection1.Close()
                End Try

            End If
            frmObs = New frmIndexes(dvObs, strFilter, True)
            frmObs.Show()
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception

            Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Indexes")
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the activity control calls EditControls.
    ''' </summary>
    Private Sub TeldenoActivities1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoActivities1.Leave
        EditControls()
    End Sub

    ''' <summary>
    ''' Account counterpart of the level filter: "All" and "PL" both allow only Merge_Id 0, and the
    ''' three summary-code levels allow Merge_Id below 5.
    ''' </summary>
    Private Sub TeldenoAccounts1_evChangeFormatFilter() Handles TeldenoAccounts1.evChangeFormatFilter
        Try
            If Me.TeldenoAccounts1.GridControl1.DataRows.Count > 0 Then

                With dvMergeTypeRAnk

                    Select Case CStr(TeldenoAccounts1.GridControl1.CurrentCell.ParentRow.Cells("Level_Name").Value)
                        Case "All"
                            .RowFilter = "Merge_Id =" & 0

                        Case "AccCode"
                            .RowFilter = ""
                        Case "AccAtt"
                            .RowFilter = "Merge_Id =" & 0 & " OR Merge_Id =" & 4
                        Case "SumCode1", "SumCode2", "SumCode3"
                            .RowFilter = " Merge_Id < " & 5
                        Case "PL"
                            .RowFilter = "Merge_Id =" & 0
                    End Select
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens or restores the accounts window, filtered only by the selected account index, for
    ''' example " ID_AccX =3". It passes False as the third argument, where the activity windows
    ''' pass True.
    ''' </summary>
    Private Sub TeldenoAccounts1_evShowAccount() Handles TeldenoAccounts1.evShowAccount
        If Not frmAccounts Is Nothing Then
            frmAccounts.WindowState = FormWindowState.Normal

            Exit Sub
        End If

        Dim strFilter As String = " ID_AccX =" & TeldenoAccounts1.CmbAccx.SelectedItem.ROW.itemarray(0)

        ' Uses its own view field, separate from dvAccList, although both are built over
        ' tblIDXAccounts.
        If dvAccountsData Is Nothing Then
            Try
                SqlConnection1.Open()
                DaAccount.Fill(DsDefineCube1)
                dvAccountsData = New DataView(DsDefineCube1.tblIDXAccounts)
            Catch ex As Exception
                Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Accounts")
                Exit Sub
            Finally
                SqlConnection1.Close()
            End Try
        End If

        Try
            frmAccounts = New frmIndexes(dvAccountsData, strFilter, False)
            frmAccounts.Show()
        Catch ex As Exception

            Msg.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Show Accounts")
        End Try
    End Sub


End Class
