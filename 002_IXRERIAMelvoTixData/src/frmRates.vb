' Edits dated rates for each pair of currency and accreditation, held in the shared RatesSettings
' object dsData. On Load, DataLoad fills three tables through dsData's adapters and wraps each in
' a DataView. BindingControl then fills the two combo boxes from the lookup views and binds the
' grid to the rates view. Each change of combo selection calls RunFilter, which narrows the rates
' view to the chosen currency and accreditation IDs. AddRow appends a row for the month after the
' newest one shown, DeleteRows removes the selected grid rows, and SaveSettings moves the current
' cell before calling dsData.SaveSettings.
Imports Xceed.Grid
Imports IXRERIA.MelvoTix

Public Class frmRates
    Inherits IXRERIA.UI.Forms.frmGradient


    ''' <summary>
    ''' The grid's data source. RunFilter and Load set its RowFilter, and AddRow sets its Sort, so
    ''' index 0 is the newest rate for the current selection.
    ''' </summary>
    Private DvRates As DataView
    ''' <summary>
    ''' ID_Acredit is read from the row at the same index as the selected CmbAcredit item, so this
    ''' view's row order must match the combo's item order.
    ''' </summary>
    Private DvAcredit As DataView
    ''' <summary>
    ''' Column 1 is shown in CmbIdCurrent and column 0 is stored in each item's Tag.
    ''' </summary>
    Private DvIdCur As DataView

    ''' <summary>
    ''' Declared WithEvents, so assigning it in BindingControl moves the Click handler
    ''' LeftCorner_Click onto the grid's column-manager row selector.
    ''' </summary>
    Private WithEvents LeftCorner As New RowSelector

    ''' <summary>
    ''' Holds the connection, the adapters, the typed dataset DsRates1 and the SaveSettings routine.
    ''' It is shared by every load and save here and is passed to frmSettings.
    ''' </summary>
    Dim dsData As New RatesSettings()

    Sub New()
        ' Both keys are set before InitializeComponent, so they are in place when the designer
        ' creates the grid and SmartUI controls.
        Xceed.SmartUI.Licenser.LicenseKey = "<SMARTUI-LICENSE-KEY>"
        Xceed.Grid.Licenser.LicenseKey = "<GRID-LICENSE-KEY>"

        ' Must be set before DataLoad opens this connection.
        dsData.SqlConnection1.ConnectionString = Registration.SqlConstr

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Text = Lang.Language.ModLang.TXT(Text)

        ' Each designer caption serves as the lookup key for its translated text.
        CmbAcredit.Text = Lang.Language.ModLang.TXT(CmbAcredit.Text)
        BtnAcredit.Text = Lang.Language.ModLang.TXT(BtnAcredit.Text)
        CmbIdCurrent.Text = Lang.Language.ModLang.TXT(CmbIdCurrent.Text)
        BtnAdd.Text = Lang.Language.ModLang.TXT(BtnAdd.Text)
        BtnCancel.Text = Lang.Language.ModLang.TXT(BtnCancel.Text)
        BtnDelete.Text = Lang.Language.ModLang.TXT(BtnDelete.Text)
        BtnOK.Text = Lang.Language.ModLang.TXT(BtnOK.Text)
        BtnSave.Text = Lang.Language.ModLang.TXT(BtnSave.Text)

    End Sub

    ''' <summary>
    ''' Must run after DataLoad. While the views are still Nothing, the first loop throws, and
    ''' MsgLogBox reports the exception.
    ''' </summary>
    Public Sub BindingControl()
        Try
            Dim I As Integer

            For I = 0 To DvAcredit.Count - 1
                CmbAcredit.Items.Add(DvAcredit(I).Item(1))
            Next

            For I = 0 To DvIdCur.Count - 1
                CmbIdCurrent.Items.Add(DvIdCur(I).Item(1))
            Next

            ' The second pass stores each currency ID in its item's Tag for RunFilter. It relies
            ' on the item indexes lining up with the DvIdCur rows.
            For I = 0 To DvIdCur.Count - 1
                CmbIdCurrent.Items(I).Tag = DvIdCur(I).Item(0)
            Next


            With GridControl1
                ' BeginInit and EndInit bracket the binding and column setup as one batch.
                .BeginInit()

                .DataSource = DvRates

                ' The ID columns are hidden because RunFilter fixes them to the combo selections.
                .Columns("ID_Cur").Visible = False
                .Columns("ID_Acredit").Visible = False
                .Columns("RateDate").Title = Lang.Language.ModLang.TXT(.Columns("RateDate").FieldName)
                .Columns("Rate").Title = Lang.Language.ModLang.TXT(.Columns("Rate").FieldName)

                .Columns("RateDate").Width = 130
                .Columns("Rate").Width = 90

                ' create a date format just like ShortDatePattern except that
                ' the days and the months are always displayed in 2 digits.
                Dim dtFormat As New System.Globalization.DateTimeFormatInfo
                ' With the "d" specifier this pattern shows a date in the fifth day of the third
                ' month as 05/03, followed by a four-digit year.
                dtFormat.ShortDatePattern = "dd/MM/yyyy"
                Dim longDatePattern As String = dtFormat.LongDatePattern

                ' apply the format to the column
                .Columns("RateDate").FormatSpecifier = "d"
                .Columns("RateDate").FormatProvider = dtFormat
                .Columns("RateDate").CanBeGrouped = False

                .Columns("Rate").CanBeGrouped = False

                ' A double-click on a data row's selector adds a row. KeyDown on the selector goes
                ' to Row_KeyDown, where Delete removes the selected rows.
                AddHandler GridControl1.DataRowTemplate.RowSelector.DoubleClick, AddressOf columnManagerCell_DoubleClick
                AddHandler GridControl1.DataRowTemplate.RowSelector.KeyDown, AddressOf Row_KeyDown

                LeftCorner = Me.ColumnManagerRates.RowSelector

                .EndInit()
            End With


        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Public Sub DataLoad()
        Dim Cmd As New SqlClient.SqlCommand
        Dim Sql As New SqlClient.SqlCommandBuilder
        With dsData
            ' The connection is opened only if needed and closed below, because the adapters leave
            ' an already open connection open.
            If .SqlConnection1.State <> ConnectionState.Open Then .SqlConnection1.Open()

            dsData.DaAcredit.Fill(.DsRates1)
            .DaCurNames.Fill(.DsRates1)
            .DaRates.Fill(.DsRates1)


            ' New views are created on every call, replacing any earlier filter or sort.
            DvAcredit = New DataView(.DsRates1.tblNumAcredit)
            DvIdCur = New DataView(.DsRates1.tblNumCurNames)
            DvRates = New DataView(.DsRates1.tblNumRates)
            Try

            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
            End Try




            If .SqlConnection1.State = ConnectionState.Open Then .SqlConnection1.Close()
        End With

    End Sub
    Public Sub SaveData()

    End Sub
    Private Sub frmRates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataLoad()
        BindingControl()

        ' If either list is empty the method exits before any RowFilter is set, so the grid keeps
        ' showing every rate row.
        If CmbIdCurrent.Items.Count < 1 OrElse CmbAcredit.Items.Count < 1 Then
            Logs.Msg.MsgLogBox.MsgBox(Lang.Language.ModLang.TXT("Please Define Acredit And Current "), MsgBoxStyle.Critical, Text)
            Exit Sub
        End If

        If CmbIdCurrent.Items.Count > 0 Then
            CmbIdCurrent.SelectedItem = CmbIdCurrent.Items(0)
        End If


        If CmbAcredit.Items.Count > 0 Then
            CmbAcredit.SelectedItem = CmbAcredit.Items(0)
        End If


        ' ID_Cur is matched against the currency item's Tag (column 0 of tblNumCurNames), and
        ' ID_Acredit against the ID of the accreditation row at the item's position in CmbAcredit.
        DvRates.RowFilter = "ID_Cur =" & CmbIdCurrent.SelectedItem.Tag & " AND ID_Acredit =" & DvAcredit(CmbAcredit.SelectedItem.Index)("ID_Acredit")

    End Sub
    ''' <summary>
    ''' Builds the same filter as Load. For example, Tag 3 and an accreditation row with ID 7 give
    ''' "ID_Cur =3 AND ID_Acredit =7". Any exception, such as no item being selected yet, leaves the
    ''' previous filter in place.
    ''' </summary>
    Public Sub RunFilter()

        Try
            If CmbIdCurrent.Items.Count < 1 OrElse CmbAcredit.Items.Count < 1 Then Exit Sub
            DvRates.RowFilter = "ID_Cur =" & CmbIdCurrent.SelectedItem.Tag & " AND ID_Acredit =" & DvAcredit(CmbAcredit.SelectedItem.Index)("ID_Acredit")
        Catch ex As Exception
        End Try

    End Sub

    Public Sub columnManagerCell_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        AddRow()
    End Sub


    ''' <summary>
    ''' Sorting newest first and filtering again makes DvRates(0) the latest rate of the selected
    ''' pair, which is the base for the new row.
    ''' </summary>
    Public Sub AddRow()
        Try
            Me.Cursor = Cursors.WaitCursor
            With GridControl1
                .Columns("RateDate").SortDirection = SortDirection.Descending
                DvRates.Sort = "RateDate DESC"
                RunFilter()
                If DvRates.Count > 0 Then
                    GridControl1.CurrentRow = GridControl1.DataRows(0)
                    ' No row is added when the newest row's date is before 1950 or its ID_Acredit
                    ' is 0. Only the cursor and the sort direction are reset.
                    If DvRates(0)("RateDate") < CDate("1 / 1 / 1950") Then
                        GridControl1.EndInit()
                        .Columns("RateDate").SortDirection = SortDirection.Descending
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    If DvRates(0)("ID_Acredit") = 0 Then
                        GridControl1.EndInit()
                        .Columns("RateDate").SortDirection = SortDirection.Descending
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' The new row copies both IDs from the newest row. The date moves to the first
                    ' of the following month.
                    Dim Row = DvRates.AddNew
                    Dim newRateDate As Date = DvRates(0)("RateDate")
                    Row("ID_Cur") = DvRates(0)("ID_Cur")
                    Row("ID_Acredit") = DvRates(0)("ID_Acredit")

                    ' A December date gives the first of January of the next year. A May date
                    ' gives the first of June of the same year.
                    If newRateDate.Month = 12 Then
                        newRateDate = DateSerial(Year(newRateDate.AddYears(1)), Month(newRateDate.AddMonths(1)), 1)
                    Else
                        newRateDate = DateSerial(Year(newRateDate), Month(newRateDate.AddMonths(1)), 1)
                    End If

                    Row("RateDate") = newRateDate
                    Row("Rate") = 1
                    Row.EndEdit()
                Else
                    ' With no rates for the pair yet, the IDs come from the combo selections and
                    ' the date is the first of the current year.
                    Dim firstOfYear = Now
                    firstOfYear = DateSerial(Year(Now), 1, 1)

                    Dim Row = DvRates.AddNew
                    Row("ID_Cur") = CmbIdCurrent.SelectedItem.Tag
                    Row("ID_Acredit") = DvAcredit(CmbAcredit.SelectedItem.Index)("ID_Acredit")
                    Row("RateDate") = Format(firstOfYear.Date, "1/MM/yyyy")
                    Row("Rate") = 1


                    Row.EndEdit()
                    ' Only this branch saves at once. The other branch leaves its row pending
                    ' until a save or the close.
                    dsData.SaveSettings()
                    .Columns("RateDate").SortDirection = SortDirection.Descending
                End If


                .Columns("RateDate").SortDirection = SortDirection.Descending
                Me.Cursor = Cursors.Default
            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logs.Msg.MsgLogBox.MsgBox(ex)
        End Try
    End Sub


    ''' <summary>
    ''' A click on the top-left row selector selects every data row.
    ''' </summary>
    Private Sub LeftCorner_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LeftCorner.Click
        Try
            Dim row As Row
            For Each row In GridControl1.DataRows
                row.IsSelected = True
            Next row
        Catch ex As Exception
            ex.ToString()
        End Try
    End Sub


    ''' <summary>
    ''' Asks for confirmation first. It removes the rows from last to first, so each removal leaves
    ''' the indexes of the rows still waiting unchanged.
    ''' </summary>
    Public Sub DeleteRows()

        Try
            If Logs.Msg.MsgLogBox.MsgBox(Lang.Language.ModLang.TXT("Are you Sure?"), MsgBoxStyle.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            Dim rowList As Xceed.Grid.Collections.RowList = GridControl1.SelectedRows
            Dim i As Integer

            For i = rowList.Count - 1 To 0 Step -1
                rowList.Item(i).Remove()
            Next
            GridControl1.EndInit()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Row_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridControl1.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                DeleteRows()
        End Select
    End Sub
    ''' <summary>
    ''' Setting DialogResult in BtnCancel_Click or BtnOK_Click1 closes the modal form, which brings
    ''' control here.
    ''' </summary>
    Private Sub frmRates_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close. After Cancel the pending changes are discarded first, so that
        ' dsData.SaveSettings finds none to save.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then dsData.DsRates1.RejectChanges()
        dsData.SaveSettings()
    End Sub

    Public Overloads Sub Dispose()
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private Sub ComboBoxTool2_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles CmbIdCurrent.Click
    End Sub

    ''' <summary>
    ''' Hides this form while a modal frmSettings edits tblNumCurNames through the shared dsData,
    ''' showing CurName and keyed by ID_Cur. The Finally block shows the form again even after an
    ''' error.
    ''' </summary>
    Private Sub BtnAcredit_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles BtnAcredit.Click
        Try
            Visible = False
            Dim Sql = "SELECT  tblNumCurNames.* FROM tblNumCurNames "
            Dim Frm As New frmSettings(Sql, "tblNumCurNames", "CurName", "ID_Cur", dsData)
            Frm.ShowDialog()
            Frm.Dispose()
            Frm = Nothing

        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Select tblNumType")

        Finally
            Visible = True
        End Try
    End Sub

    Private Sub BtnDelete_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles BtnDelete.Click
        DeleteRows()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles BtnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles BtnAdd.Click
        AddRow()
    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles BtnSave.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' If there are pending changes, Yes saves them and No discards them. The Closing handler then
    ''' still calls dsData.SaveSettings.
    ''' </summary>
    Private Sub BtnOK_Click1(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles BtnOK.Click
        If dsData.DsRates1.HasChanges Then
            If Logs.Msg.MsgLogBox.MsgBox(Lang.Language.ModLang.TXT("Save Changes?"), MsgBoxStyle.YesNo) = Windows.Forms.DialogResult.Yes Then
                SaveSettings()
            Else
                dsData.DsRates1.RejectChanges()
            End If
        End If
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Both combo handlers reapply the filter whenever a selection changes.
    ''' </summary>
    Private Sub CmbAcredit_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbAcredit.SelectedItemChanged
        RunFilter()
    End Sub

    Private Sub CmbIdCurrent_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbIdCurrent.SelectedItemChanged
        RunFilter()
    End Sub

    ''' <summary>
    ''' Moves the current cell so the cell last edited loses focus before dsData.SaveSettings runs.
    ''' </summary>
    Public Sub SaveSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            With GridControl1
                ' With one data row there is no neighbouring row, so the focus moves between that
                ' row's own two cells.
                If .DataRows.Count = 1 Then
                    GridControl1.CurrentCell = .DataRows(0).Cells("RateDate")
                    GridControl1.CurrentCell = .DataRows(0).Cells("Rate")
                End If
                Dim x As Integer
                For x = 0 To .DataRows.Count - 1
                    ' From the first row the focus moves to the next row, and from any other row
                    ' to the previous one, keeping the same field. With no data rows the loop does
                    ' not run.
                    If .DataRows(x).IsCurrent Then
                        If x = 0 Then
                            GridControl1.CurrentCell = .DataRows(x + 1).Cells(.CurrentCell.FieldName)
                            x = x + 1
                            Exit For
                        Else
                            GridControl1.CurrentCell = .DataRows(x - 1).Cells(.CurrentCell.FieldName)
                            x = x + 1
                            Exit For
                        End If
                    End If
                Next
            End With
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default

        End Try
        ' This call sits outside the Try, so the save runs even when moving the cell fails.
        dsData.SaveSettings()
    End Sub

End Class
