' Copies cube-definition data held in the form's DataViews: a whole set under a new name, one
' dimension or measure under a new name within the current set, and default account rows for a set
' and dimension. The methods select rows through the form's SetName value and RowFilter strings,
' and each view they touch stays filtered afterwards, so later readers of that view see the
' filtered rows. InsertNewSet drives the set copy. It gathers dimension names, then calls
' InsertRowinTable for each table while SetName still names the source set, and only then switches
' SetName to the new name and calls SaveSettings. CopyRows works from the tree selection and
' DimensionType, while FilterAcc and FindBalances add rows that are missing.
Imports IXRERIA.DefineCube
Imports IXRERIA.UI
Imports IXRERIA.ClassLib
Imports IXRERIA.CreateMeasure
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Lang.Language
Imports IXRERIA.DI_Controls
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls.TreeView

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

    ''' <summary>
    ''' Copies the current set (SetName) with its dimensions, balances, general dimensions, filters
    ''' and measures under strNew, then saves. Returns 1 on an exception or a failed save.
    ''' </summary>
    Public Function InsertNewSet(ByVal arrDate() As String, ByVal arrAct() As String, ByVal ArrAcc() As String, ByVal ArrMeas() As String, ByVal ArrCalcMeas() As String, ByVal strNew As String) As Long
        Dim x As Integer
        Dim count As Integer = 0
        ' arrDimensions starts with one slot, index 0, which the date names fill first; the blocks
        ' below grow it past its current upper bound.
        Dim arrDimensions(0) As String
        Dim ArrBalance() As String = Nothing
        Dim arrb() As String = Nothing

        If arrDate IsNot Nothing Then
            ' UBound without +1 because slot 0 already exists: three date names (UBound 2) give
            ' count 2, an array of three slots, copied from index 2 - 2 = 0.
            count = count + UBound(arrDate)
            ReDim Preserve arrDimensions(count)
            arrDate.CopyTo(arrDimensions, UBound(arrDimensions) - UBound(arrDate))
        End If
        If arrAct IsNot Nothing Then
            ' Here +1 makes room after what is already there: with count 2 and two activity names
            ' (UBound 1), count becomes 4 and the copy starts at 4 - 1 = 3.
            count = count + UBound(arrAct) + 1
            ReDim Preserve arrDimensions(count)
            arrAct.CopyTo(arrDimensions, UBound(arrDimensions) - UBound(arrAct))
        End If
        If ArrAcc IsNot Nothing Then
            count = count + UBound(ArrAcc) + 1
            ReDim Preserve arrDimensions(count)
            ArrAcc.CopyTo(arrDimensions, UBound(arrDimensions) - UBound(ArrAcc))
        End If
        Try
            Dim nodec As Node
            Dim dv As DataView = dvBalances
            ' Balance and general-dimension names of the source set are appended after the passed
            ' names and also kept in ArrBalance and arrb, so the later loops can copy their own
            ' table rows.
            dv.RowFilter = " SetName = '" & SetName & "'"
            If dv.Count > 0 Then
                count = UBound(arrDimensions)
                ' Example: with arrDimensions up to index 4 and two balance rows, the array grows
                ' to index 6 and the names land at 5 and 6 (count + x + 1).
                ReDim Preserve arrDimensions(UBound(arrDimensions) + dv.Count)
                For x = 0 To dv.Count - 1
                    ReDim Preserve ArrBalance(x)
                    ArrBalance(x) = dv(x)("Dim_Name")
                    arrDimensions(count + x + 1) = dv(x)("Dim_Name")
                Next

            End If
            ' dv is pointed at each view in turn; the RowFilter set on each view remains after
            ' this method returns.
            dv = Nothing
            dv = dvCrCGeneralDim
            dv.RowFilter = " SetName = '" & SetName & "'"
            If dv.Count > 0 Then
                count = UBound(arrDimensions)
                ReDim Preserve arrDimensions(UBound(arrDimensions) + dv.Count)
                For x = 0 To dv.Count - 1
                    ReDim Preserve arrb(x)
                    arrb(x) = dv(x)("Dim_Name")
                    arrDimensions(count + x + 1) = dv(x)("Dim_Name")
                Next

            End If
            dv = Nothing
            count = 0
            If ArrMeas Is Nothing Then
            Else ' copy measures
                Dim strFilter As String = " SetName = '" & SetName & "'"
                ' Measures and calculated measures are copied only when the caller passed a
                ' non-Nothing array; the array contents are not read, and the filter on the source
                ' set decides which rows go.
                ModRecordOperations.CopyRows(dvMeasures, strFilter, strNew, "SetName")
            End If
            If ArrCalcMeas Is Nothing Then
            Else
                Dim strFilter As String = " SetName = '" & SetName & "'"
                ModRecordOperations.CopyRows(dvCalcMeasures, strFilter, strNew, "SetName")
            End If
            ' Every collected name, including balances and general dimensions, gets a copy of its
            ' dvDimensions row; tblLen 1 copies columns 0 and 1 only.
            For x = 0 To UBound(arrDimensions) ' insert rows of each dimension in table dimension
                InsertRowinTable(dvDimensions, arrDimensions(x), strNew, "SetName", 0, 1)
            Next

            ' Each table gets its own last column index as tblLen, so the number must match that
            ' table's layout: 4 for balances, 6 for general dimensions.
            If ArrBalance Is Nothing Then
            Else
                For x = 0 To UBound(ArrBalance)
                    InsertRowinTable(dvBalances, ArrBalance(x), strNew, "SetName", 0, 4)
                Next
            End If
            If arrb Is Nothing Then
            Else
                For x = 0 To UBound(arrb)
                    InsertRowinTable(dvCrCGeneralDim, arrb(x), strNew, "SetName", 0, 6)
                Next
                ' General filters are copied only when the source set has general dimensions,
                ' because this sits inside the arrb branch.
                Dim strFilter As String = "SetName ='" & SetName & "'"
                dvGeneralFilter.RowFilter = strFilter
                If dvGeneralFilter.Count > 0 Then
                    ModRecordOperations.CopyRows(dvGeneralFilter, strFilter, strNew, "SetName")
                End If
            End If
            ' Date names copy rows from both dvDate (columns 0 to 6) and dvDateType (0 to 5);
            ' activities and accounts below follow the same pairing with their own widths.
            If arrDate IsNot Nothing Then
                For x = 0 To UBound(arrDate)
                    InsertRowinTable(dvDate, arrDate(x), strNew, "SetName", 0, 6)
                    InsertRowinTable(dvDateType, arrDate(x), strNew, "SetName", 0, 5)
                Next
            End If
            If arrAct IsNot Nothing Then
                For x = 0 To UBound(arrAct)
                    InsertRowinTable(dvActivites, arrAct(x), strNew, "SetName", 0, 9)
                    InsertRowinTable(dvActivitiFields, arrAct(x), strNew, "SetName", 0, 6)
                Next
            End If
            If ArrAcc IsNot Nothing Then
                For x = 0 To UBound(ArrAcc)
                    InsertRowinTable(dvAccounts, ArrAcc(x), strNew, "SetName", 0, 6)
                    InsertRowinTable(dvAccountsFields, ArrAcc(x), strNew, "SetName", 0, 6)
                Next
            End If
            ' All copies above filter on SetName, so SetName must still hold the source set up to
            ' here; switching it earlier would make every filter look for rows of the new set,
            ' which do not exist yet.
            Dim strOldSet As String = SetName
            SetName = strNew
            ' A nonzero SaveSettings result removes the cube row just made for strNew, restores
            ' SetName to the old set and returns 1.
            If SaveSettings() <> 0 Then
                ' Errors during this cleanup are swallowed, so the caller still gets 1.
                Try
                    Dim dvRowview As DataRowView
                    Dim dvCube As DataView = dvCreatecube
                    dvCube.RowFilter = "SetName= '" & strNew & "'"
                    If dvCube.Count > 0 Then
                        dvRowview = dvCube(0)
                        dvRowview.BeginEdit()
                        dvRowview.Delete()
                        dvRowview.EndEdit()
                    End If
                    dvCube = Nothing
                Catch ex As Exception
                End Try
                SetName = strOldSet
                Return 1
            Else
                ' On success the new set is added to the list and clicked, then the tree and task
                ' controls are enabled and the first tree node is selected and clicked.
                CmbListCubeSetings.Items.Add(strNew)
                CmbListCubeSetings.Items(CmbListCubeSetings.Items.Count - 1).DoClick()
                SmTrViewCube.Enabled = True
                tskSave.Enabled = True
                For Each nodec In SmTrViewCube.Items
                    nodec.Enabled = True
                Next
                tskSave.Enabled = True
                Taskexp.Enabled = True
                ctlview1.BringToFront()
                SmTrViewCube.Items(0).Select()
                SmTrViewCube.Items(0).DoClick()
                PopulateNode(dDestination)
            End If
            Return 0
        Catch ex As Exception
            ' Any exception during the copy removes the dvCreatecube row for strNew, if one
            ' exists, shows the exception text and returns 1; rows already copied into the other
            ' views stay.
            Try
                Dim dvRowview As DataRowView
                Dim dv As DataView = dvCreatecube
                dv.RowFilter = "SetName= '" & strNew & "'"
                If dv.Count > 0 Then

                    dvRowview = dv(0)
                    dvRowview.BeginEdit()
                    dvRowview.Delete()
                    dvRowview.EndEdit()
                End If

                dv = Nothing
            Catch ex1 As Exception
            End Try
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Copy Set")
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Duplicates each row of dv that matches the filter chosen by iFilter, copying columns 0 to
    ''' tblLen from the source row and putting strNew in ColName.
    ''' </summary>
    Public Function InsertRowinTable(dv As DataView, strDim As String, strNew As String, ColName As String, Optional iFilter As Integer = 0, Optional tblLen As Integer = 4) As Long
        Dim x, i As Integer
        Dim dvRowview As DataRowView
        Dim Strfilter As String = ""
        ' iFilter 0 matches the current set and dimension, 1 the whole current set, and 2 the
        ' dimension in any set; any other value leaves the filter empty, so the view shows all
        ' rows.
        Select Case iFilter
            Case 0
                Strfilter = " SetName = '" & SetName & "' AND Dim_Name = '" & strDim & "'"
            Case 1
                Strfilter = " SetName = '" & SetName & "'"
            Case 2
                Strfilter = " Dim_Name = '" & strDim & "'"
        End Select
        Try
            dv.RowFilter = Strfilter
            ' The loop bound is read once. With iFilter 0 or 1 and ColName SetName, an ended copy
            ' no longer matches the filter, so dv(x) keeps pointing at the source rows.
            For x = 0 To dv.Count - 1
                dvRowview = dv.AddNew
                ' Columns above tblLen keep their defaults in the copy; a tblLen past the last
                ' column raises an exception, which is logged, and rows added before it remain.
                For i = 0 To tblLen
                    If dv.Table.Columns(i).ColumnName = ColName Then
                    Else
                        dvRowview(i) = dv(x)(i)
                    End If
                Next
                dvRowview(ColName) = strNew
                dvRowview.EndEdit()
            Next
            dv = Nothing
        Catch ex As Exception
            ' Errors are shown through MsgLogBox and not rethrown; no return value is assigned, so
            ' the caller gets 0 either way.
            MsgLogBox.MsgBox(ex, False)

        End Try

    End Function

    ''' <summary>
    ''' Copies the current set's destination rows for strNew, putting strNew, PathName and CubeName
    ''' in the set, server and cube-name columns and copying every other column.
    ''' </summary>
    Public Function InsertRowinDestinationTable(dv As DataView, strNew As String, PathName As String, CubeName As String) As Long
        Dim x, i As Integer
        Dim dvRowview As DataRowView
        Dim Strfilter As String = ""
        Strfilter = " SetName = '" & SetName & "'"

        Try
            dv.RowFilter = Strfilter
            For x = 0 To dv.Count - 1
                dvRowview = dv.AddNew
                ' The column count comes from tblCrCDestination while the names are read from
                ' dv.Table, so dv is expected to be a view of that table.
                For i = 0 To DsDefineCube1.tblCrCDestination.Columns.Count - 1
                    Select Case dv.Table.Columns(i).ColumnName
                        Case DsDefineCube1.tblCrCDestination.SetNameColumn.ColumnName
                            dvRowview(i) = strNew
                        Case DsDefineCube1.tblCrCDestination.ServerColumn.ColumnName
                            dvRowview(i) = PathName
                        Case DsDefineCube1.tblCrCDestination.CubeNameColumn.ColumnName
                            dvRowview(i) = CubeName
                        Case Else
                            dvRowview(i) = dv(x)(i)
                    End Select

                Next
                dvRowview.EndEdit()
            Next
            dv = Nothing
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)

        End Try

    End Function

    ''' <summary>
    ''' Duplicates one dimension or measure of the current set under a name the user enters, picks
    ''' the tables from DimensionType, then adds the new name to the tree.
    ''' </summary>
    Public Sub CopyRows(ByVal StrOldDim As String)
        Dim i, x As Integer
        Dim StrDim As String
        Dim dvRowview As DataRowView
        ' Nothing is copied when the selected tree item has no parent item.
        If SmTrViewCube.SelectedItem.ParentItem Is Nothing Then Exit Sub
        If DimensionType = dMeas Then
            StrDim = getInputBox(5)
        Else
            StrDim = getInputBox(4)
        End If
        ' An empty or blank name cancels; a name containing characters that FindInvalidChars
        ' reports is refused with a message listing them.
        If Len(Trim(StrDim)) = 0 Then Exit Sub
        Dim StrValidator As String = Trim(FindInvalidChars(StrDim))
        If Len(StrValidator) > 0 Then
            MsgLogBox.MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & StrValidator, MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try


            Select Case DimensionType
                Case dDate

                    ' Columns 0 and 1 of the first matching dimension row are copied with Dim_Name
                    ' replaced; dv(0) needs at least one row for StrOldDim, otherwise the
                    ' exception is caught and logged.
                    Dim dv As DataView = dvDimensions
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    Dim lastColumn As Integer = 1
                    dvRowview = dv.AddNew
                    For i = 0 To lastColumn

                        If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                        Else
                            dvRowview(i) = dv(0)(i)
                        End If
                    Next
                    dvRowview("Dim_Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    ' dvDateType copies one row (columns 0 to 5), while dvDate copies every
                    ' matching row (columns 0 to 6), each renamed to StrDim.
                    dv = dvDateType
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    lastColumn = 5

                    dvRowview = dv.AddNew
                    For i = 0 To lastColumn
                        If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                        Else
                            dvRowview(i) = dv(0)(i)
                        End If
                    Next
                    dvRowview("Dim_Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    dv = dvDate
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    For x = 0 To dv.Count - 1
                        dvRowview = dv.AddNew
                        For i = 0 To 6
                            If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                            Else
                                dvRowview(i) = dv(x)(i)
                            End If
                        Next
                        ' DataRow lookup by column name falls back to a case-insensitive match, so
                        ' DIM_NAME writes the Dim_Name column.
                        dvRowview("DIM_NAME") = StrDim
                        dvRowview.EndEdit()
                    Next
                    ' Each branch passes its own number to SetItemInTreeView: 1 here, 2 for
                    ' activities, 3 for accounts and 6 for measures.
                    SetItemInTreeView(StrDim, 1)
                    dv = Nothing
                Case dAct
                    Dim dv As DataView = dvDimensions
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    Dim lastColumn As Integer = 1
                    dvRowview = dv.AddNew
                    For i = 0 To lastColumn

                        If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                        Else
                            dvRowview(i) = dv(0)(i)
                        End If
                    Next
                    dvRowview("Dim_Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    ' Activities copy one row of columns 0 to 9, then every field row of columns 0
                    ' to 6, following the date branch.
                    dv = dvActivites
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    lastColumn = 9

                    dvRowview = dv.AddNew
                    For i = 0 To lastColumn
                        If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                        Else
                            dvRowview(i) = dv(0)(i)
                        End If
                    Next
                    dvRowview("Dim_Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    dv = dvActivitiFields
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    For x = 0 To dv.Count - 1
                        dvRowview = dv.AddNew
                        For i = 0 To 6
                            If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                            Else
                                dvRowview(i) = dv(x)(i)
                            End If
                        Next
                        dvRowview("Dim_Name") = StrDim
                        dvRowview.EndEdit()
                    Next
                    SetItemInTreeView(StrDim, 2)
                    dv = Nothing
                Case dAcc
                    Dim dv As DataView = dvDimensions
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    Dim lastColumn As Integer = 1
                    dvRowview = dv.AddNew
                    For i = 0 To lastColumn

                        If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                        Else
                            dvRowview(i) = dv(0)(i)
                        End If
                    Next
                    dvRowview("Dim_Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    ' Accounts copy one row of columns 0 to 6, then every matching field row of
                    ' columns 0 to 6.
                    dv = dvAccounts
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    lastColumn = 6

                    dvRowview = dv.AddNew
                    For i = 0 To lastColumn
                        If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                        Else
                            dvRowview(i) = dv(0)(i)
                        End If
                    Next
                    dvRowview("Dim_Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    dv = dvAccountsFields
                    dv.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & StrOldDim & "'"
                    For x = 0 To dv.Count - 1
                        dvRowview = dv.AddNew
                        For i = 0 To 6
                            If dv.Table.Columns(i).ColumnName = "Dim_Name" Then
                            Else
                                dvRowview(i) = dv(x)(i)
                            End If
                        Next
                        dvRowview("Dim_Name") = StrDim
                        dvRowview.EndEdit()
                    Next
                    dv = Nothing
                    SetItemInTreeView(StrDim, 3)
                Case dMeas
                    Dim MoneySelected As String
                    Dim dv As DataView = dvMeasures
                    ' Measures are matched on Name rather than Dim_Name; columns 0 to 14 of the
                    ' first match are copied with Name replaced.
                    dv.RowFilter = " SetName = '" & SetName & "' AND Name = '" & StrOldDim & "'"
                    Dim lastColumn As Integer = 14
                    dvRowview = dv.AddNew

                    For i = 0 To lastColumn
                        If dv.Table.Columns(i).ColumnName = "Name" Then
                        Else
                            dvRowview(i) = dvMeasures(0)(i)
                        End If
                    Next
                    dvRowview("Name") = StrDim
                    dvRowview.EndEdit()
                    dv = Nothing
                    ' Refiltering to the new name makes dvMeasures(0) the copy, so the money-group
                    ' and rate lookups below read its values.
                    dvMeasures.RowFilter = " SetName = '" & SetName & "' AND Name = '" & StrDim & "'"

                    SetItemInTreeView(StrDim, 6)

                    MoneySelected = dvMeasures(0)("MoneyGroup")
                    TeldenoMeasures1.CmbMoneyGroup.ClearSelected()
                    TeldenoMeasures1.CmbMoneyGroup.Refresh()
                    TeldenoMeasures1.SetSelectMoney(MoneySelected)


                    ' Rates are filtered to the copy's currency and accreditation. The rate entry
                    ' whose third item equals the measure's DateRate is selected, and its fourth
                    ' item is shown, or an empty string when that item is DBNull.
                    dvNumRates.RowFilter = "ID_Cur = '" & dvMeasures(0)("ID_Cur") & "'" & " AND ID_Acredit = " & dvMeasures(0)("ID_Acredit")
                    For i = 0 To TeldenoMeasures1.CmbRates.Items.Count - 1
                        If TeldenoMeasures1.CmbRates.Items(i).row.Itemarray(2) = dvMeasures(0)("DateRate") Then
                            TeldenoMeasures1.CmbRates.SelectedIndex = i
                            TeldenoMeasures1.TxtValue.Text = If(IsDBNull(TeldenoMeasures1.CmbRates.Items(i).row.Itemarray(3)), "", TeldenoMeasures1.CmbRates.Items(i).row.Itemarray(3))
                            Exit For
                        End If
                    Next
            End Select
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
    ''' <summary>
    ''' Makes sure an account dimension strDim exists in set strSet, adding a dimension row, a
    ''' default account row and one field row per caption wherever each is missing.
    ''' </summary>
    Public Sub FilterAcc(strSet As String, strDim As String)
        Dim Strfilter As String = "SetName= '" & strSet & "' AND Dim_Name = '" & strDim & "'"
        Dim dvRowview As DataRowView
        Try

            With DsDefineCube1
                ' The dvDimensions row is added only when no account row matches yet, so this
                ' check must run before the account row below is added; a second call finds that
                ' row and adds nothing.
                dvAccounts.RowFilter = Strfilter
                If dvAccounts.Count > 0 Then
                    If dvAccounts.Count > 0 Then
                    Else 'add rows if not  exist
                        dvRowview = dvDimensions.AddNew
                        dvRowview.BeginEdit()
                        dvRowview("Dim_Name") = strDim
                        dvRowview("SetName") = strSet
                        dvRowview.EndEdit()
                    End If

                Else
                    dvRowview = dvDimensions.AddNew
                    dvRowview("Dim_Name") = strDim
                    dvRowview("SetName") = strSet
                    dvRowview.EndEdit()
                End If
                dvAccounts.RowFilter = Strfilter
                If dvAccounts.Count > 0 Then
                Else
                    ' The default account row sets columns 0 to 6 by position: 0, 0, empty, the
                    ' dimension, the set, empty and True.
                    dvRowview = dvAccounts.AddNew
                    dvRowview(0) = 0
                    dvRowview(1) = 0
                    dvRowview(2) = ""
                    dvRowview(3) = strDim
                    dvRowview(4) = strSet
                    dvRowview(5) = ""
                    dvRowview(6) = True
                    dvRowview.EndEdit()
                End If
                ' Field rows are added only when none exist for this set and dimension, one per
                ' ArrCaptionAcc entry, with the caption translated by ModLang.TXT and the index in
                ' column 5.
                dvAccountsFields.RowFilter = Strfilter
                Dim i As Integer
                If dvAccountsFields.Count > 0 Then
                    dvAccountsFields.RowFilter = Strfilter
                    If dvAccountsFields.Count > 0 Then
                    Else
                        For i = 0 To ArrCaptionAcc.Length - 1
                            dvRowview = dvAccountsFields.AddNew
                            dvRowview(0) = ArrCaptionAcc(i).getName
                            dvRowview(1) = True
                            dvRowview(2) = ModLang.TXT(ArrCaptionAcc(i).getName, Nothing)
                            dvRowview(3) = strDim
                            dvRowview(4) = strSet
                            dvRowview(5) = i
                            ' Column 6 is 3 for indexes 1 to 3 and 0 otherwise, so five captions
                            ' give 0, 3, 3, 3, 0.
                            Select Case i
                                Case 0
                                    dvRowview(6) = 0
                                Case 1, 2, 3
                                    dvRowview(6) = 3
                                Case Else
                                    dvRowview(6) = 0
                            End Select
                            dvRowview.EndEdit()
                        Next
                    End If
                Else
                    ' Reached when no field rows exist yet; the rows are filled the same way as
                    ' the branch above.
                    For i = 0 To ArrCaptionAcc.Length - 1
                        dvRowview = dvAccountsFields.AddNew
                        dvRowview(0) = ArrCaptionAcc(i).getName
                        dvRowview(1) = True
                        dvRowview(2) = ModLang.TXT(ArrCaptionAcc(i).getName, Nothing)
                        dvRowview(3) = strDim
                        dvRowview(4) = strSet
                        dvRowview(5) = i
                        Select Case i
                            Case 0
                                dvRowview(6) = 0
                            Case 1, 2, 3
                                dvRowview(6) = 3
                            Case Else
                                dvRowview(6) = 0
                        End Select
                        dvRowview.EndEdit()
                    Next

                End If

            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Calls SetBalance with Accx only when the current set has no balance rows; dvBalances stays
    ''' filtered to the current set either way.
    ''' </summary>
    Public Sub FindBalances(Accx As Integer)
        dvBalances.RowFilter = "SetName= '" & SetName & "'"
        If dvBalances.Count = 0 Then
            SetBalance(Accx)
        Else
        End If

    End Sub
End Class
