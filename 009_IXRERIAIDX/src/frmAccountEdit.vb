' A dialog for adding an account. Its combo boxes are bound to shared tables in
' Globals.dsIDXs.DsIndexes1. Changing a selection rewrites DefaultView.RowFilter on those shared
' tables, which narrows the lists other views show. The update button inserts account rows into
' tblIDXAccounts, one for each row in the tblIDXObsName view, and rolls them back if any step
' fails. Filters that get changed temporarily are saved first and put back afterwards, because the
' views are global state.
Option Explicit On 
Imports IXRERIA.Logs.Msg

Imports IXRERIA.LANG.Language
Public Class frmAccountEdit
    Inherits IXRERIA.UI.Forms.frmGradient


    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'The InitializeComponent makes the control objects real, not just and under the hoods declarations
        'That is why assignment that involves control can not occurr before InitializeComponent
        LabelAccX.Text = TXT(LabelAccX.Text, Nothing)
        lblAccName.Text = TXT(lblAccName.Text, Nothing)
        LabelSG3.Text = TXT(LabelSG3.Text, Nothing)
        lblAccNum.Text = TXT(lblAccNum.Text, Nothing)
        blbFirma.Text = TXT(blbFirma.Text, Nothing)


        ' DataBind has its own handler, so this catch only sees failures that escape it.
        Try
            DataBind()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub


#Region "Databind et SelectIndexChanged"
    Private Sub DataBind()
        Try

            Dim o As Object
            ' The loop checks only direct children of the form, and only controls whose exact type
            ' is ComboBox, so subclasses are skipped. BeginUpdate here pairs with EndUpdate at the
            ' end, which stops the lists from redrawing while the data sources are set.
            For Each o In Me.Controls
                If o.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    DirectCast(o, ComboBox).BeginUpdate()
                End If
            Next


            Me.ComboAccX.DataSource = Globals.dsIDXs.DsIndexes1.tblIDXAccX
            Me.ComboFirma.DataSource = Globals.dsIDXs.DsIndexes1.tblIDXFirma
            ' ComboAccCode and ComboAccName share the same DistinctAccounts object, so they share
            ' one CurrencyManager. Picking a code moves the name combo to the same row, and the
            ' other way round.
            Me.ComboAccCode.DataSource = Globals.dsIDXs.DsIndexes1.DistinctAccounts
            Me.ComboAccName.DataSource = Globals.dsIDXs.DsIndexes1.DistinctAccounts
            Me.ComboSG3.DataSource = Globals.dsIDXs.DsIndexes1.tblIDXSumGroup3

            With Globals.dsIDXs.DsIndexes1

                ' AccX shows its name and carries its numeric ID. Firma, AccCode, AccName and
                ' SumCode3 use the same column for display and value.
                ComboAccX.DisplayMember = .tblIDXAccX.AccXNameColumn.ColumnName
                ComboAccX.ValueMember = .tblIDXAccX.ID_AccXColumn.ColumnName
                ComboFirma.DisplayMember = .tblIDXFirma.FirmaColumn.ColumnName
                ComboFirma.ValueMember = .tblIDXFirma.FirmaColumn.ColumnName
                ComboAccCode.DisplayMember = .DistinctAccounts.AccCodeColumn.ColumnName
                ComboAccCode.ValueMember = .DistinctAccounts.AccCodeColumn.ColumnName
                ComboAccName.DisplayMember = .DistinctAccounts.AccNameColumn.ColumnName
                ComboAccName.ValueMember = .DistinctAccounts.AccNameColumn.ColumnName

                ComboSG3.DisplayMember = .tblIDXSumGroup3.SumCode3Column.ColumnName
                ComboSG3.ValueMember = .tblIDXSumGroup3.SumCode3Column.ColumnName

                Dim t As dsIndexes.DistinctAccountsDataTable = .DistinctAccounts

                ' These bindings read the current DistinctAccounts row, so moving the shared
                ' account position selects that row's AccX, Firma and SumCode3. With
                ' DataSourceUpdateMode.Never, changing these combos never writes back into
                ' DistinctAccounts.
                ComboAccX.DataBindings.Add("SelectedValue", .DistinctAccounts, t.ID_AccXColumn.ColumnName, False, DataSourceUpdateMode.Never)
                ComboFirma.DataBindings.Add("SelectedValue", .DistinctAccounts, t.FirmaColumn.ColumnName, False, DataSourceUpdateMode.Never)

                ComboSG3.DataBindings.Add("SelectedValue", .DistinctAccounts, t.SumCode3Column.ColumnName, False, DataSourceUpdateMode.Never)

            End With


            For Each o In Me.Controls
                If o.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                    DirectCast(o, ComboBox).EndUpdate()
                End If
            Next

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub


    Private Sub ComboAccX_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboAccX.SelectedIndexChanged

        Try

            ' The filter limits accounts to the chosen AccX and firma. For ID 3 and firma A'B it
            ' becomes "ID_AccX = 3 AND Firma = 'A''B'". A null firma becomes an empty string.
            ' Because a bound DataTable lists through its DefaultView, this filter also narrows
            ' the code and name combos.
            Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.ID_AccXColumn.ColumnName & _
            " = " & ComboAccX.SelectedValue & " AND " & Globals.dsIDXs.DsIndexes1.tblIDXAccounts.FirmaColumn.ColumnName & _
            " = '" & Replace(ComboFirma.SelectedValue & "", "'", "''") & "'"

            Globals.dsIDXs.DsIndexes1.DistinctAccounts.DefaultView.RowFilter = Globals.dsIDXs.DsIndexes1.DistinctAccounts.ID_AccXColumn.ColumnName & _
            " = " & ComboAccX.SelectedValue & " AND " & Globals.dsIDXs.DsIndexes1.DistinctAccounts.FirmaColumn.ColumnName & _
            " = '" & Replace(ComboFirma.SelectedValue & "", "'", "''") & "'"

        Catch ex As Exception
            ' Failures here only beep and are logged; no dialog is shown.
            Beep()
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub


