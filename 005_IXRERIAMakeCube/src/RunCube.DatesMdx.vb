' Builds the time-dimension part of a cube definition for the current Setname and appends it to
' strings held by the class and shared with other RunCube code. Dates_MDX loads each date type row
' of the set into DatesDims. For each one it loads the checked level fields into DatesFields and
' puts them in a fixed level order. It then writes DIMENSION/LEVEL clauses to strCubeStruc, target
' columns to strInsertInto and source columns to strSelect. Each new ID_DateType adds an aliased
' tblDataDates table to strFROM, joined on ID_Data and ID_File to the previous one, plus its
' filter to strWhere; these strings are only ever appended to.
Option Explicit On

Imports IXRERIA.DefineCube.ClSetCube
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.Logs.Log.LogData
Imports IXRERIA.Lang.Lang
Imports IXRERIA.ConClassLib.Cls
Imports System.Data.SqlClient

Partial Public Class RunCube

    ''' <summary>
    ''' Returns 1 if reading the date types throws and 2 if reading a dimension's fields throws,
    ''' both after a message box. Otherwise it reaches its end without a Return and yields the Long
    ''' default 0, also when the set has no date types. Exceptions raised while building the strings
    ''' outside the two Try blocks are not caught here.
    ''' </summary>
    Private Function Dates_MDX() As Long
        Dim intx As Integer
        Dim j As Integer
        Dim strFieldDate As String
        Dim strQuery As String
        ' ID of the date type whose tblDataDates alias is in use; because the dimensions are
        ' sorted by this ID, equal IDs are adjacent and share one alias.
        Dim intLastId_DateType As Integer = 0
        ' True when the current dimension starts a new ID_DateType and so needs its own join and
        ' WHERE condition.
        Dim blnDateJoin As Boolean = False

        Dim strLevelType As String = ""
        Dim strFormatLevel As String = ""
        Dim strFieldFormat As String

        Dim intId_DateType As Integer

        ' This is the table's shared DefaultView, so the filter and sort set on it here stay on it
        ' for any other code that uses the view.
        Dim Rows As DataView = ClSetCube.DsSetts.tblCrCDateType.DefaultView
        ' Doubling single quotes keeps a set name such as Q'1 inside the filter's string literal.
        Rows.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
        Dim i As Integer

        Dim dtMin As Date
        Dim dtMax As Date

        Try

            Rows.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            ' Sorting by ID_DateType is what lets the join logic below compare each dimension only
            ' with the one before it.
            Rows.Sort = "ID_DateType"
            DatesDims.Clear()
            If Rows.Count > 0 Then
                For i = 0 To Rows.Count - 1
                    intId_DateType = CInt(Rows.Item(i).Item("ID_DateType"))
                    ' A missing FromDate or toDate becomes OLE Automation date 0 instead of
                    ' failing CDate; these bounds are only used when chkDates is set.
                    If IsDBNull(Rows.Item(i).Item("FromDate")) Then dtMin = Date.FromOADate(0) Else dtMin = CDate(Rows.Item(i).Item("FromDate"))
                    If IsDBNull(Rows.Item(i).Item("toDate")) Then dtMax = Date.FromOADate(0) Else dtMax = CDate(Rows.Item(i).Item("toDate"))
                    ' chkDates and LimitSlicers go through CBool, so a null in either column
                    ' throws and ends in the Catch with result 1.
                    DatesDims.Add(New StructDate(intId_DateType, CStr(Rows.Item(i).Item("Dim_Name")), CBool(Rows.Item(i).Item("chkDates")), dtMin, dtMax, CBool(Rows.Item(i).Item("LimitSlicers"))))
                Next

                ClSetCube.DsSetts.tblCrCDateType.DefaultView.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
                ClSetCube.DsSetts.tblCrCDateType.DefaultView.Sort = "ID_DateType"
                ' Seeds the alias with the first dimension's ID; blnDateJoin is not consulted for
                ' intx = 0, which has its own branch below.
                intLastId_DateType = DatesDims(0).getId_DateType
                blnDateJoin = False
            End If

        Catch ex As Exception
            ' A failure here is reported before any of the shared strings has been touched.
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical, "Dates_Mdx")
            Return 1
        End Try

        Rows = Nothing

        For intx = 0 To DatesDims.Count - 1

            ' For later dimensions, a repeated ID reuses the current alias and asks for no join,
            ' while a new ID switches the alias and asks for one. E.g. sorted IDs 2, 2, 5 give
            ' aliases tblDataDates2, tblDataDates2, tblDataDates5, with a join only for the third.
            If intx > 0 Then
                If intLastId_DateType = DatesDims(intx).getId_DateType Then
                    blnDateJoin = False
                Else
                    intLastId_DateType = DatesDims(intx).getId_DateType
                    blnDateJoin = True
                End If
            End If

            DatesFields.Clear()

            Dim Rows1 As DataView = ClSetCube.DsSetts.tblCrCDatesFields.DefaultView
            Try

                ' Fields are looked up by set and dimension name; this filter stays on the shared
                ' view after the loop ends.
                Rows1.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "' AND Dim_Name = '" & DatesDims.Item(intx).getname & "'"
                For j = 0 To Rows1.Count - 1
                    ' Column 0 is the selection flag, and unselected rows are skipped. For kept
                    ' rows 0 - True evaluates to 1, because True is -1 in VB arithmetic. A null
                    ' format in column 6 becomes an empty string.
                    If Rows1.Item(j).Item(0) = True Then
                        If IsDBNull(Rows1.Item(j).Item(6)) Then strFieldFormat = "" Else strFieldFormat = CStr(Rows1.Item(j).Item(6))
                        DatesFields.Add(New StructDateFields(0 - Rows1.Item(j).Item(0), CStr(Rows1.Item(j).Item(1)), CStr(Rows1.Item(j).Item(2)), strFieldFormat))
                    End If
                Next

            Catch ex As Exception
                ' Returning 2 leaves the shared strings holding the clauses of the dimensions
                ' already processed.
                Call MsgBox(ex.ToString, MsgBoxStyle.Critical, "Dates_Mdx")
                Return 2
            End Try
            Rows1 = Nothing

            '--------------------------EORTHI TATHNOMIA---------------------------------------------

            Dim arrDates() As String = {"All", "YEAR", "QUARTER", "MonthName", "WeekNumber", "DAY", "WeekDay"}
            ' Rebuilds DatesFields in the fixed order All, YEAR, QUARTER, MonthName, WeekNumber,
            ' DAY, WeekDay, whatever the row order was. A field whose name is not in arrDates is
            ' dropped.
            Dim arryList2 As New ArrayList
            For k As Integer = 0 To UBound(arrDates)
                For j = 0 To DatesFields.Count - 1
                    If DatesFields.Item(j).getname = arrDates(k) Then
                        arryList2.Add(DatesFields.Item(j))
                    End If
                Next
            Next

            ' From here on every field name is one of arrDates, which decides which Case branches
            ' below can be reached.
            DatesFields = arryList2

            strCubeStruc += " DIMENSION [" & DatesDims.Item(intx).getname & "] TYPE TIME,"

            ' After the reordering an All field can only be item 0, so checking the first field is
            ' enough.
            If DatesFields.Count > 0 AndAlso DatesFields.Item(0).getName = "All" Then
                strCubeStruc += "  LEVEL [" & DatesFields.Item(0).getCaption & "] TYPE ALL,"
            End If

            For j = 0 To DatesFields.Count - 1

                Dim blnDateFromat As Boolean = False

                ' Default format clause built from the stored format. The QUARTER, MonthName,
                ' WeekNumber and DAY branches replace or extend it, while YEAR and WeekDay keep it
                ' as is.
                If Len(DatesFields.Item(j).getFormatLevel) = 0 Then
                    strFormatLevel = ""
                Else
                    strFormatLevel = " FORMAT_NAME '" & DatesFields.Item(j).getFormatLevel & "' "
                End If

                ' First pass: chooses the TYPE keyword and the format clause for this level from
                ' its name.
                Select Case DatesFields.Item(j).getName.ToString

                    Case "YEAR"

                        strLevelType = "YEAR"
                    Case "QUARTER"

                        strLevelType = "QUARTER"
                        Dim strQFormat As String = DatesFields.Item(j).getFormatLevel.ToString
                        ' Maps quarter formats to a display pattern (FORMAT_NAME). The prefixed
                        ' forms also get a sort key (FORMAT_KEY), which begins with the four-digit
                        ' year when the display shows a year. E.g. 'q-q/yy' gives name '"Q"q/yy'
                        ' with key 'yyyyq', and an empty format falls back to plain 'q' with no
                        ' key.
                        Select Case strQFormat
                            Case ""
                                strFormatLevel = " FORMAT_NAME 'q' "

                            Case "q-q"
                                strFormatLevel = " FORMAT_NAME '""Q""q' "
                                strFormatLevel += " FORMAT_KEY 'q' "
                                blnDateFromat = True

                            Case "q-q-yy", "q-q/yy"
                                strFormatLevel = " FORMAT_NAME '""Q""q/yy' "
                                strFormatLevel += " FORMAT_KEY 'yyyyq' "
                                blnDateFromat = True

                            Case "q-q-yyyy", "q-q/yyyy"
                                strFormatLevel = " FORMAT_NAME '""Q""q/yyyy' "
                                strFormatLevel += " FORMAT_KEY 'yyyyq' "
                                blnDateFromat = True

                            Case Else
                                strFormatLevel = " FORMAT_NAME '" & DatesFields.Item(j).getFormatLevel & "' "

                        End Select


                    Case "MonthName"

                        strLevelType = "MONTH"
                        strFieldDate = "MonthNumber"
                        strQuery = "MonthNumber"
                        If Len(DatesFields.Item(j).getFormatLevel) = 0 Then
                            strFormatLevel = ""
                        Else
                            strFormatLevel = " FORMAT_NAME '" & DatesFields.Item(j).getFormatLevel & "' "
                            ' Only the year-qualified month formats get a 'yyyymm' key; any other
                            ' non-empty format gets FORMAT_NAME alone.
                            Select Case CStr(DatesFields.Item(j).getFormatLevel)
                                Case "mm/yy", "mm/yyyy"
                                    blnDateFromat = True
                                    strFormatLevel += " FORMAT_KEY 'yyyymm' "
                            End Select

                        End If

                    Case "WeekNumber"

                        strLevelType = "WEEK"
                        strFieldDate = "WeekNumber"
                        strQuery = "WeekNumber"

                        Dim strWFormat As String = DatesFields.Item(j).getFormatLevel.ToString
                        ' Mirrors the quarter mapping: an empty format gives 'ww', 'w-ww' adds key
                        ' 'WW', and the forms showing a year add key 'yyyyww'.
                        Select Case strWFormat
                            Case ""
                                strFormatLevel = " FORMAT_NAME 'ww' "

                            Case "w-ww"
                                strFormatLevel = " FORMAT_NAME '""W""ww' "
                                strFormatLevel += " FORMAT_KEY 'WW' "
                                blnDateFromat = True

                            Case "w-ww-yy", "w-ww/yy"
                                strFormatLevel = " FORMAT_NAME '""W""ww/yy' "
                                strFormatLevel += " FORMAT_KEY 'yyyyww' "
                                blnDateFromat = True

                            Case "w-ww-yyyy", "w-ww/yyyy"
                                strFormatLevel = " FORMAT_NAME '""W""ww/yyyy' "
                                strFormatLevel += " FORMAT_KEY 'yyyyww' "
                                blnDateFromat = True

                            Case Else
                                strFormatLevel = " FORMAT_NAME '" & DatesFields.Item(j).getFormatLevel & "' "

                        End Select


                    Case "DAY"

                        ' The dd/mm style formats keep this padded ' DAY ' value; any other format
                        ' resets it to 'DAY' in Case Else.
                        strLevelType = " DAY "
                        Dim strDFormat As String = DatesFields.Item(j).getFormatLevel.ToString

                        Select Case strDFormat

                            Case "dd/mm/yy", "dd/mm/yyyy", "dd/mm"
                                strFieldDate = "Dates"
                                strQuery = "Dates"
                                strFormatLevel = " FORMAT_NAME '" & DatesFields.Item(j).getFormatLevel & "' "

                            Case Else
                                strLevelType = "DAY"
                                strFieldDate = "Day"

                                If Len(DatesFields.Item(j).getFormatLevel) = 0 Then
                                    strQuery = "Day"
                                Else
                                    strFieldDate = "Dates"
                                    strQuery = "Dates"
                                End If

                        End Select

                        ' Overwrites any format clause set earlier in this branch. An empty format
                        ' stays empty, dd/mm/yy and dd/mm/yyyy also get a 'yyyymmdd' key, and
                        ' 'dd/mm' gets FORMAT_NAME only.
                        If Len(DatesFields.Item(j).getFormatLevel) = 0 Then
                            strFormatLevel = ""
                        Else
                            strFormatLevel = " FORMAT_NAME '" & DatesFields.Item(j).getFormatLevel & "' "
                            Select Case CStr(DatesFields.Item(j).getFormatLevel)
                                Case "dd/mm/yy", "dd/mm/yyyy"
                                    blnDateFromat = True
                                    strFormatLevel += " FORMAT_KEY 'yyyymmdd' "
                            End Select
                        End If

                    Case "WeekDay"

                        strLevelType = "DAYOFWEEK"
                        strFieldDate = "WeekDayNumber"
                        If Len(DatesFields.Item(j).getFormatLevel) = 0 Then
                            strQuery = "WeekDayName"
                        Else
                            strQuery = "Dates"
                        End If

                    ' All needs no type or format, because its level was written before the loop;
                    ' strLevelType simply keeps the previous field's value.
                    Case "All"

                End Select

                ' Second pass: writes the level. Month, week, weekday and day levels get
                ' UNIQUE_KEY and two insert targets (KEY and NAME), both fed from the same Dates
                ' column of the current alias. YEAR and QUARTER, the only names that reach Case
                ' Else, get one target and SORTBYKEY alone.
                Select Case DatesFields.Item(j).getName.ToString

                    Case "MonthName"

                        ' E.g. dimension OrderDate, caption Month and alias ID 3 append
                        ' '[OrderDate].[Month].KEY,[OrderDate].[Month].NAME,' to strInsertInto.
                        ' They also add two tblDataDates3.Dates columns aliased 'OrderDate Month'
                        ' and 'OrderDate Month NAME' to strSelect, so both lists stay aligned
                        ' column for column.
                        strCubeStruc += "  LEVEL [" & DatesFields.Item(j).getCaption & "] TYPE " & strLevelType & " " & strFormatLevel & " OPTIONS (SORTBYKEY, UNIQUE_KEY),"

                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].KEY,"
                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].NAME,"

                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & "', "
                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & " NAME', "


                    Case "WeekNumber"
                        strCubeStruc += "  LEVEL [" & DatesFields.Item(j).getCaption & "] TYPE " & strLevelType & " " & strFormatLevel & " OPTIONS (SORTBYKEY, UNIQUE_KEY),"

                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].KEY,"
                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].NAME,"

                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & "', "
                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & " NAME', "

                    Case "WeekDay"

                        strCubeStruc += "  LEVEL [" & DatesFields.Item(j).getCaption & "] TYPE " & strLevelType & " " & strFormatLevel & " OPTIONS (SORTBYKEY, UNIQUE_KEY),"

                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].KEY,"
                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].NAME,"

                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & "', "
                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & " NAME', "

                    Case "DAY"
                        strCubeStruc += "  LEVEL [" & DatesFields.Item(j).getCaption & "] TYPE " & strLevelType & " " & strFormatLevel & " OPTIONS (SORTBYKEY, UNIQUE_KEY),"

                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].KEY,"
                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "].NAME,"

                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & "', "
                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & " NAME', "

                    Case "All"

                    Case Else

                        ' One target and one source column here, which keeps strInsertInto and
                        ' strSelect the same length.
                        strCubeStruc += "  LEVEL [" & DatesFields.Item(j).getCaption & "] TYPE " & strLevelType & " " & strFormatLevel & " OPTIONS (SORTBYKEY) " & ", "
                        strInsertInto += "[" & DatesDims.Item(intx).getname & "].[" & DatesFields.Item(j).getCaption & "],"

                        strSelect += " tblDataDates" & intLastId_DateType & ".Dates AS '" & DatesDims.Item(intx).getname & " " & DatesFields.Item(j).getCaption & "', "

                End Select
            Next


            ' The first dimension either starts the FROM clause or, if earlier code already wrote
            ' one, joins onto the table named in strLastTblJoin.
            If intx = 0 Then
                ' Len of Nothing is 0, so an unset strFROM passes either test.
                If strFROM Is Nothing Or Len(strFROM) = 0 Then
                    strLastTblJoin = "tblDataDates" & intLastId_DateType
                    ' The physical table is always tblDataDates; each date type gets its own alias
                    ' tblDataDatesN, so the table can appear once per ID_DateType.
                    strFROM += " FROM  tblDataDates " & strLastTblJoin & " "

                    ' strWhere must already hold a string, since Trim is called on it. An empty
                    ' one gets WHERE, otherwise the new condition is ANDed on.
                    If Len(strWhere.Trim) = 0 Then
                        strWhere += " WHERE "
                    Else
                        strWhere += " AND "
                    End If

                    ' With chkDates set, rows are limited to the inclusive From/To range as well
                    ' as the date type; otherwise only ID_DateName must equal the dimension's
                    ' ID_DateType.
                    If DatesDims.Item(intx).getchkdates = True Then

                        Dim StartDate As Date = CDate(DatesDims.Item(intx).getFromDate)
                        Dim EndDate As Date = CDate(DatesDims.Item(intx).getToDate)

                        ' The "s" format gives a year-first timestamp with a T between date and
                        ' time. Replacing T with a space gives the literal passed to CONVERT with
                        ' style 102.
                        strWhere += "  (" & "tblDataDates" & intLastId_DateType & ".Dates >= CONVERT(DATETIME,'" & StartDate.ToString("s").Replace("T", " ") & "', 102) AND" & " "

                        strWhere += "tblDataDates" & intLastId_DateType & ".Dates <= CONVERT(DATETIME,'" & EndDate.ToString("s").Replace("T", " ") & "', 102)) AND "

                        strWhere += "(tblDataDates" & intLastId_DateType & ".ID_DateName=" & CStr(DatesDims.Item(intx).getID_DateType) & ")"
                    Else
                        strWhere += "   (" & "tblDataDates" & intLastId_DateType & ".ID_DateName=" & CStr(DatesDims.Item(intx).getID_DateType) & ")"

                    End If

                Else
                    ' Joins the new alias to the previously joined date table on ID_Data and
                    ' ID_File, then makes it the table the next join attaches to.
                    strFROM += " INNER JOIN "
                    strFROM += "   tblDataDates  " & "tblDataDates" & intLastId_DateType
                    strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & "tblDataDates" & intLastId_DateType & ".ID_Data "
                    strFROM += " AND " & strLastTblJoin & ".ID_File = " & "tblDataDates" & intLastId_DateType & ".ID_File "
                    strLastTblJoin = "tblDataDates" & intLastId_DateType

                    If Len(strWhere.Trim) = 0 Then
                        strWhere += " WHERE "
                    Else
                        strWhere += " AND "
                    End If

                    If DatesDims.Item(intx).getchkdates = True Then

                        Dim StartDate As Date = CDate(DatesDims.Item(intx).getFromDate)
                        Dim EndDate As Date = CDate(DatesDims.Item(intx).getToDate)

                        strWhere += "  (" & "tblDataDates" & intLastId_DateType & ".Dates >= CONVERT(DATETIME,'" & StartDate.ToString("s").Replace("T", " ") & "', 102) AND" & " "

                        strWhere += "tblDataDates" & intLastId_DateType & ".Dates <= CONVERT(DATETIME,'" & EndDate.ToString("s").Replace("T", " ") & "', 102) AND "

                        strWhere += "tblDataDates" & intLastId_DateType & ".ID_DateName = " & CStr(DatesDims.Item(intx).getID_DateType) & ")"
                    Else
                        strWhere += "   (" & "tblDataDates" & intLastId_DateType & ".ID_DateName=" & CStr(DatesDims.Item(intx).getID_DateType) & ")"

                    End If
                End If

            Else
                ' A repeated ID_DateType adds no join and no condition. That dimension's columns
                ' come from the shared alias, filtered only by the condition written for the first
                ' dimension with that ID.
                If blnDateJoin Then
                    strFROM += " INNER JOIN "
                    strFROM += "   tblDataDates  " & "tblDataDates" & intLastId_DateType
                    strFROM += " ON  " & strLastTblJoin & ".ID_Data = " & "tblDataDates" & intLastId_DateType & ".ID_Data "
                    strFROM += " AND " & strLastTblJoin & ".ID_File = " & "tblDataDates" & intLastId_DateType & ".ID_File "
                    strLastTblJoin = "tblDataDates" & intLastId_DateType

                    If Len(strWhere.Trim) = 0 Then
                        strWhere += " WHERE "
                    Else
                        strWhere += " AND "
                    End If

                    If DatesDims.Item(intx).getchkdates = True Then

                        Dim StartDate As Date = CDate(DatesDims.Item(intx).getFromDate)
                        Dim EndDate As Date = CDate(DatesDims.Item(intx).getToDate)

                        strWhere += "  (" & "tblDataDates" & intLastId_DateType & ".Dates >= CONVERT(DATETIME,'" & StartDate.ToString("s").Replace("T", " ") & "', 102) AND" & " "

                        strWhere += "tblDataDates" & intLastId_DateType & ".Dates <= CONVERT(DATETIME,'" & EndDate.ToString("s").Replace("T", " ") & "', 102) AND "

                        strWhere += "tblDataDates" & intLastId_DateType & ".ID_DateName = " & CStr(DatesDims.Item(intx).getID_DateType) & ")"
                    Else
                        strWhere += "   (" & "tblDataDates" & intLastId_DateType & ".ID_DateName=" & CStr(DatesDims.Item(intx).getID_DateType) & ")"

                    End If
                End If
            End If
        Next

    End Function

End Class
