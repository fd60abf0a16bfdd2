' Builds the observation ("ActX"/OBS) part of a cube definition and its SQL source query by
' appending text to the shared class strings strCubeStruc, strInsertInto, strSelect, strFROM and
' strWhere. Obs_MDX_TIK reads activity settings from the DsSetts tables to pick the observation
' table and a filter. It then adds dimension and level declarations, insert targets and select
' columns in matching order, and joins that table onto whatever table strLastTblJoin names.
' getWhere separately appends attribute and money-group filters to strWhere. SqlText and
' SqlNumberList prepare the setting values for embedding in that SQL.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports IXRERIA.DefineCube
Imports IXRERIA.ConClassLib


Partial Public Class RunCube



    ''' <summary>
    ''' Appends ActX/OBS dimensions, optional level, cost center, activity and TiK dimensions, and
    ''' the join and filter for the chosen observation table to the shared query strings. Its result
    ''' is always 0.
    ''' </summary>
    Private Function Obs_MDX_TIK() As Long


        Dim levelsNum As Integer = 0
        Dim ActXDims As String

        ' Filled in but not read afterwards in this method.
        Dim OBSDims(10) As String
        OBSDims(0) = "ActAtt"
        OBSDims(1) = "ActCode"
        OBSDims(2) = "CCrank"
        OBSDims(3) = "L1"
        OBSDims(4) = "L2"
        OBSDims(5) = "L3"
        OBSDims(6) = "L4"
        OBSDims(7) = "L5"
        OBSDims(8) = "L6"
        OBSDims(9) = "L7"
        OBSDims(10) = "L8"


        Dim k As Integer
        Dim j As Integer

        Dim tblOBS As String

        Dim numbertOBSDims As Integer

        Dim TopOBSLevel As Integer

        ' The returned count sets how many L columns and Level dimensions are emitted further down
        ' when AllDimsInTIK > 0.
        numbertOBSDims = ReturnOBSColsNAndNames_TIK()
        TopOBSLevel = ReturnTopOBsLEvel_TIK()

        Dim DvActX As DataView
        DvActX = ClSetCube.DsSetts.tblCrCActivities.DefaultView
        DvActX.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
        ' A set with no activity row counts as "strong" on activity, which selects
        ' tblOlapObsActStronger.
        If DvActX.Count = 0 Then
            TikAccActStrong = True
        Else
            TikAccActStrong = DvActX.Item(0)("Strongs")
        End If

        DvActX = Nothing

        If TikAccActStrong = False Then
            tblOBS = "tblOlapObsAccStronger"


        Else
            tblOBS = "tblOlapObsActStronger"
        End If

        Dim oldobs As String = ""
        Dim oldActX As Integer = 0


        ' The view is shared DefaultView state, so the filter is reapplied before building the
        ' ActX/observation filter.
        DvActX = ClSetCube.DsSetts.tblCrCActivities.DefaultView
        DvActX.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"


        If DvActX.Count = 0 Then
            strActXObsNameFilter = ""
        Else


            ' Each row adds a "(ID_ActX = n) AND (ObsName = 'x')" pair, joined by OR. Because SQL
            ' binds AND tighter than OR, each pair and any level condition added right after it
            ' group together. Two rows (3,'1') and (4,'2') give " AND ( (…ID_ActX = 3) AND
            ' (…ObsName = '1')  OR (…ID_ActX = 4) AND (…ObsName = '2'))".
            strActXObsNameFilter = " AND ("
            For k = 0 To DvActX.Count - 1

                ' Setting the sort at k = 0 comes before the first Item read, so rows are walked
                ' grouped by Filter_Actx, then Filter_Obs.
                DvActX.Sort = "Filter_Actx,Filter_Obs"
                ' A row repeating the previous Filter_Obs/Filter_Actx pair only adds its
                ' ActX/ObsName pair. The extra level condition is added once, on the first row of
                ' each pair.
                If oldobs = DvActX.Item(k)("Filter_Obs") And oldActX = DvActX.Item(k)("Filter_Actx") Then
                    If k <> 0 Then
                        strActXObsNameFilter += " OR (" & tblOBS & ".ID_ActX = " & DvActX.Item(k).Item(2) & ") AND (" & tblOBS & ".ObsName = '" & SqlText(DvActX.Item(k).Item(3)) & "')"
                    Else
                        strActXObsNameFilter += " (" & tblOBS & ".ID_ActX = " & DvActX.Item(k).Item(2) & ") AND (" & tblOBS & ".ObsName = '" & SqlText(DvActX.Item(k).Item(3)) & "') "
                    End If

                Else

                    oldobs = DvActX.Item(k)("Filter_Obs")
                    oldActX = DvActX.Item(k)("Filter_Actx")
                    If k <> 0 Then
                        strActXObsNameFilter += " OR (" & tblOBS & ".ID_ActX = " & DvActX.Item(k).Item(2) & ") AND (" & tblOBS & ".ObsName = '" & SqlText(DvActX.Item(k).Item(3)) & "')"
                    Else
                        strActXObsNameFilter += " (" & tblOBS & ".ID_ActX = " & DvActX.Item(k).Item(2) & ") AND (" & tblOBS & ".ObsName = '" & SqlText(DvActX.Item(k).Item(3)) & "') "
                    End If

                    ' The sixth column holds a value and the fifth picks the column it is matched
                    ' against. 0 matches CCname, 1 to 8 match L1..L8 (for example 3 and 'X' give
                    ' "AND (…L3 = 'X')"), and any other number matches ActCode.
                    If Len(DvActX.Item(k).Item(5)) > 0 Then

                        Select Case CInt(DvActX.Item(k).Item(4))


                            Case 0
                                strActXObsNameFilter += " AND (" & tblOBS & ".CCname  = '" & SqlText(DvActX.Item(k).Item(5)) & "')"

                            Case 1 To 8
                                strActXObsNameFilter += " AND (" & tblOBS & ".L" & CInt(DvActX.Item(k).Item(4)) & " = '" & SqlText(DvActX.Item(k).Item(5)) & "')"

                            Case Else

                                strActXObsNameFilter += " AND (" & tblOBS & ".ActCode = '" & SqlText(DvActX.Item(k).Item(5)) & "' )"
                        End Select

                    End If


                End If


            Next

            strActXObsNameFilter += ")"
        End If

        DvActX = Nothing


        ActXDims = ""

        strCubeStruc += " DIMENSION [ActX],HIERARCHY [OBSx],"
        strCubeStruc += " LEVEL [All] TYPE ALL ,LEVEL[OBS],LEVEL[NumOBS],"
        strCubeStruc += " DIMENSION [ActX],HIERARCHY [xlFile],"
        strCubeStruc += " LEVEL [All] TYPE ALL ,LEVEL[OBSFile],LEVEL[File],"

        strInsertInto += "[ActX].[OBSx].[OBS],[ActX].[OBSx].[NumOBS],"
        strInsertInto += "[ActX].[xlFile].[OBSFile],[ActX].[xlFile].[File],"


        strSelect += "tblIDXTikXlFileName.ActXName, "
        ' CubeType is compared after trimming. Type 1 keeps the raw ObsName. Otherwise "-1" is
        ' stripped and "OBS" prefixed, so "5-1" becomes "OBS5".
        If (CubeType.Trim = 1) Then
            strSelect += tblOBS & ".ObsName AS ObsNum, "
        Else
            strSelect += "'OBS' + REPLACE(" & tblOBS & ".ObsName,'-1','') AS ObsNum, "
        End If


        strSelect += "tblIDXTikXlFileName.ActXName + ' ' + " & tblOBS & ".ObsName AS ObsNum1,"
        strSelect += "tblIDXTikXlFileName.TikXlFileName,"


        ' Levels are emitted from the highest down to 1 in the structure, the insert list and the
        ' select list alike. The three strings line up by position, so the loops must keep the
        ' same direction and the same levelsNum.
        If AllDimsInTIK > 0 Then
            strCubeStruc += " DIMENSION [OBS] , LEVEL [All] TYPE ALL,"
            levelsNum = numbertOBSDims
            For j = levelsNum To 1 Step -1
                strCubeStruc += " LEVEL[Level" & j & "],"

            Next

            strCubeStruc += " DIMENSION [Cost_Centers],  LEVEL [All] TYPE ALL, LEVEL[Cost_Center],"
            strCubeStruc += " DIMENSION [Activities], HIERARCHY [ActivityCodes],"
            strCubeStruc += " LEVEL [All] TYPE ALL ,LEVEL[ActivityCode],"


            strCubeStruc += " HIERARCHY [ActivityNames],LEVEL [All] TYPE ALL ,"
            strCubeStruc += " LEVEL[ActivityName],"

        End If

        If AllDimsInTIK > 0 Then
            strCubeStruc += " DIMENSION [ActAtt],LEVEL [All] TYPE ALL ,LEVEL[ActAtt],"

            For j = levelsNum To 1 Step -1
                strInsertInto += " [Level" & j & "],"
            Next

            strInsertInto += "[Cost_Center],"

            strInsertInto += "[Activities].[ActivityCodes].[ActivityCode],"
            strInsertInto += "[Activities].[ActivityNames].[ActivityName],"
            strInsertInto += "[ActAtt].[ActAtt],"


            For j = levelsNum To 1 Step -1
                strSelect += tblOBS & ".L" & j & ","
            Next
            strSelect += tblOBS & ".CCName,"
            strSelect += tblOBS & ".ActCode," & tblOBS & ".ActName,"
        End If


        If AllDimsInTIK > 0 Then
            strSelect += tblOBS & ".ActAtt,"
        End If

        strFROM += " INNER JOIN "
        strFROM += tblOBS & " "
        ' Joins on both ID_Data and ID_File to the table joined last. The method therefore relies
        ' on strLastTblJoin being set already, and it moves that name on to the observation table
        ' so later joins attach to it.
        strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & tblOBS & ".ID_Data "
        strFROM += " AND " & strLastTblJoin & ".ID_File = " & tblOBS & ".ID_File "

        strLastTblJoin = tblOBS


        ' The filter starts with " AND", so it is appended to strWhere as-is, with no WHERE added
        ' here.
        strWhere += strActXObsNameFilter

        If TikReport = True Then
            Dim DSView2 As DataView = ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView
            DSView2.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND   Dim_Name ='GenAtt'"
            ' Item(0) requires a GenAtt caption row for the set; with none, reading it raises an
            ' exception.
            Dim Include As Boolean = DSView2.Item(0).Item("Include")

            ' Resets the shared view filter to the whole set before releasing the reference, so
            ' later users of DefaultView do not see only the GenAtt row.
            DSView2.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            DSView2 = Nothing


            If Include = True Then
                strCubeStruc += " DIMENSION [TiK],  LEVEL [All] TYPE ALL, LEVEL[TiK],"
                strInsertInto += "[TiK],"

                ' TiK is one tab-separated (NCHAR(9)) string of account, cost center, activity, PL
                ' flag, GenAtt and Firma fields. If any part is NULL, the whole value becomes NULL
                ' under normal SQL Server concatenation, except GenAtt, which ISNULL turns into
                ' '-'.
                strSelect += " tblOlapAccounts.SumCode3 + NCHAR(9) + " & _
                                       " tblOlapAccounts.SumName3 + NCHAR(9) + " & _
                                       " tblOlapAccounts.AccCode + NCHAR(9) + " & _
                                       " tblOlapAccounts.AccName + NCHAR(9) + " & _
                                      tblOBS & ".CCName + NCHAR(9) + " & _
                                      tblOBS & ".ActCode + NCHAR(9) + " & _
                                      tblOBS & ".ActName + NCHAR(9) + " & _
                                      "  cast(tblOlapAccounts.PL as char(1)) + NCHAR(9) + " & _
                                    " ISNULL(dbo.tblDataAttributes.GenAtt,'-') + NCHAR(9) + " & _
                                    " + tblOlapAccounts.Firma AS TiK, "

            Else
                strCubeStruc += " DIMENSION [TiK],  LEVEL [All] TYPE ALL, LEVEL[TiK],"
                strInsertInto += "[TiK],"

                ' Same TiK layout as above, but with a literal '-' in the GenAtt slot when GenAtt
                ' is not included.
                strSelect += " tblOlapAccounts.SumCode3 + NCHAR(9) + " & _
                                         " tblOlapAccounts.SumName3 + NCHAR(9) + " & _
                                         " tblOlapAccounts.AccCode + NCHAR(9) + " & _
                                         " tblOlapAccounts.AccName + NCHAR(9) + " & _
                                        tblOBS & ".CCName + NCHAR(9) + " & _
                                        tblOBS & ".ActCode + NCHAR(9) + " & _
                                        tblOBS & ".ActName + NCHAR(9) + " & _
                                        "  cast(tblOlapAccounts.PL as char(1)) + NCHAR(9) + " & _
                                    " '-' + NCHAR(9) + " & _
                                    " + tblOlapAccounts.Firma AS TiK, "
            End If
        End If


        Return 0


    End Function

    ''' <summary>
    ''' Returns the highest digit among included two-character Level_Name values for the set, so L2,
    ''' L5 and L3 give 5. A result below 1 becomes 8. When there are no rows, ExecuteScalar returns
    ''' DBNull, the conversion to Integer throws, and the Catch returns 1. It also clears ObsHeaders
    ''' as a side effect.
    ''' </summary>
    Private Function ReturnTopOBsLEvel_TIK() As Long

        Dim sqlBTIK1 As New SqlConnection
        Try
            ObsHeaders.Clear()
            sqlBTIK1.ConnectionString = ClSetCube.ConnectionString
            sqlBTIK1.Open()
            Dim sqlStr As String


            ' MAX works on the one-character text here, which orders like the digits 0-9.
            sqlStr = " SELECT MAX(RIGHT(Level_Name,1)) " & _
                  " FROM tblCrCActivityFields  " & _
                         "  WHERE  ((LEN(Level_Name) = 2) AND (Include = 1) AND  (SetName= @SetName))"

            Dim sqlCmdBTIK1 As New SqlCommand(sqlStr, sqlBTIK1)
            sqlCmdBTIK1.Parameters.AddWithValue("@SetName", Setname)

            Dim Levels As Integer = sqlCmdBTIK1.ExecuteScalar()

            If Levels < 1 Then
                Levels = 8
            End If

            ReturnTopOBsLEvel_TIK = Levels


            sqlBTIK1.Close()


        Catch ex As Exception
            sqlBTIK1.Close()
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Appends up to four IN filters (Extra, GenAtt, OpenBalance, Money Group), each taken from
    ''' that set's tblCrCGeneralDimFilter row. The seventh column of the matching caption row being
    ''' "&lt;&gt;" (case-insensitive) turns the filter into NOT IN. The first filter added to an
    ''' empty strWhere opens it with WHERE, and every later one uses AND.
    ''' </summary>
    Public Sub getWhere()

        Dim i As Integer
        Dim txt As String
        Dim txtx As String

        Dim DSView As DataView


        DSView = ClSetCube.DsSetts.tblCrCGeneralDimFilter.DefaultView

        DSView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'Extra' "

        If DSView.Count > 0 Then
            ' This changes the shared caption DefaultView filter and leaves it set to this
            ' dimension.
            ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'Extra' "

            If StrComp(ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.Item(0).Item(6), "<>", vbTextCompare) = 0 Then
                txt = " NOT "
            Else
                txt = "  "
            End If

            If Len(strWhere) = 0 Then
                strWhere += " WHERE  tblDataAttributes.Extra " & txt & " IN ('"
            Else
                strWhere += " AND  tblDataAttributes.Extra " & txt & " IN ('"
            End If
            ' i is never assigned, so it stays 0 and the first matching filter row is used. Its
            ' third column is a comma list: "A,B" becomes IN ('A','B') after quotes are doubled.
            txtx = SqlText(DSView.Item(i).Item(2))
            txtx = txtx.Replace(",", "','")
            strWhere += txtx
            strWhere += "')"

        End If

        DSView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'GenAtt' "
        If DSView.Count > 0 Then

            ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'GenAtt' "
            If StrComp(ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.Item(0).Item(6), "<>", vbTextCompare) = 0 Then
                txt = " NOT "
            Else
                txt = "  "
            End If
            If Len(strWhere) = 0 Then
                strWhere += " WHERE  tblDataAttributes.GenAtt " & txt & " IN ('"
            Else
                strWhere += " AND  tblDataAttributes.GenAtt " & txt & " IN ('"
            End If
            txtx = SqlText(DSView.Item(i).Item(2))
            txtx = txtx.Replace(",", "','")
            strWhere += txtx
            strWhere += "')"
        End If


        DSView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'OpenBalance' "
        If DSView.Count > 0 Then
            ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'OpenBalance' "
            If StrComp(ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.Item(0).Item(6), "<>", vbTextCompare) = 0 Then
                txt = " NOT "
            Else
                txt = "  "

            End If
            If Len(strWhere) = 0 Then
                strWhere += " WHERE  tblDataAttributes.OpenBalance " & txt & " IN ("
            Else
                strWhere += " AND  tblDataAttributes.OpenBalance " & txt & " IN ("
            End If
            ' Numeric lists are inserted without quotes after SqlNumberList checks them. For
            ' example, "1,2" gives IN (1,2).
            strWhere += SqlNumberList(DSView.Item(i).Item(2))
            strWhere += ")"
        End If


        DSView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'Money Group' "
        If DSView.Count > 0 Then
            ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name =  'Money Group' "
            If StrComp(ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView.Item(0).Item(6), "<>", vbTextCompare) = 0 Then
                txt = " NOT "
            Else
                txt = "  "
            End If
            If Len(strWhere) = 0 Then
                strWhere += " WHERE  tblOlapNumeric.ID_Group " & txt & " IN ("
            Else
                strWhere += " AND  tblOlapNumeric.ID_Group " & txt & " IN ("
            End If
            strWhere += SqlNumberList(DSView.Item(i).Item(2))
            strWhere += ")"
        End If
        DSView = Nothing

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value fits inside a SQL string literal. Convert.ToString turns
    ''' Nothing and DBNull into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the list unchanged, but only if every comma-separated item parses as a number with
    ''' invariant culture, so "1.5,2" passes. An empty item, including from an empty list, fails
    ''' parsing and throws FormatException.
    ''' </summary>
    Private Shared Function SqlNumberList(ByVal value As Object) As String
        Dim list As String = Convert.ToString(value)
        Dim num As Double
        For Each item As String In list.Split(","c)
            If Not Double.TryParse(item, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, num) Then
                Throw New FormatException("Invalid numeric filter list: " & list)
            End If
        Next
        Return list
    End Function


End Class
