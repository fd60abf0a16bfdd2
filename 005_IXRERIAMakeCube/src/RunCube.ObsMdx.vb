' Obs_MDX_2, which CreateCube calls for the customized cube, beside the TIK variant (Obs_MDX_TIK). It builds the activity (OBS) dimensions from the set's tblCrCActivities and
' tblCrCActivityFields rows the way AccX_MDX builds the account ones, on the Obs table that Strongs
' picks (as Obs_MDX_TIK and CreateOlapTables do).
Partial Public Class RunCube

    ''' <summary>
    ''' Appends one dimension per activity row of the set to the cube structure, insert list, select,
    ''' from and where text. Returns 0, or 2 when the activity settings cannot be read.
    ''' </summary>
    Private Function Obs_MDX_2() As Long
        Dim kk, field As Integer
        Try
            ActXSettings.Clear()
            With ClSetCube.DsSetts.tblCrCActivities.DefaultView
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
                .Sort = "Filter_Actx,Filter_Obs"
                For kk = 0 To .Count - 1
                    ActXSettings.Add(New StructActivity(If(CBool(.Item(kk)("Strongs")), 1, 0), Convert.ToString(.Item(kk)("Def_Cost_Center")),
                        .Item(kk)("Filter_Actx"), Convert.ToString(.Item(kk)("Filter_Obs")), Convert.ToString(.Item(kk)("Filter_Level")),
                        Convert.ToString(.Item(kk)("Filter_Member")), Convert.ToString(.Item(kk)("Dim_Name")), Convert.ToString(.Item(kk)("Prefix")),
                        Not IsDBNull(.Item(kk)("ShowAccInAct")) AndAlso CBool(.Item(kk)("ShowAccInAct"))))
                Next
            End With
        Catch e As Exception
            Logs.Msg.MsgLogBox.MsgBox(e.ToString, MsgBoxStyle.Critical, "Obs_MDX")
            Return 2
        End Try

        For Each act As StructActivity In ActXSettings
            ' Each activity row gets its own copy of its Obs table: ActS, ActS1... or AccS, AccS1...
            Dim tblOBS, tblAlias As String
            If act.getStrongs <> 0 Then
                tblOBS = "tblOlapObsActStronger"
                tblAlias = "ActS" & If(ActStrongerCnt > 0, CStr(ActStrongerCnt), "")
                ActStrongerCnt += 1
            Else
                tblOBS = "tblOlapObsAccStronger"
                tblAlias = "AccS" & If(AccStrongerCnt > 0, CStr(AccStrongerCnt), "")
                AccStrongerCnt += 1
            End If
            ' ObsHeaders holds the columns that this activity has data for; levels beyond it are skipped.
            ReturnOBSColsNAndNames(act.getFilter_ActX, act.getFilter_OBS)

            ActXFields.Clear()
            With ClSetCube.DsSetts.tblCrCActivityFields.DefaultView
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name = '" & Replace(act.getDim_Name, "'", "''") & "'"
                .Sort = "Order_ID"
                For field = 0 To .Count - 1
                    If CBool(.Item(field)("Include")) AndAlso ObsHeaders.Contains(.Item(field)("Level_Name")) Then
                        ActXFields.Add(New StructActivityFields(.Item(field)("Level_Name"), True, .Item(field)("Level_Caption"), act.getDim_Name, .Item(field)("Merge_ID")))
                    End If
                Next
            End With

            strCubeStruc += " DIMENSION [" & act.getDim_Name & "],"
            strCubeStruc += "  LEVEL [All] TYPE ALL,"
            For Each fld As StructActivityFields In ActXFields
                Dim code As String = tblAlias & "." & fld.getLevelName
                Dim name As String = tblAlias & "." & fld.getLevelName.Replace("Code", "Name")
                Dim caption As String = act.getDim_Name & " " & fld.getLevelCaption
                strCubeStruc += "  LEVEL [" & fld.getLevelCaption & "] OPTIONS (SORTBYKEY ),"
                strInsertInto += "[" & act.getDim_Name & "].[" & fld.getLevelCaption & "].KEY, "
                strInsertInto += "[" & act.getDim_Name & "].[" & fld.getLevelCaption & "].NAME, "
                If NotKey AndAlso (fld.getLevelName = "ActCode" OrElse fld.getLevelName = "ActAtt") Then
                    strSelect += "--" & code & " AS '" & caption & " KEY', "
                Else
                    strSelect += code & " AS '" & caption & " KEY', "
                End If
                ' The merge modes of AccX_MDX: name, code, name and code, NCHAR(8207) with code and name.
                Select Case fld.getMerge_Name_Num
                    Case 1
                        strSelect += code & " AS '" & caption & "', "
                    Case 2
                        strSelect += name & " +  ' ' + " & code & " AS '" & caption & "', "
                    Case 3
                        strSelect += "NCHAR(8207) + " & code & " + ' ' + " & name & " AS '" & caption & "', "
                    Case Else
                        strSelect += name & " AS '" & caption & "', "
                End Select
            Next
            ' The account (from AccX_MDX) as the last level of the activity dimension.
            If act.getShowAccInAct AndAlso Len(AccInActNum) > 0 Then
                strCubeStruc += "  LEVEL [" & act.getDim_Name & " Account] OPTIONS (SORTBYKEY ),"
                strInsertInto += "[" & act.getDim_Name & "].[" & act.getDim_Name & " Account].KEY, "
                strInsertInto += "[" & act.getDim_Name & "].[" & act.getDim_Name & " Account].NAME, "
                strSelect += AccInActNum & " AS '" & act.getDim_Name & " Account KEY', " & AccInActName & " AS '" & act.getDim_Name & " Account', "
            End If

            If Len(strFROM) = 0 Then
                strFROM += " FROM " & tblOBS & " " & tblAlias & " "
            Else
                strFROM += " INNER JOIN " & tblOBS & " " & tblAlias
                strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & tblAlias & ".ID_Data "
                strFROM += " AND " & strLastTblJoin & ".ID_File = " & tblAlias & ".ID_File "
            End If
            strLastTblJoin = tblAlias

            strWhere += If(Len(strWhere.Trim) = 0, " WHERE ", " AND ")
            strWhere += "(" & tblAlias & ".ID_ActX = " & act.getFilter_ActX & ") AND (" & tblAlias & ".ObsName = '" & SqlText(act.getFilter_OBS) & "')"
            ' The member filter of Obs_MDX_TIK: level 0 is the cost center, 1 to 8 the levels, else the activity code.
            If Len(act.getFilter_Member) > 0 Then
                Select Case Val(act.getFilter_Level)
                    Case 0
                        strWhere += " AND (" & tblAlias & ".CCname = '" & SqlText(act.getFilter_Member) & "')"
                    Case 1 To 8
                        strWhere += " AND (" & tblAlias & ".L" & CInt(Val(act.getFilter_Level)) & " = '" & SqlText(act.getFilter_Member) & "')"
                    Case Else
                        strWhere += " AND (" & tblAlias & ".ActCode = '" & SqlText(act.getFilter_Member) & "')"
                End Select
            End If
        Next
        Return 0
    End Function

End Class
