' Builds parts of an MDX cube definition for the current set and drives the Tik spreadsheet
' export. GeneralDimensions_MDX, CalcMembers and CalcMeasures append text to shared strings:
' strCubeStruc, strInsertInto, strSelect, strFROM, strCalcMembers and strCalcMeasures.
' strLastTblJoin names the last table added to strFROM, so each new join attaches to it.
' LoadCalcMeasures reads measure expressions from the XML template file and passes them to
' CalcMeasures in Order_ID order. CreateListXlFiles rebuilds tblIDXTikXlFileName, which
' ExportToTik then walks to write one workbook per row. Lookups set RowFilter on the shared
' DefaultView of ClSetCube.DsSetts tables, and those filters remain set after each method returns.
Imports IXRERIA.DefineCube
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg


Partial Public Class RunCube

#Region "Declaration & Properties"

#End Region
    ''' <summary>
    ''' Collects the included general dimensions of the current set into GeneralDims. It then
    ''' appends one dimension, insert column and select column per entry, and joins
    ''' tblDataAttributes into strFROM when needed. It returns 1 if reading the captions fails.
    ''' Otherwise it reaches the end without a Return and so yields the Long default 0.
    ''' </summary>
    Private Function GeneralDimensions_MDX() As Long
        Dim k As Integer
        Dim n As Integer
        Dim strCalc As String
        Dim MergeId As Integer

        With ClSetCube.DsSetts.tblCrCGeneralDimensionsCaptions.DefaultView
            Try

                ' Single quotes in the set name are doubled so the name stays one string literal
                ' in the RowFilter expression.
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"

                'General Dimensions Stucture Add CubeStructure
                GeneralDims.Clear()

                n = .Count - 1
                For k = 0 To n
                    If .Item(k).Item("Include") = True Then

                        strCalc = .Item(k).Item("Dim_Name").ToString
                        Select Case strCalc
                            Case "Money Group"
                            Case "MoneySet"
                            Case "MoneyRates"
                            Case "Firma"
                            Case Else
                                ' A DBNull Merge_ID becomes 0, which later selects the plain
                                ' column form.
                                If IsDBNull(.Item(k).Item("Merge_ID")) Then
                                    MergeId = 0
                                Else
                                    MergeId = CInt(.Item(k).Item("Merge_ID"))
                                End If

                                ' Include, IncFilter and FilterField are read by name; Dim_Name and
                                ' Caption by position 1 and 2.
                                GeneralDims.Add(New StructGeneral(.Item(k).Item("Include"), .Item(k).Item(1), .Item(k).Item(2), .Item(k).Item("IncFilter"), .Item(k).Item("FilterField"), MergeId))

                        End Select

                    End If
                Next k
            Catch ex As Exception
                ' On failure nothing has been appended to the cube strings yet, because the
                ' appending loop comes after this block.
                MsgBox(ex.ToString, MsgBoxStyle.Critical, "AccX_Mdx")
                Return 1
            End Try
        End With
        Dim drGenDimFilter As DataView
        Dim cnt As Integer

        Dim N0 As Integer = GeneralDims.Count - 1
        ' Each dimension gets an [All] level plus one level named after its caption. The insert
        ' target repeats the caption as [Caption].[Caption]. With captions "Region" and "Branch",
        ' strInsertInto gains "[Region].[Region],[Branch].[Branch],".
        For N = 0 To N0
            cnt = cnt + 1
            strCubeStruc += " DIMENSION [" & GeneralDims(N).GetCaption & "],"
            strCubeStruc += "  LEVEL [All] TYPE ALL,"
            strCubeStruc += "  LEVEL [" & GeneralDims(N).GetCaption & "],"
            strInsertInto += "[" & GeneralDims(N).GetCaption & "].[" & GeneralDims(N).GetCaption & "],"
            ' A positive Merge_ID prefixes the selected value with the character whose code is
            ' 8207, added through NCHAR. Zero or negative values select the column unchanged.
            If GeneralDims(N).getMerge_ID <= 0 Then
                strSelect += "tblDataAttributes." & GeneralDims(N).GetName & " AS '" & GeneralDims(N).GetName & "', "
            Else
                strSelect += "NCHAR(8207) + tblDataAttributes." & GeneralDims(N).GetName & " AS '" & GeneralDims(N).GetName & "', "
            End If

        Next N
        ' tblDataAttributes is added to the FROM clause when at least one general dimension was
        ' kept. It is also added when the set only has rows in tblCrCGeneralDimFilter, so a filter
        ' on its columns still has the table to refer to.
        If GeneralDims.Count > 0 Then
            ' An empty or Nothing strFROM means no table has been added yet, so this one opens the
            ' clause. Otherwise it is inner-joined to the previous table on both ID_Data and
            ' ID_File.
            If strFROM Is Nothing Or Len(strFROM) = 0 Then
                strFROM += " FROM tblDataAttributes "
            Else
                strFROM += " INNER JOIN "
                strFROM += " tblDataAttributes "
                strFROM += " ON  " & strLastTblJoin & ".ID_Data = tblDataAttributes.ID_Data "
                strFROM += " AND " & strLastTblJoin & ".ID_File = tblDataAttributes.ID_File "
            End If
            ' Recording the table name lets the next join chain onto tblDataAttributes.
            strLastTblJoin = "tblDataAttributes"
        Else
            drGenDimFilter = ClSetCube.DsSetts.tblCrCGeneralDimFilter.DefaultView
            drGenDimFilter.RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            If drGenDimFilter.Count > 0 Then
                If strFROM Is Nothing Or Len(strFROM) = 0 Then
                    strFROM += " FROM tblDataAttributes "
                Else
                    strFROM += " INNER JOIN "
                    strFROM += " tblDataAttributes "
                    strFROM += " ON  " & strLastTblJoin & ".ID_Data = tblDataAttributes.ID_Data "
                    strFROM += " AND " & strLastTblJoin & ".ID_File = tblDataAttributes.ID_File "
                End If
                strLastTblJoin = "tblDataAttributes"
            End If
            drGenDimFilter = Nothing
        End If

    End Function

    ''' <summary>
    ''' Appends a calculated member under [strDim].[strAllName]. It sums every member from the first
    ''' child up to and including strMember, which gives a running total up to that member. The
    ''' leading comma means the text is meant to follow an earlier entry in a list.
    ''' </summary>
    Public Sub CalcMembers(strDim As String, strCalcMember As String, strMember As String, strAllName As String)
        strCalcMembers += ",Command ( " & vbCrLf
        strCalcMembers += " CREATE MEMBER CURRENTCUBE.[" & strDim & "].[" & strAllName & "].[" & strCalcMember & "]  AS " & vbCrLf & "'SUM({[" & strDim & "].[" & strAllName & "].firstchild : [" & strDim & "].[" & strAllName & "].[" & strMember & "] })')" & vbCrLf
    End Sub

    ''' <summary>
    ''' Returns a display name for the last group at level Lev under the balance strBal for account
    ''' AccX, or Nothing when the balance has no rows or any lookup fails. An empty view makes
    ''' .Item(0) throw, and the Catch turns that into Nothing. A level other than 1 to 3 returns an
    ''' empty string. iMerge picks the form: 0 is the name, 1 is the code, 2 is the name then the
    ''' code, and 3 and 4 add the character code 8207 in front.
    ''' </summary>
    Private Function LastMemberinBalance(AccX As Integer, Lev As Integer, strBal As String, iMerge As Integer) As String
        Dim N As Integer
        Dim strName As String = ""
        Try
            Dim strCode1 As String
            With ClSetCube.DsSetts.tblIDXSumGroup1.DefaultView
                ' The first matching row supplies SumCode1, the level-1 code used by every later
                ' lookup.
                .RowFilter = "ID_AccX = " & AccX & " AND BalanceName = '" & strBal & "'"
                If .Count = 0 Then Return Nothing
                strCode1 = .Item(0).Item("SumCode1")

            End With

            Select Case Lev

                Case 1
                    With ClSetCube.DsSetts.tblIDXSumGroup1.DefaultView
                        ' This refilter uses SumCode1 only and replaces the earlier AccX condition
                        ' on the same shared view.
                        .RowFilter = "SumCode1 = '" & strCode1 & "'"
                        Select Case iMerge
                            Case 0
                                strName = .Item(0).Item("SumName1")
                            Case 1
                                strName = .Item(0).Item("SumCode1")
                            Case 2
                                ' N is still 0 here, so this reads the same first row as the other
                                ' cases.
                                strName = .Item(0).Item("SumName1") & " " & .Item(N).Item("SumCode1")
                            Case 3

                                strName = ChrW(8207) & .Item(0).Item("SumCode1") & " " & .Item(0).Item("SumName1")

                            Case 4
                                strName = ChrW(8207) & .Item(0).Item("SumName1")

                        End Select

                    End With

                Case 2
                    With ClSetCube.DsSetts.tblIDXSumGroup3.DefaultView
                        .RowFilter = "ID_AccX = " & AccX & " AND SumCode1 = '" & strCode1 & "' "
                        ' Sorting descending and taking row 0 picks the SumCode2 that sorts last
                        ' under this SumCode1. That is the last level-2 group of the balance.
                        .Sort = "SumCode2 DESC"
                        strCode1 = .Item(0).Item("SumCode2")
                    End With

                    With ClSetCube.DsSetts.tblIDXSumGroup2.DefaultView
                        .RowFilter = "ID_AccX = " & AccX & " AND SumCode2 = '" & strCode1 & "' "
                        .Sort = "SumCode2 DESC"
                        strCode1 = .Item(0).Item("SumCode2")

                        ' Each pass reads row 0, so the loop gives the same result as a single
                        ' read. If the view were empty, the .Item(0) read just above would already
                        ' have thrown.
                        For N = 0 To .Count - 1

                            Select Case iMerge
                                Case 0
                                    strName = .Item(0).Item("SumName2")
                                Case 1
                                    strName = .Item(0).Item("SumCode2")
                                Case 2
                                    strName = .Item(0).Item("SumName2") & " " & .Item(0).Item("SumCode2")
                                Case 3

                                    strName = ChrW(8207) & .Item(0).Item("SumCode2") & " " & .Item(0).Item("SumName2")
                                Case 4
                                    strName = ChrW(8207) & .Item(0).Item("SumName1")
                                Case Else
                            End Select

                        Next
                    End With

                Case 3


                    With ClSetCube.DsSetts.tblIDXSumGroup3.DefaultView
                        .RowFilter = "ID_AccX = " & AccX & " AND SumCode1 = '" & strCode1 & "' "
                        ' As at level 2, the descending sort makes row 0 the SumCode3 that sorts
                        ' last under the level-1 code.
                        .Sort = "SumCode3 DESC"
                        strCode1 = .Item(0).Item("SumCode3")

                        For N = 0 To .Count - 1

                            Select Case iMerge
                                Case 0
                                    strName = .Item(0).Item("SumName3")
                                Case 1
                                    strName = .Item(0).Item("SumCode3")
                                Case 2
                                    strName = .Item(0).Item("SumName3") & " " & .Item(0).Item("SumCode3")
                                Case 3

                                    strName = ChrW(8207) & .Item(0).Item("SumCode3") & " " & .Item(0).Item("SumName3")
                                Case 4
                                    strName = ChrW(8207) & .Item(0).Item("SumName1")

                                Case Else
                            End Select

                        Next
                    End With
                Case Else
            End Select
        Catch ex As Exception
            Return Nothing
        End Try

        Return strName
    End Function


    ''' <summary>
    ''' In script mode the text goes out through the CubeReport event so the caller receives it.
    ''' Otherwise it is written through LogWrite.
    ''' </summary>
    Private Sub WriteToLog(str As String)
        If bScriptMode Then
            RaiseEvent CubeReport(str)
        Else
            LogWrite(str)
        End If
    End Sub



