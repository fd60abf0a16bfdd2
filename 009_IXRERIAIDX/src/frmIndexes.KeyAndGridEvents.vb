' Handles keyboard shortcuts and grid cell events for the index form: Ctrl+C/Ctrl+V copy and paste
' over selected rows, F11 toggles a full-frame view, Insert/F6 and F12 add and delete rows, and
' right-click opens a picker whose choice is written back into the grid. Picker requests go from
' GridCel_MouseUp to ShowSelectUpdateForm and then to an update routine chosen by column name, all
' working on CurrentGrid and the shared Globals.dsIDXs dataset. Value-change handlers colour rows
' by status code and flag unassigned cost centre or sum code values through the row's
' ErrorDescription. Most errors are shown through MsgLogBox and not rethrown.
Option Explicit On
Imports IXRERIA.DB
Imports IXRERIA.SConst
Imports System.Windows.Forms
Imports Xceed.Grid
Imports IXRERIA.TIK
Imports System.Data.SqlClient
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls.ToolBar
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG
Imports IXRERIA.LANG.Language

Partial Public Class frmIndexes
  Inherits System.Windows.Forms.Form


#Region "KeyEvents including Ctrl, F11,Del"


  'Sub KeyDown
  Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    ' The Ctrl block and the function-key block are checked one after the other, so a function key
    ' still acts when Ctrl is held.
    Try
      Dim CopyCel$, cPast$
      If e.Control Then
        Select Case e.KeyCode
          Case Keys.C
            Clipboard.SetDataObject(CreateDataObject)
          Case Keys.V
            ' Paste writes into the column of the current cell, so with no current column there is
            ' no field to target and the handler stops.
            If CurrentGrid.CurrentColumn Is Nothing Then Return
            CopyCel = CurrentGrid.CurrentColumn.FieldName
            cPast = Clipboard.GetDataObject.GetData(DataFormats.Text)

            ' The same clipboard text goes into that field of every selected row, and the blue
            ' foreground matches the marking used by the picker updates for changed cells.
            For Each Row As CellRow In CurrentGrid.SelectedRows
              Row.Cells(CopyCel).Value = cPast
              Row.Cells(CopyCel).ForeColor = Color.Blue
            Next
          Case Else
        End Select
      End If
      Select Case e.KeyCode
        Case Keys.F11
          TogleView()
        Case Keys.Insert, Keys.F6
          AddRow()
        Case Keys.F12
          DeleteRows()
        Case Else
      End Select
    Catch ex As Exception
      MsgLogBox.MsgBox(ex)
    End Try
  End Sub

  ''' <summary>
  ''' The Static flag keeps the visibility state between calls and starts True, so the first call
  ''' hides the panels (True becomes False) and the next call shows them again. Suspending layout
  ''' lets all four controls change with a single relayout.
  ''' </summary>
  Private Sub TogleView()
    'Toogle view in and out full frame
    Static TogleView As Boolean = True
    TogleView = Not TogleView
    Me.SuspendLayout()
    SmartExplorerTaskPane1.Visible = TogleView
    SmartToolBar1.Visible = TogleView
    SmartStatusBar1.Visible = TogleView
    Panel2.Visible = TogleView
    Me.ResumeLayout(True)
  End Sub

  Private Sub MenuItemFullView_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)
    'Toogle view in and out full frame into Menu 
    TogleView()
  End Sub

#End Region

#Region "Toolbar 1 GridEvents"


  Private Sub columnManagerCell_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
  Try
      Dim columnManagerCell As Xceed.Grid.ColumnManagerCell = DirectCast(sender, Xceed.Grid.ColumnManagerCell)
      Select Case e.Button
        Case MouseButtons.Right
        Case MouseButtons.Left
        Case Else
      End Select
    Catch ex As Exception
      MsgLogBox.MsgBox(ex)
    End Try
  End Sub

  ''' <summary>
  ''' A right-click builds a list of choices that depends on the clicked column and passes it to
  ''' ShowSelectUpdateForm. Columns with no matching case do nothing.
  ''' </summary>
  Private Sub GridCel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Try
      If e.Button = MouseButtons.Right Then
        Dim Cel As Xceed.Grid.Cell = DirectCast(sender, Xceed.Grid.Cell)
        Dim FName$ = Cel.FieldName
        Dim dv As DataView, dt As DataTable
        Select Case Cel.FieldName
          Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName
            dv = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup3)
            ' Only sum group rows whose ID_AccX equals selAccX are offered.
            dv.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX
            ShowSelectUpdateForm(dv, Globals.dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName)
          Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.CCnameColumn.ColumnName
            dv = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXObs)
            ' Single quotes in the observation name are doubled so the name stays a valid string
            ' literal inside the RowFilter expression, and appending "" turns the item into a
            ' String before Replace runs.
            dv.RowFilter = "ID_ActX =" & ComboBoxActX.SelectedValue & " AND ObsName ='" & Replace(ComboBoxObs.SelectedValue.item(1) & "", "'", "''") & "'"
            ShowSelectUpdateForm(dv, Globals.dsIDXs.DsIndexes1.tblIDXAccounts.CCnameColumn.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXAccounts.CCnameColumn.ColumnName)
          Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.PLColumn.ColumnName
            ' The PL choices are a fixed in-memory list of the numbers 0 through 9 in one Short
            ' column, so the same column is both shown and returned.
            dt = New DataTable("tblPL")
            dt.Columns.Add("Pl", GetType(Short))
            Dim dr As System.Data.DataRow
            For PLx As Integer = 0 To 9
              dr = dt.NewRow
              dr.Item(0) = PLx
              dt.Rows.Add(dr)
            Next
            dv = New DataView(dt)
            ShowSelectUpdateForm(dv, Globals.dsIDXs.DsIndexes1.tblIDXAccounts.PLColumn.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXAccounts.PLColumn.ColumnName)
          Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName
            ' The status picker shows translated text but returns ID_Status. The loop builds ids 0
            ' through 7, so the row for id 3, for example, shows "New Assigned (by Index Import)"
            ' and returns 3.
            dt = New DataTable("tblStatus")
            dt.Columns.Add("Status", GetType(System.String))
            dt.Columns.Add("ID_Status", GetType(Short))
            Dim dr As System.Data.DataRow
            For PLx As Integer = 0 To 7
              dr = dt.NewRow
              dr.Item(1) = PLx
              Select Case PLx
                Case 0
                  dr.Item(0) = TXT("Confirmed")
                Case 1
                  dr.Item(0) = TXT("New Unassigned!!!(by Data Import)")
                Case 2
                  dr.Item(0) = TXT("New Auto Assigned (by Data Import)")
                Case 3
                  dr.Item(0) = TXT("New Assigned (by Index Import)")
                Case 4
                  dr.Item(0) = TXT("Changed Assigned (by Index Import)")
                Case 5
                  dr.Item(0) = TXT("New Unassigned (by Index Import)")
                Case 6
                  dr.Item(0) = TXT("Changed Unassigned (by Index Import)")
                Case 7
                  dr.Item(0) = TXT("Changed Unassigned (by Index Import)")
                Case 8
                  dr.Item(0) = TXT("Changed Unassigned (by Index Import)")
                Case 9
                  dr.Item(0) = TXT("Changed Unassigned (by Index Import)")
                Case 10
                  dr.Item(0) = TXT("Marked by User (special)")
                Case Else
                  dr.Item(0) = TXT("Unknown Status")
              End Select
              dt.Rows.Add(dr)
            Next
            dv = New DataView(dt)
            ShowSelectUpdateForm(dv, "Status", "ID_Status")
          Case Globals.dsIDXs.DsIndexes1.tblIDXObs.L1Column.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXObs.L2Column.ColumnName,
            Globals.dsIDXs.DsIndexes1.tblIDXObs.L3Column.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXObs.L4Column.ColumnName,
            Globals.dsIDXs.DsIndexes1.tblIDXObs.L5Column.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXObs.L6Column.ColumnName,
            Globals.dsIDXs.DsIndexes1.tblIDXObs.L7Column.ColumnName, Globals.dsIDXs.DsIndexes1.tblIDXObs.L8Column.ColumnName
            ' For levels L1 to L8, the choices are the distinct values already stored in the
            ' clicked column of tblIDXObs for the selected ActX and observation name. The field
            ' name is placed in brackets, and quotes in the name are doubled as in the filter
            ' above.
            Dim Sql As String = "SELECT DISTINCT [" & FName & "] FROM tblIDXObs " &
              " WHERE (ID_ActX =" & ComboBoxActX.SelectedValue & _
              " AND ObsName ='" & Replace(ComboBoxObs.SelectedValue.item(1) & "", "'", "''") & "')"
            dt = dtSQL(Sql)
            dv = New DataView(dt)
            ShowSelectUpdateForm(dv, FName, FName)
          Case Globals.dsIDXs.DsIndexes1.tblIDXObs.CCrankColumn.ColumnName

          Case Else
        End Select
        e = Nothing
      End If
    Catch ex As Exception
      MsgLogBox.MsgBox(ex)
    End Try
  End Sub

  Private Sub GridCel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ' The Static value keeps the field name of the last cell where F2 was pressed between calls.
    Static PrevCell As String = String.Empty
    Try
      Dim Cel As Xceed.Grid.Cell = DirectCast(sender, Xceed.Grid.Cell)
      Select Case e.KeyCode
        Case Keys.F2
          If PrevCell <> Cel.FieldName Then PrevCell = Cel.FieldName
          Select Case Cel.FieldName
            Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName
            Case Else
          End Select

        Case Else
      End Select
    Catch ex As Exception
      MsgLogBox.MsgBox(ex)

    End Try

  End Sub

  Private Sub StatusCel_ValueChanged(ByVal sender As Object, ByVal e As Xceed.Grid.ValueChangingEventArgs)
    Dim GridCell As Xceed.Grid.Cell = DirectCast(sender, Xceed.Grid.Cell)
    statusBackColor(GridCell, e)
  End Sub

  ''' <summary>
  ''' The new value is converted to Short, and anything that cannot be converted counts as 0, which
  ''' restores the default row colour. Statuses 0 to 10 each map to one row colour, so "4" gives
  ''' SkyBlue. Any other number, such as 12, shows a message and cancels the change. The outer Catch
  ''' swallows any remaining error.
  ''' </summary>
  Private Sub statusBackColor(ByVal GridCell As Cell, ByVal e As ValueChangingEventArgs)
    Try
      Dim status As Short
      Try
        status = CShort(e.NewValue)
      Catch ex As Exception
        'Ignored
        status = 0
      End Try
      ' The error text is cleared before recolouring, so a status change also removes an
      ' "Unassigned" flag set by the other handlers.
      GridCell.ParentRow.ErrorDescription = Nothing

      Select Case status
        Case 0
          GridCell.ParentRow.BackColor = Nothing
        Case 1
          GridCell.ParentRow.BackColor = Color.LightPink
        Case 2
          GridCell.ParentRow.BackColor = Color.MistyRose
        Case 3
          GridCell.ParentRow.BackColor = Color.PowderBlue
        Case 4
          GridCell.ParentRow.BackColor = Color.SkyBlue
        Case 5
          GridCell.ParentRow.BackColor = Color.Thistle
        Case 6
          GridCell.ParentRow.BackColor = Color.Plum
        Case 7
          GridCell.ParentRow.BackColor = Color.SeaShell
        Case 8
          GridCell.ParentRow.BackColor = Color.AntiqueWhite
        Case 9
          GridCell.ParentRow.BackColor = Color.NavajoWhite
        Case 10
          GridCell.ParentRow.BackColor = Color.Honeydew
        Case Else
          MsgLogBox.MsgBox("Status unvalid")
          e.Cancel = True
      End Select
    Catch ex As Exception

    End Try

  End Sub


  Private Sub CostCenterCel_ValueChanged(ByVal sender As Object, ByVal e As Xceed.Grid.ValueChangingEventArgs)
    Dim GridCell As Xceed.Grid.Cell = DirectCast(sender, Xceed.Grid.Cell)
    CostCenterFormattinginActivities(GridCell, e)
  End Sub

  ''' <summary>
  ''' An empty cost centre name turns the cell red and sets the row error to the translated
  ''' "Unassigned". CStr turns Nothing into an empty string, so a null value is flagged too, while a
  ''' DBNull value makes CStr throw and the middle Catch cancels the change.
  ''' </summary>
  Private Sub CostCenterFormattinginActivities(ByVal GridCell As Cell, ByVal e As ValueChangingEventArgs)
    Try
      Try
        Dim sCCname As String = CStr(e.NewValue)
        Try
          If sCCname = String.Empty Then
            GridCell.BackColor = Color.Red
            GridCell.ParentRow.ErrorDescription = TXT("Unassigned")
          Else
            GridCell.BackColor = Nothing
            ' Only the "Unassigned" text is cleared, so any other error text on the row is kept.
            ' Len returns 0 for Nothing, so a row with no error text passes safely.
            If Len(GridCell.ParentRow.ErrorDescription) > 0 AndAlso
            GridCell.ParentRow.ErrorDescription = TXT("Unassigned") Then
              GridCell.ParentRow.ErrorDescription = Nothing
            End If
          End If
        Catch ex As Exception
          MsgLogBox.MsgBox(ex)
          e.Cancel = True
        End Try
      Catch ex As Exception
        e.Cancel = True
      End Try
    Catch ex As Exception

    End Try
  End Sub




  Private Sub SSG3_ValueChanged(ByVal sender As Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
    Dim GridCell As Xceed.Grid.Cell = DirectCast(sender, Xceed.Grid.Cell)
    SSG3FormattinginAccounts(GridCell, e)

  End Sub

  ''' <summary>
  ''' Works like the cost centre check, but the unassigned marker here is the sum code "000" and the
  ''' event is LeavingEditEventArgs.
  ''' </summary>
  Private Sub SSG3FormattinginAccounts(ByVal GridCell As Cell, ByVal e As LeavingEditEventArgs)
    Try
      Try
        Dim sSum3 As String = CStr(e.NewValue)
        Try
          If sSum3 = "000" Then
            GridCell.BackColor = Color.Red
            GridCell.ParentRow.ErrorDescription = TXT("Unassigned")
          Else
            GridCell.BackColor = Nothing
            If GridCell.ParentRow.ErrorDescription.Length > 0 AndAlso
            GridCell.ParentRow.ErrorDescription = TXT("Unassigned") Then
              GridCell.ParentRow.ErrorDescription = Nothing
            End If
          End If
        Catch ex As Exception
          MsgLogBox.MsgBox(ex)
          e.Cancel = True
        End Try

      Catch ex As Exception
        e.Cancel = True
      End Try
    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "Top Right Grid: Select/Assign/Unassign & Edit in Table"


  ''' <summary>
  ''' The picker dialog opens at the mouse pointer. Any result other than OK disposes it and leaves
  ''' the grid unchanged. After OK the returned value is routed by column name: SumCode3 and PL go
  ''' to their account update routines, Status only shows a message, and every other column, such as
  ''' CCname or L1 to L8, goes to UpdatetblDefCCfromDefCCgrid.
  ''' </summary>
  Private Sub ShowSelectUpdateForm(ByVal dv As DataView, ByVal UpdatedColName As String, ByVal ReturnColumn As String)
    Dim frm As New frmSelecttoCell
    Dim RetVal As Object
    frm.ReturnCol = ReturnColumn
    frm.DataForViewer = dv
    frm.StartPosition = FormStartPosition.Manual
    frm.Location = New System.Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
    Select Case frm.ShowDialog
      Case DialogResult.OK
        RetVal = frm.ReturnMe
      Case Else
        frm.Dispose() : frm = Nothing : Exit Sub
    End Select

    frm.Dispose()
    frm = Nothing
    'Update the  updatedRowrecord 
    Select Case UpdatedColName
      Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName
        UpdatetblIDXAccountsfromDefCCgrid(RetVal, UpdatedColName)
      Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.PLColumn.ColumnName
        UpdatetblIDXAccountsPL(RetVal, UpdatedColName)
      Case Globals.dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName
        Msg.MsgLogBox.MsgBox("Under Construction, Update Canceled (do it manualy)")
      Case Else
        UpdatetblDefCCfromDefCCgrid(RetVal, UpdatedColName)
    End Select
  End Sub

  ''' <summary>
  ''' The chosen value is written into UpdatedColName of each selected data row, and other row types
  ''' are skipped. DBNull becomes an empty string, and only cells whose value actually changes are
  ''' written and turned blue. For example, with selected values "A", "B" and null and a choice of
  ''' "B", the first and third cells become blue "B" and the second is left as it is.
  ''' </summary>
  Private Sub UpdatetblDefCCfromDefCCgrid(ByVal RetVal As Object, ByVal UpdatedColName As String)
    Try
      Dim Cel As Xceed.Grid.Cell, Row As Xceed.Grid.Row, dRow As Xceed.Grid.DataRow
      For Each Row In CurrentGrid.SelectedRows
        If TypeOf Row Is Xceed.Grid.DataRow Then
          dRow = DirectCast(Row, Xceed.Grid.DataRow)
          Cel = dRow.Cells(UpdatedColName)
          If IsDBNull(RetVal) Then RetVal = ""
          If Not IsDBNull(Cel.Value) Then
            If Cel.Value <> RetVal Then
              With Cel : .Value = RetVal : .ForeColor = Color.Blue : End With
            End If
          Else
            With Cel : .Value = RetVal : .ForeColor = Color.Blue : End With
          End If
        End If
      Next
      ' In the Obs view the current cell then moves to CCrank in the first data row. This needs at
      ' least one data row, otherwise the error is reported through MsgLogBox.
      Select Case FormActive
        Case ActiveFrm.Obs
          'Position Cells to CCrank the Default
          CurrentGrid.CurrentCell = CurrentGrid.DataRows(0).Cells("CCrank")
      End Select
    Catch ex As Exception
      MsgLogBox.MsgBox(ex)
    End Try
  End Sub

#End Region
End Class
