' Provides a base dialog for editing named groups of rows from one table: a combo box lists the
' names, and a tree lists the rows that belong to the selected name. Toolbar events, key presses
' and focus changes are routed to overridable On_ hooks, which a derived form fills by calling the
' protected helpers such as DeleteData, CopyData, RenameData, EditData and CancelData. Those
' helpers change the form's DataSet in memory through DvData and the shared filter, field and
' table strings. SaveSettings then writes the pending added, modified and deleted rows back
' through DaData. Closing the form saves any pending changes without asking.
Imports IXRERIA.DataLib.FuncLib
Imports System.Data.SqlClient
Imports Xceed.SmartUI.Controls.TreeView
Imports IXRERIA.LANG

Public Class FrmWizzard
    Inherits IXRERIA.UI.Forms.frmGradient

#Region "Variables"
    ''' <summary>
    ''' View over the rows being edited; every helper below filters it, reads it or passes it to
    ''' ModRecordOperations, so a derived form must assign it before any of them runs.
    ''' </summary>
    Protected WithEvents DvData As DataView
    Protected WithEvents DvDistinctUI_Fields As DataView
    Protected CollTxt As Collection
    ''' <summary>
    ''' Chooses which branch DeleteData takes and whether the tree's focus switches the edit bar to
    ''' TopButtons 1; combo focus sets it to True.
    ''' </summary>
    Protected isFuncUserName As Boolean
    ''' <summary>
    ''' Row that EditData puts into edit mode, kept so CancelData can roll that same row back.
    ''' </summary>
    Protected rField As DataRowView
    ''' <summary>
    ''' These filter, field and table names are Shared, so a subclass must set them for its
    ''' own table before calling the helpers below.
    ''' </summary>
    Protected Shared strDel, strDelete, strFunc, StrFilter, StrField, StrTbl As String
    ''' <summary>
    ''' Shared adapter that SaveSettings builds its insert, update and delete commands from, so its
    ''' select command must read the table named by StrTbl.
    ''' </summary>
    Protected Shared DaData As SqlDataAdapter
    ''' <summary>
    ''' Each FrmWizzard instance works on its own data set, so a new form leaves the pending
    ''' changes of the forms already open.
    ''' </summary>
    Protected WithEvents DsSet As New DataSet1
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Lets the caller set username mode before the form is shown; combo focus sets it again.
    ''' </summary>
    Public WriteOnly Property SetIsUsername() As Boolean
        Set(ByVal Value As Boolean)
            isFuncUserName = Value
        End Set
    End Property
#End Region

#Region " Windows Form Designer generated code "
    '******************************
    Public Sub New()
        MyBase.New()
        ' The Xceed licence key is set before InitializeComponent, which creates the Xceed tree
        ' view.
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        ' Translates the caption inherited from the base form into the current language.
        Me.Text = LANG.Language.ModLang.TXT(MyBase.Text)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        DsSet = New DataSet1
    End Sub
    '****************************************************
#End Region

