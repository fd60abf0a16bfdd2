' Builds the measure part of a cube definition by appending to shared string fields of the class:
' strCubeStruc, strInsertInto, strSelect, strFROM and strWhere. It first adds the currency-group
' and rate dimensions. It then loads the tblCrCMeasures rows for the current Setname into the
' Measures list. For each measure it writes a MEASURE clause, an insert column, a SELECT
' expression with optional currency conversion, WHERE filters and an INNER JOIN on its own copy of
' tblOlapNumeric, chained to the table named in strLastTblJoin. A date placeholder in the SELECT
' text is swapped for a date-table column, and the trailing commas are cut at the end.
Imports IXRERIA.Logs.Msg

Partial Public Class RunCube

#Region "Measures_MDX"
    ''' <summary>
    ''' Appends the measure definitions to the cube structure, insert list, select, from and where
    ''' text. Returns 2 when the measure rows cannot be read or the measure text cannot be built,
    ''' and the default 0 otherwise.
    ''' </summary>
    Private Function Measures_MDX(ByVal TikMode As Boolean) As Long
        Dim Sda As DateTime
        Dim compare As Boolean
        Dim intUnitCur As Integer
        Dim NumType As String
        Dim strFuncName As String = ""
        Dim tbl_Name As String
        Dim tbl_Origin_Name As String
        Dim IsComare As Boolean
        Dim i As Integer

        ' A result of 1 from CompareGroupInMeasures turns off the per-group CASE wrapping. Any
        ' other result wraps every measure expression in CASE ... ELSE NULL END.
        If CompareGroupInMeasures() = 1 Then
            IsComare = False
        Else
            IsComare = True
        End If

        ' In normal mode, each non-empty dimension name adds a cube dimension, its insert columns
        ' and the matching KEY and NAME select columns. In TIK mode, fixed MoneyType and MoneySet
        ' dimensions are added, but only when AllDimsInTIK > 0.
        If TikMode = False Then
            If Len(MoneySet) > 0 Then
                strCubeStruc += " DIMENSION [" & MoneySet & "], LEVEL [All] TYPE ALL,"
                strCubeStruc += " LEVEL[" & MoneySet & "] OPTIONS (SORTBYKEY, UNIQUE_KEY), "
                strInsertInto += "[" & MoneySet & "].KEY,[" & MoneySet & "].NAME,"
                If NotKey Then
                    strSelect += "--tblOlapNumeric.ID_Group AS '" & MoneySet & " KEY', "
                    strSelect += " tblOlapNumeric.GroupName AS '" & MoneySet & "', "
                Else
                    strSelect += "tblOlapNumeric.ID_Group AS '" & MoneySet & " KEY', tblOlapNumeric.GroupName AS '" & MoneySet & "', "
                End If
            End If
            If Len(MoneyRates) > 0 Then
                strCubeStruc += " DIMENSION [" & MoneyRates & "], LEVEL [All] TYPE ALL,"
                strCubeStruc += " LEVEL[" & MoneyRates & "] OPTIONS (SORTBYKEY, UNIQUE_KEY),"
                ' The rate dimension is addressed as [dim].[level].KEY in the insert list, while
                ' the set dimension above uses the shorter [dim].KEY form.
                strInsertInto += "[" & MoneyRates & "].[" & MoneyRates & "].KEY,[" & MoneyRates & "].[" & MoneyRates & "].NAME,"
                strSelect += " tblOlapNumeric.ID_Cur AS '" & MoneyRates & " KEY', tblOlapNumeric.CurName AS '" & MoneyRates & "', "
            End If
        Else
            If AllDimsInTIK > 0 Then
                strCubeStruc += " DIMENSION [MoneyType], LEVEL [All] TYPE ALL ,LEVEL[MoneyType],"
                strCubeStruc += " DIMENSION [MoneySet], LEVEL [All] TYPE ALL,"
                strCubeStruc += " LEVEL[MoneySet] OPTIONS (SORTBYKEY, UNIQUE_KEY) ,"
                strInsertInto += "[MoneyType].[MoneyType],"
                strInsertInto += "[MoneySet].[MoneySet].KEY,[MoneySet].[MoneySet].NAME,"
                strSelect += "tblOlapNumeric.ID_Acredit AS 'MoneyType'"
                strSelect += ",tblOlapNumeric.ID_Group AS 'MoneySet KEY', tblOlapNumeric.GroupName AS 'MoneySet NAME',"
            End If
        End If



        Dim Dv As System.Data.DataView = ClSetCube.DsSetts.tblCrCMeasures.DefaultView
        Try
            ' Single quotes in Setname are doubled so the name stays one literal inside the
            ' DataView filter expression.
            Dv.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            ' Measures is rebuilt from scratch on every call, so its index i below matches the
            ' order of the filtered rows.
            Measures.Clear()
            Dim iCountMsr As Integer = Dv.Count - 1
            For i = 0 To iCountMsr

                ' A missing DateRate leaves Sda at Nothing, which is DateTime.MinValue. A missing
                ' destination currency becomes 0.
                If IsDBNull(Dv(i)("DateRate")) Then
                    Sda = Nothing
                Else
                    Sda = Dv(i)("DateRate")
                End If


                If IsDBNull(Dv(i)("ID_Cur_Dest")) Then
                    intUnitCur = 0
                Else
                    intUnitCur = Dv(i)("ID_Cur_Dest")
                End If


                'if the measure has no format (ie. in Idx)
                Dim FromatMsr As String
                If IsDBNull(Dv(i)("Format")) Then
                    FromatMsr = ""
                Else
                    FromatMsr = Dv(i)("Format")
                End If
                ' The format is trimmed, so a format of only spaces is treated as no format when
                ' the MEASURE clause is written.
                Measures.Add(New StructMeasures(Dv(i)("Name"),
                                               Dv(i)("MoneyGroup"),
                                               Dv(i)("ID_Cur"),
                                               Sda, Dv(i)("NumType"),
                                               Dv(i)("MoneyConvertion"),
                                               Dv(i)("TypeMeasure"),
                                               intUnitCur, FromatMsr.Trim))
            Next

        Catch exp As Exception
            ' On a read failure the function exits with 2, but the dimension text appended above
            ' stays in the shared strings.
            MsgLogBox.MsgBox(exp.ToString, MsgBoxStyle.Critical, "Measures_Mdx")
            Measures_MDX = 2
            Exit Function
        End Try
        Dv = Nothing


        Dim ArrCurency As Array
        Dim arrGroups As Array
        Dim strStartDate As String
        Try

            FillGroupArrs()

            For i = 0 To Measures.Count - 1

                ' TypeMeasure 0 and 1 both use SUM, but 1 also sets compare, which makes an
                ' unconverted measure select the constant 1 and so count rows. A value outside 0
                ' to 3 keeps the function and compare flag of the previous measure; the function
                ' starts as an empty string.
                Select Case Measures(i).getTypeMeasure
                    Case 0
                        strFuncName = "SUM"
                        compare = False
                    Case 1
                        strFuncName = "SUM"
                        compare = True
                    Case 2
                        strFuncName = "MAX"
                        compare = False
                    Case 3
                        strFuncName = "MIN"
                        compare = False
                End Select
                ' Only the first measure uses tblOlapNumeric under its own name. Later ones get
                ' aliases such as tblOlapNumeric1 and tblOlapNumeric2, so three measures read
                ' three separate copies of the table.
                tbl_Name = "tblOlapNumeric"
                If i > 0 Then
                    tbl_Origin_Name = tbl_Name & CStr(i)
                Else
                    tbl_Origin_Name = tbl_Name
                End If
                NumType = Measures(i).getTypeMoney & ","
                Dim format As String
                format = Measures(i).getFormat

                strCubeStruc += " MEASURE [" & Measures(i).getDim_Name & "] "
                ' Both branches end the clause with a comma; the last one is removed after the
                ' loop.
                If format.Length > 0 Then
                    strCubeStruc += " FUNCTION " & strFuncName & " "
                    strCubeStruc += " FORMAT '" & format & "',"
                Else
                    strCubeStruc += " FUNCTION " & strFuncName & ","
                End If
                strInsertInto += " [" & Measures(i).getDim_Name & "],"

                If IsComare = True Then
                    strSelect += " CASE "

                    ' MoneyGroup is a comma list. For "3,5,7" this writes WHEN t.ID_Group = 3 OR
                    ' t.ID_Group = 5 OR t.ID_Group = 7 THEN. A single "4" gives WHEN t.ID_Group =
                    ' 4 THEN.
                    arrGroups = CType(Measures(i), StructMeasures).getMoneyGroup.Split(",")
                    For g = 0 To UBound(arrGroups)
                        If UBound(arrGroups) > 0 Then
                            Select Case g
                                Case 0
                                    strSelect += " WHEN " & tbl_Origin_Name & ".ID_Group = " & arrGroups(g)
                                Case UBound(arrGroups)
                                    strSelect += " OR " & tbl_Origin_Name & ".ID_Group = " & arrGroups(g) & " THEN  "
                                Case Else
                                    strSelect += " OR " & tbl_Origin_Name & ".ID_Group = " & arrGroups(g)
                            End Select
                        Else
                            strSelect += " WHEN " & tbl_Origin_Name & ".ID_Group = " & arrGroups(g) & " THEN  "
                        End If
                    Next
                End If


                ' This token marks where the row's date column belongs. It is replaced further
                ' down, once the FROM and WHERE text shows which date table is present.
                strStartDate = "}}StrDates{{"

                ' MoneyConvertion 0 uses the stored value. Values 1 to 4 multiply or divide it by
                ' a tblNumRates rate for the row's date and the destination currency list.
                Select Case Measures(i).getMoneyConvertion
                    Case 0
                        If compare Then
                            strSelect += " 1 "
                        Else
                            strSelect += tbl_Origin_Name & ".Value "
                        End If
                    Case 1
                        Dim decUnitRate As Decimal? = Nothing
                        If IsComare = True Then
                            Dim DvRates As System.Data.DataView = ClSetCube.DsSetts.tblNumRates.DefaultView
                            ' The filter is set on the shared DefaultView of tblNumRates. It is
                            ' cleared first and remains set after this method returns.
                            DvRates.RowFilter = ""
                            Dim mdatRate As Date = Measures(i).getDate

                            Dim strfilt As String = "ID_Cur IN ( " & Measures(i).getID_Cur_Dest & ")" & " AND ID_Acredit = 2 "
                            DvRates.RowFilter = strfilt
                            ' Takes the first ID_Acredit = 2 rate of the destination currency
                            ' whose RateDate equals the measure date exactly, time part included.
                            ' If no row matches, decUnitRate stays empty and the multiplier is NULL.
                            For k As Integer = 0 To DvRates.Count - 1
                                If mdatRate = DvRates(k)("RateDate") Then
                                    decUnitRate = CDec(DvRates(k)("Rate"))
                                    Exit For
                                End If
                            Next
                            DvRates = Nothing
                        Else
                            Dim DvRates As System.Data.DataView = ClSetCube.DsSetts.tblNumRates.DefaultView
                            DvRates.RowFilter = ""
                            Dim mdatRate As Date = Measures(i).getDate
                            Dim strfilt As String = ""
                            ArrCurency = CType(Measures(i), StructMeasures).getID_Cur.Split(",")
                            For k = 0 To UBound(ArrCurency)
                                If k > 0 Then strfilt += " AND "
                                strfilt += " ID_Cur = " & ArrCurency(k)
                            Next
                            strfilt += " AND ID_Acredit = 2 "
                            strfilt = "ID_Cur IN ( " & Measures(i).getID_Cur_Dest & ")" & " AND ID_Acredit = 2 "
                            ' The filter applied here is the destination-currency one with
                            ' ID_Acredit = 2, the same as in the grouped branch.
                            DvRates.RowFilter = strfilt
                            For k As Integer = 0 To DvRates.Count - 1
                                If mdatRate = DvRates(k)("RateDate") Then
                                    decUnitRate = CDec(DvRates(k)("Rate"))
                                    Exit For
                                End If
                            Next
                            DvRates = Nothing
                        End If

                        ' The invariant culture keeps a period as the decimal separator, so the
                        ' number stays valid SQL text. When no rate date matched, the literal NULL
                        ' makes both converted branches NULL.
                        Dim strUnitRate As String = If(decUnitRate.HasValue, decUnitRate.Value.ToString(System.Globalization.CultureInfo.InvariantCulture), "NULL")
                        ' Rows with ID_Acredit 0 or 1 are multiplied by decUnitRate / Rate. The
                        ' Rate comes from tblNumRates for the same date and destination currency;
                        ' for example, decUnitRate 100 and Rate 4 give Value * 25. All other rows
                        ' pass through unchanged. The scalar subquery must find at most one row,
                        ' because SQL Server raises an error on more and returns NULL on none.
                        strSelect += " CASE WHEN  " & tbl_Origin_Name & ".ID_Acredit = 0 THEN "
                        strSelect += tbl_Origin_Name & ".Value  * (SELECT    " & strUnitRate & " / dbo.tblNumRates.Rate"
                        strSelect += " FROM dbo.tblNumRates "
                        strSelect += " WHERE  dbo.tblNumRates.ID_Acredit = 2 AND  dbo.tblNumRates.RateDate = " & strStartDate & " AND  dbo.tblNumRates.ID_Cur IN( " & CStr(CType(Measures(i), StructMeasures).getID_Cur_Dest) & " )) "
                        strSelect += "  WHEN  " & tbl_Origin_Name & ".ID_Acredit=1 THEN "
                        strSelect += tbl_Origin_Name & ".Value  * (SELECT    " & strUnitRate & " / dbo.tblNumRates.Rate"
                        strSelect += " FROM dbo.tblNumRates "
                        strSelect += " WHERE  dbo.tblNumRates.ID_Acredit = 2 AND  dbo.tblNumRates.RateDate = " & strStartDate & " AND  dbo.tblNumRates.ID_Cur IN ( " & CStr(CType(Measures(i), StructMeasures).getID_Cur_Dest) & " )) "
                        strSelect += " ELSE  " & tbl_Origin_Name & ".Value "
                        strSelect += " END "

                    Case 2 ' Acredit
                        ' Dividing by 1 / Rate equals multiplying by Rate. For example, Value 10
                        ' and Rate 4 give 40, using the ID_Acredit = 1 rate.
                        strSelect += tbl_Origin_Name & ".Value  / (SELECT  1 / dbo.tblNumRates.Rate"
                        strSelect += " FROM dbo.tblNumRates "
                        strSelect += " WHERE  dbo.tblNumRates.ID_Acredit = 1 AND  dbo.tblNumRates.RateDate = " & strStartDate & " AND  dbo.tblNumRates.ID_Cur IN ( " & CStr(CType(Measures(i), StructMeasures).getID_Cur_Dest) & " )) "
                    Case 3 'Debit
                        ' Multiplying by 1 / Rate converts the other way. For example, Value 10
                        ' and Rate 4 give 2.5.
                        strSelect += tbl_Origin_Name & ".Value * (SELECT 1 / dbo.tblNumRates.Rate"
                        strSelect += " FROM dbo.tblNumRates "
                        strSelect += " WHERE  dbo.tblNumRates.ID_Acredit = 1 AND  dbo.tblNumRates.RateDate = " & strStartDate & " AND  dbo.tblNumRates.ID_Cur IN ( " & CStr(CType(Measures(i), StructMeasures).getID_Cur_Dest) & " )) "
                    Case 4 'Selected Money
                        ' Multiplies by the ID_Acredit = 1 rate directly. For example, Value 10
                        ' and Rate 4 give 40.
                        strSelect += tbl_Origin_Name & ".Value * (SELECT  dbo.tblNumRates.Rate"
                        strSelect += " FROM dbo.tblNumRates "
                        strSelect += " WHERE  dbo.tblNumRates.ID_Acredit = 1 AND  dbo.tblNumRates.RateDate =" & strStartDate & " AND  dbo.tblNumRates.ID_Cur IN ( " & Measures(i).getID_Cur_Dest & " )) "
                End Select

                If IsComare = True Then
                    strSelect += " ELSE NULL "
                    strSelect += " END "
                    strSelect += " AS '" & Measures(i).getDim_Name & "' ,"

                    ' Each measure's alias is limited to its own number type and its
                    ' comma-separated source currency list, pasted as-is into IN.
                    strWhere += " AND (" & tbl_Origin_Name & ".ID_NumType = " & Measures(i).getTypeMoney & ")"
                    strWhere += " AND (" & tbl_Origin_Name & ".ID_Cur IN ( " & CType(Measures(i), StructMeasures).getID_Cur & "))"
                Else
                    strSelect += " AS '" & Measures(i).getDim_Name & "' ,"

                    strWhere += " AND (" & tbl_Origin_Name & ".ID_NumType = " & Measures(i).getTypeMoney & ")"
                    strWhere += " AND (" & tbl_Origin_Name & ".ID_Cur IN ( " & CType(Measures(i), StructMeasures).getID_Cur & "))"

                    ' Without the CASE wrapping, only the first measure also filters its alias by
                    ' its group list. In CASE mode, groups are tested inside the expression
                    ' instead.
                    If i = 0 Then
                        strWhere += " AND (" & tbl_Origin_Name & ".ID_Group IN ( " & Measures(i).getMoneygroup & "))"
                    End If
                End If

                ' The combined text is searched case-insensitively for tblDataDates0, then
                ' tblDataDates1, then tblDataDates2. The first one found supplies the Dates
                ' column, and tblDataDates is the default. Replace changes every remaining
                ' placeholder in strSelect.
                If InStr(strSelect + strFROM + strWhere, "tblDataDates0", CompareMethod.Text) > 0 Then
                    strSelect = strSelect.Replace(strStartDate, "tblDataDates0.Dates")
                ElseIf InStr(strSelect + strFROM + strWhere, "tblDataDates1", CompareMethod.Text) > 0 Then
                    strSelect = strSelect.Replace(strStartDate, "tblDataDates1.Dates")
                ElseIf InStr(strSelect + strFROM + strWhere, "tblDataDates2", CompareMethod.Text) > 0 Then
                    strSelect = strSelect.Replace(strStartDate, "tblDataDates2.Dates")
                Else
                    strSelect = strSelect.Replace(strStartDate, "tblDataDates.Dates")
                End If

                ' The first measure joins tblOlapNumeric by name; later measures join it under
                ' their alias. Both then link to strLastTblJoin, the previously joined table.
                If i = 0 Then

                    strFROM += " INNER JOIN "
                    strFROM += " " & tbl_Origin_Name

                    ' When the previous table is also a tblOlapNumeric copy, rows must agree on
                    ' group and ID_Acredit as well as data and file. Otherwise only ID_Data and
                    ' ID_File are matched.
                    If InStr(strLastTblJoin, "tblOlapNumeric") > 0 Then
                        strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & tbl_Origin_Name & ".ID_Data "
                        strFROM += " AND " & strLastTblJoin & ".ID_File = " & tbl_Origin_Name & ".ID_File "
                        strFROM += " AND " & strLastTblJoin & ".ID_Group = " & tbl_Origin_Name & ".ID_Group "
                        strFROM += " AND " & strLastTblJoin & ".ID_Acredit = " & tbl_Origin_Name & ".ID_Acredit "
                    Else
                        strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & tbl_Origin_Name & ".ID_Data "
                        strFROM += " AND " & strLastTblJoin & ".ID_File = " & tbl_Origin_Name & ".ID_File "
                    End If

                Else
                    strFROM += " INNER JOIN "
                    strFROM += " " & tbl_Name & " " & tbl_Origin_Name

                    If InStr(strLastTblJoin, "tblOlapNumeric") > 0 Then
                        strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & tbl_Origin_Name & ".ID_Data "
                        strFROM += " AND " & strLastTblJoin & ".ID_File = " & tbl_Origin_Name & ".ID_File "
                        strFROM += " AND " & strLastTblJoin & ".ID_Group = " & tbl_Origin_Name & ".ID_Group "
                        strFROM += " AND " & strLastTblJoin & ".ID_Acredit = " & tbl_Origin_Name & ".ID_Acredit "
                    Else
                        strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & tbl_Origin_Name & ".ID_Data "
                        strFROM += " AND " & strLastTblJoin & ".ID_File = " & tbl_Origin_Name & ".ID_File "
                    End If
                End If
                ' The next measure's join attaches to this alias, chaining all the copies one
                ' after another.
                strLastTblJoin = tbl_Origin_Name
            Next
            ' With at least one measure, each string ends in a comma, which these lines drop.
            ' strSelect is trimmed first because its last piece ends in a comma followed by a
            ' space. An empty string makes Substring throw, and the Catch returns 2.
            strCubeStruc = strCubeStruc.Substring(0, strCubeStruc.Length - 1)
            strInsertInto = strInsertInto.Substring(0, strInsertInto.Length - 1)
            strSelect = strSelect.Trim
            strSelect = strSelect.Substring(0, strSelect.Length - 1)
        Catch ex As Exception
            ' A failure here returns 2, but the shared strings keep whatever was appended before
            ' the exception.
            MsgLogBox.MsgBox(ex, False)
            Measures_MDX = 2

        End Try
    End Function
#End Region
End Class
