' Builds the accounts part of an OLAP cube definition and the SQL query that feeds it, by
' appending text to the shared class strings strCubeStruc, strInsertInto, strSelect, strFROM and
' strWhere. Settings come from DataViews in ClSetCube.DsSetts, each filtered by Setname. General
' dimensions are read first, then one account dimension is built per account setting, with levels
' from the account field table. Since every string is only appended to, earlier steps may already
' have filled them, and strLastTblJoin carries the last joined table alias from one join to the
' next.
Imports IXRERIA.UTILS
Imports System.Data.SqlClient
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Lang
Imports System.Math

Partial Public Class RunCube

    ''' <summary>
    ''' Returns 0 when done (also when the set has no account settings), 1 when the general
    ''' dimension captions cannot be read, and 2 when account settings or their fields cannot be
    ''' read; the shared strings keep whatever was appended before the failure.
    ''' </summary>
    Private Function AccX_MDX() As Long
        Dim i As Byte
        Dim j As Integer
        Dim AccX, field As Integer
        Dim AccXTbl As String = ""
        Dim filt As String
        Dim AccXFilt As String = ""
        Dim AccXchng As Boolean
        Dim kk, ja As Integer
        Dim arrFields() As String

        With ClSetCube.DsSetts.tblCrcAccount.DefaultView
            ' Single quotes are doubled so the name stays one RowFilter literal, e.g. O'Neil
            ' becomes 'O''Neil'.
            .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            If .Count > 0 Then
                .Sort = "Filter_AccX ASC"
                AccX = .Item(0).Item(1)
                ' The first row after sorting has the lowest Filter_AccX; in GL2 mode a positive
                ' value gives a suffixed alias, e.g. 3 gives tblOlapAccounts3.
                If UseGl2Mode = True Then
                    AccXTbl = "tblOlapAccounts"
                    If AccX > 0 Then AccXTbl = "tblOlapAccounts" & AccX
                Else
                    AccXTbl = "tblOlapAccounts"
                End If
            End If
        End With

        With ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView
            Try
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
                ' Cleared first so a repeated call does not add the same dimensions twice.
                GeneralDims.Clear()
                For field = 0 To .Count - 1
                    ' Only included rows count; the two money entries only set captions, and only
                    ' Firma becomes a general dimension.
                    If .Item(field).Item("Include") = True Then
                        Select Case .Item(field).Item("Dim_Name").ToString
                            Case "Money Group"
                                MoneySet = .Item(field).Item("Caption")
                            Case "MoneyRates"
                                MoneyRates = .Item(field).Item("Caption")
                            Case "Firma"
                                GeneralDims.Add(New StructGeneral(.Item(field).Item("Include"), .Item(field).Item(1), .Item(field).Item(2), .Item(field).Item("IncFilter"), .Item(field).Item("FilterField"), 0))
                        End Select
                    End If
                Next
            Catch e As Exception
                ' Reports the full exception text and stops before any cube or query text is
                ' appended.
                MsgLogBox.MsgBox(e.ToString, MsgBoxStyle.Critical, "AccX_Mdx")
                Return 1
            End Try
        End With

        ' Each general dimension gets an All level plus one level named by its caption, one insert
        ' target and one select column aliased with the same caption.
        For field = 0 To GeneralDims.Count - 1
            i += 1
            strCubeStruc += " DIMENSION [" & GeneralDims.Item(field).GetCaption & "],"
            strCubeStruc += "  LEVEL [All] TYPE ALL,"
            strCubeStruc += "  LEVEL [" & GeneralDims.Item(field).GetCaption & "],"
            strInsertInto += "[" & GeneralDims.Item(field).GetCaption & "].[" & GeneralDims.Item(field).GetCaption & "],"
            strSelect += "tblOlapAccounts." & GeneralDims.Item(field).GetName & " AS '" & GeneralDims.Item(field).GetCaption & "', "
        Next

        'Check join: FROM + WHERE
        If GeneralDims.Count > 0 Then
            ' An empty FROM makes tblOlapAccounts the base table; otherwise it is joined to
            ' tblBalances, which must already be in strFROM.
            If strFROM Is Nothing Or Len(strFROM) = 0 Then
                strFROM += " FROM tblOlapAccounts "
            Else
                strFROM += " INNER JOIN "
                strFROM += " tblOlapAccounts "
                strFROM += " ON tblBalances.SumCode1 = tblOlapAccounts.SumCode1"
                strFROM += " AND tblBalances.ID_AccX = tblOlapAccounts.ID_AccX"
            End If
            ' Later account joins check this value to decide whether to chain onto tblOlapAccounts
            ' or onto tblBalances.
            strLastTblJoin = "tblOlapAccounts"

            With ClSetCube.DsSetts.tblCrCGeneralDimFilter.DefaultView
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name = 'Firma'"
                If .Count > 0 Then
                    Dim filt2 = ""
                    ' j is not assigned in this method, so it is 0 and only the first matching
                    ' filter row is used.
                    filt2 += .Item(j).Item("FilterSyntax")
                    filt2 = String.Join(",", Array.ConvertAll(filt2.Split(","c), Function(s As String) s.Trim()))
                    ' Quotes are doubled before commas are expanded, otherwise the added
                    ' quotes would be doubled too. Example: A1,B'2 becomes ('A1','B''2'), and
                    ' "A, B" becomes ('A','B').
                    filt2 = filt2.Replace("'", "''")
                    filt2 = filt2.Replace(",", "','")
                    filt2 = "('" & filt2 & "')"
                    ' strWhere must not be Nothing here, because Trim is called on it.
                    If Len(strWhere.Trim) = 0 Then
                        strWhere += " WHERE "
                    Else
                        strWhere += " AND "
                    End If
                    strWhere += "tblOlapAccounts.Firma in " & filt2
                End If
            End With
        End If

        ' AccX settings are read again into AccXSettings, sorted by Filter_AccX, so rows sharing
        ' an AccX value sit next to each other.
        With ClSetCube.DsSetts.tblCrcAccount.DefaultView
            If Len(AccXTbl) = 0 Then AccXTbl = "tblOlapAccounts"

            Try
                Dim levelX As Integer
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
                ' With no account settings, only the general dimensions have been added and the
                ' method ends successfully.
                If .Count = 0 Then Return 0
                .Sort = "Filter_AccX ASC"
                AccXSettings.Clear()
                For levelX = 0 To .Count - 1
                    Dim bIncludeBalance As Boolean

                    ' A missing balance flag counts as not included.
                    If IsDBNull(.Item(levelX).Item(6)) Then
                        bIncludeBalance = False
                    Else
                        bIncludeBalance = .Item(levelX).Item(6)
                    End If
                    'Load settings (1AccX 2Lvl 3Pref 4Part 5Val 6Bil)
                    AccXSettings.Add(New StructAccount(.Item(levelX).Item(0), .Item(levelX).Item(1), .Item(levelX).Item(2), .Item(levelX).Item(3), .Item(levelX).Item(5), bIncludeBalance))
                Next
                ' Restarts from the lowest AccX; AccXchng stays False for the first setting, so
                ' the first setting never takes the change branch further down.
                AccX = AccXSettings.Item(0).getFilter_AccX
                AccXchng = False

            Catch e As Exception
                MsgLogBox.MsgBox(e.ToString, MsgBoxStyle.Critical, "AccX_Mdx")
                Return 2
            End Try
        End With

        'Bind AccX Fields
        arrFields = {"SumCode1", "SumCode2", "SumCode3", "AccCode", "AccAtt", "PL"}

        'cyklus pres settings
        For kk = 0 To AccXSettings.Count - 1
            Dim start, lenght As Integer

            ' AccXchng is True only for the first setting of each new Filter_AccX group, e.g.
            ' values 1,1,2 give False, False, True.
            If kk <> 0 Then
                If AccX = AccXSettings(kk).getFilter_AccX Then
                    AccXchng = False
                Else
                    AccX = AccXSettings(kk).getFilter_AccX
                    AccXchng = True
                End If
            End If


            ' Every setting starts from the base name; the GL2 suffix is applied per level further
            ' down.
            If kk = 0 Then
                AccXTbl = "tblOlapAccounts"
            Else
                If UseGl2Mode = True Then
                    AccXTbl = "tblOlapAccounts"
                Else
                    AccXTbl = "tblOlapAccounts"
                End If
            End If


            With ClSetCube.DsSetts.tblCrCAccountFields.DefaultView
                Try
                    Dim levelAccX As Integer
                    ' The view keeps this filter and the Order_ID sort for the caption lookups
                    ' below.
                    .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name = '" & AccXSettings(kk).getDim_Name & "'"
                    .Sort = "Order_ID"
                    AccXFields.Clear()
                    'Load fields' names
                    For ja = 0 To UBound(arrFields)
                        ' The outer loop over arrFields fixes the level order, so the fields
                        ' follow SumCode1, SumCode2, SumCode3, AccCode, AccAtt, PL rather than
                        ' Order_ID.
                        For levelAccX = 0 To .Count - 1
                            If StrComp(.Item(levelAccX).Item(0), arrFields(ja), CompareMethod.Text) = 0 Then
                                ' Column 1 must be True for the field to become a level; name
                                ' matching is case-insensitive.
                                If .Item(levelAccX).Item(1) = True Then
                                    AccXFields.Add(New StructAccountFields(.Item(levelAccX).Item("Level_Name"), .Item(levelAccX).Item("Include"), .Item(levelAccX).Item("Level_Caption"), .Item(levelAccX).Item(3), .Item(levelAccX).Item("Order_ID"), .Item(levelAccX).Item("Merge_ID")))
                                End If
                            End If
                        Next
                    Next
                    ' An empty AccXFields throws here and is caught below, returning 2, so every
                    ' built dimension has at least one level.
                    Select Case AccXFields.Item(0).getLevelName.ToString
                        Case "SumCode1"
                            start = 1
                            lenght = AccXFields.Item(0).getMerge_Name_Num
                        Case "SumCode2"
                            start = 2
                            lenght = AccXFields.Item(0).getMerge_Name_Num
                        Case "SumCode3"
                            start = 3
                            lenght = AccXFields.Item(0).getMerge_Name_Num
                        Case Else
                            start = 4
                    End Select
                    ' Only a SumCode first level yields balance columns, with its position 1 to 3
                    ' and its merge value passed as length.
                    If start < 4 Then 'If balance included
                        If AccXSettings.Item(kk).getIncludeBalance = True Then
                            ' The caption passed is the first row of the Order_ID-sorted view,
                            ' which need not be the same row as AccXFields.Item(0).
                            ReturnBalanceColsNAndNames(AccX, AccXFields.Item(0).getDim_Name, start, lenght, .Item(0).Item("Level_Caption"))
                        End If
                    End If
                Catch e As Exception
                    MsgLogBox.MsgBox(e, MsgBoxStyle.Critical, "AccX_Mdx", False)
                    Return 2
                End Try
            End With


            With ClSetCube.DsSetts.tblCrCAccountFields.DefaultView
                .Sort = "Order_ID"

                'Create Levels A Whole Structure
                Dim AccNamePREF As String
                ' The top All level of each account dimension is named after the caption of the
                ' lowest Order_ID field.
                AccNamePREF = ClSetCube.DsSetts.tblCrCAccountFields.DefaultView().Item(0).Item("Level_Caption")

                strCubeStruc += " DIMENSION [" & AccXSettings.Item(kk).getDim_Name & "],"
                strCubeStruc += "  LEVEL [" & AccNamePREF & "] TYPE ALL,"     '-- hladina name 
            End With

            'Create Condition Filt
            filt = AccXSettings.Item(kk).getPrefix
            If Len(filt.Trim) = 0 Then
                filt = " = "
            Else
                filt = " " & filt & " "
            End If

            ' The result starts with a dot and is appended to the table alias at the end of this
            ' iteration; any level outside 0 to 5 leaves AccXFilt as the previous setting left it.
            Select Case CInt(AccXSettings.Item(kk).getFilter_Level)
                Case 0 'none
                    AccXFilt = ""
                Case 1
                    AccXFilt = ".Sumcode1 " & filt & " " & AccXSettings.Item(kk).getFilter_Member
                Case 2
                    AccXFilt = ".Sumcode2 " & filt & " " & AccXSettings.Item(kk).getFilter_Member
                Case 3
                    AccXFilt = ".Sumcode3 " & filt & " " & AccXSettings.Item(kk).getFilter_Member
                ' Only AccCode is quoted, with inner quotes doubled, e.g. member A'1 gives
                ' .AccCode  =  'A''1'; the other levels insert the member unquoted.
                Case 4
                    AccXFilt = ".AccCode " & filt & " '" & Replace(CStr(AccXSettings.Item(kk).getFilter_Member), "'", "''") & "'"
                Case 5
                    AccXFilt = ".PL " & filt & " " & AccXSettings.Item(kk).getFilter_Member
            End Select

            'Bind ACCX levels with tblOlapAccounts
            For field = 0 To AccXFields.Count - 1
                ' Set once, from the first level of the first setting, before the GL2 suffix is
                ' applied, so both columns always use tblOlapAccounts.
                If kk = 0 And field = 0 Then
                    AccInActName = AccXTbl & ".AccName "
                    AccInActNum = AccXTbl & ".AccCode "
                End If

                ' Each level adds one KEY and one NAME insert target, which line up with the key
                ' and name select columns added below.
                strCubeStruc += "  LEVEL [" & AccXFields.Item(field).getLevelCaption & "] OPTIONS (SORTBYKEY " & "" & "),"
                strInsertInto += "[" & AccXSettings.Item(kk).getDim_Name & "].[" & AccXFields.Item(field).getLevelCaption & "].KEY, "
                strInsertInto += "[" & AccXSettings.Item(kk).getDim_Name & "].[" & AccXFields.Item(field).getLevelCaption & "].NAME, "

                ' Code columns map to their name columns, e.g. SumCode2 to SumName2 and AccCode to
                ' AccName; AccAtt and PL stay unchanged.
                Dim tempName As String = CStr(AccXFields.Item(field).getLevelName)
                tempName = tempName.Replace("Code", "Name")

                ' Settings with the same AccX get the same alias, e.g. tblOlapAccounts2, so they
                ' all read from one joined table.
                If UseGl2Mode = True Then
                    If AccX > 0 Then AccXTbl = "tblOlapAccounts" & AccX
                End If

                If NotKey = False Then
                    strSelect += AccXTbl & "." & AccXFields.Item(field).getLevelName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & " " & "KEY" & "', "
                Else
                    ' With NotKey set, key columns of AccAtt, AccCode or any level name containing
                    ' PL are written with a leading --.
                    If AccXFields.Item(field).getLevelName.ToString.IndexOf("AccAtt") >= 0 Or AccXFields.Item(field).getLevelName.ToString.IndexOf("AccCode") >= 0 Or AccXFields.Item(field).getLevelName.ToString.IndexOf("PL") >= 0 Then
                        strSelect += "--" & AccXTbl & "." & AccXFields.Item(field).getLevelName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & " " & "KEY" & "', "
                    Else
                        strSelect += AccXTbl & "." & AccXFields.Item(field).getLevelName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & " " & "KEY" & "', "
                    End If
                End If

                ' The merge value picks the name column: 0 name, 1 code, 2 name then code, 3 code
                ' then name, and 4 or 5 the name, with 3 to 5 prefixed by NCHAR(8207); any other
                ' value adds no name column.
                Select Case CInt(AccXFields.Item(field).getMerge_Name_Num)
                    Case 0
                        strSelect += AccXTbl & "." & tempName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & "" & "', "
                    Case 1
                        strSelect += AccXTbl & "." & AccXFields.Item(field).getLevelName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & "" & "', "
                    Case 2
                        ' Example: SumCode2 with merge 2 in dimension Acc, caption Group gives
                        ' tblOlapAccounts.SumName2 +  ' ' + tblOlapAccounts.SumCode2 AS 'Acc
                        ' Group'.
                        strSelect += AccXTbl & "." & tempName & " +  ' ' + " & AccXTbl & "." & AccXFields.Item(field).getLevelName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & "" & "', "
                    Case 3
                        strSelect += "NCHAR(8207) + " & AccXTbl & "." & AccXFields.Item(field).getLevelName & " + ' ' + " & AccXTbl & "." & tempName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & "" & "', "
                    Case 4
                        strSelect += "NCHAR(8207) + " & AccXTbl & "." & tempName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & "" & "', "
                    Case 5
                        strSelect += "NCHAR(8207) + " & AccXTbl & "." & tempName & " AS '" & AccXSettings.Item(kk).getDim_Name & " " & AccXFields.Item(field).getLevelCaption & "" & "', "
                    Case Else
                End Select

            Next

            'From First Add tblBalance and Account table
            If kk = 0 Then
                ' With no FROM yet, the first account table becomes the base, e.g. GL2 with AccX 2
                ' gives FROM tblOlapAccounts AS tblOlapAccounts2 WHERE tblOlapAccounts2.ID_AccX =
                ' 2; outside GL2 no ID_AccX condition is added.
                If strFROM Is Nothing Or Len(strFROM) = 0 Then
                    strFROM += " FROM tblOlapAccounts AS " & AccXTbl
                    strLastTblJoin = AccXTbl

                    If UseGl2Mode = True Then
                        If Len(strWhere.Trim) = 0 Then
                            strWhere += " WHERE " & AccXTbl & ".ID_AccX = " & AccXSettings.Item(kk).getFilter_AccX
                        Else
                            strWhere += " AND " & AccXTbl & ".ID_AccX = " & AccXSettings.Item(kk).getFilter_AccX
                        End If

                    End If
                Else
                    ' If the general dimensions left tblOlapAccounts as the last join, it is
                    ' reused and only its ID_AccX is filtered. A suffixed alias is joined to
                    ' it on ID_Data and ID_File first.
                    If strLastTblJoin = "tblOlapAccounts" Then
                        If AccXTbl <> strLastTblJoin Then
                            strFROM += " INNER JOIN "
                            strFROM += " tblOlapAccounts " & AccXTbl
                            strFROM += " ON tblOlapAccounts.ID_Data = " & AccXTbl & ".ID_Data"
                            strFROM += " AND tblOlapAccounts.ID_File = " & AccXTbl & ".ID_File"
                        End If
                        strLastTblJoin = AccXTbl
                        If Len(strWhere.Trim) = 0 Then
                            strWhere += " WHERE "
                        Else
                            strWhere += " AND "
                        End If

                        strWhere += AccXTbl & ".ID_AccX = " & AccXSettings.Item(kk).getFilter_AccX
                    Else
                        ' Otherwise the account table is joined to tblBalances on SumCode1 and
                        ' ID_AccX, so the earlier FROM must contain tblBalances.
                        strFROM += " INNER JOIN "
                        strFROM += " tblOlapAccounts " & AccXTbl
                        strFROM += " ON tblBalances.SumCode1 = " & AccXTbl & ".SumCode1"
                        strFROM += " AND tblBalances.ID_AccX = " & AccXTbl & ".ID_AccX"

                        If Len(strWhere.Trim) = 0 Then
                            strWhere += " WHERE "
                        Else
                            strWhere += " AND "
                        End If
                        strWhere += AccXTbl & ".ID_AccX = " & AccXSettings.Item(kk).getFilter_AccX
                        strLastTblJoin = AccXTbl
                    End If
                End If
            Else
                'Check save member and dimension
                If AccXchng = True Then

                    ' Only in GL2 mode is a new alias joined, onto the last joined table by
                    ' ID_Data and ID_File; outside GL2 the alias is still tblOlapAccounts, so only
                    ' the ID_AccX condition is added.
                    If UseGl2Mode = True Then
                        strFROM += " INNER JOIN "
                        If strLastTblJoin = "tblOlapAccounts" Then
                            strFROM += " tblOlapAccounts " & AccXTbl
                            strFROM += " ON tblOlapAccounts.ID_Data = " & AccXTbl & ".ID_Data"
                            strFROM += " AND tblOlapAccounts.ID_File = " & AccXTbl & ".ID_File"
                        Else
                            strFROM += " tblOlapAccounts " & AccXTbl
                            strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & AccXTbl & ".ID_Data "
                            strFROM += " AND " & strLastTblJoin & ".ID_File = " & AccXTbl & ".ID_File "
                        End If
                    End If

                    If Len(strWhere.Trim) = 0 Then
                        strWhere += " WHERE "
                    Else
                        strWhere += " AND "
                    End If
                    strWhere += "  (" & AccXTbl & ".ID_AccX = " & AccXSettings.Item(kk).getFilter_AccX & ")"
                    ' Settings that repeat the same AccX skip this block and reuse this alias,
                    ' which avoids joining the same alias name twice.
                    strLastTblJoin = AccXTbl
                End If
            End If

            ' An empty filter (level 0) is skipped; otherwise it is qualified with the alias, e.g.
            ' (tblOlapAccounts2.Sumcode1  =  5).
            If AccXFilt.Length > 1 Then
                If Len(strWhere.Trim) = 0 Then
                    strWhere += " WHERE "
                Else
                    strWhere += " AND "
                End If
                strWhere += "(" & AccXTbl & AccXFilt & ")"
            End If
        Next

        ' Reached after every setting has added its dimension, levels, select columns and
        ' conditions.
        Return 0
    End Function

End Class
