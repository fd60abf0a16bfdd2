' Loads the wizard's settings tables from SQL Server into the shared DsSettings dataset, builds
' the data views the rest of the control reads, and decides which editing controls are enabled for
' the selected data field. loadData must run first: it fills the tables, wraps them in views such
' as DvFunctions and DvViewFunctions, binds the controls and then locks editing through
' EnableButtons(False). DlnkName filters DvDataFields to one global, source and data link name,
' keeps the first matching UI field id in p_SelectUI, and selects the matching entry in the
' TeldenoUIFields combo. EnableButtons reads p_SelectUI, IndexMode and DataFieldName to set
' control state, setErrors checks the text and location inputs, and CheckEmpty colours the tree's
' field nodes by whether they have children.
Imports IXRERIA.UI
Imports IXRERIA.ClassLib
Imports IXRERIA.DataLib
Imports IXRERIA.Lang
Imports IXRERIA.Lang.Language
Imports Xceed.SmartUI
Imports Ude
Partial Public Class teldenoWizzard5
    Inherits UserControls.UserControlGradient

    ''' <summary>
    ''' The Load handler does nothing, so data appears only after a caller invokes loadData.
    ''' </summary>
    Private Sub teldenoWizzard5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Two nested Try blocks are used. The inner one handles loading failures by closing the
    ''' connection, disposing the helper objects and showing the message. The outer one guards the
    ''' DvUIFields check that runs after the inner block, whether or not loading succeeded.
    ''' </summary>
    Public Sub loadData()

        Try



            Dim DbAdapter As SqlClient.SqlDataAdapter = Nothing
            Dim DbTempCommand As New SqlClient.SqlCommand()
            Dim DbTempCmdBuilder As New SqlClient.SqlCommandBuilder()
            Dim Merr As Boolean = True

            Try

                rFields = Nothing

                ' The connection is opened once, so every Fill below runs on the same open
                ' connection. An adapter's Fill leaves an already open connection open.
                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()

                'Carregar DataSets
                DaDateTypes.Fill(DsSettings)
                DaDIAccX.Fill(DsSettings)
                DaDIActX.Fill(DsSettings)
                DaNumAcredit.Fill(DsSettings)

                DaDateTypes.Fill(DsSettings)
                DaGroupNames.Fill(DsSettings)
                DaNumTypes.Fill(DsSettings)

                DaFunctions.Fill(DsSettings)

                DaViewFunction.Fill(DsSettings)


                ' The views are built only after the fills, so each one wraps tables that already
                ' hold rows. Other methods of the control read these Dv fields.
                DvAccX = New DataView(DsSettings.tblIDXAccX)
                DvActX = New DataView(DsSettings.tblIDXActX)
                DvNumAcredit = New DataView(DsSettings.tblNumAcredit)
                DvDateType = New DataView(DsSettings.tblDIDateTypes)

                DvGroupName = New DataView(DsSettings.tblNumGroupNames)
                DvNumType = New DataView(DsSettings.tblNumType)

                DaFunctions.Fill(DsSettings, DsSettings.tblDI_Functions.TableName)
                DvFunctions = New DataView(DsSettings.tblDI_Functions)
                DvDateType = New DataView(DsSettings.tblDIDateTypes)

                ' When the functions table has no rows, a placeholder row is added with empty
                ' names and nesting 0 and then saved. For example, a fresh database with zero
                ' function rows ends this step with one blank row, so the table is not left empty.
                If DvFunctions.Count = 0 Then
                    Dim NewRow As DataRowView = DvFunctions.AddNew()

                    NewRow.Item("FunctionUserName") = ""
                    NewRow.Item("FunctionNesting") = 0
                    NewRow.Item("FunctionName") = ""

                    NewRow.EndEdit()

                    SqlConnection1.Close()

                    saveSettings()

                End If

                DvViewFunctions = New DataView(DsSettings.VWtblDI_Functions)


                ' Merr is cleared only after every fill and view above has completed without an
                ' exception.
                Merr = False


                SqlConnection1.Close()
                DbAdapter = Nothing
                BindingControls()
                ' Editing starts locked after a load. The text boxes, save buttons and function
                ' controls are disabled until EnableButtons is called again with True.
                EnableButtons(False)

                SmartTreeView1.Enabled = True


                ' The edit button is enabled only if DvDataFields, under whatever RowFilter it
                ' currently has, contains at least one row.
                With TeldenoEditBar1
                    If DvDataFields.Count > 0 Then
                        .BtnEdit.Enabled = True
                    Else
                        .BtnEdit.Enabled = False
                    End If
                End With
                RaiseEvent btnEnable(True)

            Catch ex As Exception
                SqlConnection1.Close()
                If DbAdapter IsNot Nothing Then DbAdapter.Dispose()
                DbAdapter = Nothing
                DbTempCommand.Dispose()
                DbTempCmdBuilder.Dispose()
                MsgBox(ex.Message)
            End Try


            ' This runs even when the inner block failed. RenewFields is called only when
            ' DvUIFields has no rows.
            If DvUIFields.Count = 0 Then
                RenewFields()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Shows val on the data link node, narrows DvDataFields to that link, and then selects the
    ''' linked UI field in the combo when IndexMode is above 0. Single quotes are doubled before the
    ''' values go into the RowFilter, so a name such as O'Brien becomes 'O''Brien' and the filter
    ''' expression stays valid.
    ''' </summary>
    Public Sub DlnkName(ByVal val As String)

        Try


            NdDatalink.Text = val


            DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(val, "'", "''") & "'"

            ' p_SelectUI takes ID_UI_Fields from the first matching row. It becomes an empty
            ' string when no row matches, and EnableButtons later relies on it being non-Nothing.
            If DvDataFields.Count > 0 Then
                If DvDataFields.Count > 0 Then

                    p_SelectUI = DvDataFields.Item(0)("ID_UI_Fields")
                End If
            Else
                p_SelectUI = ""
            End If

            ' With IndexMode 0 or below, the nodes are hidden through ShowNodes(False) and the UI
            ' field panel is simply enabled, with no selection made.
            If IndexMode > 0 Then

                'SeleccionarUI atrav atributos
                If Len(p_SelectUI) > 0 Then

                    Dim I As Integer
                    If DvDataFields.Count > 0 Then


                        'Correção para não apagar a configuração do Campo Memorazida
                        Dim DV As DataView
                        DV = DvDataFields
                        DV = Nothing


                    End If

                    ' DvUIFields is scanned twice: first the rows with ID_AccX >= 0 (iUIType 0),
                    ' then the rows with ID_ActX >= 0 (iUIType 1). The first pass does not exit,
                    ' so a match found in the second pass overrides its combo selection. The view
                    ' keeps the last RowFilter set here after the method returns.
                    With DvUIFields
                        TeldenoUIFields.Enabled = True
                        .RowFilter = "ID_AccX >=  0"
                        iUIType = 0
                        For I = 0 To .Count - 1
                            ' CompareMethod.Text makes the comparison case-insensitive, so "abc"
                            ' against "ABC" returns 0 and counts as a match.
                            If StrComp(p_SelectUI, .Item(I)(0), CompareMethod.Text) = 0 Then

                                Dim J As Integer = 0

                                For J = 0 To TeldenoUIFields.CmbIndex.Items.Count - 1
                                    ' The combo items are reached late-bound through
                                    ' row.itemarray(0), so each item must expose a row whose first
                                    ' column holds the UI field id.
                                    If StrComp(p_SelectUI, TeldenoUIFields.CmbIndex.Items.Item(J).row.itemarray(0), CompareMethod.Text) = 0 Then
                                        TeldenoUIFields.CmbIndex.Enabled = True
                                        TeldenoUIFields.CmbIndex.SelectedIndex = J
                                        TeldenoUIFields.CmbIndex.Enabled = True
                                        ShowNodes(True)
                                    End If
                                Next
                            End If
                        Next

                        .RowFilter = "ID_ActX >= 0"
                        iUIType = 1
                        For I = 0 To .Count - 1
                            If StrComp(p_SelectUI, .Item(I)(0), CompareMethod.Text) = 0 Then

                                Dim J As Integer = 0

                                For J = 0 To TeldenoUIFields.CmbIndex.Items.Count - 1
                                    If StrComp(p_SelectUI, TeldenoUIFields.CmbIndex.Items.Item(J).row.itemarray(0), CompareMethod.Text) = 0 Then
                                        TeldenoUIFields.CmbIndex.Enabled = True
                                        TeldenoUIFields.CmbIndex.SelectedIndex = J
                                        TeldenoUIFields.CmbIndex.Enabled = True
                                        ShowNodes(True)
                                        ' The Sub returns on the first match, leaving iUIType at 1
                                        ' and DvUIFields filtered on ID_ActX.
                                        Exit Sub
                                    End If
                                Next
                            End If
                        Next

                    End With


                Else

                    ' A data link with no stored UI field still shows the nodes and enables the
                    ' panel, leaving the combo without a selection.
                    ShowNodes(True)
                    TeldenoUIFields.Enabled = True
                End If
            Else
                ShowNodes(False)
                TeldenoUIFields.Enabled = True
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' val drives the text boxes, save buttons, mandatory check box, function controls and
    ''' delimiter combo directly. The TeldenoUIFields state also depends on IndexMode, p_SelectUI
    ''' and DataFieldName. btnEnable is raised with True whatever val is.
    ''' </summary>
    Public Sub EnableButtons(ByVal val As Boolean)

        TextBoxDelimiter.Enabled = val
        TextBoxLenght.Enabled = val
        TextBoxLocation.Enabled = val
        TextBoxText.Enabled = val
        TeldenoEditBar1.BtnSave.Enabled = val
        TeldenoEditBar1.BtnSaveClose.Enabled = val


        ChkMandatory.Enabled = val

        If IndexMode = 0 Then
            TeldenoUIFields.Cmbenabled = val
        Else

            ' When a UI field is preselected, CmbIndex is enabled even if val is False. Without a
            ' selection, it follows val.
            If p_SelectUI.Length > 0 Then
                TeldenoUIFields.Cmbenabled = val
                TeldenoUIFields.CmbIndex.Enabled = True
            Else
                TeldenoUIFields.Cmbenabled = val
                TeldenoUIFields.CmbIndex.Enabled = val
            End If
        End If

        ' The add button is switched off for the account, activity, observation and sum-group
        ' fields in every IndexMode. Extra and GenAtt lock the whole panel, while Year, Month, Day
        ' and Value follow val, and Value is also made visible. A DataFieldName that matches no
        ' case leaves the panel state as it was.
        Select Case DataFieldName

            ' This case does not set TeldenoUIFields.Enabled, so the panel keeps the state left by
            ' DlnkName or earlier calls.
            Case "AccCode", "AccName", "AccAtt"
                If IndexMode < 2 Then
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else : TeldenoUIFields.BtnAdd.Enabled = False
                End If

            Case "ActCode", "ActName", "ActAtt"
                If IndexMode < 2 Then
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else : TeldenoUIFields.BtnAdd.Enabled = False

                End If
                TeldenoUIFields.Enabled = val

            Case "Firma"
                TeldenoUIFields.Enabled = val
            Case "Extra", "GenAtt"

                TeldenoUIFields.Enabled = False
                TeldenoUIFields.BtnAdd.Enabled = False

                TeldenoUIFields.CmbIndex.Enabled = False

            Case "Year", "Month", "Day"
                TeldenoUIFields.BtnAdd.Enabled = val
                TeldenoUIFields.Enabled = val
            Case "Value"
                TeldenoUIFields.BtnAdd.Enabled = val
                TeldenoUIFields.Enabled = val
                TeldenoUIFields.Visible = True

            Case "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7", "ObsL8", "CCName", "CCRank"

                If IndexMode < 2 Then
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else : TeldenoUIFields.BtnAdd.Enabled = False

                End If
                TeldenoUIFields.Enabled = val

            Case "CCNameDef", "SumCode3", "SumName3", "Profit/Loss", "SumCode1", "SumName1", "SumCode2", "SumName2", "Balance Name", "UnitName3"
                If IndexMode < 2 Then
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else : TeldenoUIFields.BtnAdd.Enabled = False

                End If
                TeldenoUIFields.Enabled = val

        End Select


        TeldenoFunctions.setEnabled(val)

        ' TxtMerge is made editable on every call, whether val is True or False.
        TxtMerge.ReadOnly = False


        ComboBoxDelimiter.Enabled = val

        RaiseEvent btnEnable(True)

    End Sub

    ''' <summary>
    ''' Clears the previous error marks, then flags missing input. Both text and location empty puts
    ''' an error on the text box, and a length without a location puts one on the location box.
    ''' Either case sets the result to 1. For example, Text "", Location "" and Length "5" with a
    ''' combo entry selected produces two errors and returns 1.
    ''' </summary>
    Public Function setErrors() As Long
        Dim Val As Long = 0L
        Try

            With ErrorProvider1

                .SetError(TextBoxText, "")

                .SetError(TextBoxLocation, "")

                .SetError(TeldenoFunctions.CmbIndex, "")

                If Trim(TextBoxText.Text).Length = 0 And Trim(TextBoxLocation.Text).Length = 0 Then
                    .SetError(TextBoxText, TXT("Insert Value", Nothing))
                    Val = 1

                End If

                If Trim(TextBoxLenght.Text).Length > 0 And Trim(TextBoxLocation.Text).Length = 0 Then
                    .SetError(TextBoxLocation, TXT("Insert Value", Nothing))
                    Val = 1

                End If


                ' A numeric location takes precedence over fixed text. Location "3" passes the >
                ' -1 comparison after implicit conversion, so any text is cleared, while "-2"
                ' keeps it.
                If IsNumeric(TextBoxLocation.Text) Then
                    If Trim(TextBoxText.Text).Length > 0 And Trim(TextBoxLocation.Text) > -1 Then
                        TextBoxText.Text = ""

                    End If
                End If

                ' When no entry is selected in TeldenoUIFields.CmbIndex, the error on the
                ' functions combo is cleared and the result is set back to 0, overriding the
                ' checks above.
                If TeldenoUIFields.CmbIndex.SelectedIndex < 0 Then
                    .SetError(TeldenoFunctions.CmbIndex, "")
                    Val = 0

                End If

            End With
        Catch ex As Exception
            ' On an exception the message is shown, and the result keeps whatever value was set
            ' before the failure.
            MsgBox(ex.Message)
        End Try

        setErrors = Val


    End Function

    ''' <summary>
    ''' Under the first root item, each named field node in the groups NdAcc, NdAct, NdMoney, NdObs,
    ''' NdDates, NdSumGroup and NdGeneral turns red when it has no child items and black otherwise.
    ''' For example, AccCode with zero children shows red, and after one child is added a new call
    ''' turns it black.
    ''' </summary>
    Public Sub CheckEmpty()

        Try


            Dim ItNdAcc As SmartItem
            ItNdAcc = SmartTreeView1.Items(0).Items("NdAcc")
            If ItNdAcc.Items("AccCode").Items.Count = 0 Then
                ItNdAcc.Items("AccCode").ForeColor = Color.Red
            Else : ItNdAcc.Items("AccCode").ForeColor = Color.Black
            End If
            If ItNdAcc.Items("AccName").Items.Count = 0 Then
                ItNdAcc.Items("AccName").ForeColor = Color.Red
            Else : ItNdAcc.Items("AccName").ForeColor = Color.Black
            End If
            If ItNdAcc.Items("AccAtt").Items.Count = 0 Then
                ItNdAcc.Items("AccAtt").ForeColor = Color.Red
            Else : ItNdAcc.Items("AccAtt").ForeColor = Color.Black
            End If
            ItNdAcc = Nothing

            Dim ItNdAct As SmartItem
            ItNdAct = SmartTreeView1.Items(0).Items("NdAct")
            If ItNdAct.Items("ActCode").Items.Count = 0 Then
                ItNdAct.Items("ActCode").ForeColor = Color.Red
            Else : ItNdAct.Items("ActCode").ForeColor = Color.Black
            End If
            If ItNdAct.Items("ActName").Items.Count = 0 Then
                ItNdAct.Items("ActName").ForeColor = Color.Red
            Else : ItNdAct.Items("ActName").ForeColor = Color.Black
            End If
            If ItNdAct.Items("ActAtt").Items.Count = 0 Then
                ItNdAct.Items("ActAtt").ForeColor = Color.Red
            Else : ItNdAct.Items("ActAtt").ForeColor = Color.Black
            End If
            ' The Value field sits under the NdMoney group rather than with the activity fields.
            Dim ItNdValue As SmartItem
            ItNdValue = SmartTreeView1.Items(0).Items("NdMoney")
            If ItNdValue.Items("Value").Items.Count = 0 Then
                ItNdValue.Items("Value").ForeColor = Color.Red
            Else : ItNdValue.Items("Value").ForeColor = Color.Black
            End If
            ItNdValue = Nothing
            ItNdAct = Nothing

            Dim ItNdCC As SmartItem
            ItNdCC = SmartTreeView1.Items(0).Items("NdObs")
            If ItNdCC.Items("CCName").Items.Count = 0 Then
                ItNdCC.Items("CCName").ForeColor = Color.Red
            Else : ItNdCC.Items("CCName").ForeColor = Color.Black
            End If
            If ItNdCC.Items("CCRank").Items.Count = 0 Then
                ItNdCC.Items("CCRank").ForeColor = Color.Red
            Else : ItNdCC.Items("CCRank").ForeColor = Color.Black
            End If
            If ItNdCC.Items("ObsL1").Items.Count = 0 Then
                ItNdCC.Items("ObsL1").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL1").ForeColor = Color.Black
            End If
            If ItNdCC.Items("ObsL2").Items.Count = 0 Then
                ItNdCC.Items("ObsL2").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL2").ForeColor = Color.Black
            End If
            If ItNdCC.Items("ObsL3").Items.Count = 0 Then
                ItNdCC.Items("ObsL3").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL3").ForeColor = Color.Black
            End If
            If ItNdCC.Items("ObsL4").Items.Count = 0 Then
                ItNdCC.Items("ObsL4").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL4").ForeColor = Color.Black
            End If
            If ItNdCC.Items("ObsL5").Items.Count = 0 Then
                ItNdCC.Items("ObsL5").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL5").ForeColor = Color.Black
            End If
            If ItNdCC.Items("ObsL6").Items.Count = 0 Then
                ItNdCC.Items("ObsL6").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL6").ForeColor = Color.Black
            End If

            If ItNdCC.Items("ObsL7").Items.Count = 0 Then
                ItNdCC.Items("ObsL7").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL7").ForeColor = Color.Black
            End If

            If ItNdCC.Items("ObsL8").Items.Count = 0 Then
                ItNdCC.Items("ObsL8").ForeColor = Color.Red
            Else : ItNdCC.Items("ObsL8").ForeColor = Color.Black
            End If

            ItNdCC = Nothing

            Dim ItNdDate As SmartItem
            ItNdDate = SmartTreeView1.Items(0).Items("NdDates")
            If ItNdDate.Items("Day").Items.Count = 0 Then
                ItNdDate.Items("Day").ForeColor = Color.Red
            Else : ItNdDate.Items("Day").ForeColor = Color.Black
            End If
            If ItNdDate.Items("Month").Items.Count = 0 Then
                ItNdDate.Items("Month").ForeColor = Color.Red
            Else : ItNdDate.Items("Month").ForeColor = Color.Black
            End If
            If ItNdDate.Items("Year").Items.Count = 0 Then
                ItNdDate.Items("Year").ForeColor = Color.Red
            Else : ItNdDate.Items("Year").ForeColor = Color.Black
            End If
            ItNdDate = Nothing


            'Grupo Soma

            Dim ItNdSG As SmartItem
            ' These ten sum-group field names are the same set that EnableButtons handles together
            ' in one Case.
            ItNdSG = SmartTreeView1.Items(0).Items("NdSumGroup")
            If ItNdSG.Items("Balance Name").Items.Count = 0 Then
                ItNdSG.Items("Balance Name").ForeColor = Color.Red
            Else : ItNdSG.Items("Balance Name").ForeColor = Color.Black
            End If

            If ItNdSG.Items("Profit/Loss").Items.Count = 0 Then
                ItNdSG.Items("Profit/Loss").ForeColor = Color.Red
            Else : ItNdSG.Items("Profit/Loss").ForeColor = Color.Black
            End If

            If ItNdSG.Items("CCNameDef").Items.Count = 0 Then
                ItNdSG.Items("CCNameDef").ForeColor = Color.Red
            Else : ItNdSG.Items("CCNameDef").ForeColor = Color.Black
            End If

            If ItNdSG.Items("SumName1").Items.Count = 0 Then
                ItNdSG.Items("SumName1").ForeColor = Color.Red
            Else : ItNdSG.Items("SumName1").ForeColor = Color.Black
            End If
            If ItNdSG.Items("SumName2").Items.Count = 0 Then
                ItNdSG.Items("SumName2").ForeColor = Color.Red
            Else : ItNdSG.Items("SumName2").ForeColor = Color.Black
            End If
            If ItNdSG.Items("SumName3").Items.Count = 0 Then
                ItNdSG.Items("SumName3").ForeColor = Color.Red
            Else : ItNdSG.Items("SumName3").ForeColor = Color.Black
            End If
            If ItNdSG.Items("SumCode1").Items.Count = 0 Then
                ItNdSG.Items("SumCode1").ForeColor = Color.Red
            Else : ItNdSG.Items("SumCode1").ForeColor = Color.Black
            End If
            If ItNdSG.Items("SumCode2").Items.Count = 0 Then
                ItNdSG.Items("SumCode2").ForeColor = Color.Red
            Else : ItNdSG.Items("SumCode2").ForeColor = Color.Black
            End If
            If ItNdSG.Items("SumCode3").Items.Count = 0 Then
                ItNdSG.Items("SumCode3").ForeColor = Color.Red
            Else : ItNdSG.Items("SumCode3").ForeColor = Color.Black
            End If

            If ItNdSG.Items("UnitName3").Items.Count = 0 Then
                ItNdSG.Items("UnitName3").ForeColor = Color.Red
            Else : ItNdSG.Items("UnitName3").ForeColor = Color.Black
            End If

            ItNdSG = Nothing

            Dim ItNdGeral As SmartItem
            ' The general group holds Firma, Extra and GenAtt, which EnableButtons treats
            ' differently: Firma follows val, while Extra and GenAtt always lock the panel.
            ItNdGeral = SmartTreeView1.Items(0).Items("NdGeneral")
            If ItNdGeral.Items("Firma").Items.Count = 0 Then
                ItNdGeral.Items("Firma").ForeColor = Color.Red
            Else : ItNdGeral.Items("Firma").ForeColor = Color.Black
            End If

            If ItNdGeral.Items("Extra").Items.Count = 0 Then
                ItNdGeral.Items("Extra").ForeColor = Color.Red
            Else : ItNdGeral.Items("Extra").ForeColor = Color.Black
            End If

            If ItNdGeral.Items("GenAtt").Items.Count = 0 Then
                ItNdGeral.Items("GenAtt").ForeColor = Color.Red
            Else : ItNdGeral.Items("GenAtt").ForeColor = Color.Black
            End If
            ItNdGeral = Nothing


        Catch ex As Exception
            ' A failure stops the colouring partway, so nodes checked after the failing lookup
            ' keep their previous colour.
            MsgBox(ex.Message)

        End Try


    End Sub


End Class
