' Written for the build: the members of FrmUINamesWizzard that its other pieces call and that the first
' commit lost (the edit-bar actions, in the pattern of 008's FrmWizzard, and the constructor that builds the
' designer's controls). Loading the entity tables into DsSet was lost with them and is not written here.
Partial Public Class FrmUINamesWizzard

    Public Sub New()
        InitializeComponent()
        DsSet = New IXRERIA.DI_Controls.DataSet1
    End Sub

    ''' <summary>While editing, the tree is locked and Save/Cancel are offered.</summary>
    Private Sub enableControls(ByVal Editing As Boolean)
        SmartTreeView1.Enabled = Not Editing
        CmbUserNameFunc.Enabled = Not Editing
        TeldenoEditBar1.BtnCancel.Enabled = Editing
        TeldenoEditBar1.BtnSave.Enabled = Editing
    End Sub

    Private Function CancelData() As Long
        Try
            If Not (rField Is Nothing) Then rField.CancelEdit()
            DsSet.RejectChanges()
            enableControls(False)
            Return 0
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>Lists in the tree the rows of DvData for the name chosen in CmbUserNameFunc.</summary>
    Private Sub SelectIndex()
        If DvData Is Nothing OrElse CmbUserNameFunc.SelectedItem Is Nothing OrElse String.IsNullOrEmpty(StrField) Then Return
        DvData.RowFilter = StrField & " = '" & Replace(CStr(CmbUserNameFunc.SelectedItem), "'", "''") & "'"
        For Each row As DataRowView In DvData
            SmartTreeView1.Items.Add(CStr(row(StrField)))
        Next
    End Sub

    Private Sub on_smartTreview()
        If SmartTreeView1.SelectedItem IsNot Nothing AndAlso DvData IsNot Nothing Then
            For i As Integer = 0 To DvData.Count - 1
                If CStr(DvData(i)(StrField)) = SmartTreeView1.SelectedItem.Text Then rField = DvData(i) : Exit For
            Next
        End If
    End Sub

    Private Sub On_Add()
        If DvData Is Nothing Then Return
        rField = DvData.AddNew()
        enableControls(True)
    End Sub
    Private Sub On_Copy()
        CopyData()
    End Sub
    Private Sub On_Delete()
        If DvData Is Nothing OrElse CmbUserNameFunc.SelectedItem Is Nothing Then Return
        IXRERIA.DI_Controls.ModRecordOperations.DelRecord(DvData, StrField & " = '" & Replace(CStr(CmbUserNameFunc.SelectedItem), "'", "''") & "'")
        enableControls(True)
    End Sub
    Private Sub On_Edit()
        If EditData() = 0 Then enableControls(True)
    End Sub
    Private Sub On_Rename()
        RenameData(False)
    End Sub
    Private Sub On_Save()
        If SaveSettings() = 0 Then enableControls(False)
    End Sub
    Private Sub On_saveClose()
        If SaveSettings() = 0 Then Close()
    End Sub
End Class