#Region "Overridable Methods"

    ''' <summary>
    ''' Focus on the name combo means the user is working on whole names, so the edit bar shows
    ''' button set 0 and DeleteData deletes names.
    ''' </summary>
    Public Overridable Sub On_cmbGotFocus()
        TeldenoEditBar1.TopButtons = 0
        isFuncUserName = True
    End Sub

    ''' <summary>
    ''' The base versions of these hooks are empty; the event handlers below call them, so a derived
    ''' form overrides them to do the work.
    ''' </summary>
    Public Overridable Sub On_cmbChangeIndex()
    End Sub

    Public Overridable Sub on_smartTreview()
    End Sub

    Public Overridable Sub On_Delete()

    End Sub

    Public Overridable Sub On_Copy()

    End Sub

    Public Overridable Sub On_New()
    End Sub

    Public Overridable Sub On_Add()
    End Sub

    Public Overridable Sub On_Edit()

    End Sub
    Public Overridable Sub On_Cancel()

    End Sub

    Public Overridable Sub On_Rename()
    End Sub

    Public Overridable Sub On_Save()
        If MsgBox("Save your Data?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
        Else
        End If
    End Sub

    Public Overridable Sub On_saveClose()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Rebuilds the tree for the current name; with no names left, the tree is emptied and Cancel,
    ''' Delete and Rename are disabled.
    ''' </summary>
    Protected Sub cmbChangeIndex()

        If CmbUserNameFunc.Items.Count = 0 Then
            SmartTreeView1.Items.Clear()
            With TeldenoEditBar1
                .BtnCancel.Enabled = False
                .BtnDelete.Enabled = False
                .BtnRename.Enabled = False
            End With
        Else
            SmartTreeView1.Items.Clear()

            With TeldenoEditBar1
                .BtnCancel.Enabled = True
                .BtnDelete.Enabled = True
                .BtnRename.Enabled = True
            End With

            Try
                Dim myRow As DataRowView
                Dim dvTmp As DataView
                Dim I As Integer

                dvTmp = DvData
                ' StrFilter must already select the rows of the current name, for example
                ' "Name='A'"; if it matches three rows, three tree items are added.
                dvTmp.RowFilter = StrFilter
                If dvTmp.Count > 0 Then
                    SmartTreeView1.Items.Clear()
                    For I = 0 To dvTmp.Count - 1
                        myRow = dvTmp(I)
                        ' The third column of each row supplies the item text, so the column order
                        ' of DvData matters.
                        SmartTreeView1.Items.Add(myRow.Item(2))
                    Next

                    SmartTreeView1.Items(0).Select()
                    ' Selecting and clicking the first item raises the tree's selection event, so
                    ' on_smartTreview runs for it.
                    SmartTreeView1.Items(0).DoClick()

                    TeldenoEditBar1.BtnAdd.BringToFront()
                End If
                dvTmp = Nothing
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Returns 1 when the user declines, the delete is refused or fails, and otherwise falls
    ''' through to the default 0 of a Long function.
    ''' </summary>
    Public Overridable Function DeleteData() As Long

        Try
            If MsgBox("Are you Sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Else
                Return 1
            End If

            Dim objTmp As Object

            ' Name mode deletes the rows matched by strDelete and drops strDel from the combo; the
            ' other mode deletes a single ID_UI_Fields entry and saves at once.
            If isFuncUserName = True Then 'delete UserName
                If CmbUserNameFunc.Items.Count > 0 Then
                    If ModRecordOperations.DelRecord(DvData, strDelete) = 0 Then
                        For Each objTmp In CmbUserNameFunc.Items
                            ' Only the first matching entry is removed, even if the combo holds
                            ' the same name twice.
                            If objTmp = strDel Then
                                CmbUserNameFunc.Items.Remove(objTmp)
                                Exit For
                            End If
                        Next
                        CmbUserNameFunc.Refresh()
                        If CmbUserNameFunc.Items.Count = 0 Then SmartTreeView1.Items.Clear()
                    End If
                    DvData.RowFilter = ""
                End If
            Else
                StrFilter = ""
                ' The delete filter is built here from strDel, so any earlier strDelete value is
                ' replaced in this branch.
                strDelete = "ID_UI_Fields ='" & strDel & "'"
                If Not (DvDistinctUI_Fields Is Nothing) Then
                    DvDistinctUI_Fields.RowFilter = strDelete
                    ' Any row in the distinct view with this ID means the entry is still in use,
                    ' so the delete is refused and nothing is removed.
                    If DvDistinctUI_Fields.Count > 0 Then
                        MsgBox("There are ID_UI_Fields selecetd for this name" & vbCrLf & vbCrLf & "Check your import settings and try again", MsgBoxStyle.Critical)
                        TeldenoEditBar1.BtnSaveClose.BringToFront()
                        TeldenoEditBar1.BtnCancel.Enabled = False
                        Return 1
                    End If
                End If
                If ModRecordOperations.DelRecord(DvData, strDelete) = 0 Then
                    For Each itmTmp As Xceed.SmartUI.SmartItem In SmartTreeView1.Items
                        ' Binary comparison is case-sensitive, so "abc" does not remove a tree
                        ' item titled "ABC".
                        If StrComp(itmTmp.Text, strFunc, CompareMethod.Binary) = 0 Then
                            SmartTreeView1.Items.Remove(itmTmp)
                            Exit For
                        End If
                    Next

                    If SmartTreeView1.Items.Count > 0 Then
                        SmartTreeView1.Items(0).Select()
                    End If
                    DvData.RowFilter = ""
                    ' In this branch the delete is written to the database straight away instead
                    ' of waiting for Save.
                    SaveSettings()
                    TeldenoEditBar1.BtnSaveClose.BringToFront()
                    TeldenoEditBar1.BtnCancel.Enabled = True
                Else
                    Return 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try

    End Function
  
    ''' <summary>
    ''' Begins an edit on the first row of DvData's current filter; when DvData is Nothing, nothing
    ''' happens and the default 0 is returned.
    ''' </summary>
    Protected Function EditData() As Long
        Try
            If Not (DvData Is Nothing) Then
                rField = DvData(0)
                rField.BeginEdit()
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function
 
    Protected Function AddRow() As Long
        Try
            Return 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    Protected Function AddNew() As Long
        Try
            Return 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Asks for a new name, copies every row whose StrField equals the selected name under that new
    ''' name, then adds and selects it in the combo.
    ''' </summary>
    Protected Function CopyData() As Long
        Try
            Dim Name As String
            Dim oldName As String
            With CmbUserNameFunc
                oldName = .SelectedItem
                Dim frm As New frmSelectName(Language.ModLang.TXT("Insert New Name"))

                frm.ShowDialog()
                If frm.DialogResult = DialogResult.OK Then
                    Name = frm.strText
                Else
                    MsgBox("Insert Name", MsgBoxStyle.Critical)
                    ' Leaving the function here returns the default 0, the same value as a
                    ' successful copy.
                    Exit Function
                End If
            End With


            ModRecordOperations.CopyRows(DvData, StrField & " ='" & oldName & "'", Name, StrField)

            With CmbUserNameFunc
                .Items.Add(Name)
                .Refresh()
                ' Selecting the new last item raises SelectedIndexChanged, so On_cmbChangeIndex
                ' runs for the copied name.
                .SelectedIndex = .Items.Count - 1
            End With

            TeldenoEditBar1.BtnSaveClose.Enabled = True

            TeldenoEditBar1.OrderButtons(0)
            Return 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Undoes the pending edit started by EditData and re-enables the tree that an edit may have
    ''' disabled.
    ''' </summary>
    Protected Function CancelData() As Long
        Try
            If Not (rField Is Nothing) Then rField.CancelEdit()
            ' CurrentRows shows the rows as they now stand, including added and deleted rows.
            DvData.RowStateFilter = DataViewRowState.CurrentRows
            CancelData = 0
            SmartTreeView1.Enabled = True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' The renamed entry is removed and then added at the end of the combo, so it moves to the last
    ''' position and is selected there.
    ''' </summary>
    Protected Function RenameData() As Long
        Try
            Dim Name As String
            Dim oldName As String
            With CmbUserNameFunc
                oldName = .SelectedItem
                Dim frm As New frmSelectName(Language.ModLang.TXT("Insert New Name"))

                frm.ShowDialog()
                If frm.DialogResult = DialogResult.OK Then
                    Name = frm.strText
                Else
                    MsgBox("Insert Name", MsgBoxStyle.Critical)
                    Exit Function
                End If
            End With

            ' The rows are found by StrField and the new name is written to that same column.
            If ModRecordOperations.RenameRows(DvData, StrField & "='" & oldName & "'", Name, StrField) = 0 Then
                With CmbUserNameFunc
                    .Items.RemoveAt(.SelectedIndex)
                    .Items.Add(Name)
                    .Refresh()
                    .SelectedIndex = .Items.Count - 1
                End With
                TeldenoEditBar1.BtnSaveClose.Enabled = True
            End If
            TeldenoEditBar1.OrderButtons(0)

            Return 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    Protected Function SaveData() As Long
        Try
            Return 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Answering No leaves through Exit Try, so DialogResult stays unset, the form stays open and
    ''' the default 0 is returned.
    ''' </summary>
    Protected Function SaveAndClose() As Long
        Try
            If DsSet.HasChanges = True Then
                If MsgBox("Commite changes ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    SaveSettings()
                Else
                    Exit Try
                End If
            End If
            Me.DialogResult = DialogResult.OK
            Return 0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Opens its own connection, ends any pending binding edit on StrTbl and sends the changed rows
    ''' through DaData.
    ''' </summary>
    Protected Function SaveSettings() As Long
        Dim dtTmp As New DataTable
        Dim dbCon As SqlConnection = Nothing

        Try
            dbCon = New SqlConnection(Melvotix.Registration.SqlConstr)
            If dbCon.State <> ConnectionState.Open Then dbCon.Open()

            If DsSet.HasChanges = True Then
                dtTmp.TableName = StrTbl
                ' Ends any edit in progress on the bound table so that the edited values count as
                ' changes before the update runs.
                Me.BindingContext(DsSet, dtTmp.TableName).EndCurrentEdit()
                Dim strSQLMaster As String = "SELECT * FROM " & dtTmp.TableName
                Dim cmdUpdateMaster As New SqlCommand(strSQLMaster, dbCon)
                ' SqlCommandBuilder derives the three commands from the adapter's select command,
                ' so DaData must have one for StrTbl.
                Dim cmdBuiderMaster As New SqlCommandBuilder(DaData)
                DaData.DeleteCommand = cmdBuiderMaster.GetDeleteCommand
                DaData.InsertCommand = cmdBuiderMaster.GetInsertCommand
                DaData.UpdateCommand = cmdBuiderMaster.GetUpdateCommand

                ' Rows are sent in three batches, added first, then modified, then deleted, each
                ' picked by its row state.
                DaData.Update(DsSet.Tables(dtTmp.TableName).Select("", "", DataViewRowState.Added)) ' New
                DaData.Update(DsSet.Tables(dtTmp.TableName).Select("", "", DataViewRowState.ModifiedCurrent)) ' Update
                DaData.Update(DsSet.Tables(dtTmp.TableName).Select("", "", DataViewRowState.Deleted)) ' Delete
                Return 0
            End If

        Catch ex As ConstraintException
            MsgBox(ex.ToString)
            ' On failure the pending changes are undone in memory after the error message is
            ' shown.
            DsSet.RejectChanges()
            Return 1
        Catch ex As Exception
            MsgBox(ex.ToString)
            DsSet.RejectChanges()
            Return 1
        Finally
            ' Runs on success and on failure alike, so the data set holds no pending changes after
            ' this call either way.
            DsSet.AcceptChanges()
            If dbCon.State <> ConnectionState.Closed Then dbCon.Close()
            dbCon.Dispose()
            dbCon = Nothing
        End Try

        Return 0
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' This handler overloads cmbChangeIndex with event arguments and only calls the hook; the
    ''' protected cmbChangeIndex runs only when a derived hook calls it.
    ''' </summary>
    Private Sub cmbChangeIndex(sender As Object, e As EventArgs) Handles CmbUserNameFunc.SelectedIndexChanged
        On_cmbChangeIndex()
    End Sub

    Private Sub cmbGotFocus(sender As Object, e As EventArgs) Handles CmbUserNameFunc.GotFocus
        On_cmbGotFocus()
    End Sub

    Private Sub cmbLostFocus(sender As Object, e As EventArgs) Handles CmbUserNameFunc.LostFocus
    End Sub

    Private Sub FrmWizzard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Add, Edit and Delete are enabled only while the tree has at least one item.
    ''' </summary>
    Private Sub SmartTreeView1_GotFocus(sender As Object, e As System.EventArgs) Handles SmartTreeView1.GotFocus
        If isFuncUserName = True Then
            TeldenoEditBar1.TopButtons = 1
        End If

        If SmartTreeView1.Items.Count > 0 Then
            TeldenoEditBar1.BtnAdd.Enabled = True
            TeldenoEditBar1.BtnEdit.Enabled = True
            TeldenoEditBar1.BtnDelete.Enabled = True
        Else
            TeldenoEditBar1.BtnAdd.Enabled = False
            TeldenoEditBar1.BtnEdit.Enabled = False
            TeldenoEditBar1.BtnDelete.Enabled = False
        End If
    End Sub

    Private Sub TeldenoEditBar1_evAdd() Handles TeldenoEditBar1.evAdd
        On_Add()
    End Sub

    Private Sub TeldenoEditBar1_evCancel() Handles TeldenoEditBar1.evCancel
        On_Cancel()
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
        On_New()
    End Sub

    Private Sub TeldenoEditBar1_evRename() Handles TeldenoEditBar1.evRename
        On_Rename()
    End Sub

    Private Sub TeldenoEditBar1_evSave() Handles TeldenoEditBar1.evSave
        On_Save()
    End Sub

    Private Sub TeldenoEditBar1_evSaveClose() Handles TeldenoEditBar1.evSaveClose
        On_saveClose()
    End Sub

    Private Sub SmartTreeView1_SelectedItemChanged(sender As Object, e As EventArgs) Handles SmartTreeView1.SelectedItemChanged
        on_smartTreview()
    End Sub

    Private Sub SmartTreeView1_Click(sender As Object, e As System.EventArgs) Handles SmartTreeView1.Click

    End Sub

    ''' <summary>
    ''' In the combo, Ctrl+C and F5 copy, F6 adds, F2 renames, and Delete or F12 delete; F3 and F4
    ''' do nothing.
    ''' </summary>
    Private Sub cmb_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CmbUserNameFunc.KeyDown
        If e.Control = True Then
            Select Case e.KeyCode
                Case Keys.C

                    On_Copy()
                Case Else
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F6
                    On_Add()
                Case Keys.F2
                    On_Rename()
                Case Keys.Delete, Keys.F12
                    On_Delete()
                Case Keys.F5
                    On_Copy()
                Case Keys.F3
                Case Keys.F4
                Case Else
            End Select
        End If
    End Sub

    Private Sub SmartTreeView1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SmartTreeView1.MouseDown
    End Sub

    ''' <summary>
    ''' In the tree, F2 edits instead of renaming and Escape cancels; Control combinations are
    ''' ignored.
    ''' </summary>
    Private Sub stv_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles SmartTreeView1.KeyDown
        If e.Control = True Then
        Else
            Select Case e.KeyCode
                Case Keys.F6
                    On_Add()
                Case Keys.F2
                    On_Edit()
                Case Keys.Escape
                    On_Cancel()
                Case Keys.Delete, Keys.F12
                    On_Delete()
                Case Else
            End Select
        End If
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        On_saveClose()
    End Sub

    ''' <summary>
    ''' Pending changes are saved on close without a prompt, even when the user chose No in
    ''' SaveAndClose.
    ''' </summary>
    Private Sub FrmWizzard_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If DsSet.HasChanges Then
            SaveSettings()
        End If
    End Sub

#End Region

End Class