#End Region

#Region "AddOrUpdate"

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        AddUpdateAccount()

    End Sub

    Private Sub AddUpdateAccount()
        ' The caller's filter is saved so it can be restored at the end, whether the add succeeds
        ' or fails.
        Dim RowFilter As String = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView.RowFilter
        Dim addedRows As New System.Collections.ArrayList
        Try
            ' CByte throws if the value is outside 0 to 255 or not numeric, which sends control to
            ' the rollback path.
            Dim ID_AccX As Byte = CByte(ComboAccX.SelectedValue)
            ' Text is read instead of SelectedValue, so values typed in that are not in the lists
            ' are accepted.
            Dim Firma As String = ComboFirma.Text
            Dim sg3Code As String = ComboSG3.Text
            Dim accCode As String = ComboAccCode.Text
            Dim accName As String = ComboAccName.Text

            ' This temporary filter checks whether the exact code, name, firma and AccX
            ' combination already exists. If it does, nothing is added, but the dialog still
            ' returns OK.
            Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView.RowFilter = "AccCode ='" & accCode.Replace("'", "''") & "'" & _
                    " AND AccName ='" & accName.Replace("'", "''") & _
                    "' AND Firma ='" & Firma.Replace("'", "''") & "'" & _
                    " AND ID_AccX =" & ID_AccX


            Dim exist As Boolean
            Dim drv As DataRowView
            Dim RowIndex As Int32
            RowIndex = GridControl1.DataRows.Count


            If Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView.Count = 0 Then


                ' The view gets its earlier filter back before rows are added through it.
                Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView.RowFilter = RowFilter
                With Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView

                    Dim i As Int32
                    ' One account row is added for each visible row in the tblIDXObsName view.
                    ' ID_ActX and ObsName are read from the table row at the same index.
                    For i = 0 To Globals.dsIDXs.DsIndexes1.tblIDXObsName.DefaultView.Count - 1
                        drv = .AddNew
                        addedRows.Add(drv)

                        drv.Item("ID_AccX") = ID_AccX
                        drv.Item("Firma") = Firma
                        drv.Item("AccCode") = accCode
                        drv.Item("AccName") = accName
                        drv.Item("SumCode3") = sg3Code

                        ' An Integer compared with Nothing compares with 0. With an empty grid, PL
                        ' defaults to 1 and Status to 2. Otherwise PL comes from grid row 0 and
                        ' Status from grid row i, so the grid needs at least as many rows as the
                        ' loop runs, or it throws.
                        If GridControl1.DataRows.Count = Nothing Then
                            drv.Item("PL") = 1
                            drv.Item("Status") = 2
                        Else
                            drv.Item("PL") = GridControl1.DataRows.Item(0).Cells("PL").Value
                            drv.Item("Status") = GridControl1.DataRows.Item(i).Cells("Status").Value

                        End If

                        drv.Item("ID_ActX") = Globals.dsIDXs.DsIndexes1.tblIDXObsName.Item(i).Item("ID_ActX")
                        drv.Item("ObsName") = Globals.dsIDXs.DsIndexes1.tblIDXObsName.Item(i).Item("ObsName")

                        ' The filter finds the tblIDXObs entry for this activity and observation
                        ' name, which supplies CCname. If nothing matches, Item(0) throws and
                        ' triggers the rollback.
                        Globals.dsIDXs.DsIndexes1.tblIDXObs.DefaultView.RowFilter = "ID_ActX =" & Globals.dsIDXs.DsIndexes1.tblIDXObsName.Item(i).Item("ID_ActX") & _
                        " AND " & "ObsName ='" & _
                        Replace(Globals.dsIDXs.DsIndexes1.tblIDXObsName.Item(i).Item("ObsName") & "", "'", "''") & "'"

                        If IsDBNull(Globals.dsIDXs.DsIndexes1.tblIDXObs.DefaultView.Item(0).Item("CCname")) Then
                            drv.Item("CCname") = ""
                        Else
                            drv.Item("CCname") = Globals.dsIDXs.DsIndexes1.tblIDXObs.DefaultView.Item(0).Item("CCname")
                        End If

                        ' EndEdit commits the new row into tblIDXAccounts. After that, IsNew is
                        ' False and the row's state is Added.
                        drv.EndEdit()
                    Next
                End With

            Else
                exist = False
            End If
            drv = Nothing

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            ' Only rows added in this call are undone. Rows still in edit are cancelled, and
            ' committed Added rows are deleted, which removes them from the table. Rows that
            ' existed before are never touched.
            Dim added As DataRowView
            For Each added In addedRows
                If added.IsNew Then
                    added.CancelEdit()
                ElseIf added.Row.RowState = DataRowState.Added Then
                    added.Row.Delete()
                End If
            Next
            Me.DialogResult = DialogResult.Cancel
        End Try
        'Viser ReturnVal ved at skifte OK til Cancel eller omvendt
        Globals.dsIDXs.DsIndexes1.tblIDXAccounts.DefaultView.RowFilter = RowFilter
    End Sub


    ''' <summary>
    ''' The Load handler does no work; the binding setup happens in the constructor.
    ''' </summary>
    Private Sub frmAccountEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

        Catch ex As Exception

            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
#End Region

#Region "SelectedIndexChanged"

    Private Sub ComboAccCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAccCode.SelectedIndexChanged

        Try
            ' Filters VwAccounts to the chosen code and name, using column names taken from
            ' tblIDXAccounts, so VwAccounts must have columns with those names. Any error is
            ' silently ignored.
            Globals.dsIDXs.DsIndexes1.VwAccounts.DefaultView.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.AccCodeColumn.ColumnName & " = '" & CStr(ComboAccCode.SelectedValue).ToString.Replace("'", "''") & "' AND " & _
            Globals.dsIDXs.DsIndexes1.tblIDXAccounts.AccNameColumn.ColumnName & " = '" & CStr(ComboAccName.SelectedValue).ToString.Replace("'", "''") & "'"

        Catch ex As Exception

        End Try
    End Sub


    Private Sub ComboFirma_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFirma.SelectedIndexChanged

        ' Both filters are saved so they can be restored if building the new ones fails.
        Dim vwAccFilter As String = Globals.dsIDXs.DsIndexes1.VwAccounts.DefaultView.RowFilter
        Dim distAccFilter As String = Globals.dsIDXs.DsIndexes1.DistinctAccounts.DefaultView.RowFilter

        Try
            ' During binding setup either SelectedValue can still be Nothing, and the filters are
            ' left alone until both are set.
            If Not ComboAccX.SelectedValue Is Nothing AndAlso Not ComboFirma.SelectedValue Is Nothing Then
                ' The same AccX and firma filter as in the AccX handler is applied to VwAccounts
                ' and DistinctAccounts. Here, failures are shown to the user and the saved filters
                ' are restored.
                Globals.dsIDXs.DsIndexes1.VwAccounts.DefaultView.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.ID_AccXColumn.ColumnName & " = " & ComboAccX.SelectedValue & " AND " & Globals.dsIDXs.DsIndexes1.tblIDXAccounts.FirmaColumn.ColumnName & " = '" & Replace(ComboFirma.SelectedValue & "", "'", "''") & "'"
                Globals.dsIDXs.DsIndexes1.DistinctAccounts.DefaultView.RowFilter = Globals.dsIDXs.DsIndexes1.DistinctAccounts.ID_AccXColumn.ColumnName & " = " & ComboAccX.SelectedValue & " AND " & Globals.dsIDXs.DsIndexes1.DistinctAccounts.FirmaColumn.ColumnName & " = '" & Replace(ComboFirma.SelectedValue & "", "'", "''") & "'"
            End If

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Try
                Globals.dsIDXs.DsIndexes1.VwAccounts.DefaultView.RowFilter = vwAccFilter
                Globals.dsIDXs.DsIndexes1.DistinctAccounts.DefaultView.RowFilter = distAccFilter
            Catch ex2 As Exception

            End Try

        End Try
    End Sub


    Private Sub GridControl1_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridControl1.CurrentRowChanged

        Try
            ' When the grid's current row changes, tblIDXObs is narrowed to that row's ID_ActX and
            ' ObsName. If the row is not a CellRow, or a cell is missing, the error is swallowed
            ' and the filter stays as it was.
            Dim row As Xceed.Grid.CellRow = CType(GridControl1.CurrentRow, Xceed.Grid.CellRow)
            Globals.dsIDXs.DsIndexes1.tblIDXObs.DefaultView.RowFilter = "ID_ActX =" & row.Cells("ID_ActX").Value & _
                    " AND " & "ObsName ='" & _
                    Replace(row.Cells("ObsName").Value & "", "'", "''") & "'"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This builds the same filter as the AccCode handler. Because the two combos share a position,
    ''' either change leads to the same code and name pair.
    ''' </summary>
    Private Sub ComboAccName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAccName.SelectedIndexChanged
        Try
            Globals.dsIDXs.DsIndexes1.VwAccounts.DefaultView.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.AccCodeColumn.ColumnName & " = '" & CStr(ComboAccCode.SelectedValue).ToString.Replace("'", "''") & "' AND " & _
    Globals.dsIDXs.DsIndexes1.tblIDXAccounts.AccNameColumn.ColumnName & " = '" & CStr(ComboAccName.SelectedValue).ToString.Replace("'", "''") & "'"
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