#Region "Calculated Members"

    ''' <summary>
    ''' Loads the calculated measures of the current set from the XML templates and appends each to
    ''' strCalcMeasures. It returns 1 when the file is missing, the set has no measures, or the
    ''' outer block throws, and 0 otherwise.
    ''' </summary>
    Public Function LoadCalcMeasures(ByVal isTikMode As Boolean) As Long
        Dim strPath As String
        If isTikMode Then
            ' For cube type 2 in Tik mode the field xmlPath itself is changed to the TIK variant.
            ' The case-insensitive check stops a second call from turning "TIK.xml" into
            ' "TIKTIK.xml". For example, "Templates.xml" becomes "TemplatesTIK.xml".
            If CubeType.Trim = 2 Then
                If InStr(xmlPath, "TIK.xml", CompareMethod.Text) = 0 Then
                    xmlPath = xmlPath.Replace(".xml", "TIK.xml")
                End If
            End If
            strPath = xmlPath
        Else
            strPath = xmlPath
        End If
        Try
            Dim i As Integer
            Dim strName As String
            Dim SolveOrder As Integer



            With ClSetCube.DsSetts.tblCrcCalcMeasures.DefaultView
                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
                ' Sorting by Order_ID makes measures append in that order, and each one also uses
                ' its Order_ID as SOLVE_ORDER.
                .Sort = "Order_ID"

                If Not System.IO.File.Exists(xmlPath) Then
                    Return 1
                End If
                If .Count = 0 Then Return 1

                Dim doc As New Xml.XmlDocument
                Dim Nodes As System.Xml.XmlNodeList
                Dim Node As System.Xml.XmlNode

                Try
                    Try
                        ' Load errors are swallowed. A document that failed to load has no
                        ' Template elements, so no measures are added and the method still returns
                        ' 0.
                        doc.Load(xmlPath)

                    Catch ex As System.IO.FileNotFoundException

                    Catch xmlEx As System.Xml.XmlException
                    Catch Ex As Exception

                    End Try

                    ' Retrieve a list of nodes to loop through. 
                    Nodes = doc.GetElementsByTagName("Template")

                    For i = 0 To .Count - 1
                        strName = .Item(i).Item("CalcMeasName")
                        SolveOrder = .Item(i).Item("Order_ID")


                        For Each Node In Nodes
                            ' Retrieve each node in the list. 
                            If Node.Attributes(0).Value = strName Then
                                If Node.Attributes.Count > 2 Then
                                    CalcMeasures(strName, Node.LastChild.InnerText.ToString, SolveOrder, Node.Attributes(2).Value)
                                Else
                                    CalcMeasures(strName, Node.LastChild.InnerText.ToString, SolveOrder, "")
                                End If

                            End If

                        Next


                    Next
                Catch ex As Exception

                Finally
                    Node = Nothing
                    Nodes = Nothing
                    doc = Nothing
                End Try

            End With
            Return 0

        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Appends one "Command ( CREATE MEMBER ... )" entry, each starting with a comma line, and adds
    ''' format_string only when s_Format is not blank. For "Margin",
    ''' "[Measures].[A]-[Measures].[B]", 3 and "", the appended text ends with "[Measures].[Margin]
    ''' AS" followed by a line with "'[Measures].[A]-[Measures].[B]', SOLVE_ORDER = 3)".
    ''' </summary>
    Public Sub CalcMeasures(ByVal strName As String, ByVal strValue As String, ByVal SolveOrder As Integer, ByVal s_Format As String)
        Try

            If s_Format.Trim.Length > 0 Then
                strCalcMeasures += vbCrLf & "," & vbCrLf & " Command ( " & vbCrLf

                strCalcMeasures += " CREATE MEMBER CURRENTCUBE.[Measures].[" & strName & "]  AS '" & strValue & "',format_string = '" & s_Format & "',SOLVE_ORDER = " & SolveOrder & ")"
            Else
                strCalcMeasures += vbCrLf & "," & vbCrLf & " Command ( " & vbCrLf

                strCalcMeasures += " CREATE MEMBER CURRENTCUBE.[Measures].[" & strName & "]  AS " & vbCrLf & "'" & strValue & "', SOLVE_ORDER = " & SolveOrder & ")"
            End If
        Catch ex As Exception
            MsgBox(ex)
        End Try

    End Sub


#End Region

#Region "Export To Tik"
    ''' <summary>
    ''' Exports one Tik workbook per row of tblIDXTikXlFileName, which CreateListXlFiles fills,
    ''' using the account from the first tblCrcAccount row. It returns 1 when the list is empty or
    ''' an export throws, and 0 otherwise. The account lookup runs before any Try, so a failure
    ''' there reaches the caller.
    ''' </summary>
    Public Function ExportToTik() As Long

        Dim AccName As String
        Dim AccX As Integer
        With ClSetCube.DsSetts

            AccX = .tblCrcAccount.DefaultView(0).Item("Filter_AccX")
            .tblIDXAccX.DefaultView.RowFilter = "ID_AccX = " & AccX
            AccName = .tblIDXAccX.DefaultView(0).Item("AccXName")

        End With
        Dim IsSilent As Boolean
        Dim i As Integer
        ExportToTik = 0
        Try
            ' LogSilent is saved so it can be restored after each export call and again in
            ' Finally.
            IsSilent = LogSilent
            ExportIndexes = New IXRERIA.IDX.ExportIDX
            Dim ToTik As New IXRERIA.IDX.ExportIDX.Settings
            ToTik.IDX = New IXRERIA.IDX.DefIndexes
            ' The index definitions are loaded once and then shared by every export in the loop.
            ToTik.IDX.LoadDataSetIDX



            Try
                With ClSetCube.DsSetts.tblIDXTikXlFileName.DefaultView
                    If .Count = 0 Then
                        MsgBox("Not Valid Activities")
                        Return 1
                    End If

                    For i = 0 To .Count - 1


                        ' One Settings object is reused, and each row overwrites its path,
                        ' activity and observation before its export.
                        With ToTik

                            .FilePath = ClSetCube.DsSetts.tblIDXTikXlFileName.DefaultView(i).Item("TikXlFileName")
                            .AccX = AccX
                            .ActX = ClSetCube.DsSetts.tblIDXTikXlFileName.DefaultView(i).Item("ID_ActX")
                            .ObsName = ClSetCube.DsSetts.tblIDXTikXlFileName.DefaultView(i).Item("ObsName")
                            .IncludeAcc = True
                            .IncludeAct = True
                            .IncludeObs = True
                            .IncludeSSG = True
                        End With
                        RaiseEvent WriteToForm(ModLang.TXT("Export") & " : " & ToTik.FilePath)

                        ' The saved LogSilent value is restored after each export, so every row
                        ' starts with the setting this method began with.
                        ExportIndexes.ExportToTik(ToTik, True, True, False)
                        LogSilent = IsSilent

                    Next


                End With
            Catch ex As Exception
                ExportToTik = 1
                MsgBox(ex)
            Finally
                LogSilent = IsSilent
                ToTik = Nothing
                ExportIndexes = Nothing
                ' Forcing a collection and waiting for finalizers releases the objects held by the
                ' finished exporter before control returns.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        Catch EX1 As Exception
            MsgBox(EX1)
            ExportToTik = 1

        Finally

        End Try
    End Function
#End Region

#Region "List Files"

    ''' <summary>
    ''' Rebuilds tblIDXTikXlFileName with one workbook path for each distinct activity/observation
    ''' pair of the current set. It creates the cube folder if it does not exist and saves the
    ''' table. The function has no Return, so it yields 0.
    ''' </summary>
    Public Function CreateListXlFiles(ByVal CubePath As String, ByVal cubeName As String) As Long
        Dim ObsName As String
        Dim ActX As Integer
        Dim ActXName As String
        Dim XlFileName As String
        Dim AccXName As String
        Dim AccX As Integer
        Dim ActXCounter As Integer
        Dim ObsNameCounter As String = ""

        Dim i As Integer
        Dim dr As DataRowView
        With ClSetCube.DsSetts

            ' Rows are deleted from the last index down, because deleting a row shifts the
            ' positions of the rows after it in the view. The deletions are saved before new rows
            ' are added.
            For i = .tblIDXTikXlFileName.DefaultView.Count - 1 To 0 Step -1
                dr = .tblIDXTikXlFileName.DefaultView(i)

                dr.BeginEdit()
                dr.Delete()
                dr.EndEdit()
            Next

            ClSetCube.UpdateTable(ClSetCube.DsSetts.tblIDXTikXlFileName.TableName)
            AccX = .tblCrcAccount.DefaultView(0).Item("Filter_AccX")
            .tblIDXAccX.DefaultView.RowFilter = "ID_AccX = " & AccX
            AccXName = .tblIDXAccX.DefaultView(0).Item("AccXName")

        End With
        With ClSetCube.DsSetts.tblCrCActivities.DefaultView
            .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
            ' With no activities, the table stays empty after the save above, and ExportToTik will
            ' then report the same message.
            If .Count = 0 Then
                MsgBox("Not Valid Activities")
            Else
                ' Sorting by Filter_Actx and then Filter_Obs places repeats next to each other, so
                ' comparing each row with the previous pair is enough to skip duplicates. For
                ' example, the sorted pairs (5,"A"), (5,"A"), (5,"B") produce two rows.
                .Sort = "Filter_Actx,Filter_Obs"
                For i = 0 To .Count - 1
                    If ObsNameCounter = .Item(i).Item("Filter_Obs") And ActXCounter = .Item(i).Item("Filter_Actx") Then

                    Else


                        ActX = .Item(i).Item("Filter_Actx")
                        ObsName = .Item(i).Item("Filter_Obs")
                        ObsNameCounter = ObsName
                        ActXCounter = ActX

                        With ClSetCube.DsSetts
                            .tblIDXActX.DefaultView.RowFilter = "ID_ActX = " & ActX
                            ActXName = .tblIDXActX.DefaultView(0).Item("ActXName")
                        End With

                        ' The doubled separator is collapsed so a CubePath ending in a backslash
                        ' still gives one separator, e.g. "C:\Cubes\" and "Sales" give
                        ' "C:\Cubes\Sales"; the leading "\\" of a cube path on a server share stays.
                        Dim pathActX As String = CubePath & "\" & cubeName
                        pathActX = Left(pathActX, 1) & pathActX.Substring(1).Replace("\\", "\")

                        If Not System.IO.Directory.Exists(pathActX) Then
                            System.IO.Directory.CreateDirectory(pathActX)
                        End If
                        ' The file name joins the account, activity and observation names with
                        ' spaces inside the cube folder.
                        XlFileName = pathActX & "\" & AccXName & " " & ActXName & " " & ObsName & ".xlsX "

                        dr = ClSetCube.DsSetts.tblIDXTikXlFileName.DefaultView.AddNew
                        dr.Item("ID_ActX") = ActX
                        dr.Item("ActXName") = ActXName
                        dr.Item("ObsName") = ObsName
                        dr.Item("TikXlFileName") = XlFileName
                        dr.EndEdit()




                    End If
                Next
                ' The new rows are saved once after the loop.
                ClSetCube.UpdateTable(ClSetCube.DsSetts.tblIDXTikXlFileName.TableName)
            End If

        End With


    End Function
#End Region
End Class
