Partial Public Class RatesSettings
    Inherits System.ComponentModel.Component

#Region " Designer Component files declaration "

#End Region


#Region " Save and import settings "


    Public Function SavetblSettings(ByVal strTbl As String) As Long

        If SqlConnection1.State <> ConnectionState.Closed Then
            SqlConnection1.Close()
        End If
        Try

            Dim DsRatesChanges As Rates = Nothing
            Try
                DsRatesChanges = DsRates1.GetChanges
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try

            Dim objds2 As New IXRERIA.DI_Controls.DataSet1
            If Not DsRatesChanges Is Nothing Then
                DsRatesChanges.EnforceConstraints = False

                Dim DataAdapter1 As System.Data.SqlClient.SqlDataAdapter

                Try
                    Me.SqlConnection1.Open()
                    Dim commandString As String = ("SELECT * FROM [" & strTbl.Replace("]", "]]") & "]")
                    Dim cmd = New SqlClient.SqlCommand(commandString, Me.SqlConnection1)
                    DataAdapter1 = New SqlClient.SqlDataAdapter(cmd)
                    Dim cmInsert = New SqlClient.SqlCommandBuilder(DataAdapter1)

                    DataAdapter1.Update(DsRatesChanges.Tables(strTbl).Select("", "", DataViewRowState.Added))
                    DataAdapter1.Update(DsRatesChanges.Tables(strTbl).Select("", "", DataViewRowState.ModifiedCurrent))

                    DataAdapter1.Update(DsRatesChanges.Tables(strTbl).Select("", "", DataViewRowState.Deleted))

                    DsRatesChanges.EnforceConstraints = True
                    DsRatesChanges.AcceptChanges()

                Catch cEx As ConstraintException
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(cEx.ToString)
                    SavetblSettings = 1

                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
                    SavetblSettings = 1
                Finally
                    If SavetblSettings = 0 Then Me.DsRates1.AcceptChanges()
                    Me.SqlConnection1.Close()
                End Try


            End If
            DsRatesChanges = Nothing
            Exit Function

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Function


    Public Function SaveSettings() As Long

        If SqlConnection1.State <> ConnectionState.Closed Then
            SqlConnection1.Close()
            SqlConnection1.ConnectionString = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Standard)
        End If
        Try

            Dim iTraing As SqlClient.SqlTransaction = Nothing
            Dim DsRatesChanges As Rates = Nothing
            Try
                DsRatesChanges = DsRates1.GetChanges
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try

            Dim objds2 As New IXRERIA.DI_Controls.DataSet1
            If Not DsRatesChanges Is Nothing Then
                DsRatesChanges.EnforceConstraints = False

                Try
                    Me.SqlConnection1.Open()
                    iTraing = SqlConnection1.BeginTransaction()
                    DaAcredit.InsertCommand.Transaction = iTraing
                    DaAcredit.UpdateCommand.Transaction = iTraing
                    DaAcredit.DeleteCommand.Transaction = iTraing

                    DaCurNames.InsertCommand.Transaction = iTraing
                    DaCurNames.UpdateCommand.Transaction = iTraing
                    DaCurNames.DeleteCommand.Transaction = iTraing

                    DaRates.InsertCommand.Transaction = iTraing
                    DaRates.UpdateCommand.Transaction = iTraing
                    DaRates.DeleteCommand.Transaction = iTraing

                    DaGroupNames.InsertCommand.Transaction = iTraing
                    DaGroupNames.UpdateCommand.Transaction = iTraing
                    DaGroupNames.DeleteCommand.Transaction = iTraing

                    DaDateTypes.InsertCommand.Transaction = iTraing
                    DaDateTypes.UpdateCommand.Transaction = iTraing
                    DaDateTypes.DeleteCommand.Transaction = iTraing

                    DatblNumType.InsertCommand.Transaction = iTraing
                    DatblNumType.UpdateCommand.Transaction = iTraing
                    DatblNumType.DeleteCommand.Transaction = iTraing

                    DaUI_Fields.InsertCommand.Transaction = iTraing
                    DaUI_Fields.UpdateCommand.Transaction = iTraing
                    DaUI_Fields.DeleteCommand.Transaction = iTraing

                    DaAccX.InsertCommand.Transaction = iTraing
                    DaAccX.UpdateCommand.Transaction = iTraing
                    DaAccX.DeleteCommand.Transaction = iTraing

                    DaActX.InsertCommand.Transaction = iTraing
                    DaActX.UpdateCommand.Transaction = iTraing
                    DaActX.DeleteCommand.Transaction = iTraing

                    DaObs.InsertCommand.Transaction = iTraing
                    DaObs.UpdateCommand.Transaction = iTraing
                    DaObs.DeleteCommand.Transaction = iTraing

                    DaObsData.InsertCommand.Transaction = iTraing
                    DaObsData.UpdateCommand.Transaction = iTraing
                    DaObsData.DeleteCommand.Transaction = iTraing

                    DaDataFields.InsertCommand.Transaction = iTraing
                    DaDataFields.UpdateCommand.Transaction = iTraing
                    DaDataFields.DeleteCommand.Transaction = iTraing

                    DaAcredit.Update(DsRatesChanges.tblNumAcredit.Select("", "", DataViewRowState.Added))
                    DaCurNames.Update(DsRatesChanges.tblNumCurNames.Select("", "", DataViewRowState.Added))
                    DaGroupNames.Update(DsRatesChanges.tblNumGroupNames.Select("", "", DataViewRowState.Added))
                    DaDateTypes.Update(DsRatesChanges.tblDIDateTypes.Select("", "", DataViewRowState.Added))
                    DaRates.Update(DsRatesChanges.tblNumRates.Select("", "", DataViewRowState.Added))
                    DatblNumType.Update(DsRatesChanges.tblNumType.Select("", "", DataViewRowState.Added))
                    DaUI_Fields.Update(DsRatesChanges.tblDI_UIFields.Select("", "", DataViewRowState.Added))
                    DaAccX.Update(DsRatesChanges.tblIDXAccX.Select("", "", DataViewRowState.Added))
                    DaActX.Update(DsRatesChanges.tblIDXActX.Select("", "", DataViewRowState.Added))
                    DaObs.Update(DsRatesChanges.tblIDXObsName.Select("", "", DataViewRowState.Added))
                    DaObsData.Update(DsRatesChanges.tblIDXObs.Select("", "", DataViewRowState.Added))
                    DaDataFields.Update(DsRatesChanges.tblDI_DataFields.Select("", "", DataViewRowState.Added))

                    DaAcredit.Update(DsRatesChanges.tblNumAcredit.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCurNames.Update(DsRatesChanges.tblNumCurNames.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaGroupNames.Update(DsRatesChanges.tblNumGroupNames.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaDateTypes.Update(DsRatesChanges.tblDIDateTypes.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaRates.Update(DsRatesChanges.tblNumRates.Select("", "", DataViewRowState.ModifiedCurrent))
                    DatblNumType.Update(DsRatesChanges.tblNumType.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaUI_Fields.Update(DsRatesChanges.tblDI_UIFields.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaAccX.Update(DsRatesChanges.tblIDXAccX.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaActX.Update(DsRatesChanges.tblIDXActX.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaObs.Update(DsRatesChanges.tblIDXObsName.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaObsData.Update(DsRatesChanges.tblIDXObs.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaDataFields.Update(DsRatesChanges.tblDI_DataFields.Select("", "", DataViewRowState.ModifiedCurrent))

                    DaDataFields.Update(DsRatesChanges.tblDI_DataFields.Select("", "", DataViewRowState.Deleted))
                    DaUI_Fields.Update(DsRatesChanges.tblDI_UIFields.Select("", "", DataViewRowState.Deleted))

                    DaRates.Update(DsRatesChanges.tblNumRates.Select("", "", DataViewRowState.Deleted))
                    DaAcredit.Update(DsRatesChanges.tblNumAcredit.Select("", "", DataViewRowState.Deleted))
                    DaCurNames.Update(DsRatesChanges.tblNumCurNames.Select("", "", DataViewRowState.Deleted))
                    DaGroupNames.Update(DsRatesChanges.tblNumGroupNames.Select("", "", DataViewRowState.Deleted))
                    DaDateTypes.Update(DsRatesChanges.tblDIDateTypes.Select("", "", DataViewRowState.Deleted))
                    DatblNumType.Update(DsRatesChanges.tblNumType.Select("", "", DataViewRowState.Deleted))

                    DaObsData.Update(DsRatesChanges.tblIDXObs.Select("", "", DataViewRowState.Deleted))
                    DaObs.Update(DsRatesChanges.tblIDXObsName.Select("", "", DataViewRowState.Deleted))
                    DaActX.Update(DsRatesChanges.tblIDXActX.Select("", "", DataViewRowState.Deleted))
                    DaAccX.Update(DsRatesChanges.tblIDXAccX.Select("", "", DataViewRowState.Deleted))

                    DsRatesChanges.EnforceConstraints = True
                    DsRatesChanges.AcceptChanges()

                Catch cEx As ConstraintException
                    If Not iTraing Is Nothing Then
                        iTraing.Rollback()
                        iTraing = Nothing
                    End If
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(cEx.ToString)
                    SaveSettings = 1

                Catch ex As Exception
                    If Not iTraing Is Nothing Then
                        iTraing.Rollback()
                        iTraing = Nothing
                    End If
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
                    SaveSettings = 1
                Finally
                    If Not iTraing Is Nothing Then
                        If IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Commit Changes?", Nothing), MsgBoxStyle.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                            iTraing.Commit()
                            Me.DsRates1.AcceptChanges()
                            iTraing = Nothing
                        End If
                    End If
                    Me.SqlConnection1.Close()
                End Try


            End If
            DsRatesChanges = Nothing
            Exit Function

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Function

    Public Function findsettings(ByVal iFind As Integer, ByVal strtbl As String, ByRef cub As Integer, ByRef import As Integer, ByRef Rates As Integer, Optional ByVal Obs As String = "") As Long
        Try

            If SqlConnection1.State <> ConnectionState.Open Then
                SqlConnection1.Open()
            End If
            Me.DaUI_Fields.Fill(Me.DsRates1.tblDI_UIFields)
            Me.DaCrcMeasures.Fill(Me.DsRates1.tblCrCMeasures)
            Me.DaDateType.Fill(Me.DsRates1.tblCrCDateType)
            Me.DaCurNames.Fill(Me.DsRates1.tblNumCurNames)
            Me.DaGroupNames.Fill(Me.DsRates1.tblNumGroupNames)
            Me.DaAcredit.Fill(Me.DsRates1.tblNumAcredit)

            Me.DaRates.Fill(Me.DsRates1.tblNumRates)
            Me.DaAccX.Fill(Me.DsRates1.tblIDXAccX)
            Me.DaActX.Fill(Me.DsRates1.tblIDXActX)
            Me.DaObs.Fill(Me.DsRates1.tblIDXObsName)

            dvUI = New DataView(DsRates1.tblDI_UIFields)
            dvCub = New DataView(DsRates1.tblCrCMeasures)

            dvdate = New DataView(DsRates1.tblCrCDateType)

            dvRatesCount = New DataView(DsRates1.tblNumRates)

            If Me.SqlConnection1.State <> ConnectionState.Closed Then Me.SqlConnection1.Close()
            Select Case strtbl

                Case DsRates1.tblDIDateTypes.TableName

                    dvdate.RowFilter = ""
                    dvdate.RowFilter = "Id_DateType =" & iFind
                    cub = dvdate.Count

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_Date =" & iFind
                    import = dvUI.Count

                    Rates = 0

                Case DsRates1.tblNumAcredit.TableName
                    dvCub.RowFilter = ""
                    dvCub.RowFilter = "Id_Acredit =" & iFind
                    cub = dvCub.Count

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_Acredit =" & iFind
                    import = dvUI.Count

                    dvRatesCount.RowFilter = ""
                    dvRatesCount.RowFilter = "Id_Acredit =" & iFind
                    Rates = dvRatesCount.Count
                Case DsRates1.tblNumCurNames.TableName
                    dvCub.RowFilter = ""
                    dvCub.RowFilter = "Id_Cur =" & iFind
                    cub = dvCub.Count
                    If cub = 0 Then
                        dvCub.RowFilter = ""
                        dvCub.RowFilter = "Id_Cur_Dest =" & iFind
                        cub = dvCub.Count
                    End If

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_Cur =" & iFind
                    import = dvUI.Count

                    dvRatesCount.RowFilter = ""
                    dvRatesCount.RowFilter = "Id_Cur =" & iFind
                    Rates = dvRatesCount.Count


                Case DsRates1.tblNumGroupNames.TableName
                    dvCub.RowFilter = ""
                    dvCub.RowFilter = "MoneyGroup ='" & iFind & "'"
                    cub = dvCub.Count

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_Group =" & iFind
                    import = dvUI.Count

                    Rates = 0
                Case DsRates1.tblNumType.TableName
                    dvCub.RowFilter = ""
                    dvCub.RowFilter = "NumType =" & iFind
                    cub = dvCub.Count

                    import = 0

                    Rates = 0
                Case DsRates1.tblIDXAccX.TableName
                    Me.DaCrcAccount.Fill(DsRates1.tblCrcAccount)
                    dvCrcAccount = New DataView(DsRates1.tblCrcAccount)
                    dvCrcAccount.RowFilter = ""
                    dvCrcAccount.RowFilter = "Filter_AccX =" & iFind
                    cub = dvCrcAccount.Count

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_AccX =" & iFind
                    import = dvUI.Count

                    Rates = 0
                Case DsRates1.tblIDXActX.TableName
                    Me.DaCrcActivities.Fill(DsRates1.tblCrCActivities)
                    dvCrcActivity = New DataView(DsRates1.tblCrCActivities)
                    dvCrcActivity.RowFilter = ""
                    dvCrcActivity.RowFilter = "Filter_ActX =" & iFind
                    cub = dvCrcActivity.Count

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_ActX =" & iFind
                    import = dvUI.Count

                    Rates = 0
                Case DsRates1.tblIDXObsName.TableName
                    Me.DaCrcActivities.Fill(DsRates1.tblCrCActivities)
                    dvCrcActivity = New DataView(DsRates1.tblCrCActivities)
                    dvCrcActivity.RowFilter = ""
                    dvCrcActivity.RowFilter = "Filter_ActX =" & iFind & " AND Filter_Obs ='" & Replace(Obs, "'", "''") & "'"
                    cub = dvCrcActivity.Count

                    dvUI.RowFilter = ""
                    dvUI.RowFilter = "Id_ActX =" & iFind & " AND ObsName ='" & Replace(Obs, "'", "''") & "'"
                    import = dvUI.Count

                    Rates = 0

            End Select


            Return 0


        Catch ex As Exception
            If Me.SqlConnection1.State <> ConnectionState.Closed Then Me.SqlConnection1.Close()
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Return 1

        End Try
    End Function

    Public Function RenameUIFields(ByVal Code As Integer, ByVal strTbl As String, ByVal OldValue As String, ByVal NewValue As String) As Long
        Try
            Dim strTblid As String = ""
            Dim ssold As String
            Dim ss As String
            Dim i As Integer

            If Me.SqlConnection1.State <> ConnectionState.Open Then
                Me.SqlConnection1.Open()
            End If

            Me.DaUI_Fields.Fill(DsRates1)
            Me.DaCrcMeasures.Fill(DsRates1)
            Me.DaDateType.Fill(DsRates1)
            Me.DaDataFields.Fill(DsRates1)

            dvUI = New DataView(DsRates1.tblDI_UIFields)
            dvCub = New DataView(DsRates1.tblCrCMeasures)
            dvCrCdate = New DataView(DsRates1.tblCrCDateType)
            dvdate = New DataView(DsRates1.tblDIDateTypes)

            dvRatesCount = New DataView(DsRates1.tblNumRates)
            dvAcredit = New DataView(DsRates1.tblNumAcredit)
            dvCurNames = New DataView(DsRates1.tblNumCurNames)
            dvGroupName = New DataView(DsRates1.tblNumGroupNames)
            dvNumType = New DataView(DsRates1.tblNumType)

            dvAccX = New DataView(DsRates1.tblIDXAccX)
            dvActX = New DataView(DsRates1.tblIDXActX)
            dvObs = New DataView(DsRates1.tblIDXObsName)
            dvDataFields = New DataView(DsRates1.tblDI_DataFields)

            If Me.SqlConnection1.State <> ConnectionState.Closed Then
                Me.SqlConnection1.Close()
            End If


            Select Case strTbl

                Case DsRates1.tblDIDateTypes.TableName

                    dvdate.RowFilter = ""
                    dvdate.RowFilter = "ID_DateName =" & Code
                    Dim iRowView As DataRowView
                    If dvdate.Count > 0 Then
                        iRowView = dvdate.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("DateName") = NewValue
                        strTblid = "ID_Date"
                        iRowView.EndEdit()
                    End If
                Case DsRates1.tblNumAcredit.TableName
                    dvAcredit.RowFilter = ""
                    dvAcredit.RowFilter = "ID_Acredit =" & Code
                    If dvAcredit.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvAcredit.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("AcreditName") = NewValue
                        strTblid = "ID_Acredit"
                        iRowView.EndEdit()
                    End If

                Case DsRates1.tblNumCurNames.TableName
                    dvCurNames.RowFilter = "ID_Cur =" & Code
                    If dvCurNames.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvCurNames.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("CurName") = NewValue
                        strTblid = "ID_Cur"
                        iRowView.EndEdit()

                    End If
                Case DsRates1.tblNumGroupNames.TableName
                    dvGroupName.RowFilter = "ID_Group =" & Code
                    If dvGroupName.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvGroupName.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("GroupName") = NewValue
                        strTblid = "ID_Group"
                        iRowView.EndEdit()
                    End If
                Case DsRates1.tblNumType.TableName
                    dvNumType.RowFilter = "ID_NumType =" & Code
                    If dvNumType.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvNumType.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("NumTypeName") = NewValue
                        strTblid = "ID_NumType"
                        iRowView.EndEdit()
                    End If
                Case DsRates1.tblIDXAccX.TableName
                    dvAccX.RowFilter = "ID_AccX =" & Code
                    If dvAccX.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvAccX.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("AccXName") = NewValue
                        strTblid = "ID_AccX"
                        iRowView.EndEdit()
                    End If
                Case DsRates1.tblIDXActX.TableName
                    dvActX.RowFilter = "ID_ActX =" & Code
                    If dvActX.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvActX.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("ActXName") = NewValue
                        strTblid = "ID_ActX"
                        iRowView.EndEdit()
                    End If
                Case DsRates1.tblIDXObsName.TableName
                    dvObs.RowFilter = "ID_ActX =" & Code & " AND ObsName ='" & Replace(OldValue, "'", "''") & "'"
                    If dvObs.Count > 0 Then
                        Dim iRowView As DataRowView
                        iRowView = dvObs.Item(0)
                        iRowView.BeginEdit()
                        iRowView.Item("ObsName") = NewValue
                        strTblid = "ID_ActX"
                        iRowView.EndEdit()
                    End If
                Case DsRates1.tblIDXObs.TableName
                Case Else
                    Exit Function
            End Select

            Select Case strTbl
                Case DsRates1.tblIDXObsName.TableName

                    dvUI.RowFilter = strTblid & " = " & Code & " AND ObsName = '" & Replace(OldValue, "'", "''") & "'"
                    If dvUI.Count > 0 Then
                        Dim iRowView As DataRowView
                        For i = 0 To dvUI.Count - 1
                            ssold = dvUI(i)("ID_UI_FIelds")
                            ss = ssold.Replace(OldValue, NewValue)
                            iRowView = dvUI(i)
                            iRowView.BeginEdit()

                            iRowView.Item("ID_UI_FIelds") = ss
                            iRowView.EndEdit()
                        Next
                    End If

                Case Else

                    dvUI.RowFilter = strTblid & " = " & Code
                    If dvUI.Count > 0 Then
                        Dim iRowView As DataRowView
                        For i = 0 To dvUI.Count - 1
                            ssold = dvUI(i)("ID_UI_FIelds")
                            ss = ssold.Replace(OldValue, NewValue)
                            iRowView = dvUI(i)
                            iRowView.BeginEdit()

                            iRowView.Item("ID_UI_FIelds") = ss
                            iRowView.EndEdit()
                        Next
                    End If
            End Select


            dvDataFields.RowFilter = "ID_UI_FIelds ='" & Replace(OldValue, "'", "''") & "'"
            If dvDataFields.Count > 0 Then
                Dim iRowView As DataRowView
                For i = dvDataFields.Count - 1 To 0 Step -1
                    ssold = dvDataFields(i)("ID_UI_FIelds")
                    ss = ssold.Replace(OldValue, NewValue)
                    iRowView = dvDataFields(i)
                    iRowView.BeginEdit()

                    iRowView.Item("ID_UI_FIelds") = ss
                    iRowView.EndEdit()
                Next
            End If

            If Me.SqlConnection1.State <> ConnectionState.Open Then
                Me.SqlConnection1.Open()
            End If

            Me.SaveSettings()


        Catch ex As Exception

            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

        If Me.SqlConnection1.State <> ConnectionState.Open Then
            Me.SqlConnection1.Open()
        End If

    End Function

#End Region

End Class
