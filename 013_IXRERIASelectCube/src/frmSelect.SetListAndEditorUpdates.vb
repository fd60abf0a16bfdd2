' Drives the set-selection form: it fills the date-format table, switches the current cube
' settings set, and binds the destination, date and activity editor panels to the form's shared
' DataViews. Choosing a set stores its name in SetName, clears the tree nodes, rebinds the
' controls and clicks the connection node to show that set's panel. Each Update method clears old
' bindings, binds controls to views such as dvDestination, dvDateType, dvDate, dvActivites and
' dvActivitiFields, and saves a binding manager in bmbDest, bmbDate or bmbACT. Removing a set,
' from the task pane or the keyboard, asks for confirmation, drops four SQL Server views named
' after the set, then calls DeleteSet.
Imports IXRERIA.CreateMeasure.CreateMeasureRow
Imports IXRERIA.SelectCube.frmSelect.StructDateFormat
Imports IXRERIA.LANG.Language
Imports System.Xml.XPath

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Standard dispose pattern: Dispose(True) releases the resources, and SuppressFinalize keeps
    ''' the finalizer from running again for an object that is already cleaned up.
    ''' </summary>
    Public Overloads Sub Dispose()
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Fills ArrDateStruc slots 0 to 27, so the array must already hold at least 28 elements or an
    ''' index error is thrown. Each entry pairs a date part (year, quarter, month, day, day name or
    ''' week) with a format pattern and a combo ID. An empty pattern marks the bare level of that
    ''' part, as in slots 0, 1, 4, 12 and 17.
    ''' </summary>
    Public Sub SetDateFormat()

        ArrDateStruc(0) = New StructDateFormat(DateFormats.DNone, "", CbDimDateFormatID.None)
        ArrDateStruc(1) = New StructDateFormat(DateFormats.DYear, "", CbDimDateFormatID.Year)
        ArrDateStruc(2) = New StructDateFormat(DateFormats.DYear, "yy", CbDimDateFormatID.YY)
        ArrDateStruc(3) = New StructDateFormat(DateFormats.DYear, "yyyy", CbDimDateFormatID.YYYY)

        ArrDateStruc(4) = New StructDateFormat(DateFormats.DQuarter, "", CbDimDateFormatID.Quarter)

        ArrDateStruc(5) = New StructDateFormat(DateFormats.DQuarter, "q", CbDimDateFormatID.Q)
        ArrDateStruc(6) = New StructDateFormat(DateFormats.DQuarter, "q/yy", CbDimDateFormatID.Q_YY)
        ArrDateStruc(7) = New StructDateFormat(DateFormats.DQuarter, "q/yyyy", CbDimDateFormatID.Q_YYYY)

        ArrDateStruc(9) = New StructDateFormat(DateFormats.DMonth, "", CbDimDateFormatID.MM_yy)
        ' Month formats take slots 8 to 11, while the full month name "mmmm" is added separately
        ' in slot 27.
        ArrDateStruc(8) = New StructDateFormat(DateFormats.DMonth, "mm", CbDimDateFormatID.MM)
        ArrDateStruc(9) = New StructDateFormat(DateFormats.DMonth, "mm/yy", CbDimDateFormatID.MM_yy)
        ArrDateStruc(10) = New StructDateFormat(DateFormats.DMonth, "mm/yyyy", CbDimDateFormatID.MM_YYYY)

        ArrDateStruc(11) = New StructDateFormat(DateFormats.DMonth, "mmm", CbDimDateFormatID.mmm)

        ArrDateStruc(12) = New StructDateFormat(DateFormats.DDay, "", CbDimDateFormatID.Day)
        ArrDateStruc(13) = New StructDateFormat(DateFormats.DDay, "dd", CbDimDateFormatID.dd)
        ArrDateStruc(14) = New StructDateFormat(DateFormats.DDay, "dd/mm", CbDimDateFormatID.dd_mm)
        ArrDateStruc(15) = New StructDateFormat(DateFormats.DDay, "dd/mm/yy", CbDimDateFormatID.dd_mm_yy)
        ArrDateStruc(16) = New StructDateFormat(DateFormats.DDay, "dd/mm/yyyy", CbDimDateFormatID.dd_mm_yyyy)

        ArrDateStruc(17) = New StructDateFormat(DateFormats.DDayDate, "", CbDimDateFormatID.DayName)
        ArrDateStruc(18) = New StructDateFormat(DateFormats.DDayDate, "ddd", CbDimDateFormatID.ddd)
        ArrDateStruc(19) = New StructDateFormat(DateFormats.DDayDate, "dddd", CbDimDateFormatID.dddd)

        ' Quarter formats are not contiguous: besides slots 4 to 7, quarter ranges sit in slots
        ' 20, 21 and 26, and week formats fill 22 to 25.
        ArrDateStruc(20) = New StructDateFormat(DateFormats.DQuarter, "q-q", CbDimDateFormatID.q_q)
        ArrDateStruc(21) = New StructDateFormat(DateFormats.DQuarter, "q-q/yy", CbDimDateFormatID.q_q_yy)

        ArrDateStruc(22) = New StructDateFormat(DateFormats.DWeek, "ww", CbDimDateFormatID.ww)
        ArrDateStruc(23) = New StructDateFormat(DateFormats.DWeek, "w-ww", CbDimDateFormatID.w_ww)

        ArrDateStruc(24) = New StructDateFormat(DateFormats.DWeek, "w-ww/yy", CbDimDateFormatID.w_ww_yy)
        ArrDateStruc(25) = New StructDateFormat(DateFormats.DWeek, "w-ww/yyyy", CbDimDateFormatID.w_ww_yyyy)
        ArrDateStruc(26) = New StructDateFormat(DateFormats.DQuarter, "q-q/yyyy", CbDimDateFormatID.q_q_yyyy)
        ArrDateStruc(27) = New StructDateFormat(DateFormats.DMonth, "mmmm", CbDimDateFormatID.mmmm)

    End Sub

    ''' <summary>
    ''' When bOnlyTik is set, the current set's rows in dvDateType and dvAccounts are counted. More
    ''' than one date row disables every child of tree node 1 except the first. More than one
    ''' account row disables every child of node 3 except the first, but only when the target cube
    ''' type combo is at index 2. When bOnlyTik is clear, all children of both nodes are enabled
    ''' again. The RowFilters stay in place after the call, so later readers of these views see only
    ''' this set's rows.
    ''' </summary>
    Private Function CheckDimensionsforTik() As Long
        If bOnlyTik Then
            Dim sMsg As String = TXT("The Following Dimension Allows only one Set", Nothing) & " : " & vbNewLine

            Dim icount As Integer

            Dim bMultiplDateSets As Boolean
            Dim bMultiplaccountsSets As Boolean

            ' Doubling single quotes keeps the filter literal intact: a set name Q1'24 becomes
            ' SetName ='Q1''24'.
            dvDateType.RowFilter = "SetName ='" & SetName.Replace("'", "''") & "'"
            icount = dvDateType.Count
            If icount > 1 Then
                bMultiplDateSets = True

                Dim i As Integer
                ' The loop starts at 1, so the first child stays enabled and only one item remains
                ' selectable. With three children, items 1 and 2 are disabled.
                For i = 1 To SmTrViewCube.Items.Item(1).Items.Count - 1
                    SmTrViewCube.Items.Item(1).Items(i).Enabled = False

                Next
            End If

            dvAccounts.RowFilter = "SetName ='" & SetName.Replace("'", "''") & "'"
            icount = dvAccounts.Count
            If icount > 1 Then
                ' The account restriction applies only to the cube type at combo index 2; for any
                ' other index the node 3 children keep their current state.
                If Me.TeldenoDestination1.CmbCubeTypeTarget.SelectedIndex = 2 Then
                    bMultiplaccountsSets = True

                    Dim i As Integer
                    For i = 1 To SmTrViewCube.Items.Item(3).Items.Count - 1
                        SmTrViewCube.Items.Item(3).Items(i).Enabled = False

                    Next
                Else

                End If

            End If


            If bMultiplDateSets Then

            Else
                If bMultiplaccountsSets Then

                Else

                End If
            End If

        Else
            Dim i As Integer
            ' These loops start at 0, so every child, the first included, is enabled again.
            For i = 0 To SmTrViewCube.Items.Item(3).Items.Count - 1
                SmTrViewCube.Items.Item(3).Items(i).Enabled = True
            Next

            For i = 0 To SmTrViewCube.Items.Item(1).Items.Count - 1
                SmTrViewCube.Items.Item(1).Items(i).Enabled = True
            Next
        End If

    End Function

    ''' <summary>
    ''' Nothing happens unless the user answers Yes. The empty Catch swallows any exception from
    ''' DeleteViews, so a failure there never prevents DeleteSet.
    ''' </summary>
    Private Sub TskRemoveSet_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskRemoveSet.Click
        If Logs.Msg.MsgLogBox.MsgBox(TXT("Are you Sure?", Nothing), vbYesNo) = DialogResult.Yes Then
            Try
                ' DeleteViews logs and reports a connection it can't open itself, and DeleteSet
                ' still runs.
                DeleteViews()
            Catch
            End Try
            ' DeleteViews builds its view names from the current SetName, so it runs before
            ' DeleteSet.
            If DeleteSet() = 0 Then
            Else

            End If

        Else

        End If
    End Sub
    ''' <summary>
    ''' Drops four views derived from SetName. The base name is "_v_" plus the set name with hyphens
    ''' turned into underscores, and each base also gets a "_Union" variant. For SetName "Sales-2"
    ''' the views are _v_Sales_2, _v_Sales_2_Union, _v_Sales_2_LK and _v_Sales_2_LK_Union.
    ''' </summary>
    Sub DeleteViews()
        Dim SetNameTable As String  'appended by _v_
        Dim Sfix As String = "_LK"


        ' The hyphen replacement runs on the whole concatenated string and converts hyphens only;
        ' other characters such as spaces stay in the name and are handled by the brackets below.
        SetNameTable = ("_v_" + SetName).Replace("-", "_")
        Dim SetNameTableLk As String = ("_v_" + SetName + Sfix).Replace("-", "_")
        Dim sqlstr As String
        Dim sqlstrUnion As String
        Dim sqlstrLk As String
        Dim sqlstrLkUnion As String

        ' Doubling "]" escapes closing brackets inside the delimited identifier, so a set name
        ' containing "]" cannot end the identifier early. The "_Union" suffix is placed inside the
        ' same brackets.
        sqlstr = "DROP VIEW [" + SetNameTable.Replace("]", "]]") + "]"
        sqlstrUnion = "DROP VIEW  [" + SetNameTable.Replace("]", "]]") + "_Union]"
        sqlstrLk = "DROP VIEW [" + SetNameTableLk.Replace("]", "]]") + "]"
        sqlstrLkUnion = "DROP VIEW  [" + SetNameTableLk.Replace("]", "]]") + "_Union]"

        Dim sqlcmd As New SqlClient.SqlCommand
        ' A connection that can't be opened is logged and told to the user, and no view is dropped.
        Try
            ' The connection string and the command timeout both use the long timeout setting from
            ' Registration.
            sqlcmd.Connection = New SqlClient.SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.[Long]))
            sqlcmd.CommandTimeout = CInt(Melvotix.Registration.TimeOutLong)
            sqlcmd.Connection.Open()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
            Logs.Msg.MsgLogBox.MsgBox(TXT("The database views of this set could not be removed.", Nothing), vbOKOnly)
            Exit Sub
        End Try


        ' Each DROP has its own Try, so a view that does not exist, or any other error, is logged
        ' and the remaining drops still run on the same open connection.
        Try
            sqlcmd.CommandText = sqlstr
            sqlcmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException
            Logs.Msg.MsgLogBox.LogWrite("SQL Exception during delete view.")
            Logs.Msg.MsgLogBox.LogWrite(ex)

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)

        End Try

        Try
            sqlcmd.CommandText = sqlstrUnion
            sqlcmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException
            Logs.Msg.MsgLogBox.LogWrite("SQL Exception during delete union view.")
            Logs.Msg.MsgLogBox.LogWrite(ex)

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)

        End Try

        Try
            sqlcmd.CommandText = sqlstrLk
            sqlcmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException
            Logs.Msg.MsgLogBox.LogWrite("SQL Exception during delete view.")
            Logs.Msg.MsgLogBox.LogWrite(ex)

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)

        End Try


        Try
            sqlcmd.CommandText = sqlstrLkUnion
            sqlcmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException
            Logs.Msg.MsgLogBox.LogWrite("SQL Exception during delete union view.")
            Logs.Msg.MsgLogBox.LogWrite(ex)

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)

        End Try

        ' The close is reached whatever the four drops did, because every drop's exceptions are
        ' caught above.
        Try
            sqlcmd.Connection.Close()
            sqlcmd = Nothing
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try


    End Sub


    ''' <summary>
    ''' Switching sets collapses the definitions group, shows the set task items, and takes the new
    ''' SetName from the selected item. It then clears eight tree nodes, enables the tree, rebinds
    ''' the controls, loads calculated measures, filters the destination view, and simulates a click
    ''' on the connection node.
    ''' </summary>
    Private Sub CmbListCubeSetings_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbListCubeSetings.SelectedItemChanged


        GroupDefinitions.Expanded = False


        TskAddNew.Visible = True
        tskCopySet.Visible = True
        TskRemoveSet.Visible = True
        TskRenameSet.Visible = True
        ' With an empty list, SetName keeps its previous value and everything below runs for that
        ' set.
        If CmbListCubeSetings.Items.Count > 0 Then
            SetName = CmbListCubeSetings.SelectedItem.Text
        End If
        CmbListCubeSetings.Enabled = True
        ' Clearing the child nodes keeps items that belong to the previously selected set from
        ' showing under the new one.
        NodeConnection.Items.Clear()
        NodeDimDates.Items.Clear()
        NodeDimAcc.Items.Clear()
        NodeDimAct.Items.Clear()
        NodeBalances.Items.Clear()
        NodeDimensinons.Items.Clear()
        NodeMeasures.Items.Clear()
        NodeCalcMeasures.Items.Clear()
        SmTrViewCube.Enabled = True

        Dim NodeItem As Xceed.SmartUI.Controls.TreeView.Node

        ' Only top-level nodes are re-enabled here; child items disabled by CheckDimensionsforTik
        ' are left unchanged.
        For Each NodeItem In SmTrViewCube.Items
            NodeItem.Enabled = True
        Next

        DsDefineCube1.tblCrCCreateCube.FindBySetName(SetName)
        ControlBinding()
        LoadCalcMeasures()
        TeldenoDestination1.BringToFront()
        DimensionType = dDestination
        TeldenoDestination1.BringToFront()

        ' Reading row 0 right after the filter requires the set to have at least one destination
        ' row; with none, the DataView indexer throws.
        FilterDest(SetName)   'Read from base the Instance Table
        Dim CCType As String = CStr(dvDestination(0)("CubeType"))

        ' DoClick after Select fires the node's click handling as if the user had clicked it, so
        ' the connection panel is shown for the new set.
        NodeConnection.Select()
        NodeConnection.DoClick()
        TskRun.Enabled = True
        Taskexp.Enabled = True
    End Sub
    ''' <summary>
    ''' Each control's bindings are cleared before adding, because WinForms throws an
    ''' ArgumentException when a second binding targets the same property. This lets the method run
    ''' again on every set change.
    ''' </summary>
    Public Sub UpdateTeldenoDestination()
        With Me.TeldenoDestination1

            .DataBindings.Clear()
            .TxtCube.DataBindings.Clear()
            .TxtCubeFile.DataBindings.Clear()

            .TxtCubeFile.DataBindings.Add(New Binding("Text", Me.dvDestination, "Server"))
            .TxtCube.DataBindings.Add(New Binding("Text", Me.dvDestination, "CubeName"))

            ' The combo gets its list, display member and value member before the SelectedValue
            ' binding at the next step, so the bound SourceType id can be matched to a list entry.
            With .CmbSourceType
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblCrCSourceType
                .DisplayMember = "Name"
                .ValueMember = "id"
            End With


            .CmbSourceType.DataBindings.Clear()
            .CmbSourceType.DataBindings.Add("SelectedValue", Me.dvDestination, "SourceType")

            .ChckAllowPassword.DataBindings.Clear()
            .ChckAllowPassword.DataBindings.Add(New Binding("Checked", Me.dvDestination, "AllowBlank"))

            .ChecKeepTemporaryTables.DataBindings.Clear()
            .ChecKeepTemporaryTables.DataBindings.Add(New Binding("Checked", Me.dvDestination, "KeepTemporaryTables"))

            .CheckKeepTablesOlP.DataBindings.Clear()
            .CheckKeepTablesOlP.DataBindings.Add(New Binding("Checked", Me.dvDestination, "KeepTablesOlP"))

            .CheckGetActAccNameFromDb.DataBindings.Clear()
            .CheckGetActAccNameFromDb.DataBindings.Add(New Binding("Checked", Me.dvDestination, "GetActAccNameFromDb"))

            .TxtPassword.DataBindings.Clear()
            .TxtPassword.DataBindings.Add(New Binding("Text", Me.dvDestination, "Password"))

            .TxtUserName.DataBindings.Clear()
            .TxtUserName.DataBindings.Add(New Binding("Text", Me.dvDestination, "UserName"))

            .CheckBoxScriptsOnly.DataBindings.Clear()
            .CheckBoxScriptsOnly.DataBindings.Add(New Binding("Checked", Me.dvDestination, "CreateCubeScriptsOnly"))

            .CheckBoxMakeTabFile.DataBindings.Clear()
            .CheckBoxMakeTabFile.DataBindings.Add(New Binding("Checked", Me.dvDestination, "CreateTabFile"))

            .txtUnasignedCostCenter.DataBindings.Clear()
            ' This is the only binding in the panel that reads from dvGlobalSettings rather than
            ' dvDestination, so its value follows the global settings row, not the selected set.
            .txtUnasignedCostCenter.DataBindings.Add(New Binding("Text", Me.dvGlobalSettings, "UnasignedCostCenter"))

            .CheckBoxNotKey.DataBindings.Clear()
            .CheckBoxNotKey.DataBindings.Add(New Binding("Checked", Me.dvDestination, "NotKey"))


            .CheckGl2.DataBindings.Clear()
            .CheckGl2.DataBindings.Add(New Binding("Checked", Me.dvDestination, "GL2"))

            .CheckGroupping.DataBindings.Clear()
            .CheckGroupping.DataBindings.Add(New Binding("Checked", Me.dvDestination, "GroupingBy"))


            .chkGroupMore.DataBindings.Clear()
            .chkGroupMore.DataBindings.Add(New Binding("Checked", Me.dvDestination, "GroupMore"))

            .chkGroupedTabFile.DataBindings.Clear()
            .chkGroupedTabFile.DataBindings.Add(New Binding("Checked", Me.dvDestination, "CompressTab"))

            .chkGroupMonthly.DataBindings.Clear()
            .chkGroupMonthly.DataBindings.Add(New Binding("Checked", Me.dvDestination, "GroupMonthly"))

            ' CmbCubeTypeTarget receives only its list here, with no SelectedValue binding.
            ' CheckDimensionsforTik reads its SelectedIndex.
            With .CmbCubeTypeTarget
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblCrCCubeType
                .DisplayMember = "Name"
                .ValueMember = "id"
            End With


            .CheckBoxAdvanced.DataBindings.Clear()
            ' The Advanced check box stores its state in the "Incomplete" column.
            .CheckBoxAdvanced.DataBindings.Add(New Binding("Checked", Me.dvDestination, "Incomplete"))

        End With


        If Me.dvDestination.Count > 0 Then


        End If

        ' bmbDest is the manager that the panel's BindingContext keeps for the DsDefineCube1 data
        ' set and the destination view's table name.
        Me.bmbDest = Me.TeldenoDestination1.BindingContext.Item(Me.DsDefineCube1, Me.dvDestination.Table.TableName)

    End Sub
    ''' <summary>
    ''' Binds the date panel's combo, date pickers and check boxes to dvDateType, then sets up
    ''' GridDate over dvDate with hidden columns, translated titles and a format combo editor, and
    ''' finally refreshes the date names.
    ''' </summary>
    Public Sub UpdateTeldenoDate()
        With Me.TeldenoDate1

            .DataBindings.Clear()
            With .CmbDateType
                .DataBindings.Clear()
                .DataSource = Me.DsDefineCube1.tblDIDateTypes.DefaultView
                .DisplayMember = "DateName"
                .ValueMember = "ID_DateName"
                ' As with the source type combo, the DataSource and members are set first, so the
                ' bound Id_DateType can be resolved to an entry.
                .DataBindings.Add("SelectedValue", Me.dvDateType, "Id_DateType")
            End With

            .TxtFromDate.DataBindings.Clear()
            .TxtFromDate.DataBindings.Add(New Binding("value", Me.dvDateType, "FromDate"))

            .ChkDates.DataBindings.Clear()
            .ChkDates.DataBindings.Add(New Binding("Checked", Me.dvDateType, "chkDates"))


            .TxtToDate.DataBindings.Clear()
            .TxtToDate.DataBindings.Add(New Binding("value", Me.dvDateType, "ToDate"))

            .chkLimitSlicers.DataBindings.Clear()
            .chkLimitSlicers.DataBindings.Add(New Binding("Checked", Me.dvDateType, "LimitSlicers"))
            Me.bmbDate = Me.TeldenoDate1.BindingContext.Item(Me.DsDefineCube1, Me.dvDateType.Table.TableName)


            ' The grid is bound to dvDate before BeginInit, so its columns exist for the index and
            ' name lookups that follow.
            .GridDate.DataSource = dvDate


            .GridDate.BeginInit()


            ' Columns 3 to 5 are hidden by position, so this depends on the column order of
            ' dvDate's table.
            Me.TeldenoDate1.GridDate.Columns.Item(3).Visible = False
            Me.TeldenoDate1.GridDate.Columns.Item(4).Visible = False
            Me.TeldenoDate1.GridDate.Columns.Item(5).Visible = False

            Me.TeldenoDate1.GridDate.Columns.Item("Name").ReadOnly = True
            Me.TeldenoDate1.GridDate.Columns.Item("Name").Width = 85
            Me.TeldenoDate1.GridDate.Columns.Item("Name").Title = TXT("Name", Nothing)

            Me.TeldenoDate1.GridDate.Columns.Item("Include").Title = TXT("Include", Nothing)
            ' The translation key is the column's current title, so whatever title the binding
            ' produced is looked up as is.
            Me.TeldenoDate1.GridDate.Columns.Item("LevelFormat").Title = TXT(Me.TeldenoDate1.GridDate.Columns.Item("LevelFormat").Title, Nothing)
            Me.TeldenoDate1.GridDate.Columns.Item("Caption").Title = TXT(Me.TeldenoDate1.GridDate.Columns.Item("Caption").Title, Nothing)


            Me.TeldenoDate1.GridDate.Columns.Item("LevelFormat").Width = 85
            Me.TeldenoDate1.GridDate.Columns.Item("Include").Width = 50

            ' FormatName serves as both display and value, so a LevelFormat cell stores the
            ' format's name text.
            Dim CboCol As New Xceed.Grid.Editors.GridComboBox
            With CboCol
                .DataBindings.Clear()
                .DataSource = Me.dvDateFormat
                .DisplayMember = "FormatName"
                .ValueMember = "FormatName"
            End With

            ' The panel's events are hooked while the grid is still inside BeginInit, before
            ' EndInit; update_DatesNames runs only after EndInit.
            TeldenoDate1.addEvent()

            Me.TeldenoDate1.GridDate.Columns.Item("LevelFormat").CellEditor = CboCol

            Me.TeldenoDate1.GridDate.EndInit()
            update_DatesNames()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the activity panel: filter combos and check boxes are bound to dvActivites, and
    ''' GridControl1 shows dvActivitiFields with hidden and renamed columns, merge combos, an extra
    ''' read-only label column, sorting disabled, and rows ordered by Order_ID descending.
    ''' </summary>
    Public Sub UpdateTeldenoAct()
        With TeldenoActivities1

            .GridControl1.BeginInit()

            ' Clearing the columns also removes the unbound "Original Name" column added by an
            ' earlier call, before the grid is bound again.
            .GridControl1.Columns.Clear()

            With .CmbActx
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblIDXActX.DefaultView
                .DisplayMember = "ActXName"
                .ValueMember = "ID_ActX"
                .DataBindings.Add("SelectedValue", Me.dvActivites, "Filter_ActX")
            End With

            With .CmbOBS
                .DataBindings.Clear()
                .DataSource = Me.dvObsName
                .ValueMember = "ObsName"
                .DisplayMember = "ObsName"
                .DataBindings.Add("SelectedValue", Me.dvActivites, "Filter_Obs")
            End With

            .TeldenoFilter1.TxtLabel.DataBindings.Clear()
            .TeldenoFilter1.TxtLabel.DataBindings.Add("Text", Me.dvActivites, "Filter_Level")

            .TeldenoFilter1.TxtMember.DataBindings.Clear()
            .TeldenoFilter1.TxtMember.DataBindings.Add("Text", Me.dvActivites, "Filter_Member")

            .ChckDefault.DataBindings.Clear()
            .ChckDefault.DataBindings.Add("Checked", Me.dvActivites, "Strongs")

            .ChckShowAccinAct.DataBindings.Clear()
            .ChckShowAccinAct.DataBindings.Add("Checked", Me.dvActivites, "ShowAccinAct")


            .GridControl1.DataSource = dvActivitiFields
            Me.TeldenoActivities1.GridControl1.Columns.Item(0).Visible = True
            Me.TeldenoActivities1.GridControl1.Columns.Item("Include").Width = 50

            Me.TeldenoActivities1.GridControl1.Columns.Item("Level_Name").Visible = False
            Me.TeldenoActivities1.GridControl1.Columns.Item("Order_ID").Visible = False
            Me.TeldenoActivities1.GridControl1.Columns.Item("Merge_ID").Width = 85

            Me.TeldenoActivities1.GridControl1.Columns.Item("SetName").Visible = False
            Me.TeldenoActivities1.GridControl1.Columns.Item("Dim_Name").Visible = False



            Me.TeldenoActivities1.GridControl1.Columns.Item("Level_Name").ReadOnly = True

            Me.TeldenoActivities1.GridControl1.Columns.Item("Include").Title = TXT("Include", Nothing)
            Me.TeldenoActivities1.GridControl1.Columns.Item("Level_Name").Title = TXT("Label", Nothing)
            Me.TeldenoActivities1.GridControl1.Columns.Item("Level_Name").Width = 90
            Me.TeldenoActivities1.GridControl1.Columns.Item("Level_Caption").Title = TXT("Caption", Nothing)
            Me.TeldenoActivities1.GridControl1.Columns.Item("Level_Caption").Width = 105
            Me.TeldenoActivities1.GridControl1.Columns.Item("Merge_ID").Title = TXT("Merge", Nothing)


            ' The Merge_ID column uses two combos: the viewer draws from dvMergeTypeFull, so any
            ' stored id shows a name, while the editor draws from dvMergeTypeRAnk, which limits
            ' the choices offered while editing.
            Dim cboCOLmerge As New Xceed.Grid.Editors.GridComboBox
            With cboCOLmerge
                .DataSource = Me.dvMergeTypeFull
                .ValueMember = "Merge_ID"
                .DisplayMember = "Merge_Name"
            End With


            Dim cboCOLmergeRank As New Xceed.Grid.Editors.GridComboBox
            With cboCOLmergeRank
                .DataSource = Me.dvMergeTypeRAnk
                .ValueMember = "Merge_ID"
                .DisplayMember = "Merge_Name"
            End With
            TeldenoActivities1.GridControl1.Columns.Item("Merge_ID").CellEditor = cboCOLmergeRank
            TeldenoActivities1.GridControl1.Columns.Item("Merge_ID").CellViewer = cboCOLmerge
            Dim cboColStrongName As New Xceed.Grid.Editors.GridComboBox
            With cboColStrongName
                Dim dv As DataView = DsDefineCube1.tblCrCStrongName.DefaultView

            End With


            ' "Original Name" is a column added by hand and bound to no data column; it is made
            ' read-only and given the "Label" title.
            TeldenoActivities1.GridControl1.Columns.Add(New Xceed.Grid.Column("Original Name"))

            TeldenoActivities1.GridControl1.Columns.Item("Original Name").ReadOnly = True
            TeldenoActivities1.GridControl1.Columns.Item("Original Name").Title = TXT("Label", Nothing)
            ' Both columns are moved to visible index 0 in turn, so Include ends up first and
            ' Original Name second.
            TeldenoActivities1.GridControl1.Columns.Item("Original Name").VisibleIndex = 0
            TeldenoActivities1.GridControl1.Columns.Item("Include").VisibleIndex = 0
            TeldenoActivities1.addEvent()
            TeldenoActivities1.GridControl1.EndInit()

            ' A second init block turns off sorting on every column, the hand-added one included,
            ' then applies the sheet before EndInit.
            TeldenoActivities1.GridControl1.BeginInit()
            For Each c As Xceed.Grid.Column In TeldenoActivities1.GridControl1.Columns
                c.CanBeSorted = False
            Next
            TeldenoActivities1.addEvent()
            TeldenoActivities1.ApplySheet()
            TeldenoActivities1.GridControl1.EndInit()

            ' The descending Order_ID sort is set on the view after the grid is configured, so
            ' rows with higher Order_ID appear first.
            dvActivitiFields.Sort = "Order_ID  DESC"

            ' bmbACT is the manager that the panel's BindingContext keeps for the data set and the
            ' activities table name.
            Me.bmbACT = Me.TeldenoActivities1.BindingContext.Item(Me.DsDefineCube1, Me.dvActivites.Table.TableName)
        End With
    End Sub

    ''' <summary>
    ''' Ctrl+C copies the set. Without Ctrl, F12 or Delete removes the set after confirmation, F6
    ''' adds a new one, F2 renames and F5 copies; F3 and F4 are matched but do nothing.
    ''' </summary>
    Private Sub CmbListCubeSetings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbListCubeSetings.KeyDown

        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    CopySet()

            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F12, Keys.Delete
                    ' Like the task pane remove, this path drops the set's views before DeleteSet.
                    If Logs.Msg.MsgLogBox.MsgBox(TXT("Are you Sure?", Nothing), vbYesNo) = DialogResult.Yes Then
                        DeleteViews()
                        If DeleteSet() = 0 Then

                        Else
                        End If

                    Else
                    End If

                Case Keys.F6
                    InserNewSettings()
                Case Keys.F2
                    RenameSetInDset()
                Case Keys.F5
                    CopySet()
                Case Keys.F3
                Case Keys.F4

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Hovering over the set list shows the four set task items and calls RefreshControl with both
    ''' flags false.
    ''' </summary>
    Private Sub CmbListCubeSetings_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbListCubeSetings.MouseEnter
        TskAddNew.Visible = True
        tskCopySet.Visible = True
        TskRemoveSet.Visible = True
        Me.TskRenameSet.Visible = True
        RefreshControl(False, False)
    End Sub

End Class
