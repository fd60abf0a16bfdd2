' Implements part of the indexes form: the Xceed grid edit handling, creation of summary group
' rows, and the menu and task handlers for status clearing, status colouring, export, printing and
' closing. When a PL cell edit ends, the keys of every selected account row are copied into
' StructDelAcc values. Each copy becomes a DataView filter over tblIDXAccounts, the matching rows
' get the new value, and the matching grid rows have their PL cell turned blue. All handlers share
' the dataset held in dsIDXs, the status panel Panel1 and the wait cursor, which each long step
' sets and then resets. The background colouring path reports back through SetPanelText, which
' moves the panel update onto the UI thread.
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports Xceed.Grid
Imports Xceed.Grid.Reporting
Imports IXRERIA.UI
Imports IXRERIA.ConDataLib
Imports IXRERIA.ConClassLib
Imports IXRERIA.PriorityStrings
Imports Xceed.Utils.Collections
Imports System.Threading

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

#Region "Var"
    Private Enum Direction
        Right
        Left
    End Enum

    ''' <summary>
    ''' The clear-status handlers count rows whose Status is not 0, the value named Old here, so
    ''' every other code counts as a status still to clear.
    ''' </summary>
    Private Enum Status
        All = -1
        Old = 0
        NewUnassignedDataImport = 1
        AssignedAutomaticlyData = 2
        NewAssignedIdxImport = 3
        ChangedAssignedIdxImport = 4
        NewUnAssignedIdxImport = 5
        ChangedUnAssignedIdxImport = 6
        UserSpecial = 7
    End Enum

    Private Enum ActiveFrm
        AccX
        SSG1
        SSG2
        SSG3
        Accounts
        ActX
        ObsNames
        Obs
        Activities
        Firma
    End Enum

#End Region

