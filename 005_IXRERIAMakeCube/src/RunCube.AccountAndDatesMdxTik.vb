Imports IXRERIA.ConClassLib.ConClassLib
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.IDX.IDXClass
Partial Public Class RunCube

#Region "struc parts"

#End Region

#Region " Accounttype cube "
    ''' <summary>
    ''' Appends the opening balance and account dimensions to the cube, insert and select texts,
    ''' then opens the FROM on tblDataAttributes and tblOlapAccounts and starts the WHERE. Returns 0
    ''' on success and 5 if the GenAtt row or the account settings cannot be read.
    ''' </summary>
    Private Function BuildAccountMdx() As Long
        Dim ColIndex As Integer
        Dim A As Integer
        Dim O As String

        ' The opening balance dimension is added in every case, so its one insert column always
        ' pairs with tblDataAttributes.OpenBalance.
        strCubeStruc &= "DIMENSION [Opening_Balance], LEVEL [All] TYPE ALL ,LEVEL[OB],"
        strInsertInto &= "[OB],"
        strSelect &= "tblDataAttributes.OpenBalance,"
        ' With AllDimsInTIK at zero or below, only the opening balance dimension is built, and the
        ' FROM and WHERE below are still added.
        If AllDimsInTIK > 0 Then
            strCubeStruc &= "DIMENSION [AccX], HIERARCHY [AccX],"
            strCubeStruc &= "LEVEL [All] TYPE ALL ,LEVEL[AccX], "

            strCubeStruc &= " DIMENSION [Accounts],HIERARCHY [AccountCodes],"
            strCubeStruc &= " LEVEL [All] TYPE ALL ,LEVEL[AccountCode],"

            strCubeStruc &= " HIERARCHY [AccountNames],LEVEL [All] TYPE ALL ,LEVEL[AccountName],"

            strCubeStruc &= "DIMENSION [SuperSumery],"
            strCubeStruc &= "HIERARCHY [SumeryCode],LEVEL [All] TYPE ALL,"
            strCubeStruc &= "LEVEL[SuperSum1]OPTIONS (SORTBYKEY ),LEVEL[SuperSum2] OPTIONS (SORTBYKEY ),LEVEL[SuperSum3]OPTIONS (SORTBYKEY ),"
            strCubeStruc &= "HIERARCHY [SumeryName],LEVEL [All] TYPE ALL,"
            strCubeStruc &= "LEVEL[SuperSum1Name]OPTIONS (SORTBYKEY ),LEVEL[SuperSum2Name] OPTIONS (SORTBYKEY ),LEVEL[SuperSum3Name] OPTIONS (SORTBYKEY ),"

            ' The insert columns follow the declared levels in order: AccX, account code and name,
            ' then a KEY and a NAME for each of the six SuperSumery levels.
            strInsertInto &= "[AccX].[AccX].[AccX], "
            strInsertInto &= "[Accounts].[AccountCodes].[AccountCode],"
            strInsertInto &= "[Accounts].[AccountNames].[AccountName],"
            strInsertInto &= "[SuperSumery].[SumeryCode].[SuperSum1].KEY, "
            strInsertInto &= "[SuperSumery].[SumeryCode].[SuperSum1].NAME, "
            strInsertInto &= "[SuperSumery].[SumeryCode].[SuperSum2].KEY,"
            strInsertInto &= "[SuperSumery].[SumeryCode].[SuperSum2].NAME,"
            strInsertInto &= "[SuperSumery].[SumeryCode].[SuperSum3].KEY,"
            strInsertInto &= "[SuperSumery].[SumeryCode].[SuperSum3].NAME,"
            strInsertInto &= "[SuperSumery].[SumeryName].[SuperSum1Name].KEY,"
            strInsertInto &= "[SuperSumery].[SumeryName].[SuperSum1Name].NAME,"
            strInsertInto &= "[SuperSumery].[SumeryName].[SuperSum2Name].KEY,"
            strInsertInto &= "[SuperSumery].[SumeryName].[SuperSum2Name].NAME,"
            strInsertInto &= "[SuperSumery].[SumeryName].[SuperSum3Name].KEY,"
            strInsertInto &= "[SuperSumery].[SumeryName].[SuperSum3Name].NAME,"

            strSelect &= "tblIDXAccX.AccXName,"
            strSelect &= " tblOlapAccounts.AccCode,tblOlapAccounts.AccName, "
            ' The code hierarchy uses the SumCode column for both KEY and NAME. The name hierarchy
            ' below pairs each SumCode key with its SumName, so twelve select columns match the
            ' twelve SuperSumery insert columns.
            strSelect &= " tblOlapAccounts.SumCode1,tblOlapAccounts.SumCode1, "
            strSelect &= " tblOlapAccounts.SumCode2,tblOlapAccounts.SumCode2, "
            strSelect &= " tblOlapAccounts.SumCode3,tblOlapAccounts.SumCode3, "
            strSelect &= " tblOlapAccounts.SumCode1,tblOlapAccounts.SumName1, "
            strSelect &= " tblOlapAccounts.SumCode2,tblOlapAccounts.SumName2, "
            strSelect &= " tblOlapAccounts.SumCode3,tblOlapAccounts.SumName3, "
            strCubeStruc &= "DIMENSION [Firma], LEVEL [All] TYPE ALL, LEVEL[Firma],"

            strCubeStruc &= "DIMENSION [RH], LEVEL [All] TYPE ALL ,LEVEL[RH],"

            strCubeStruc &= "DIMENSION [Plbs],  LEVEL [All] TYPE ALL , LEVEL[Plbs],"
            ' These three insert columns pair by position with Firma, PL and the GenAtt column
            ' added below.
            strInsertInto &= "[Firma],[RH],[Plbs],"
            strSelect &= " tblOlapAccounts.Firma,tblOlapAccounts.PL,"
            Dim DV As DataView = ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView
            Dim IncGenAtt As Boolean
            ' A set needs a GenAtt caption row. Without one, DV(0) throws and the call logs the
            ' filter and returns 5.
            DV.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND   Dim_Name ='GenAtt'"
            Try
                IncGenAtt = DV(0)("Include")
            Catch ex As Exception
                Beep()
                LogWrite("Error\NOT FOUND ;" & DV.RowFilter)
                LogWrite(ex)
                Return 5
            End Try
            ' The filter is reset to the set name alone, because DV refers to the shared
            ' DefaultView, which keeps its filter after DV is cleared.
            DV.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            DV = Nothing
            ' Either branch adds exactly one column, so the Plbs insert column stays aligned
            ' whether or not GenAtt is included.
            If IncGenAtt = True Then
                strSelect &= " ISNULL(dbo.tblDataAttributes.GenAtt,'-'),"
            Else
                strSelect &= " '-',"
            End If
        End If

        Dim DV1 As DataView = ClSetCube.DsSetts.tblCrcAccount.DefaultView
        Try

            Dim fltrOP As String
            Dim ColSum As String

            DV1.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            ' Only the first settings row of the set is read. With no row, DV1(0) throws and the
            ' catch returns 5.
            If Len(DV1(0)("Filter_Member")) = 0 Then
                ColSum = ""
            Else
                ColSum = DV1(0)("Filter_Member")
            End If
            If Len(DV1(0)("Prefix")) = 0 Then
                fltrOP = " = "
            Else
                fltrOP = " " & DV1(0)("Prefix") & " "

            End If

            ' Levels 1 to 4 quote the member and double its quotes, while level 5 adds it as it
            ' stands. Example: level 2, an empty prefix and member 10 give
            ' "tblOlapAccounts.Sumcode2  =  '10'".
            Select Case DV1(0)("Filter_Level").ToString
                Case 0
                    ColSum = ""
                Case 1
                    ColSum = "tblOlapAccounts.Sumcode1 " & fltrOP & " '" & ColSum.Replace("'", "''") & "'"
                Case 2
                    ColSum = "tblOlapAccounts.Sumcode2 " & fltrOP & " '" & ColSum.Replace("'", "''") & "'"
                Case 3
                    ColSum = "tblOlapAccounts.Sumcode3 " & fltrOP & " '" & ColSum.Replace("'", "''") & "'"
                Case 4
                    ColSum = "tblOlapAccounts.AccCode " & fltrOP & " '" & ColSum.Replace("'", "''") & "'"
                Case 5
                    ColSum = "tblOlapAccounts.PL " & fltrOP & " " & ColSum
                Case Else
            End Select
            ' The FROM is appended, and tblOlapAccounts is recorded as the last join so the date
            ' join that follows attaches to it on ID_Data and ID_File.
            strFROM &= " FROM tblDataAttributes INNER JOIN "
            strFROM &= " tblOlapAccounts ON "
            strFROM &= " tblDataAttributes.ID_Data = tblOlapAccounts.ID_Data  AND "
            strFROM &= " tblDataAttributes.ID_File = tblOlapAccounts.ID_File "
            strLastTblJoin = "tblOlapAccounts"
            O = "tblOlapAccounts"
            strLastTblJoin = "tblOlapAccounts"
            ' This opens the WHERE, and the later filters here and in Dates_MDX_TIK add to it with
            ' " AND ".
            strWhere += " WHERE tblOlapAccounts.ID_AccX = " & DV1(0)("Filter_AccX")
            If ColSum Is Nothing = False Then
                If Len(ColSum) > 0 Then
                    strWhere &= " AND (" & ColSum & ")"
                End If
            End If
            Dim DVFIRM As DataView = ClSetCube.DsSetts.tblCrCGeneralDimFilter.DefaultView
            DVFIRM.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name = 'Firma'"
            If DVFIRM.Count > 0 Then
                Dim filter As String = ""
                ' A is never assigned, so only the first Firma filter row is read. Its comma list
                ' becomes a quoted IN list, as in AccX_MDX.
                filter += DVFIRM(A)("FilterSyntax")
                filter = String.Join(",", Array.ConvertAll(filter.Split(","c), Function(s As String) s.Trim()))
                filter = filter.Replace("'", "''")
                filter = filter.Replace(",", "','")
                filter = "('" & filter & "')"

                strWhere &= " AND "
                strWhere &= "tblOlapAccounts.Firma in " & filter

            End If
            DVFIRM = Nothing
            ' ColIndex is never assigned, so 0 is passed. The name hierarchy gets merge mode 0 and
            ' the code hierarchy mode 1, both from level 1 and with the caption "All".
            ReturnBalanceColsNAndNames(ColIndex, "SuperSumery].[SumeryName", 1, 0, "All")
            ReturnBalanceColsNAndNames(ColIndex, "SuperSumery].[SumeryCode", 1, 1, "All")

        Catch ex As Exception
            ' Any failure in this block returns 5 without a log entry. Parts already appended to
            ' the query texts stay.
            Return 5
        End Try
        DV1 = Nothing
        Return 0
    End Function

#End Region
    ''' <summary>
    ''' Adds the DATE time dimension and joins tblDataDates to the last joined table. It must run
    ''' after a WHERE has been opened, because its condition starts with " AND ". Returns 5 if the
    ''' date settings cannot be read.
    ''' </summary>
    Private Function Dates_MDX_TIK() As Long

        Dim IncDay As Boolean

        Dim DV3 As DataView = ClSetCube.DsSetts.tblCrCDateType.DefaultView
        Try
            DV3.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            Dim FromDate As Date = DV3(0)("FromDate")
            Dim ToDate As Date = DV3(0)("ToDate")
            DV3.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"

            ' Column 2 of the first date type row is the date type id. The filter below uses it in
            ' both branches.
            TikDateType = DV3(0)(2)
            ClSetCube.DsSetts.tblCrCDatesFields.DefaultView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND  NAME ='DAY' "

            ' With no DAY row, IncDay stays False and no Day level is declared.
            If ClSetCube.DsSetts.tblCrCDatesFields.DefaultView.Count > 0 Then
                IncDay = ClSetCube.DsSetts.tblCrCDatesFields.DefaultView(0)("Include")
            End If
            strCubeStruc &= " DIMENSION [DATE] TYPE TIME,LEVEL [All] TYPE ALL ,"
            strCubeStruc &= " LEVEL[Year] TYPE YEAR, LEVEL [Quarter] TYPE QUARTER, "
            strCubeStruc &= " LEVEL [Month] TYPE MONTH ,"
            If IncDay = True Then strCubeStruc &= " LEVEL [Day] TYPE DAY ,"
            strInsertInto &= "[DATE] , "
            strSelect &= "tblDataDates.Dates,"

            ' tblDataDates becomes the last join, so any table joined later attaches to it.
            strFROM &= " INNER JOIN "
            strFROM &= " tblDataDates "
            strFROM &= " ON  " & strLastTblJoin & ".ID_Data = tblDataDates.ID_Data "
            strFROM &= " AND " & strLastTblJoin & ".ID_File = tblDataDates.ID_File "
            strLastTblJoin = "tblDataDates"

            ' Without chkDates, only the date type restricts the dates. With it, an inclusive
            ' range is added as well.
            If Not DV3(0)("chkDates") Then
                strWhere &= " AND (tblDataDates.ID_DateName = " & TikDateType & ")"
            Else
                ' ToString("s") gives yyyy-MM-ddTHH:mm:ss. Replacing the T gives yyyy-MM-dd
                ' HH:mm:ss, which CONVERT reads with style 102.
                strWhere &= " AND (tblDataDates.Dates >= CONVERT(DATETIME,'" & FromDate.ToString("s").Replace("T", " ") & "', 102) AND tblDataDates.Dates <= CONVERT(DATETIME,'" & ToDate.ToString("s").Replace("T", " ") & "', 102) AND tblDataDates.ID_DateName = " & TikDateType & ")"
            End If

        Catch ex As Exception
            ' A missing date type row or a null FromDate, ToDate or chkDates value throws here,
            ' and the call returns 5.
            Return 5
        End Try
        DV3 = Nothing
        Return 0
    End Function

End Class
