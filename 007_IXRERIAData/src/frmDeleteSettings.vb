' Edits named delete sets and runs them: each set is one row of tblDeleteData plus detail rows
' holding a table, a column, a comparison prefix, one or two values and a data type for one
' criterion group (files, line IDs, dates, date types, money sets, data types, firma, extra,
' general attributes, opening balance). ControlBinding loads DelSet's dataset and lists the names;
' choosing a name runs SetValueToName, which sets DelName and copies every group into the
' controls. List groups are rewritten at once by UpdateList and ClearLists, while the line and
' date groups are written only when ApplyFile or ApplyDates runs from Save or Apply. Each writer
' first deletes the set's existing rows for its group and then adds new ones. DelSet.SaveSettings
' persists the dataset, and TaskRun passes DelName to a new DeleteSetts to carry out the deletion.
Imports IXRERIA.LANG.Language.ModLang
Imports IXRERIA.Logs.Msg
Imports MsgBoxLog = IXRERIA.Logs.Msg.MsgLogBox

Public Class frmDeleteSettings
    Inherits IXRERIA.UI.Forms.frmGradient
    ''' <summary>
    ''' Name of the delete set shown in CmbName. Every Search call and every new detail row uses it,
    ''' so SetValueToName, SetFieldSettings or SetDates must set it before anything is applied or
    ''' listed.
    ''' </summary>
    Private DelName As String
    ''' <summary>
    ''' Operators for the first line and date combos. Their positions matter: index 0 ("=") and 5
    ''' ("&lt;&gt;") mean list or single-value mode, and 1 to 4 mean range mode. ApplyFile, SetLine,
    ''' SetDates and the SelectedIndexChanged handlers branch on these indexes, so reordering the
    ''' array changes behaviour.
    ''' </summary>
    Private ArrPrefix1() As String = {"=", ">=", ">", "<=", "<", "<>"}
    Private ArrPrefixSting() As String = {"=", ">=", ">", "<=", "<", "<>", "Like"}
    Private ArrPrefix3() As String = {"=", "<>"}
    ''' <summary>
    ''' Operators for the second bound of a range, as in "&gt;= 100" and "&lt; 200". Equality
    ''' operators are left out because a range only makes sense with inequalities.
    ''' </summary>
    Private ArrPrefix2() As String = {">=", ">", "<=", "<"}
    ''' <summary>
    ''' Patterns that checkWildCard looks for. "[]" is matched as that two-character sequence, not
    ''' as a bracket class.
    ''' </summary>
    Private ArrWildChar() As String = {"%", "_", "[]", "^"}

    ''' <summary>
    ''' Owns the settings dataset. Every DataView below is a DefaultView of one of its tables, so
    ''' SaveSettings or RejectChanges on it affects all of them.
    ''' </summary>
    Private DelSet As New DeleteSetts
    Private DType As DeleteSetts.DataTypes
    ''' <summary>
    ''' One row per delete set name. TaskAdd, TaskRename and TaskDelete change its RowFilter, so
    ''' code that walks it sets the filter it needs first.
    ''' </summary>
    Dim dvDel As DataView
    ''' <summary>
    ''' Working view that each Search call replaces. It always refers to the criterion group fetched
    ''' last, so every method fetches it again before reading or deleting rows.
    ''' </summary>
    Dim dvDelDetail As DataView
    ''' <summary>
    ''' Source views for the selection dialog that UpdateList opens: date types, files, money sets,
    ''' extra, general attributes, opening balances, currency names and firma.
    ''' </summary>
    Dim dvDateType As DataView
    Dim dvFile As DataView
    Dim dvMoneySet As DataView
    Dim dvExtra As DataView
    Dim dvGenAtt As DataView
    Dim dvOpenBalance As DataView
    Dim dvID_Cur As DataView
    Dim dvFirma As DataView
    ''' <summary>
    ''' Chooses which tab TaskApply writes back. It starts as Istop.Dates, the tab that the form
    ''' opens on.
    ''' </summary>
    Dim TopTab As Istop = Istop.Dates

    ''' <summary>
    ''' Marks which tab is active. TabDelete_SelectedIndexChanged maps tab indexes to these values,
    ''' so the enum's order does not follow the tab order.
    ''' </summary>
    Private Enum Istop
        File
        General
        Dates
        Account
        Activity
        Attributes
        Customize
    End Enum

    ''' <summary>
    ''' Name of the selected set. TaskSave writes it into the log banner.
    ''' </summary>
    Public ReadOnly Property SetName() As String
        Get
            Return DelName
        End Get
    End Property

    ''' <summary>
    ''' Translates the designer captions and fills the operator combos. It then loads the data and
    ''' selects the first set, so the form opens with that set's criteria already in the controls.
    ''' </summary>
    Public Sub New()

        Xceed.SmartUI.Licenser.LicenseKey = "<SMARTUI-LICENSE-KEY>"
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each caption is replaced by TXT's result for the designer text, so the designer text
        ' serves as the lookup key.
        TabAccount.Text = TXT(TabAccount.Text, Nothing)
        TabActivity.Text = TXT(TabActivity.Text, Nothing)
        TabAttribute.Text = TXT(TabAttribute.Text, Nothing)
        TabCustomize.Text = TXT(TabCustomize.Text, Nothing)
        TabDates.Text = TXT(TabDates.Text, Nothing)
        TabFile.Text = TXT(TabFile.Text, Nothing)
        TabGeneral.Text = TXT(TabGeneral.Text, Nothing)
        TaskAdd.Text = TXT(TaskAdd.Text, Nothing)
        TaskClose.Text = TXT(TaskClose.Text, Nothing)
        TaskDelete.Text = TXT(TaskDelete.Text, Nothing)
        TaskRename.Text = TXT(TaskRename.Text, Nothing)
        TaskRun.Text = TXT(TaskRun.Text, Nothing)
        TaskSave.Text = TXT(TaskSave.Text, Nothing)
        TaskUndo.Text = TXT(TaskUndo.Text, Nothing)
        TaskApply.Text = TXT(TaskApply.Text, Nothing)

        labDates.Text = TXT(labDates.Text, Nothing)
        LabDatesType.Text = TXT(LabDatesType.Text, Nothing)
        LabelFile.Text = TXT(LabelFile.Text, Nothing)
        LabelLine.Text = TXT(LabelLine.Text, Nothing)
        LabelLineAnd.Text = TXT(LabelLineAnd.Text, Nothing)
        LabelAndDates.Text = TXT(LabelAndDates.Text, Nothing)
        LabExtra.Text = TXT(LabExtra.Text, Nothing)
        LabFirma.Text = TXT(LabFirma.Text, Nothing)
        LabGenAtt.Text = TXT(LabGenAtt.Text, Nothing)
        LabOpenBal.Text = TXT(LabOpenBal.Text, Nothing)
        ' Must run before ControlBinding. Loading a set assigns SelectedItem on the operator
        ' combos, and that only matches once they hold the operator strings.
        SettingsControlList()
        ControlBinding()

        Me.Text = TXT(Me.Text, Nothing)
        ' Index 0 matches TopTab's starting value Istop.Dates, so Apply writes the dates tab until
        ' the user switches tabs.
        TabDelete.SelectedIndex = 0
    End Sub
    Private Sub frmDeleteSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Lets the user pick file paths from tblDIFile. Each chosen path becomes a detail row that is
    ''' matched against tblDataAttributes.ID_File.
    ''' </summary>
    Private Sub BtnSelectFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectFiles.Click
        UpdateList(dvFile, ListBoxFiles, txtFileWch, "File", "tblDIFile", "Path", "tblDataAttributes", "ID_File", 0)
    End Sub

    ''' <summary>
    ''' Returns True as soon as any pattern in ArrWildChar occurs in StrcHK, using a text
    ''' comparison. For example, "AB%" returns True on the first pattern, while "[a]" returns False
    ''' because the pair "[]" never occurs in it.
    ''' </summary>
    Public Function checkWildCard(ByVal StrcHK As String) As Boolean
        checkWildCard = False
        Dim x As Integer
        For x = 0 To UBound(ArrWildChar)

            If InStr(StrcHK, ArrWildChar(x), CompareMethod.Text) > 0 Then
                checkWildCard = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Fills the four comparison combos. UpdateCombobox selects item 0 in each, giving "=" for the
    ''' first-bound combos and "&gt;=" for the second-bound ones.
    ''' </summary>
    Public Sub SettingsControlList()
        UpdateCombobox(CmbPrefixLine1, ArrPrefix1)
        UpdateCombobox(CmbPrefixLine2, ArrPrefix2)
        UpdateCombobox(CmbDate1, ArrPrefix1)
        UpdateCombobox(CmbDate2, ArrPrefix2)
    End Sub

    ''' <summary>
    ''' Loads the settings through DelSet and binds the views. A nonzero result from LoadData ends
    ''' the method and leaves every view Nothing. When sets exist, the names are listed in view
    ''' order and the first one is selected.
    ''' </summary>
    Public Sub ControlBinding()
        Try
            Try
                Dim r As Integer
                With DelSet
                    If .LoadData() <> 0 Then Exit Sub
                    dvDel = .DsDeleteSettings1.tblDeleteData.DefaultView
                    dvDelDetail = .DsDeleteSettings1.tblDeleteDataDetails.DefaultView
                    dvDateType = .DsDeleteSettings1.tblDIDateTypes.DefaultView
                    dvFile = .DsDeleteSettings1.tblDIFile.DefaultView
                    dvID_Cur = .DsDeleteSettings1.tblNumCurNames.DefaultView
                    dvMoneySet = .DsDeleteSettings1.tblNumGroupNames.DefaultView

                    dvOpenBalance = .DsDeleteSettings1.VWOpenBalance.DefaultView
                    dvGenAtt = .DsDeleteSettings1.vwGenAtt.DefaultView
                    dvExtra = .DsDeleteSettings1.VWExtra.DefaultView
                    dvFirma = .DsDeleteSettings1.tblIDXFirma.DefaultView
                End With
                ' In a single-line If, both statements after Else belong to the Else branch. Exit
                ' Sub therefore runs only when there are no sets, which leaves the tabs disabled
                ' and CmbName empty.
                If dvDel.Count > 0 Then TabDelete.Enabled = True Else TabDelete.Enabled = False : Exit Sub
                With CmbName
                    .Items.Clear()
                    For r = 0 To dvDel.Count - 1
                        .Items.Add(dvDel(r).Item("Name"))
                    Next
                    ' Item 0 exists because Count was checked above. Selecting and clicking it
                    ' loads the first set into the controls.
                    .Items(0).Select() : .Items(0).DoClick()
                End With
            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            End Try
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the ID_Data line criterion from TxtLine1 and TxtLine2. It fetches the set's current
    ''' line rows, deletes them all and adds new rows for the current text. A blank TxtLine1 leaves
    ''' the set with no line criterion.
    ''' </summary>
    Public Sub ApplyFile()
        Try
            Dim dr As DataRowView
            Try
                dvDelDetail = DelSet.SearchLine(DelName)
                Dim x As Integer
                With dvDelDetail
                    If .Count > 0 Then
                        ' Deletes from the last index to the first, so lower indexes stay valid
                        ' while the view shrinks.
                        For x = .Count - 1 To 0 Step -1
                            .BeginInit()
                            .Delete(x)
                            .EndInit()
                        Next
                    End If
                End With
                If Trim(TxtLine1.Text).Length > 0 Then
                    Select Case CmbPrefixLine1.SelectedIndex
                        ' With "=" or "<>" each line of TxtLine1 becomes its own row, so lines
                        ' "12" and "15" give two rows, both with that Prefix1.
                        Case 0, 5
                            ' In list mode TxtLine1 is multi-line, so each entry in Lines becomes
                            ' its own row. An empty trailing line would also become a row.
                            Dim ArrLines() As String = TxtLine1.Lines
                            For x = 0 To UBound(ArrLines)
                                dr = dvDelDetail.AddNew
                                dr.Item("Name") = DelName
                                dr.Item("TblName") = "tblDataAttributes"
                                dr.Item("ColumName") = "ID_Data"
                                dr.Item("tblNameDestination") = "tblDataAttributes"
                                dr.Item("ColumNameDestination") = "ID_Data"
                                dr.Item("TypeData") = DeleteSetts.DataTypes.eNumeric
                                dr.Item("ID_Data1") = ArrLines(x)
                                dr.Item("Prefix1") = CmbPrefixLine1.SelectedItem
                                dr.EndEdit()
                            Next
                        ' Range mode writes a single row: the whole TxtLine1 text is the first
                        ' bound. A second bound is added only when TxtLine2 has non-blank text.
                        ' For example, ">=" with 100 and "<" with 200 gives Prefix1 ">=", ID_Data1
                        ' "100", Prefix2 "<", ID_Data2 "200".
                        Case 1, 2, 3, 4
                            dr = dvDelDetail.AddNew
                            dr.Item("Name") = DelName
                            dr.Item("TblName") = "tblDataAttributes"
                            dr.Item("ColumName") = "ID_Data"
                            dr.Item("tblNameDestination") = "tblDataAttributes"
                            dr.Item("ColumNameDestination") = "ID_Data"
                            dr.Item("TypeData") = DeleteSetts.DataTypes.eNumeric
                            dr.Item("ID_Data1") = TxtLine1.Text
                            dr.Item("Prefix1") = CmbPrefixLine1.SelectedItem
                            If Trim(TxtLine2.Text).Length > 0 Then
                                dr.Item("Prefix2") = CmbPrefixLine2.SelectedItem
                                dr.Item("ID_Data2") = TxtLine2.Text
                            End If
                            dr.EndEdit()
                    End Select
                End If
            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            Finally
                dr = Nothing
            End Try
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ApplyGeneral()
        Try
            Dim dr As DataRowView
            Try

            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            Finally
                dr = Nothing
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the date criterion on tblDataDates.Dates in the same delete-then-add way as
    ''' ApplyFile. Nothing is written unless DateTimePicker1 is checked, so unchecking it removes
    ''' the set's date criterion.
    ''' </summary>
    Public Sub ApplyDates()
        Try
            Dim dr As DataRowView
            Try
                dvDelDetail = DelSet.SearchDates(DelName)
                Dim x As Integer
                With dvDelDetail
                    If .Count > 0 Then
                        For x = .Count - 1 To 0 Step -1
                            .BeginInit()
                            .Delete(x)
                            .EndInit()
                        Next
                    End If
                End With
                If DateTimePicker1.Checked Then
                    Select Case CmbDate1.SelectedIndex
                        ' Index 0 always stores "=" and a single date.
                        Case 0
                            dr = dvDelDetail.AddNew
                            dr.Item("Name") = DelName
                            dr.Item("TblName") = "tblDataDates"
                            dr.Item("ColumName") = "Dates"
                            dr.Item("tblNameDestination") = "tblDataDates"
                            dr.Item("ColumNameDestination") = "Dates"
                            dr.Item("TypeData") = DeleteSetts.DataTypes.eDate
                            ' ToShortDateString uses the current culture's format. SetDates reads
                            ' the value back with CDate, which relies on parsing that same format.
                            dr.Item("ID_Data1") = DateTimePicker1.Value.ToShortDateString
                            dr.Item("Prefix1") = "="
                            dr.EndEdit()
                        ' Index 5 ("<>") also comes here. Its combo handler unchecks
                        ' DateTimePicker2, so "<>" normally stores one date with no second bound.
                        Case 1, 2, 3, 4, 5
                            dr = dvDelDetail.AddNew
                            dr.Item("Name") = DelName
                            dr.Item("TblName") = "tblDataDates"
                            dr.Item("ColumName") = "Dates"
                            dr.Item("tblNameDestination") = "tblDataDates"
                            dr.Item("ColumNameDestination") = "Dates"
                            dr.Item("TypeData") = DeleteSetts.DataTypes.eDate
                            dr.Item("ID_Data1") = DateTimePicker1.Value.ToShortDateString
                            dr.Item("Prefix1") = CmbDate1.SelectedItem
                            If DateTimePicker2.Checked Then
                                dr.Item("Prefix2") = CmbDate2.SelectedItem
                                dr.Item("ID_Data2") = DateTimePicker2.Value.ToShortDateString
                            End If
                            dr.EndEdit()
                    End Select
                End If
            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            Finally
                dr = Nothing
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the File rows in ListBoxFiles and their operator in txtFileWch.
    ''' </summary>
    Public Sub SetFile()
        SetFieldSettings(ListBoxFiles, txtFileWch, "File")
    End Sub

    ''' <summary>
    ''' Reverses ApplyFile. The first row's Prefix1 picks the mode. In list mode each row's ID_Data1
    ''' becomes one line; for example, rows "12" and "15" with "=" give TxtLine1 the two lines "12"
    ''' and "15". In range mode only the first row is read.
    ''' </summary>
    Public Sub SetLine()
        Try
            Dim x As Integer
            TxtLine1.Text = ""
            TxtLine2.Text = ""
            dvDelDetail = DelSet.SearchLine(DelName)
            If dvDelDetail.Count > 0 Then
                ' Assigning the operator first raises CmbPrefixLine1_SelectedIndexChanged. That
                ' handler makes TxtLine1 multi-line in list mode before Lines is written.
                CmbPrefixLine1.SelectedItem = dvDelDetail(0).Item("Prefix1")
                Select Case CmbPrefixLine1.SelectedIndex
                    Case 0, 5
                        Dim ArrLine(dvDelDetail.Count - 1) As String
                        For x = 0 To dvDelDetail.Count - 1
                            ArrLine(x) = dvDelDetail(x).Item("ID_Data1")
                        Next
                        TxtLine1.Lines = ArrLine
                    Case 1, 2, 3, 4
                        TxtLine1.Text = dvDelDetail(0).Item("ID_Data1")
                        If Not (IsDBNull(dvDelDetail(0).Item("ID_Data2"))) Then
                            TxtLine2.Text = dvDelDetail(0).Item("ID_Data2")
                            If Not (IsDBNull(dvDelDetail(0).Item("Prefix2"))) Then
                                CmbPrefixLine2.SelectedItem = dvDelDetail(0).Item("Prefix2")
                            End If
                        Else
                            ' A row with no second value clears the second operator. That event
                            ' then disables TxtLine2 through CmbPrefixLine2_SelectedIndexChanged.
                            CmbPrefixLine2.SelectedIndex = -1
                        End If
                End Select

            Else
                ' Setting -1 runs CmbPrefixLine1_SelectedIndexChanged, whose final Else branch
                ' also runs for -1 and enables TxtLine1. TxtLine1 is therefore disabled on the
                ' next line, after the handler has run.
                CmbPrefixLine1.SelectedIndex = -1
                TxtLine1.Enabled = False
            End If
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first date row into the date controls. Setting CmbDate1 first lets its handler
    ''' hide the second-date controls for "=" and "&lt;&gt;". The first picker is checked only when
    ''' the stored value is later than the OLE Automation zero date.
    ''' </summary>
    Public Sub SetDates()
        Try
            DelName = CmbName.SelectedItem.Text
            dvDelDetail = DelSet.SearchDates(DelName)
            If dvDelDetail.Count > 0 Then
                CmbDate1.SelectedItem = dvDelDetail(0).Item("Prefix1")
                If IsDate(CDate(dvDelDetail(0).Item("ID_Data1"))) Then
                    If CDate(dvDelDetail(0).Item("ID_Data1")) > Date.FromOADate(0) Then DateTimePicker1.Checked = True
                End If
                ' Assigning Value raises DateTimePicker1_ValueChanged, which unchecks
                ' DateTimePicker2. The second bound is therefore restored only after this line.
                DateTimePicker1.Value = dvDelDetail(0).Item("ID_Data1")
                Select Case CmbDate1.SelectedIndex
                    Case 0, 5
                    Case 1, 2, 3, 4
                        If Not (IsDBNull(dvDelDetail(0).Item("ID_Data2"))) Then
                            CmbDate2.SelectedItem = dvDelDetail(0).Item("Prefix2")
                            DateTimePicker2.Value = dvDelDetail(0).Item("ID_Data2")
                            DateTimePicker2.Checked = True
                        Else
                        End If
                End Select
            Else
                DateTimePicker1.Checked = False
            End If
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the date-type rows in ListDateType and their operator in txtDateWch.
    ''' </summary>
    Public Sub SetDateType()
        SetFieldSettings(ListDateType, txtDateWch, "Date")
    End Sub

    ''' <summary>
    ''' Refreshes every criterion group for the name selected in CmbName, in a fixed order. The
    ''' empty Catch means an exception in one step skips all the later steps without any message.
    ''' </summary>
    Public Sub SetValueToName()
        Try
            DelName = CmbName.SelectedItem.Text
            SetFile()
            SetLine()
            SetDates()
            SetDateType()
            SetMoneySet()
            SetID_Cur()
            SetFirma()
            SetExtra()
            SetGenAtt()
            SetOpenBalance()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the money-set rows in ListMoneySet and their operator in TxtMoneySetWch.
    ''' </summary>
    Public Sub SetMoneySet()
        SetFieldSettings(ListMoneySet, TxtMoneySetWch, "Money Set")
    End Sub

    Public Sub SetID_Cur()
        SetFieldSettings(ListMoneySet, TxtMoneySetWch, "Money Set")
        Try
            Dim x As Integer
            ' Fills ListDataType with the ID_Data1 of each ID_Cur row for the set. The list stays
            ' empty when there are none.
            ListDataType.Items.Clear()
            dvDelDetail = DelSet.SearchID_Cur(DelName)
            If dvDelDetail.Count > 0 Then
                ListDataType.Items.Clear()
                For x = 0 To dvDelDetail.Count - 1
                    With ListDataType.Items
                        .Add(dvDelDetail(x).Item("ID_Data1"))
                    End With
                Next
            Else
            End If
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the firma rows and their operator, in the same way as the other list groups.
    ''' </summary>
    Public Sub SetFirma()
        SetFieldSettings(ListFirma, TxtFirmaWch, "Firma")
    End Sub
    Public Sub SetExtra()
        SetFieldSettings(ListExtra, TxtExtraWch, "Extra")
    End Sub
    Public Sub SetGenAtt()
        SetFieldSettings(ListGenAtt, TxtGenAttWch, "GenAtt")
    End Sub
    Public Sub SetOpenBalance()
        SetFieldSettings(ListOpenBal, TxtOpBalWch, "OpenBalance")
    End Sub


    ''' <summary>
    ''' Adds a new, empty delete set. The name is checked for invalid characters, then for being
    ''' empty, then for duplicates. Only the Name column is filled in, the row is saved at once, and
    ''' the new name is appended to CmbName and selected.
    ''' </summary>
    Private Sub TaskAdd_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAdd.Click
        Try

            Dim NewName As String = Trim(InputBox(TXT("Insert Name", Nothing), "", ""))
            If MivibexStrings.FindInvalidChars(NewName).Length > 0 Then MsgBoxLog.MsgBox(TXT("Nont valid characters in:", Nothing) & vbCrLf & vbCrLf & NewName, MsgBoxStyle.Information) : Exit Sub
            If NewName.Length = 0 Then MsgBoxLog.MsgBox(TXT("Not Allowed Empty Name", Nothing)) : Exit Sub
            ' Single quotes are doubled for the RowFilter literal; for example, O'Neil becomes
            ' Name ='O''Neil'. The filter stays on this name after the method ends.
            dvDel.RowFilter = "Name ='" & Replace(NewName, "'", "''") & "'"
            If dvDel.Count > 0 Then MsgBoxLog.MsgBox(NewName & " : " & TXT("This name exists. Please Try again", Nothing)) : Exit Sub
            Dim DrvNew As DataRowView = dvDel.AddNew
            DrvNew.Item("Name") = NewName
            DrvNew.EndEdit()
            DelSet.SaveSettings()
            CmbName.Items.Add(NewName)
            ' dvDel is still filtered to the new name at this point, so Count is 1 and the tabs
            ' become enabled.
            If dvDel.Count > 0 Then TabDelete.Enabled = True Else TabDelete.Enabled = False
            If CmbName.Items.Count > 0 Then CmbName.SelectedItem = CmbName.Items(CmbName.Items.Count - 1)
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub CmbName_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbName.SelectedItemChanged
        SetValueToName()
    End Sub

    ''' <summary>
    ''' Writes the pending edits of the dates, file and general tabs into the dataset. It then logs
    ''' a banner with the set name to the log folder and saves. The banner is a line of 60 slashes,
    ''' "delete Settings", "Delete Set = &lt;name&gt;" and another line of 60 slashes.
    ''' </summary>
    Private Sub TaskSave_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskSave.Click
        Try
            ApplyDates()
            ApplyFile()
            ApplyGeneral()
            Me.Cursor = Cursors.WaitCursor
            MsgBoxLog.LogTo = LogFile.LogDestiny.eFolder
            Dim str As New System.Text.StringBuilder
            str.Append("/"c, 60)
            str.Append(vbCrLf)
            str.Append("delete Settings")
            str.Append(vbCrLf)
            str.Append("Delete Set = " & SetName)
            str.Append(vbCrLf)
            str.Append("/"c, 60)
            str.Append(vbCrLf)
            MsgBoxLog.LogWrite(str.ToString)
            MsgBoxLog.LogTo = LogFile.LogDestiny.eFolder
            DelSet.SaveSettings()
            Beep()
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' DeleteItem returning 0 is treated as success. The name list is then rebuilt from the
    ''' unfiltered view and the first remaining set is reloaded, or the combo is cleared when none
    ''' remain. Any other result leaves the form unchanged, and exceptions are ignored.
    ''' </summary>
    Private Sub TaskDelete_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskDelete.Click
        Try
            Select Case DelSet.DeleteItem(DelName)
                Case 0
                    With CmbName
                        .Items.Clear()
                        dvDel.RowFilter = ""
                        Dim r As Integer
                        For r = 0 To dvDel.Count - 1
                            .Items.Add(dvDel(r).Item("Name"))
                        Next
                        If .Items.Count > 0 Then
                            .Items(0).Select()
                            .Items(0).DoClick()
                        Else
                            CmbName.SelectedItem = Nothing
                            CmbName.Text = ""
                        End If
                    End With
                    SetValueToName()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the line layout. "=" and "&lt;&gt;" give a multi-line TxtLine1 with no second
    ''' bound. The range operators show the "and" label, the second operator and TxtLine2. Index -1
    ''' first clears both text boxes.
    ''' </summary>
    Private Sub CmbPrefixLine1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbPrefixLine1.SelectedIndexChanged
        If CmbPrefixLine1.SelectedIndex < 0 Then
            TxtLine1.Text = ""
            TxtLine2.Text = ""
            TxtLine1.Enabled = False
            LabelLineAnd.Visible = False
            CmbPrefixLine2.Visible = False
            TxtLine2.Visible = False
            TxtLine1.Multiline = False
        End If
        If CmbPrefixLine1.SelectedIndex = 0 Or CmbPrefixLine1.SelectedIndex = 5 Then
            TxtLine1.Enabled = True : LabelLineAnd.Visible = False : CmbPrefixLine2.Visible = False
            TxtLine2.Visible = False : TxtLine1.Multiline = True
        Else
            TxtLine1.Enabled = True : LabelLineAnd.Visible = True : CmbPrefixLine2.Visible = True : TxtLine2.Visible = True
            TxtLine1.Multiline = False
        End If
    End Sub

    ''' <summary>
    ''' Saves before closing. Setting DialogResult on a modal form closes it, and the Closing
    ''' handler then saves again.
    ''' </summary>
    Private Sub TaskClose_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskClose.Click
        DelSet.SaveSettings()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Maps tab indexes to Istop: 0 Dates, 1 General, 2 File, 3 Attributes, 4 Customize, 5
    ''' Activity, 6 Account. Group2's caption shows the enum name. The sender.selectedindex call is
    ''' late-bound, so it relies on Option Strict being off.
    ''' </summary>
    Private Sub TabDelete_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabDelete.SelectedIndexChanged
        Try
            Select Case sender.selectedindex
                Case 0
                    TopTab = Istop.Dates : Group2.Text = Istop.Dates.ToString
                Case 1
                    TopTab = Istop.General : Group2.Text = Istop.General.ToString
                Case 2
                    TopTab = Istop.File : Group2.Text = Istop.File.ToString
                Case 3
                    TopTab = Istop.Attributes : Group2.Text = Istop.Attributes.ToString
                Case 4
                    TopTab = Istop.Customize : Group2.Text = Istop.Customize.ToString
                Case 5
                    TopTab = Istop.Activity : Group2.Text = Istop.Activity.ToString
                Case 6
                    TopTab = Istop.Account : Group2.Text = Istop.Account.ToString
            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the active tab's pending edits, for the File, General or Dates tab. Other tabs
    ''' have no case here. Their list criteria are already written by UpdateList and ClearLists as
    ''' soon as they are chosen.
    ''' </summary>
    Private Sub TaskApply_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskApply.Click
        Try
            Dim dr As DataRowView
            Try

                Select Case TopTab
                    Case Istop.File
                        ApplyFile()

                    Case Istop.General
                        ApplyGeneral()

                    Case Istop.Dates
                        ApplyDates()

                    Case Istop.Account

                    Case Istop.Activity

                    Case Istop.Customize

                End Select

            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            Finally
                dr = Nothing
            End Try
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Private Sub TxtLine1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtLine1.TextChanged

    End Sub

    Private Sub TxtLine2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtLine2.TextChanged

    End Sub

    ''' <summary>
    ''' TxtLine2 can take input only while a second operator is chosen.
    ''' </summary>
    Private Sub CmbPrefixLine2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbPrefixLine2.SelectedIndexChanged
        If CmbPrefixLine2.SelectedIndex >= 0 Then TxtLine2.Enabled = True Else TxtLine2.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs the deletion for DelName using a new DeleteSetts instance rather than DelSet. Pending
    ''' edits in the form are not applied or saved first. Logging goes to eFile during the run and
    ''' returns to eFolder afterwards.
    ''' </summary>
    Private Sub TaskRun_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskRun.Click
        Try
            Dim PostData As DeleteSetts = Nothing
            If DelName.Length = 0 Then Exit Sub
            MsgBoxLog.LogTo = LogFile.LogDestiny.eFile
            Try
                Me.Cursor = Cursors.WaitCursor
                PostData = New DeleteSetts

                SmartStatusBar1.Text = TXT("delete", Nothing) & " : " & DelName & "..."

                PostData.DeleteData(DelName)

                SmartStatusBar1.Text = TXT("Finished", Nothing)
                MsgBoxLog.MsgBox(TXT("Finished", Nothing))
            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            Finally
                MsgBoxLog.LogTo = LogFile.LogDestiny.eFolder
                PostData.Dispose()
                Me.Cursor = Cursors.Default
                SmartStatusBar1.Text = ""
            End Try
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BtnClearFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearFiles.Click
        ClearLists(ListBoxFiles, "File")
    End Sub

    ''' <summary>
    ''' Lets the user pick date types from tblDIDateTypes.DateName. They are matched against
    ''' tblDataDates.ID_DateName.
    ''' </summary>
    Private Sub BtnSelectDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectDates.Click
        UpdateList(dvDateType, ListDateType, txtDateWch, "Date", "tblDIDateTypes", "DateName", "tblDataDates", "ID_DateName", 0)
    End Sub

    Private Sub BtnClearDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearDates.Click
        ClearLists(ListDateType, "Date")
    End Sub

    ''' <summary>
    ''' Same layout switch as CmbPrefixLine1 for dates. "=" and "&lt;&gt;" hide and uncheck the
    ''' second picker; the range operators show it.
    ''' </summary>
    Private Sub CmbDate1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbDate1.SelectedIndexChanged
        If CmbDate1.SelectedIndex < 0 Then
            DateTimePicker1.Checked = False
            DateTimePicker2.Checked = False
            LabelAndDates.Visible = False
            CmbDate2.Visible = False
            DateTimePicker2.Visible = False
        End If
        If CmbDate1.SelectedIndex = 0 Or CmbDate1.SelectedIndex = 5 Then
            DateTimePicker2.Checked = False
            LabelAndDates.Visible = False
            CmbDate2.Visible = False
            DateTimePicker2.Visible = False
        Else
            LabelAndDates.Visible = True
            CmbDate2.Visible = True
            DateTimePicker2.Visible = True
        End If
    End Sub

    Private Sub DateTimePicker1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.Click

    End Sub

    ''' <summary>
    ''' Persists the dataset whenever the form closes, including after TaskClose.
    ''' </summary>
    Private Sub frmDeleteSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        DelSet.SaveSettings()
    End Sub

    ''' <summary>
    ''' Every change of the first date unchecks DateTimePicker2. A checked first picker shows the
    ''' second-date controls; an unchecked one hides them.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If DateTimePicker1.Checked Then
            LabelAndDates.Visible = True
            CmbDate2.Visible = True
            DateTimePicker2.Visible = True
            DateTimePicker2.Checked = False
        Else
            DateTimePicker2.Checked = False
            LabelAndDates.Visible = False
            CmbDate2.Visible = False
            DateTimePicker2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' RejectChanges reverts every unsaved change in the whole dataset, across all sets and all
    ''' groups. The selected set is then reloaded into the controls.
    ''' </summary>
    Private Sub TaskUndo_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskUndo.Click
        Try
            DelSet.DsDeleteSettings1.RejectChanges()
            SetValueToName()
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick money sets from tblNumGroupNames.GroupName. They are matched against
    ''' tblDataNumeric.ID_Group.
    ''' </summary>
    Private Sub BtnSelectMoneySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectMoneySet.Click
        UpdateList(dvMoneySet, ListMoneySet, TxtMoneySetWch, "Money Set", "tblNumGroupNames", "GroupName", "tblDataNumeric", "ID_Group", 0)
    End Sub

    Private Sub CmbFirma1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick data types from tblNumCurNames.CurName. They are matched against
    ''' tblDataNumeric.ID_Cur.
    ''' </summary>
    Private Sub BtnSelecttDataType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelecttDataType.Click
        UpdateList(dvID_Cur, ListDataType, TxtDataTypeWch, "Data Type", "tblNumCurNames", "CurName", "tblDataNumeric", "ID_Cur", 0)
    End Sub

    Private Sub BtnClearMoneySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearMoneySet.Click
        ClearLists(ListMoneySet, "Money Set")
    End Sub

    Private Sub BtnClearDataType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearDataType.Click
        ClearLists(ListDataType, "Data Type")
    End Sub

    ''' <summary>
    ''' Renames the selected set after rejecting empty or existing names. The filter is first
    ''' pointed at the current DelName to find its row. After saving, the filter is cleared, the
    ''' list is rebuilt and the first set is selected, which may not be the renamed one.
    ''' </summary>
    Private Sub TaskRename_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskRename.Click
        Try

            Dim NewName As String = Trim(InputBox(TXT("Insert Name", Nothing), "", ""))
            If NewName.Length = 0 Then MsgBoxLog.MsgBox(TXT("Not Allowed Empty Name", Nothing)) : Exit Sub
            dvDel.RowFilter = "Name ='" & Replace(NewName, "'", "''") & "'"
            If dvDel.Count > 0 Then MsgBoxLog.MsgBox(TXT("Name Exist", Nothing)) : Exit Sub
            dvDel.RowFilter = "Name ='" & Replace(DelName, "'", "''") & "'"
            Dim r As Integer
            If dvDel.Count > 0 Then
                With dvDel(0)
                    .BeginEdit()
                    .Item("Name") = NewName
                    .EndEdit()
                End With
            End If
            DelSet.SaveSettings()
            dvDel.RowFilter = ""
            With CmbName
                .Items.Clear()
                For r = 0 To dvDel.Count - 1
                    .Items.Add(dvDel(r).Item("Name"))
                Next
                .Items(0).Select()
                .Items(0).DoClick()
            End With
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub SmartExplorerTaskPane1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmartExplorerTaskPane1.Click

    End Sub


    ''' <summary>
    ''' Firma criteria read from and are matched against the same column, tblDataImportAccX.Firma.
    ''' </summary>
    Private Sub BtnSelFirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelFirma.Click
        UpdateList(dvFirma, ListFirma, TxtFirmaWch, "Firma", "tblDataImportAccX", "Firma", "tblDataImportAccX", "Firma", 0)
    End Sub


    ''' <summary>
    ''' Shows frmViewData over the cleared source view. On OK, it deletes the set's existing rows
    ''' for the group chosen by strField and adds one row per value in ArrSelect, each with the
    ''' dialog's operator StrSelItem. It also mirrors the values into List and the operator into
    ''' txt. Cancel changes nothing. For example, File paths "A" and "B" with "=" give two rows:
    ''' tblDIFile.Path pointing to tblDataAttributes.ID_File, with ID_Data1 "A" and "B".
    ''' </summary>
    Public Sub UpdateList(ByRef dv As DataView, ByRef List As ListBox, ByRef txt As TextBox, ByVal strField As String, ByVal tblname As String, ByVal ColumName As String, ByVal tblNameDestination As String, ByVal ColumNameDestination As String, ByVal dtype As Integer)

        Dim i As Integer
        Dim Prefix2 As String = ""
        Dim Data2 As String = "'"
        Try
            dv.RowFilter = ""
            Dim SelData As New frmViewData(dv)
            Try
                With SelData
                    .ShowDialog()
                    If .DialogResult = Windows.Forms.DialogResult.OK Then
                        Dim dr As DataRowView
                        Select Case strField
                            Case "Firma"
                                dvDelDetail = DelSet.SearchFirma(DelName)
                            Case "OpenBalance"
                                dvDelDetail = DelSet.SearchOpenBal(DelName)
                            Case "Extra"
                                dvDelDetail = DelSet.SearchExtra(DelName)
                            Case "GenAtt"
                                dvDelDetail = DelSet.SearchGenAtt(DelName)
                                ' For general attributes with "<>", every row also gets Prefix2
                                ' "=" and ID_Data2 "IS NULL".
                                If .StrSelItem = "<>" Then
                                    Prefix2 = "="
                                    Data2 = "IS NULL"
                                End If
                            Case "File"
                                dvDelDetail = DelSet.SearchFile(DelName)
                            Case "Date"
                                dvDelDetail = DelSet.SearchDateType(DelName)
                            Case "Money Set"
                                dvDelDetail = DelSet.SearchMoneySet(DelName)
                            Case "Data Type"
                                dvDelDetail = DelSet.SearchID_Cur(DelName)
                        End Select
                        If dvDelDetail.Count > 0 Then
                            For i = dvDelDetail.Count - 1 To 0 Step -1
                                dvDelDetail.BeginInit()
                                dvDelDetail.Delete(i)
                                dvDelDetail.EndInit()
                            Next
                        End If
                        List.Items.Clear()
                        For i = 0 To UBound(.ArrSelect)
                            dr = dvDelDetail.AddNew
                            dr.Item("Name") = DelName
                            dr.Item("TblName") = tblname
                            dr.Item("ColumName") = ColumName
                            dr.Item("ColumNameDestination") = ColumNameDestination
                            dr.Item("tblNameDestination") = tblNameDestination
                            ' dtype is stored unchanged as TypeData. OpenBalance passes 1 and the
                            ' other callers pass 0.
                            dr.Item("TypeData") = dtype
                            dr.Item("ID_Data1") = .ArrSelect(i)
                            dr.Item("Prefix1") = .StrSelItem

                            If Len(Prefix2) > 0 Then dr.Item("Prefix2") = Prefix2
                            If Len(Data2) > 0 Then dr.Item("ID_Data2") = Data2

                            dr.EndEdit()
                            List.Items.Add(.ArrSelect(i))
                        Next
                        txt.ReadOnly = False
                        txt.Text = .StrSelItem
                        txt.ReadOnly = True
                    Else

                    End If
                End With
            Catch ex As Exception
                MsgBoxLog.MsgBox(ex, False)
            Finally
                SelData.Dispose()
                SelData = Nothing
            End Try

        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnDelFirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelFirma.Click
        ClearLists(ListFirma, "Firma")
    End Sub

    Private Sub BtnSelExtra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelExtra.Click
        UpdateList(dvExtra, ListExtra, TxtExtraWch, "Extra", "tblDataAttributes", "Extra", "tblDataAttributes", "Extra", 0)
    End Sub

    Private Sub BtnClearExtra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearExtra.Click
        ClearLists(ListExtra, "Extra")
    End Sub

    Private Sub BtnSelGenAtt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelGenAtt.Click
        UpdateList(dvGenAtt, ListGenAtt, TxtGenAttWch, "GenAtt", "tblDataAttributes", "GenAtt", "tblDataAttributes", "GenAtt", 0)
    End Sub

    Private Sub BtnSelOpenBal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelOpenBal.Click
        UpdateList(dvOpenBalance, ListOpenBal, TxtOpBalWch, "OpenBalance", "tblDataAttributes", "OpenBalance", "tblDataAttributes", "OpenBalance", 1)
    End Sub

    ''' <summary>
    ''' Replaces the combo's items with arr and selects the first one. That raises the combo's
    ''' SelectedIndexChanged handler, so the dependent controls follow. An empty arr leaves no item
    ''' for index 0, and the assignment fails.
    ''' </summary>
    Public Sub UpdateCombobox(ByRef Cmb As ComboBox, ByVal arr() As String)
        Dim x As Integer
        With Cmb.Items
            .Clear()
            For x = 0 To UBound(arr)
                .Add(arr(x))
            Next
        End With
        Cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Deletes every detail row of the named group for the current set and empties List. The
    ''' operator text box keeps its text.
    ''' </summary>
    Public Sub ClearLists(ByRef List As ListBox, ByVal StrName As String)
        Try
            Dim r As Integer
            Select Case StrName
                Case "Firma" : dvDelDetail = DelSet.SearchFirma(DelName)
                Case "OpenBalance" : dvDelDetail = DelSet.SearchOpenBal(DelName)
                Case "Extra" : dvDelDetail = DelSet.SearchExtra(DelName)
                Case "GenAtt" : dvDelDetail = DelSet.SearchGenAtt(DelName)
                Case "File" : dvDelDetail = DelSet.SearchFile(DelName)
                Case "Date" : dvDelDetail = DelSet.SearchDateType(DelName)
                Case "Money Set" : dvDelDetail = DelSet.SearchMoneySet(DelName)
                Case "Data Type" : dvDelDetail = DelSet.SearchID_Cur(DelName)
            End Select
            If dvDelDetail.Count > 0 Then
                For r = dvDelDetail.Count - 1 To 0 Step -1
                    dvDelDetail.BeginInit()
                    dvDelDetail.Delete(r)
                    dvDelDetail.EndInit()
                Next
            End If
            List.Items.Clear()
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnClearOpenBal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearOpenBal.Click
        ClearLists(ListOpenBal, "OpenBalance")
    End Sub

    Private Sub BtnClearGenAtt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearGenAtt.Click
        ClearLists(ListGenAtt, "GenAtt")
    End Sub

    ''' <summary>
    ''' Reads the set name from CmbName, which fails and is reported when nothing is selected. It
    ''' then shows the group's ID_Data1 values in List. The operator shown comes from the first row
    ''' only. An empty group disables List and blanks the operator.
    ''' </summary>
    Public Sub SetFieldSettings(ByRef List As ListBox, ByRef txt As TextBox, ByVal strField As String)
        Try
            DelName = CmbName.SelectedItem.Text
            Dim i As Integer
            Select Case strField
                Case "Firma"
                    dvDelDetail = DelSet.SearchFirma(DelName)
                Case "OpenBalance"
                    dvDelDetail = DelSet.SearchOpenBal(DelName)
                Case "Extra"
                    dvDelDetail = DelSet.SearchExtra(DelName)
                Case "GenAtt"
                    dvDelDetail = DelSet.SearchGenAtt(DelName)
                Case "File"
                    dvDelDetail = DelSet.SearchFile(DelName)
                Case "Date"
                    dvDelDetail = DelSet.SearchDateType(DelName)
                Case "Money Set"
                    dvDelDetail = DelSet.SearchMoneySet(DelName)
                Case "Data Type"
                    dvDelDetail = DelSet.SearchID_Cur(DelName)
            End Select
            List.Items.Clear()
            If dvDelDetail.Count > 0 Then
                For i = 0 To dvDelDetail.Count - 1
                    List.Items.Add(dvDelDetail(i).Item("ID_Data1"))
                Next
                List.Enabled = True
                txt.ReadOnly = False
                If IsDBNull(dvDelDetail(0).Item("Prefix1")) Then txt.Text = "" Else txt.Text = dvDelDetail(0).Item("Prefix1")
                txt.ReadOnly = True
            Else
                List.Enabled = False
                txt.ReadOnly = False
                txt.Text = ""

                txt.ReadOnly = True
            End If
        Catch ex As Exception
            MsgBoxLog.MsgBox(ex, False)
        End Try
    End Sub

End Class