#Region "StructDelAcc"
    ''' <summary>
    ''' Value copy of the four key columns of one selected account row (ID_AccX, Firma, AccCode,
    ''' AccName), so the selection can still be matched after the underlying rows are edited; the
    ''' constructor takes the number before the name.
    ''' </summary>
    Protected Structure StructDelAcc
        Private Id_AccX As Integer
        Private Firma As String
        Private AccName As String
        Private AccNum As String

        Public Sub New(ByVal iIdAccX As Integer, ByVal sFirma As String, ByVal sNum As String, ByVal sName As String)
            Id_AccX = iIdAccX
            Firma = sFirma
            AccName = sName
            AccNum = sNum
        End Sub

        Public ReadOnly Property getId_AccX() As Integer
            Get
                Return Id_AccX
            End Get
        End Property

        Public ReadOnly Property getFirma() As String
            Get
                Return Firma
            End Get
        End Property

        Public ReadOnly Property getAccNum() As String
            Get
                Return AccNum
            End Get
        End Property

        Public ReadOnly Property getAccName() As String
            Get
                Return AccName
            End Get
        End Property
    End Structure
#End Region

#Region "StructDelAct"
    ''' <summary>
    ''' Read-only triple of Firma, Code and Name, set once through the constructor, in the same way
    ''' StructDelAcc holds account keys.
    ''' </summary>
    Protected Structure StructDelAct
        Private m_Firma As String
        Private m_Code As String
        Private m_Name As String

        Public Sub New(ByVal Firma As String, ByVal Code As String, ByVal Name As String)
            m_Firma = Firma
            m_Code = Code
            m_Name = Name
        End Sub

        Public ReadOnly Property Firma() As String
            Get
                Return m_Firma
            End Get
        End Property

        Public ReadOnly Property Code() As String
            Get
                Return m_Code
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
    End Structure
#End Region

#Region "UpdatetblIDXAccountsPL"
    ''' <summary>
    ''' Writes RetVal into UpdatedColName for every tblIDXAccounts row that matches a selected grid
    ''' row on all four key columns, then marks those grid rows by colouring their PL cell blue.
    ''' </summary>
    Private Sub UpdatetblIDXAccountsPL(ByVal RetVal As Object, ByVal UpdatedColName As String)
        Dim dvIDXAccounts As New DataView(dsIDXs.DsIndexes1.tblIDXAccounts)
        Dim FltrTmp As String = dvIDXAccounts.RowFilter
        Dim CurrentRowList As New ArrayList
        Dim CRow As Xceed.Grid.CellRow
        Dim i As Integer
        Dim dva As System.Data.DataRowView

        Me.Cursor = Cursors.WaitCursor

        With Me.GridControlAcc
            ' The keys are copied out of the grid before any data row is touched, so the later
            ' loops do not depend on the grid selection or its row objects.
            For i = 0 To .SelectedRows.Count - 1
                CRow = CType(.SelectedRows(i), CellRow)
                CurrentRowList.Add(New StructDelAcc(
                                   CInt(CRow.Cells.Item("ID_AccX").Value),
                                   CStr(CRow.Cells.Item("Firma").Value),
                                   CStr(CRow.Cells.Item("AccCode").Value),
                                   CStr(CRow.Cells.Item("AccName").Value)))
            Next
        End With

        dvIDXAccounts.RowFilter = ""

        Try
            Dim sqlPars(3) As Object
            ' Sorting by the same four columns the filter below tests keeps the view ordered on
            ' those keys while it is filtered.
            dvIDXAccounts.Sort = "ID_AccX,Firma,AccCode,AccName"


            'Update tblIDXAccounts
            For i = 0 To CurrentRowList.Count - 1
                If i >= CurrentRowList.Count Then Exit Sub
                ' Single quotes are doubled for the filter syntax, so a Firma of A'B becomes the
                ' literal 'A''B'; ID_AccX is numeric and goes in unquoted.
                dvIDXAccounts.RowFilter =
                    "ID_AccX =" & CurrentRowList.Item(i).getID_AccX & " AND " &
                    "Firma ='" & Replace(CStr(CurrentRowList.Item(i).getFirma), "'", "''") & "'" &
                     " AND AccCode ='" & Replace(CStr(CurrentRowList.Item(i).getAccNum), "'", "''") & "'" &
                     " AND AccName ='" & Replace(CStr(CurrentRowList.Item(i).getAccName), "'", "''") & "'"
                ' Every row that shares all four key values is updated, not just the first one.
                For Each dva In dvIDXAccounts
                    With dva
                        .BeginEdit()
                        ' Assigning only on a real change keeps untouched rows from being marked
                        ' as edited inside BeginEdit/EndEdit.
                        If .Item(UpdatedColName) <> RetVal Then .Item(UpdatedColName) = RetVal
                        .EndEdit()
                    End With
                Next
            Next
            dvIDXAccounts.RowFilter = FltrTmp

            'Update Grid
            For i = 0 To CurrentRowList.Count - 1
                ' Each snapshot is compared against every grid data row, so the cost grows with
                ' the selected count times the grid row count.
                For Each CRow In Me.GridControlAcc.DataRows
                    If (CRow.Cells.Item("ID_AccX").Value = CurrentRowList.Item(i).getID_AccX) _
                            And (CRow.Cells.Item("Firma").Value = CurrentRowList.Item(i).getFirma) _
                            And (CRow.Cells.Item("AccCode").Value = CurrentRowList.Item(i).getAccNum) _
                            And (CRow.Cells.Item("AccName").Value = CurrentRowList.Item(i).getAccName) Then
                        CRow.Cells.Item("PL").ForeColor = Color.Blue
                    End If
                Next
            Next

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' The column name is put in front of the exception text so the message shows which
            ' update failed.
            MsgLogBox.MsgBox(UpdatedColName & " " & vbCrLf & ex.ToString)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "cell_EditLeftEventArgs"
    ''' <summary>
    ''' Sends an ended cell edit to the matching update by the cell's AccessibleName: SumCode3 edits
    ''' go through UpdatetblIDXAccountsfromDefCCgrid and then SSG3_ValueChanged, and PL edits go
    ''' through UpdatetblIDXAccountsPL; other cells are ignored.
    ''' </summary>
    Public Sub cell_EditLeftEventArgs(ByVal sender As Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
        Try
            Dim editedCell As Cell = CType(sender, DataCell)

            Select Case editedCell.AccessibleName
                Case "SumCode3"
                    UpdatetblIDXAccountsfromDefCCgrid(e.NewValue, "SumCode3")
                    SSG3_ValueChanged(sender, e)
                Case "PL"
                    UpdatetblIDXAccountsPL(e.NewValue, "PL")
            End Select

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " AddSSG "
    ''' <summary>
    ''' Makes sure the three-level summary group chain exists for selAccX and returns 0 on success
    ''' or 1 after reporting any invalid code or exception. For example, "a1b" becomes "A1B", with
    ''' level 1 "A" and level 2 "A1"; each missing level is created with its name set to its code,
    ''' and existing rows are left as they are.
    ''' </summary>
    Private Function AddSG3(ByVal SG3 As String) As Long
        Dim SG1, SG2 As String
        Dim drSSG1 As dsIndexes.tblIDXSumGroup1Row
        Dim drSSG2 As dsIndexes.tblIDXSumGroup2Row
        Dim drSSG3 As dsIndexes.tblIDXSumGroup3Row

        SG3 = SG3.ToUpper

        Try
            ' The code is upper-cased first, so lowercase input passes; it must then be exactly
            ' three characters from digits and A-Z.
            If (SG3.Length <> 3) Or (Not modString.ValidChars(SG3, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ")) Then
                MsgLogBox.MsgBox("Invalid Summary Group '" & SG3 & "'!")
                Return 1
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try

        ' Levels 1 and 2 are the one- and two-character prefixes of the level 3 code.
        SG1 = SG3.Substring(0, 1)
        SG2 = SG3.Substring(0, 2)

        'SSG1 insert
        Try
            ' Lookup by the pair (ID_AccX, code); a Nothing result means the group is missing for
            ' this account set.
            drSSG1 = dsIDXs.DsIndexes1.tblIDXSumGroup1.FindByID_AccXSumCode1(selAccX, SG1)
            If drSSG1 Is Nothing Then
                drSSG1 = dsIDXs.DsIndexes1.tblIDXSumGroup1.NewtblIDXSumGroup1Row()
                With drSSG1
                    .BeginEdit()
                    .ID_AccX = selAccX
                    .SumCode1 = SG1
                    .SumName1 = SG1
                    .EndEdit()
                End With
                ' Rows are added only to the in-memory dataset; this method writes nothing to the
                ' database.
                dsIDXs.DsIndexes1.tblIDXSumGroup1.AddtblIDXSumGroup1Row(drSSG1)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try

        'SSG2 insert
        Try
            drSSG2 = dsIDXs.DsIndexes1.tblIDXSumGroup2.FindByID_AccXSumCode2(selAccX, SG2)
            If drSSG2 Is Nothing Then
                drSSG2 = dsIDXs.DsIndexes1.tblIDXSumGroup2.NewtblIDXSumGroup2Row()
                With drSSG2
                    .BeginEdit()
                    .ID_AccX = selAccX
                    .SumCode2 = SG2
                    .SumName2 = SG2
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup2.AddtblIDXSumGroup2Row(drSSG2)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try

        'SSG3 insert
        Try
            ' The parents are created first, so the level 3 row, which also stores SumCode1 and
            ' SumCode2, always refers to groups that exist in the dataset.
            drSSG3 = dsIDXs.DsIndexes1.tblIDXSumGroup3.FindByID_AccXSumCode3(selAccX, SG3)
            If drSSG3 Is Nothing Then
                drSSG3 = dsIDXs.DsIndexes1.tblIDXSumGroup3.NewtblIDXSumGroup3Row()
                With drSSG3
                    .BeginEdit()
                    .ID_AccX = selAccX
                    .SumCode3 = SG3
                    .SumName3 = SG3
                    .SumCode2 = SG2
                    .SumCode1 = SG1
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup3.AddtblIDXSumGroup3Row(drSSG3)
            End If

            Return 0

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function
#End Region


#Region "Export Import XL"
    Private Sub ShowExportImportXL(ByRef Visible As Boolean)
        TaskExportXL.Visible = Visible
        TaskImportXL.Visible = Visible
    End Sub
#End Region

#Region "TaskExportXL_Click"
    ''' <summary>
    ''' Opens the export dialog with the dataset, the selected AccX and ActX values and the Obs
    ''' text, while this form is hidden. The Finally block shows this form again and disposes the
    ''' dialog even if the dialog throws.
    ''' </summary>
    Private Sub TaskExportXL_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskExportXL.Click
        Me.Cursor = Cursors.WaitCursor

        Dim frm As New frmExportIdxToTik(dsIDXs,
                                         ComboBoxAccX.SelectedValue,
                                         ComboBoxActX.SelectedValue,
                                         ComboBoxObs.Text)
        Me.Cursor = Cursors.Default

        Try
            Me.Visible = False
            frm.TopMost = True
            frm.ShowDialog()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            Me.Visible = True
            frm.Dispose()
        End Try
    End Sub
#End Region

#Region "Dispose"
    ''' <summary>
    ''' Standard public Dispose: releases resources through Dispose(True), then tells the garbage
    ''' collector no finalizer run is needed.
    ''' </summary>
    Public Overloads Sub Dispose()
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "MenuItemClearActStatus_Click"
    Private Sub MenuItemClearActStatus_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemClearActStatus.Click
        Try
            ' Counts activity rows with a nonzero Status to show the user how many will be
            ' affected before anything is changed.
            Dim Count As Long = CLng(dsIDXs.DsIndexes1.tblIDXActivities.Compute("COUNT(Status)", "Status <> 0"))

            If Count > 0 Then
                If MsgLogBox.MsgBox("Clear Status of " & Count & " item(s)?", MsgBoxStyle.OkCancel) = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    ' The panel text is saved, replaced, and repainted right away, because
                    ' ClearStatusAct runs on the UI thread and no normal repaint would happen
                    ' until it returns.
                    Dim PanelTxt As String = Panel1.Text

                    Panel1.Text = "Clearing Status..."
                    Panel1.Refresh()

                    ClearStatusAct()

                    Me.Cursor = Cursors.Default
                    Panel1.Text = PanelTxt

                End If
            End If
            ' This confirmation is shown after the If block, so it also appears when the count is
            ' zero or the user chose Cancel.
            MsgLogBox.MsgBox("All Status Items Cleared")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region

#Region "MenuItemClearAccStatus_Click"
    ''' <summary>
    ''' Same flow as the activities version, applied to tblIDXAccounts through ClearStatusAcc.
    ''' </summary>
    Private Sub MenuItemClearAccStatus_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemClearAccStatus.Click
        Try
            Dim Count As Long = CLng(dsIDXs.DsIndexes1.tblIDXAccounts.Compute("COUNT(Status)", "Status <> 0"))
            If Count > 0 Then
                If MsgLogBox.MsgBox("Clear Status of " & Count & " item(s)?", MsgBoxStyle.OkCancel) = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor

                    Dim PanelTxt As String = Panel1.Text

                    Panel1.Text = "Clearing Status..."
                    Panel1.Refresh()

                    ClearStatusAcc()

                    Me.Cursor = Cursors.Default
                    Panel1.Text = PanelTxt
                End If
            End If
            MsgLogBox.MsgBox("All Status Items Cleared")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region

#Region "MenuItemAddStatusColor_Click"
    ''' <summary>
    ''' Runs SetStatusColor(0) on the UI thread; the Finally block resets the cursor on success and
    ''' on error, but the saved panel text is put back only on success.
    ''' </summary>
    Private Sub MenuItemAddStatusColor_Click(sender As Object, e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemAddStatusColor.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim PanelTxt As String = Panel1.Text
            Panel1.Text = "Coloring Status..."
            Panel1.Refresh()

            SetStatusColor(0)

            Panel1.Text = PanelTxt
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "ToolTest_Click"
    Private Sub ToolTest_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ToolTest.Click
        Try
            Dim c As New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
            Dim Com As New SqlClient.SqlCommand

            Try
                With Com
                    .Connection = c
                    .CommandType = CommandType.StoredProcedure
                    .CommandTimeout = CInt(Registration.TimeOutLong)
                End With
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                Com = Nothing
                c = Nothing
            End Try

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region

#Region "NewIDXValues_Info"
    Private Sub NewIDXValues_Info(ByVal Info As String) Handles NewIDXValues.Info
    End Sub
#End Region

#Region "TaskReturn_Click"
    Private Sub TaskReturn_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskReturn.Click
        ' Setting DialogResult on a form shown as a modal dialog closes it and returns OK to the
        ' caller.
        DialogResult = DialogResult.OK
    End Sub

#End Region

#Region "Tasks Import/Export XL"
#Region "ExportImportXL_Click"
#End Region
#End Region

#Region "Print Current Grid"

#Region "TaskPrint_Click"
    Private Sub TaskPrint_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskPrint.Click
        ShowPrintDialog()
    End Sub

#End Region

#Region "ShowPrintDialog"
    ''' <summary>
    ''' Builds the report dialog from whichever grid CurrentGrid returns, and disposes the dialog
    ''' after it closes.
    ''' </summary>
    Private Sub ShowPrintDialog()
        Try
            Dim frm As GenerateReportForm
            frm = New GenerateReportForm(CurrentGrid)
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region

#End Region

#Region "BackGround Worker Set Status Color"
#Region "BackgroundWorker1_DoWork"
    ''' <summary>
    ''' DoWork runs on a worker thread, so anything SetStatusColor2 shows on screen has to be
    ''' marshalled, as SetPanelText does.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        SetStatusColor2(0)
    End Sub
#End Region

#Region "BackgroundWorker1_ProgressChanged"
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
    End Sub
#End Region

#Region "BackgroundWorker1_RunWorkerCompleted"
    ''' <summary>
    ''' The Error branch is checked before Cancelled, so a failed run reports both the cancelled
    ''' text and the exception; only a clean run shows the finished text. Each text is passed
    ''' through the language lookup before display.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            SetPanelText(LANG.Language.ModLang.TXT("Colering Canceled", Nothing))
            MsgLogBox.MsgBox(e.Error, False)
        ElseIf e.Cancelled Then
            SetPanelText(LANG.Language.ModLang.TXT("Colering Canceled", Nothing))
        Else
            SetPanelText(LANG.Language.ModLang.TXT("Colering Finished", Nothing))
        End If
    End Sub
#End Region

#Region "SetPanelText"
#Region "SetPanelTextCallBack"
    Private Delegate Sub SetPanelTextCallBack(ByVal txt As String)
#End Region
#Region "SetPanelText"
    ''' <summary>
    ''' When called off the UI thread, the method invokes itself on the form's thread through the
    ''' delegate; Invoke blocks until the panel text is set.
    ''' </summary>
    Private Sub SetPanelText(ByVal txt As String)
        If Me.InvokeRequired Then
            Dim d As New SetPanelTextCallBack(AddressOf SetPanelText)
            Me.Invoke(d, txt)
        Else
            Panel1.Text = txt
        End If
    End Sub
#End Region
#End Region
#End Region

    ''' <summary>
    ''' Delegate with the signature grid data row, back colour and error text, usable with Invoke in
    ''' the same way SetPanelTextCallBack is.
    ''' </summary>
    Public Delegate Sub SetRowAttributesCallBack(ByVal r As Xceed.Grid.DataRow, ByVal BackColor As Color, ByVal ErrorDescription As String)

    ''' <summary>
    ''' Opens the options form modally and disposes it after it closes.
    ''' </summary>
    Private Sub MenuItemIni_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemIni.Click
        Dim frm As New IXRERIA.xlTIKaddin12.frmOptions
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
