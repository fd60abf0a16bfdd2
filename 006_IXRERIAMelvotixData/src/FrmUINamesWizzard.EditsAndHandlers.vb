' Saves, edits, renames and copies the wizard's name records held in DsSet and its data views, and
' routes the edit bar's buttons, shortcut keys and focus changes to those actions. SaveSettings
' writes the pending rows of the StrTbl table and tblDI_DataFields through two data adapters in
' one transaction. RenameData and CopyData ask for a new name with frmSelectName, change the
' matching rows through ModRecordOperations, update the combo or the tree, and enable SaveClose.
' The state shared across these methods is the layout of TeldenoEditBar1: editing and renaming
' change which of Cancel, Rename and SaveClose is in front and enabled, and the focus handlers
' rebuild it from isFuncUserName and whether Cancel is enabled.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports XcoSettings = Xceed.SmartUI.Settings
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls
Imports Xceed.SmartUI.Controls.TreeView
Imports IXRERIA.Melvotix.Msg
Imports IXRERIA.Melvotix.Control
Imports IXRERIA.LANG
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.DI_Controls


#Region " strutture "


Partial Public Class FrmUINamesWizzard
    Inherits IXRERIA.UI.Forms.frmGradient



    ''' <summary>
    ''' Returns 0 on success or when there is nothing to save, and 1 after showing the error. The
    ''' connection is opened on each call and is closed and disposed in Finally.
    ''' </summary>
    Private Function SaveSettings() As Long
        Dim dTable As New DataTable
        Dim m_cnn As SqlConnection = Nothing
        Dim tr As SqlTransaction = Nothing
        Try
            m_cnn = New SqlConnection(SqlConstr())
            If Not m_cnn.State = ConnectionState.Open Then
                m_cnn.Open()
            End If
            If DsSet.HasChanges Then
                dTable.TableName = StrTbl
                ' Pushes the edit in progress on the current row bound to StrTbl into DsSet, so a
                ' value still being typed is included in the update.
                Me.BindingContext(DsSet, dTable.TableName).EndCurrentEdit()
                ''''''''''''''''''''''''''''''''''''''''''''' Devo gestire il dataset e l'aggiornament dei dati 
                Dim strSQL As String = "SELECT * FROM " & dTable.TableName
                Dim cmd As New SqlCommand(strSQL, m_cnn)
                ' The builder derives the delete, insert and update commands from DaData's select
                ' command, which needs that select to return the table's key columns.
                Dim cmdB As New SqlCommandBuilder(DaData)
                DaData.DeleteCommand = cmdB.GetDeleteCommand()
                DaData.InsertCommand = cmdB.GetInsertCommand()
                DaData.UpdateCommand = cmdB.GetUpdateCommand()
                ' All the steps below run in one transaction on m_cnn, and the rows are accepted only
                ' after its commit: a failing step leaves the database and DsSet as they were.
                tr = m_cnn.BeginTransaction()
                ' All six commands of both adapters must share m_cnn and tr, because a command
                ' left on another connection or outside the transaction would fail or write
                ' outside the rollback.
                For Each c As SqlCommand In {DaData.InsertCommand, DaData.UpdateCommand, DaData.DeleteCommand, SqlDataDataFields.InsertCommand, SqlDataDataFields.UpdateCommand, SqlDataDataFields.DeleteCommand}
                    c.Connection = m_cnn : c.Transaction = tr
                Next
                ' With this off, each Update leaves its rows in their Added, Modified or Deleted
                ' state, so a rollback leaves DsSet matching the database. The AcceptChanges call
                ' after the commit then clears those states.
                DaData.AcceptChangesDuringUpdate = False : SqlDataDataFields.AcceptChangesDuringUpdate = False
                ' Inserts go to the main table before tblDI_DataFields, and deletes go in the
                ' reverse order, fields before main rows. This is the order needed when field rows
                ' point at main rows. Added, modified and deleted rows are sent in separate
                ' batches, chosen by row state.
                DaData.Update(DsSet.Tables(dTable.TableName).Select("", "", DataViewRowState.Added))

                SqlDataDataFields.Update(DsSet.tblDI_DataFields.Select("", "", DataViewRowState.Added))
                DaData.Update(DsSet.Tables(dTable.TableName).Select("", "", DataViewRowState.ModifiedCurrent))
                SqlDataDataFields.Update(DsSet.tblDI_DataFields.Select("", "", DataViewRowState.ModifiedCurrent))
                SqlDataDataFields.Update(DsSet.tblDI_DataFields.Select("", "", DataViewRowState.Deleted))
                DaData.Update(DsSet.Tables(dTable.TableName).Select("", "", DataViewRowState.Deleted))
                tr.Commit()
                DsSet.AcceptChanges()

                Return 0
            End If
        Catch ex2 As System.Data.ConstraintException
            MsgBox(ex2.ToString)
            ' tr is Nothing when the failure came before BeginTransaction, for example while
            ' opening the connection, so there is nothing to roll back.
            If tr IsNot Nothing Then tr.Rollback()
            Return 1
        Catch ex As Exception
            MsgBox(ex.ToString)
            If tr IsNot Nothing Then tr.Rollback()
            Return 1
        Finally
            ' A failed save keeps the user's edits pending in DsSet, for another Save or Cancel.
            If m_cnn IsNot Nothing Then
                If m_cnn.State <> ConnectionState.Closed Then m_cnn.Close()
                m_cnn.Dispose()
            End If
            m_cnn = Nothing
        End Try
        ' Reached only when DsSet has no changes, so an empty save also reports success.
        Return 0
    End Function


    ''' <summary>
    ''' Starts editing the first row of DvData through rField and puts Cancel in front of a disabled
    ''' Rename. An empty view makes Item(0) throw, which is caught and returns 1. A Nothing view
    ''' skips the edit, still changes the buttons, and returns 0.
    ''' </summary>
    Protected Function EditData() As Long
        Try
            If DvData IsNot Nothing Then
                rField = DvData.Item(0)
                rField.BeginEdit()
                EditData = 0
            End If
            With TeldenoEditBar1
                .BtnCancel.BringToFront()
                .BtnRename.SendToBack()
                .BtnRename.Enabled = False
            End With

        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' With functionMode True, renames the combo's selected name in DvData's FunctionUserName
    ''' column. Otherwise, renames the selected tree item's ID_UI_Fields in both DvData and
    ''' DvDataFields. Every exit, including the early ones, passes through Finally, which resets the
    ''' edit bar and closes the enableControls(True) call made at the start with
    ''' enableControls(False).
    ''' </summary>
    Private Function RenameData(functionMode As Boolean) As Long
        Dim i As Long
        Dim strNewCode As String
        Dim StrOldcode As String

        Try


            enableControls(True)
            With CmbUserNameFunc
                If functionMode Then
                    StrOldcode = .SelectedItem
                Else
                    ' With nothing selected in the tree, the rename ends with return value 0 after
                    ' Finally has restored the buttons.
                    If SmartTreeView1.SelectedItem Is Nothing Then Exit Function
                    StrOldcode = SmartTreeView1.SelectedItem.Text
                End If
            End With

            Dim frmName As New frmSelectName(TXT("Insert New Name"))
            frmName.ShowDialog()
            If frmName.DialogResult = Windows.Forms.DialogResult.OK Then
                strNewCode = frmName.strText
                frmName.Dispose()
            Else
                frmName.Dispose()
                MsgBox(TXT("Insert Name"), MsgBoxStyle.Critical)
                ' A cancelled dialog calls CancelData and returns 0 without renaming anything.
                CancelData()
                Exit Function
            End If


            If functionMode Then '' qui modifico la combo
                ' A RenameRows result of 0 is taken as success, and only then is the combo entry
                ' replaced. The new name is appended, so it moves to the end of the list and is
                ' selected there: renaming the 2nd of 3 entries leaves it at index 2.
                i = IXRERIA.DI_Controls.ModRecordOperations.RenameRows(DvData, StrField & "='" & StrOldcode & "'", strNewCode, "FunctionUserName")
                If i = 0 Then
                    With CmbUserNameFunc
                        .Items.RemoveAt(.SelectedIndex)
                        .Items.Add(strNewCode)
                        .Refresh()
                        .SelectedIndex = .Items.Count - 1
                        TeldenoEditBar1.BtnSaveClose.Enabled = True
                    End With
                End If
            Else   ''''' qui modifico l'albero
                i = IXRERIA.DI_Controls.ModRecordOperations.RenameRows(DvData, "ID_UI_Fields ='" & StrOldcode & "'", strNewCode, "ID_UI_Fields")
                If i = 0 Then
                    With SmartTreeView1
                        ' The renamed item is appended at the end, while the selection goes to the
                        ' first item, Items(0), not to the renamed one.
                        .Items.Remove(.SelectedItem)
                        .Items.Add(strNewCode)
                        .Refresh()
                        .SelectedItem = .Items(0)
                        TeldenoEditBar1.BtnSaveClose.Enabled = True
                    End With
                End If
                ' The DvDataFields rows are renamed whatever the first RenameRows returned.
                i = IXRERIA.DI_Controls.ModRecordOperations.RenameRows(DvDataFields, "ID_UI_Fields ='" & StrOldcode & "'", strNewCode, "ID_UI_Fields")

            End If
            Return 0

        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        Finally
            ' Leaves the edit bar in its browse state: SaveClose in front and enabled, Add, Edit
            ' and Delete enabled, and Cancel disabled behind Rename. Rename itself stays disabled
            ' until a focus handler enables it.
            Me.SmartTreeView1.Enabled = True

            With TeldenoEditBar1
                .BtnSaveClose.BringToFront()
                .BtnSaveClose.Enabled = True
                .BtnEdit.Enabled = True
                .BtnDelete.Enabled = True
                .BtnAdd.Enabled = True
                .BtnCancel.Enabled = False
            End With

            With TeldenoEditBar1
                .BtnCancel.SendToBack()
                .BtnRename.BringToFront()
                .BtnRename.Enabled = False
            End With
            enableControls(False)
        End Try

    End Function

    ''' <summary>
    ''' Copies the DvData rows whose StrField equals the combo's selected name under a new name,
    ''' then adds that name to the combo and selects it. A cancelled dialog shows a message and
    ''' returns 0 with nothing copied.
    ''' </summary>
    Protected Function CopyData() As Long
        Dim strNewCode As String
        Dim StrOldcode As String
        Dim frmName As frmSelectName

        Try

            With CmbUserNameFunc
                StrOldcode = .SelectedItem
            End With

            frmName = New frmSelectName(TXT("Insert New Name"))
            frmName.ShowDialog()
            If frmName.DialogResult = Windows.Forms.DialogResult.OK Then
                strNewCode = frmName.strText
                frmName.Dispose()
            Else
                frmName.Dispose()
                MsgBox("Insert Name", MsgBoxStyle.Critical)
                Exit Function
            End If


            IXRERIA.DI_Controls.ModRecordOperations.CopyRows(DvData, StrField & " ='" & StrOldcode & "'", strNewCode, StrField)
            With CmbUserNameFunc
                .Items.Add(strNewCode)
                .Refresh()
                .SelectedIndex = .Items.Count - 1
            End With
            TeldenoEditBar1.BtnSaveClose.Enabled = True
            TeldenoEditBar1.OrderButtons(0) ' id copy ok
            Return 0

        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try

    End Function

#Region " controlli "

    Private Sub TeldenoEditBar1_evAdd() Handles TeldenoEditBar1.evAdd
        On_Add()
    End Sub
    Private Sub TeldenoEditBar1_evCopy() Handles TeldenoEditBar1.evCopy
        On_Copy()
    End Sub
    Private Sub TeldenoEditBar1_evDelete() Handles TeldenoEditBar1.evDelete
        On_Delete()
    End Sub
    Private Sub TeldenoEditBar1_evEdit() Handles TeldenoEditBar1.evEdit
        On_Edit()
    End Sub
    Private Sub TeldenoEditBar1_evNew() Handles TeldenoEditBar1.evNew

    End Sub

    ''' <summary>
    ''' The edit bar's Rename button renames the tree item, not the combo entry.
    ''' </summary>
    Private Sub TeldenoEditBar1_evRename() Handles TeldenoEditBar1.evRename
        RenameData(False)
    End Sub

    Private Sub TeldenoEditBar1_evSave() Handles TeldenoEditBar1.evSave
        On_Save()
    End Sub
    Private Sub TeldenoEditBar1_evSaveClose() Handles TeldenoEditBar1.evSaveClose
        On_saveClose()
    End Sub

    ''' <summary>
    ''' Entering the combo keeps Rename disabled, bringing it to the front only when no edit is in
    ''' progress (Cancel disabled). It also clears isFuncUserName, which switches off the Rename
    ''' handling in SmartTreeView1_GotFocus.
    ''' </summary>
    Private Sub CmbUserNameFunc_GotFocus(sender As Object, e As EventArgs) Handles CmbUserNameFunc.GotFocus
        With TeldenoEditBar1
            .TopButtons = 1
            If Not TeldenoEditBar1.BtnCancel.Enabled Then
                .BtnRename.BringToFront()
                .BtnRename.Enabled = False
            Else
                .BtnRename.SendToBack()
                .BtnRename.Enabled = False
            End If

            isFuncUserName = False

        End With
    End Sub

    ''' <summary>
    ''' Rename is enabled only when isFuncUserName is set, no edit is in progress and the form is
    ''' not in import mode. Add, Edit and Delete follow whether the tree has any items, so an empty
    ''' tree disables all three.
    ''' </summary>
    Private Sub SmartTreeView1_GotFocus(sender As Object, e As EventArgs) Handles SmartTreeView1.GotFocus
        If isFuncUserName Then
            With TeldenoEditBar1
                .TopButtons = 1
                If Not TeldenoEditBar1.BtnCancel.Enabled Then
                    .BtnRename.BringToFront()
                    If Not Me.IsImport Then
                        TeldenoEditBar1.BtnRename.Enabled = True
                    Else
                        TeldenoEditBar1.BtnRename.Enabled = False
                    End If
                Else
                    .BtnRename.SendToBack()
                    .BtnRename.Enabled = False
                End If
            End With
        End If
        If SmartTreeView1.Items.Count > 0 Then
            Me.TeldenoEditBar1.BtnAdd.Enabled = True
            Me.TeldenoEditBar1.BtnEdit.Enabled = True
            Me.TeldenoEditBar1.BtnDelete.Enabled = True
        Else
            Me.TeldenoEditBar1.BtnAdd.Enabled = False
            Me.TeldenoEditBar1.BtnEdit.Enabled = False
            Me.TeldenoEditBar1.BtnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any change of the combo selection clears the tree, and SelectIndex is called in both
    ''' branches. With an empty combo, Cancel, Delete and Rename are also disabled.
    ''' </summary>
    Private Sub CmbUserNameFunc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUserNameFunc.SelectedIndexChanged
        If Me.CmbUserNameFunc.Items.Count = 0 Then
            SmartTreeView1.Items.Clear()
            With TeldenoEditBar1
                .BtnCancel.Enabled = False
                .BtnDelete.Enabled = False
                .BtnRename.Enabled = False
            End With
        Else
            SmartTreeView1.Items.Clear()
            With TeldenoEditBar1
            End With
            Try


            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        End If
        SelectIndex()
    End Sub

    ''' <summary>
    ''' Ctrl+C copies. Without Ctrl, F12 or Delete deletes, F6 adds, F2 renames and F5 copies. F3,
    ''' F4, all other keys, and Ctrl with any key but C do nothing.
    ''' </summary>
    Private Sub CmbCurNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control Then

            Select Case e.KeyCode
                Case Keys.C
                    Me.On_Copy()
                Case Else
            End Select

        Else

            Select Case e.KeyCode
                Case Keys.F12, Keys.Delete
                    Me.On_Delete()
                Case Keys.F6
                    Me.On_Add()
                Case Keys.F2
                    Me.On_Rename()
                Case Keys.F5
                    Me.On_Copy()
                Case Keys.F3
                Case Keys.F4
                Case Else
            End Select
        End If
    End Sub

    Private Sub SmartTreeView1_SelectedItemChanged(sender As Object, e As EventArgs) Handles SmartTreeView1.SelectedItemChanged
        on_smartTreview()
    End Sub
    ''' <summary>
    ''' Standard dispose pattern: releases resources through Dispose(True), then suppresses the
    ''' finalizer because those resources are already released.
    ''' </summary>
    Public Overloads Sub Dispose()
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' F2 in the tree runs the same tree rename as the edit bar's Rename button.
    ''' </summary>
    Private Sub SmartTreeView1_KeyDown(sender As Object, e As KeyEventArgs) Handles SmartTreeView1.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                RenameData(False)
            Case Else
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Returns True as soon as StrValid contains any one of the eleven characters in StrArr, and
    ''' False otherwise. For example, "Name-1" matches "-" at position 5 and returns True. "Name1"
    ''' and an empty string return False, since InStr gives 0 when there is no match.
    ''' </summary>
    Public Function CheckNotValidChar(ByVal StrValid As String) As Boolean
        Dim StrArr(0 To 10) As String
        Dim Count As Integer
        CheckNotValidChar = False
        'inserisco i caratteri NON VALIDI
        StrArr(0) = "'"
        StrArr(1) = """"
        StrArr(2) = "?"
        StrArr(3) = "+"
        StrArr(4) = "-"
        StrArr(5) = "*"
        StrArr(6) = ";"
        StrArr(7) = ","
        StrArr(8) = "&"
        StrArr(9) = "%"
        StrArr(10) = "#"
        For Count = 0 To (UBound(StrArr))
            If InStr(StrValid, StrArr(Count)) > 0 Then
                CheckNotValidChar = True
                Exit For
            End If
        Next
    End Function

    Private Sub ComboBoxID_AccX_Click(sender As Object, e As EventArgs)

    End Sub

End Class
#End Region
