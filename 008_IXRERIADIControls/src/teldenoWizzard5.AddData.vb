' AddData prepares the wizard to enter one new data field. It first checks the selected tree node
' and may move the selection up to its parent. With the selection settled, it calls
' DataFieldNameFilter, disables the tree and starts a new row from DvDataFields in rFields. It
' then sets the index combo for IndexMode and DataFieldName and resets the inputs. Finally it
' leaves only Save and Cancel active and raises btnEnable(False).
Partial Public Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    Public Sub AddData()

        ' Only leaf nodes are checked. A node with children keeps its selection.
        Select Case SmartTreeView1.SelectedItem.Items.Count

            Case 0

                Select Case CStr(SmartTreeView1.SelectedItem.ParentItem.Tag)
                    Case "NdAcc", "NdAct", "Accounts", "Activities", "General",
                     "Money", "Dates", "OBS T", "Sum Group"

                        ' Under a group parent, a leaf whose tag is not a known field tag gives
                        ' way to its parent.
                        Select Case CStr(SmartTreeView1.SelectedItem.Tag)

                            Case "Firma", "Extra", "GenAtt", "AccCode", "AccName",
                    "AccAtt", "ActCode", "ActAtt", "ActName", "Month", "Year", "Day",
                    "Value", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7",
                    "ObsL8", "SumCode2", "SumName2", "SumCode1", "SumName1", "Balance Name", "SumCode3", "SumName3",
                    "Profit/Loss", "CCNameDef", "CCName", "CCRank", "UnitName3"
                                'Ok
                            Case Else

                                SmartTreeView1.SelectedItem.ParentItem.Select()

                        End Select

                    ' A parent tagged as a field means the leaf sits below a field node, so the
                    ' field node itself is selected.
                    Case "Value", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7",
                    "ObsL8", "SumCode2", "SumName2", "SumCode1", "SumName1", "Balance Name", "SumCode3", "SumName3",
                    "Profit/Loss", "CCNameDef", "CCName", "CCRank", "UnitName3"
                        SmartTreeView1.SelectedItem.ParentItem.Select()

                    Case Else

                End Select
            Case Else
                'Enter
        End Select

        DataFieldNameFilter()

        SmartTreeView1.Enabled = False
        rFields = Nothing
        rFields = DvDataFields.AddNew
        txtItem.Text = ""

        ' IndexMode 0 selects the first index entry, if there is one. Any other mode filters
        ' DvUIFields by DataFieldName.
        If IndexMode = 0 Then
            'Nothing
            If TeldenoUIFields.CmbIndex.Items.Count > 0 Then
                TeldenoUIFields.CmbIndex.SelectedIndex = 0
            End If
        Else
            'Filter Mode
            If p_SelectUI Is Nothing Then p_SelectUI = ""
            ' Account-type names keep rows with ID_AccX >= 0, and activity-type names also require
            ' ObsName. "Firma" matches only the '<None>' id, and any other name leaves the filter
            ' unchanged.
            Select Case DataFieldName
                Case "Firma"
                    DvUIFields.RowFilter = "ID_UI_Fields = '<None>'"
                Case "AccCode", "AccName", "AccAtt", "CCNameDef", "SumCode3", "SumName3", "Profit/Loss",
            "SumCode1", "SumName1", "SumCode2", "SumName2", "Balance Name", "UnitName3"
                    DvUIFields.RowFilter = " (ID_AccX >=  0)"
                    ' The first item whose first column equals p_SelectUI is selected. If no item
                    ' matches, the current selection stays.
                    For i As Integer = 0 To TeldenoUIFields.CmbIndex.Items.Count - 1
                        If TeldenoUIFields.CmbIndex.Items(i).row.itemarray(0) = p_SelectUI Then
                            TeldenoUIFields.CmbIndex.SelectedIndex = i
                            Exit For
                        End If
                    Next

                Case "ActCode", "ActName", "ActAtt", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6",
                            "ObsL7", "ObsL8", "CCName", "CCRank"
                    DvUIFields.RowFilter = "ID_ActX >= 0 AND ObsName IS NOT NULL"
                    For i As Integer = 0 To TeldenoUIFields.CmbIndex.Items.Count - 1

                        If TeldenoUIFields.CmbIndex.Items(i).row.itemarray(0) = p_SelectUI Then


                            TeldenoUIFields.CmbIndex.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Case Else
            End Select
        End If

        TxtMerge.Text = 0
        ' Location always starts at 0. Length is cleared only when GlobalDelimiter is empty.
        If GlobalDelimiter.Length = 0 Then
            TextBoxLocation.Text = 0
            TextBoxLenght.Text = ""
        Else
            TextBoxLocation.Text = 0
        End If

        ' A new field defaults to mandatory.
        ChkMandatory.Checked = True
        EnableButtons(True)
        With TeldenoEditBar1
            .Enabled = True
            .BtnSave.Enabled = True
            .BtnEdit.Enabled = False
            .BtnDelete.Enabled = False
            .BtnAdd.Enabled = False
            .BtnCancel.Enabled = True
        End With


        RaiseEvent btnEnable(False)
    End Sub
End Class
