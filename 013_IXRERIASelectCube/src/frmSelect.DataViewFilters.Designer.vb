Imports System.Data.SqlClient
Imports System.Data
Imports IXRERIA.Ado
Imports IXRERIA.Logs.Msg

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

    Friend WithEvents DsDefineCube1 As IXRERIA.DefineCube.DsSettings
    Public Property SetName As String

#Region " Code Dataviews "


    Private dvCreatecube As DataView
    Private dvDimensions As DataView
    Private dvDestination As DataView
    Private dvDate As DataView
    Private dvDateType As System.Data.DataView
    Private dvMeasures As DataView
    Private dvCrCGeneralDim As System.Data.DataView
    Private dvBalances As DataView

    Private dvNumCurName As System.Data.DataView
    Private dvNumRates As DataView
    Private dvNumGroupName As DataView
    Private dvNumAcredit As DataView
    Private dvVwAcredit_Rate As DataView

#End Region

    Sub SetBalance(Accx As Integer)


        Dim connection As New SqlConnection
        Dim command As New SqlCommand
        Dim adapter As SqlDataAdapter = Nothing
        Dim builder As SqlCommandBuilder = Nothing

        Try
            Try

                Dim aRow As DataRow
                Dim tblIDXSumGroup1 As DataTable = Me.DsDefineCube1.tblIDXSumGroup1
                connection = New SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Short))
                Dim searchString As String = "(LEN(BalanceName) > 0) AND  (ID_AccX =" & Accx & ")"
                Dim searchResults() As DataRow = tblIDXSumGroup1.Select(searchString)
                'local querystring 
                Dim Str As String
                Dim arrightName As New ArrayList
                For Each aRow In searchResults
                    arrightName.Add(New StructBalances(0, aRow(1), aRow(3)))
                Next aRow

                Dim arEmptyBalance As New ArrayList
                With dvBalances
                    .RowFilter = "SetName= '" & Me.SetName & "'"
                    Dim X, Y As Integer
                    If .Count = 0 Then
                    Else
                        Y = .Count - 1
                        For X = 0 To Y
                            arEmptyBalance.Add(.Item(X).Item(2))
                        Next
                    End If
                End With
                If arEmptyBalance.Count > 0 Then
                    Dim cnt2, i1 As Integer
                    cnt2 = arEmptyBalance.Count - 1
                    For i1 = 0 To cnt2
                        Me.DsDefineCube1.TblCrCDimensions.FindByDim_NameSetName(CType(arEmptyBalance.Item(i1), String), SetName).Delete()
                    Next

                    Str = "SELECT * FROM tblCrCBalances"
                    command = New SqlCommand(Str, connection)
                    adapter = New SqlDataAdapter(command)
                    builder = New SqlCommandBuilder(adapter)
                    connection.Open()
                    adapter.Update(Me.DsDefineCube1.tblCrCBalances.Select("", "", DataViewRowState.Deleted))


                    Str = "SELECT * FROM tblCrCDimensions"
                    command = New SqlCommand(Str, connection)
                    adapter = New SqlDataAdapter(command)
                    builder = New SqlCommandBuilder(adapter)
                    adapter.Update(Me.DsDefineCube1.TblCrCDimensions.Select("", "", DataViewRowState.Deleted))

                    Me.DsDefineCube1.tblCrCBalances.AcceptChanges()
                    Me.DsDefineCube1.TblCrCDimensions.AcceptChanges()
                End If


                Dim cnt, i As Integer
                cnt = arrightName.Count - 1

                For i = 0 To cnt
                    aRow = Me.DsDefineCube1.TblCrCDimensions.NewRow()
                    aRow(1) = Me.SetName
                    aRow(0) = arrightName.Item(i).getname

                    If Me.DsDefineCube1.TblCrCDimensions.FindByDim_NameSetName(CType(aRow(0), String), CType(aRow(1), String)) Is Nothing Then
                        Me.DsDefineCube1.TblCrCDimensions.Rows.Add(aRow)
                    End If
                Next
                'Insert TblCrCBalances Rows
                Dim InvalifChars As String = ""
                Dim tempInvChars As String = ""
                For i = 0 To cnt
                    tempInvChars = FindInvalidChars(arrightName.Item(i).getname)
                    aRow = DsDefineCube1.tblCrCBalances.NewRow()
                    If tempInvChars.Length > 0 Then
                        InvalifChars += arrightName.Item(i).getname & " : " & tempInvChars & vbNewLine
                        aRow(0) = False
                    Else
                        aRow(0) = True
                    End If

                    aRow(1) = arrightName.Item(i).getname
                    aRow(2) = arrightName.Item(i).getname
                    aRow(4) = arrightName.Item(i).getColId
                    aRow(3) = Me.SetName
                    DsDefineCube1.tblCrCBalances.Rows.Add(aRow)
                Next
                If InvalifChars.Length > 0 Then
                    MsgLogBox.MsgBox("Invalid Characters in Name : " & vbNewLine & vbNewLine & InvalifChars & "Please Check your Balances Definitions", MsgBoxStyle.Critical)
                End If

                Str = "SELECT * FROM tblCrCDimensions"
                command = New SqlCommand(Str, connection)
                adapter = New SqlDataAdapter(command)
                builder = New SqlCommandBuilder(adapter)
                adapter.Update(Me.DsDefineCube1.TblCrCDimensions.Select("", "", DataViewRowState.Added))
                Me.DsDefineCube1.TblCrCDimensions.AcceptChanges()

                Str = "SELECT * FROM tblCrCBalances"
                command = New SqlCommand(Str, connection)
                adapter = New SqlDataAdapter(command)
                builder = New SqlCommandBuilder(adapter)
                adapter.Update(Me.DsDefineCube1.tblCrCBalances.Select("", "", DataViewRowState.Added))
                Me.DsDefineCube1.tblCrCBalances.AcceptChanges()
                Me.DsDefineCube1.TblCrCDimensions.AcceptChanges()
                dvBalances.Sort = "ColNumber"

            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                If builder IsNot Nothing Then builder.Dispose()
                command.Dispose()
                If adapter IsNot Nothing Then adapter.Dispose()
                connection.Close()
                connection.Dispose()

            End Try
        Catch ex As Exception
        End Try



    End Sub


    Function FilterMeasures(ByVal strSet As String, strDim As String) As Long

        Dim Filter As String

        Filter = "SetName= '" & strSet & "' AND Name = '" & strDim & "'"
        Dim strMoneyGroup As String
        Dim strAllMonGroup As String
        strMoneyGroup = ""
        Try
            Dim row As DataRowView
            Dim I As Integer
            With Me.DsDefineCube1
                dvMeasures.RowFilter = ""
                dvMeasures.RowFilter = Filter
                If dvMeasures.Count = 0 Then
                    row = dvMeasures.AddNew()
                    row.Item("SetName") = strSet
                    row.Item("Name") = strDim
                    row.Item("Description") = ""
                    For I = 0 To dvNumGroupName.Count - 1
                        strMoneyGroup += dvNumGroupName.Item(I).Item("ID_Group") & ","
                    Next
                    strMoneyGroup = strMoneyGroup.Substring(0, strMoneyGroup.Length - 1)
                    strAllMonGroup = ""
                    strAllMonGroup &= Me.dvNumCurName.Item(0).Item("ID_Cur")
                    row.Item("MoneyGroup") = strMoneyGroup
                    row.Item("TypeMeasure") = 0      '0 Monetary Other carrectry
                    row.Item("NumType") = 0      'NUM21 , NUM25
                    row.Item("MoneyConvertion") = 0
                    row.Item("ID_Acredit") = dvNumAcredit.Item(0).Item("ID_Acredit")
                    row.Item("ID_Cur") = strAllMonGroup
                    row.Item("ID_Cur_Dest") = dvVwAcredit_Rate.Item(0).Item("ID_Cur")
                    row.Item("DateRate") = Date.FromOADate(0)
                    dvNumRates.RowFilter = ""
                    If dvNumRates.Count = 0 Then
                        row.Item("Rate") = Date.FromOADate(0)
                    Else
                        row.Item("Rate") = dvNumRates.Item(0).Item("Rate")
                    End If
                    row.Item("AllID_Cur") = 0
                    row.Item("AllMoneySet") = 0
                    row.EndEdit()
                    Return 0
                End If
            End With
        Catch ex As StackOverflowException

            MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Filter Measures ")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Filter Measures ")
            Return 1000
        End Try
    End Function

    Sub FilterDest(ByVal strSetName As String)

        With Me.DsDefineCube1
            dvDestination.RowFilter = "SetName= '" & strSetName & "'"
            If dvDestination.Count = 0 Then
                Dim row As DataRowView
                row = dvDestination.AddNew()
                row.Item("SetName") = strSetName
                row.Item("Server") = ""
                row.Item("SourceType") = 0
                row.Item("CubeName") = ""
                row.Item("Catalog") = ""
                row.Item("Provider") = ""
                row.Item("AllowBlank") = 1
                row.Item("UserName") = ""
                row.Item("Password") = ""
                row.Item("CubeType") = 0
                row.Item("Incomplete") = 0
                row.Item("RenewTables") = 1
                row.Item("KeepTemporaryTables") = 0
                row.Item("KeepTablesOlP") = 0
                row.Item("GetActAccNameFromDb") = 0
                row.Item("CreateCubeScriptsOnly") = 0
                row.Item("CreateTabFile") = 0
                row.Item("NotKey") = 0
                row.Item("GL2") = 0
                row.Item("GroupingBy") = 0
                row.Item("GroupMore") = 0
                row.Item("CompressTab") = 0
                row.Item("GroupMonthly") = 0
                row.EndEdit()

            Else
                Dim CubeType As String
                CubeType = dvDestination.Item(0).Item(9)
                Me.TeldenoDestination1.SetCubeType(CubeType)

                Me.TeldenoDestination1.CheckBoxAdvanced.DataBindings.Clear()
                Me.TeldenoDestination1.CheckBoxAdvanced.DataBindings.Add(New System.Windows.Forms.Binding("Checked", dvDestination, "Incomplete"))

            End If
        End With


    End Sub

    Function FilterSetName(ByVal strSetName As String) As Long
        Try
            Dim connection As New SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Short))
            Dim builder As SqlCommandBuilder = Nothing
            Dim command As New SqlCommand
            Dim adapter As SqlDataAdapter = Nothing
            'Make Sure We Will Not Insert Double Setname
            Dim command_string As String
            With Me.dvCreatecube
                .RowFilter = "SetName= '" & strSetName & "'"
                If .Count = 0 Then
                    Dim row As DataRowView
                    row = .AddNew()
                    row(0) = strSetName
                    row.EndEdit()
                    'Filter Destination
                    Me.FilterDest(strSetName)


                    Try

                        command_string = "SELECT * FROM tblCrCCreatecube"
                        command = New SqlCommand(command_string, connection)
                        adapter = New SqlDataAdapter(command)
                        builder = New SqlCommandBuilder(adapter)
                        adapter.Update(Me.DsDefineCube1.tblCrCCreateCube.Select("", "", DataViewRowState.Added))
                        command_string = "SELECT * FROM tblCrCDestination"
                        command = New SqlCommand(command_string, connection)
                        adapter = New SqlDataAdapter(command)
                        builder = New SqlCommandBuilder(adapter)
                        adapter.Update(Me.DsDefineCube1.tblCrCDestination.Select("", "", DataViewRowState.Added))
                        Me.DsDefineCube1.AcceptChanges()
                        Return 0
                    Catch ex As Exception
                        MsgLogBox.MsgBox(ex, False)
                        Return 1
                    Finally
                        builder.Dispose()
                        command.Dispose()
                        adapter.Dispose()
                        connection.Close()
                        connection.Dispose()
                    End Try




                End If

            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Function

    Sub FilterDate(ByVal strSet As String, strDim As String)
        Dim strFilter As String
        Dim arDateName As String() = {"All", "YEAR", "QUARTER", "MonthName", "WeekNumber", "DAY", "WeekDay"}
        With Me.DsDefineCube1
            strFilter = "SetName= '" & strSet & "' AND Dim_Name = '" & strDim & "'"
            Dim I As Integer
            Dim row As DataRowView
            Try
                dvDimensions.RowFilter = strFilter
                If dvDimensions.Count > 0 Then
                Else
                    row = dvDimensions.AddNew
                    row.Item("Dim_Name") = strDim
                    row.Item("SetName") = strSet
                    row.EndEdit()
                End If

                dvDateType.RowFilter = strFilter
                If dvDateType.Count > 0 Then
                Else
                    row = dvDateType.AddNew
                    row.Item("Dim_Name") = strDim
                    row.Item("SetName") = strSet
                    Me.DsDefineCube1.tblDIDateTypes.DefaultView.RowFilter = ""
                    row.Item("Id_DateType") = Me.DsDefineCube1.tblDIDateTypes.DefaultView.Item(0).Item("ID_DateName")
                    row.Item("chkDates") = False
                    row.Item("FromDate") = DateSerial(Year(Now), 1, 1)
                    row.Item("ToDate") = DateSerial(Year(Now), 12, 31)
                    row.Item("LimitSlicers") = False
                    row.EndEdit()
                End If

                dvDate.RowFilter = ""
                If dvDate.Count > 0 Then

                    dvDate.RowFilter = strFilter
                    If dvDate.Count > 0 Then

                    Else
                        For I = 0 To UBound(arDateName)
                            row = dvDate.AddNew()
                            row(0) = True
                            row(1) = arDateName(I)
                            row(2) = LANG.Language.ModLang.TXT(arDateName(I))
                            row(3) = strDim
                            row(4) = strSet
                            row(5) = I
                            Select Case I

                                Case 0 : row(6) = ""
                                Case 1 : row(6) = "yyyy"
                                Case 2 : row(6) = "qq"
                                Case 3 : row(6) = "mmm"
                                Case 6 : row(6) = "ddd"
                            End Select
                            row.EndEdit()
                        Next
                    End If

                Else
                    'New
                    For I = 0 To UBound(arDateName)
                        row = dvDate.AddNew()
                        row(0) = True
                        row(1) = arDateName(I)
                        row(2) = LANG.Language.ModLang.TXT(arDateName(I))
                        row(3) = strDim
                        row(4) = strSet
                        row(5) = I
                        Select Case I

                            Case 0 : row(6) = ""
                            Case 1 : row(6) = "yyyy"
                            Case 2 : row(6) = "q"
                            Case 3 : row(6) = "mmm"
                            Case 6 : row(6) = "ddd"
                        End Select
                        row.EndEdit()
                    Next

                End If


            Catch ex As Exception
                MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Find Record")
            End Try
        End With
    End Sub

    Sub FindDimensions(ByVal strSetName As String)
        Dim arFFields() As String = {"Firma", "Extra", "OpenBalance", _
        "Money Group", "GenAtt", "MoneyRates"}
        Dim arCaption() As String = {"Company", "Extra Dim 1", "Opening Balance", "Money Group", "Extra Dim 2", "Money Rates"}
        Dim I As Integer
        Dim row As DataRowView
        dvCrCGeneralDim.RowFilter = "SetName= '" & strSetName & "'"
        If dvCrCGeneralDim.Count = 0 Then
            For I = 0 To UBound(arFFields)
                'New Dimensions

                row = dvDimensions.AddNew
                row.Item("DIM_NAME") = arFFields(I)
                row.Item("SetName") = strSetName
                row.EndEdit()

                row = dvCrCGeneralDim.AddNew()
                row.Item(0) = strSetName
                row.Item(1) = arFFields(I)
                row.Item(2) = LANG.Language.ModLang.TXT(arCaption(I))
                row.Item(3) = 0      'Type Field
                row.Item(4) = 0      'Level
                row.Item(5) = I
                row.Item(6) = ""      'Extra format

                row.EndEdit()
            Next
        End If
        dvCrCGeneralDim.Sort = "FilterField"

    End Sub

End Class
