' Fills an Excel index workbook through COM interop with cost centers, OBS levels, activities,
' accounts and three levels of summary groupings, all taken from arrays of typed dsIndexes rows.
' OpenIdxWb must run first: it sets the shared xlApp and xlWb, runs the add-in object's workbook
' check, and keeps that object only when UpdateSheets is True, so UpdateSheets has to be set
' before opening. Each writer clears its sheet area, builds a 2D string array, and assigns it to a
' range in one call. Then it either lets the add-in object refresh the sheet (UpdateSheets True)
' or formats and names the ranges itself. Some writers read names that earlier ones create only
' when UpdateSheets is False: ObstoTik reads _Obs_table from CostCenterstoTik, and SSG2toTiK and
' SSG1toTiK read SSRNG2 and SSRNG1 from SSG3toTiK. CloseIdxWb and Dispose release the COM objects,
' and Dispose also restores the thread culture that the constructor changed.
Option Strict Off
Option Explicit On
Imports System.Globalization
Imports System.Threading
Imports IXRERIA.Logs
Imports IXRERIA.LANG.Language.ModLang

Partial Public Class CreateTikIdx
    Implements IDisposable
#Region "Excel Names"
    Private Const Yahfile As String = "Indexes.xlsx"
    ''' <summary>
    ''' Worksheet names passed to xlWb.Worksheets; if the workbook has no sheet of that name, the
    ''' lookup throws and the writer ends in its catch with a message.
    ''' </summary>
    Private Const CCSheet As String = "Cost Centers"
    Private Const SG3Sheet As String = "Summary Groupings"
    Private Const Import_filenames_sheet As String = "Import Files"
    Private Const SG21Sheet As String = "Super Summary Groupings"
    Private Const ActsSheet As String = "Activities"
    Private Const AccsSheet As String = "Accounts"
    Private Const ObsSheet As String = "OBS"
    Private Const Dochot As String = "Reports"
    Private Const PM2 As String = "External Reports"
    Private Const Stats As String = "Statics"
    Private Const Madad As String = "Rates"

    Private Const OBSAnafTableHeader As String = "C6:K6"

    ''' <summary>
    ''' Palette index used as the solid fill of the key columns (B:D on both lists, and J on
    ''' Accounts).
    ''' </summary>
    Private Const xlColumnColorIndex As Integer = 19
    ''' <summary>
    ''' Excel's xlNone value, used both to clear border lines and to remove cell fill.
    ''' </summary>
    Private Const xlNone As Integer = -4142

#End Region

#Region "Variables"


    ''' <summary>
    ''' Shared COM references: OpenIdxWb sets xlApp and xlWb, every writer repoints xlSh at the
    ''' sheet it works on, and Dispose releases whatever is still held.
    ''' </summary>
    Private xlApp As Microsoft.Office.Interop.Excel.Application
    Private xlWb As Microsoft.Office.Interop.Excel.Workbook
    Private xlSh As Microsoft.Office.Interop.Excel.Worksheet

    Private m_IDX As dsIndexes
    ''' <summary>
    ''' When True, the add-in object kept by OpenIdxWb refreshes each sheet after it is written;
    ''' when False, the writers lay out, format and name the ranges themselves. OpenIdxWb forces it
    ''' to False if the add-in object cannot be created.
    ''' </summary>
    Private m_UpdateSheets As Boolean = False

    Friend Property dsIdx() As dsIndexes
        Get
            Return m_IDX
        End Get
        Set(value As dsIndexes)
            m_IDX = value
        End Set
    End Property

    Friend Property UpdateSheets() As Boolean
        Get
            Return m_UpdateSheets
        End Get
        Set(value As Boolean)
            m_UpdateSheets = value
        End Set
    End Property

    ''' <summary>
    ''' Set by OpenIdxWb: True unless creating the add-in object or running its workbook check
    ''' threw; FixNames does nothing while it is False.
    ''' </summary>
    Private MivibexTikOlapFound As Boolean
    ''' <summary>
    ''' Captured when the object is built, before the constructor body runs, so originalCulture is
    ''' the culture in force before New replaces it; Dispose puts it back on this same thread
    ''' object.
    ''' </summary>
    Private thisThread As Thread = Thread.CurrentThread
    Private originalCulture As CultureInfo = thisThread.CurrentCulture
#End Region

    ''' <summary>
    ''' Switches the creating thread's culture to the one named by
    ''' Melvotix.Registration.LocaleXlApp; every later interop call from this thread runs under it
    ''' until Dispose restores originalCulture.
    ''' </summary>
    Sub New()
        thisThread.CurrentCulture = New CultureInfo(Melvotix.Registration.LocaleXlApp)
    End Sub

    ''' <summary>
    ''' Hands the Excel instance to the user: shown, under user control and redrawing. Any error,
    ''' for instance when no workbook was opened and xlApp is Nothing, is swallowed.
    ''' </summary>
    Public Sub ExceltoUsercontrol()
        Try

            With xlApp
                .Visible = True
                .UserControl = True
                .ScreenUpdating = True
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves and closes every workbook open in this Excel instance, not only the index workbook,
    ''' then quits Excel and releases it.
    ''' </summary>
    Public Sub CloseIdxWb()
        Try
            ' This local shadows the xlWb field, so the field still references the workbook after
            ' this method and is released later by Dispose.
            Dim xlWb As Microsoft.Office.Interop.Excel.Workbook = Nothing
            Try
                For Each xlWb In xlApp.Workbooks
                    xlWb.Save()
                    xlWb.Close()
                Next
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ' Only the last workbook of the loop is released here. Quit runs even if saving
                ' threw, and a one-second pause separates it from releasing the application object
                ' and forcing a collection.
                If xlWb IsNot Nothing Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWb)
                xlWb = Nothing
                xlApp.Quit()
                Thread.Sleep(1000)
                Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                xlApp = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens FileName and keeps the workbook and its Application in the shared fields; an empty
    ''' name returns without opening anything. Errors, including a workbook that fails to open, end
    ''' in a message rather than propagate, so callers cannot assume xlWb is set afterwards.
    ''' </summary>
    Public Sub OpenIdxWb(FileName As String, WindowsState As Long, Optional CreateObj As Boolean = False, Optional xlVisible As Boolean = False)
        Try
            If FileName = "" Then
                Exit Sub
            End If

            ' A workbook returned by OpenBook brings its own Application; only when it returns
            ' Nothing is the file opened through the already held xlApp.
            xlWb = OpenxlBookCopy.OpenBook(FileName)

            If Not IsNothing(xlWb) Then
                xlApp = xlWb.Application
            Else
                xlWb = xlApp.Workbooks.Open(FileName)
            End If

            If xlWb Is Nothing Then
                ' Raised so the outer handler reports the failure; execution then never reaches
                ' the add-in setup.
                Throw New NullReferenceException(FileName & " failed to open", CObj(xlWb))
            End If

            xlWb.Activate()
            xlWb.Application.Visible = xlVisible

            Try
                ' CREATE MivibexTikOlap Object
                MivibexTikOlapFound = True

                ' The add-in object checks and repairs the workbook right after opening. If its
                ' creation or the check throws, UpdateSheets and MivibexTikOlapFound both become
                ' False, so later writers format the sheets themselves and FixNames is skipped.
                MivibexTikOlap = New xlTIKaddin12.MivibexIndexes
                MivibexTikOlap.xlApp = xlWb.Application

                MivibexTikOlap.CheckAndFixIndexesWb(xlWb)
            Catch ex As Exception
                UpdateSheets = False
                MivibexTikOlapFound = False
            End Try
            ' With UpdateSheets False, the add-in object is dropped after the check.
            ' MivibexTikOlapFound stays True, so FixNames creates a new instance.
            If Not UpdateSheets Then
                MivibexTikOlap = Nothing
            End If

            Try

                ' xlApp is taken again from the workbook so both fields refer to the same Excel
                ' instance; a failure here is only reported.
                xlWb.Activate()
                xlApp = xlWb.Application
            Catch ex As System.Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            End Try

            With xlWb.Application
                If Msg.MsgLogBox.LogSilent Then
                End If
            End With

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Writes the cost-center names into the 12-column grid named _Anaf_Block on the Cost Centers
    ''' sheet. When UpdateSheets is False it also writes a numbered list on that sheet and the
    ''' numbered columns of the OBS table, and in both modes it finally fills the OBS levels through
    ''' ObstoTik. An empty array returns before any sheet is touched.
    ''' </summary>
    Friend Sub CostCenterstoTik(ByRef Obs As System.Array)
        Try
            Dim xlAnafRng As Microsoft.Office.Interop.Excel.Range

            ' Clean TikTik sheet range
            If Obs.GetUpperBound(0) = -1 Then Exit Sub
            ' Every writer repoints the shared xlSh at its sheet and activates it, so afterwards
            ' xlSh refers to the last sheet touched.
            xlSh = xlWb.Worksheets(CCSheet)
            xlSh.Activate()
            ' Rows 5 to the sheet's last row of columns C:D are cleared before the grid is written.
            xlSh.Range("C5:D" & xlSh.Rows.Count).ClearContents()
            ' _Anaf_Block must already exist in the workbook; without it Range throws and the
            ' outer handler shows the error.
            xlAnafRng = xlSh.Range("_Anaf_Block")

            ' Grid buffer with CostCentersLimit rows and 12 columns; once floor(count / 12)
            ' reaches CostCentersLimit, the row index runs past the buffer and the outer handler
            ' reports it.
            Dim arrCC(xlTIKaddin12.IniFunc.CostCentersLimit - 1, 11) As String
            ' Three columns per name: its 1-based position, the name, and an empty third column,
            ' later written to B:D.
            Dim arrCode(Obs.GetUpperBound(0), 2) As String

            Dim pCount As Short
            Dim nextColumn As Short
            Dim index As Short
            Dim lastColumn As Short
            Dim restColumns As Short
            ' These are the rows per column of a 12-column grid. The quotient is rounded down, and
            ' while nextColumn is below restColumns a column takes one extra row. With 25 names,
            ' lastColumn = 2 and restColumns = 1, so column 0 holds 3 names and columns 1 to 11
            ' hold 2 each.
            lastColumn = CShort(Math.Floor(Math.Abs((Obs.GetUpperBound(0) + 1) / 12)))
            restColumns = CShort((Obs.GetUpperBound(0) + 1) Mod 12)


            Dim obsline As dsIndexes.tblIDXObsRow
            For index = 0 To Obs.GetUpperBound(0)

                obsline = Obs(index)
                arrCode(index, 0) = (index + 1).ToString
                arrCode(index, 1) = obsline.CCname

                ' The unassigned name, in any of its three spellings and compared
                ' case-insensitively, goes to row lastColumn of the last grid column. The counters
                ' still advance, so the cell it would have taken stays empty.
                If String.Compare(obsline.CCname, "לא משויך ארגונית", True) = 0 OrElse String.Compare(obsline.CCname, "No link assigned", True) = 0 _
                    OrElse String.Compare(obsline.CCname, "Sin enlace asignado", True) = 0 Then
                    arrCC(lastColumn, 11) = obsline.CCname
                Else
                    arrCC(pCount, nextColumn) = obsline.CCname
                End If
                If nextColumn < restColumns Then
                    If pCount < lastColumn Then
                        pCount = CShort(pCount + 1)
                    Else
                        pCount = 0
                        nextColumn = CShort(nextColumn + 1)
                    End If

                Else
                    If pCount < lastColumn - 1 Then
                        pCount = CShort(pCount + 1)
                    Else
                        pCount = 0
                        nextColumn = CShort(nextColumn + 1)
                    End If
                End If

            Next
            ' The whole grid is written in one assignment; a failure here is ignored and the
            ' method goes on to the lists.
            Try
                xlAnafRng.Formula = arrCC
            Catch ex As Exception

            End Try

            Try
                If UpdateSheets Then
                    With MivibexTikOlap
                        .UpdateCostCentersSheet()
                    End With
                Else
                    ' Clears B:D, including column B, which the earlier clear skipped. The list
                    ' then goes from B5 down one row per name, and text format stores the position
                    ' numbers as text.
                    xlSh.Range("B5:D65536").ClearContents()
                    Dim xlCodeRng As Microsoft.Office.Interop.Excel.Range = xlSh.Range("B5", xlSh.Range("D5").Offset(Obs.GetUpperBound(0)))
                    With xlCodeRng
                        .NumberFormat = "@"
                        Try
                            .Formula = arrCode
                            OutSideBordersOnly(xlCodeRng)
                        Catch ex As Exception
                        End Try
                    End With
                    ' Do the activation
                    xlSh = xlWb.Worksheets(ObsSheet)
                    xlSh.Activate()
                    ' The OBS table body is cleared from B6 through K. B:D gets the same numbered
                    ' list, and C through K, one row per name, is named _Obs_table, which ObstoTik
                    ' reads next.
                    xlSh.Range("B6:K65536").ClearContents()
                    xlCodeRng = xlSh.Range("B6", xlSh.Range("D6").Offset(Obs.GetUpperBound(0)))
                    With xlCodeRng
                        .NumberFormat = "@"
                        Try
                            .Formula = arrCode
                            OutSideBordersOnly(xlSh.Range("B6", xlSh.Range("K6").Offset(Obs.GetUpperBound(0))))
                        Catch ex As Exception
                        End Try

                        .Rows.Hidden = False
                    End With
                    ' ObstoTik depends on this name; with UpdateSheets True it is not recreated
                    ' here and must already exist in the workbook.
                    xlSh.Range("C6", xlSh.Range("K6").Offset(Obs.GetUpperBound(0))).Name = "_Obs_table"
                End If

                ' Runs in both modes and leaves xlSh on the OBS sheet, so the final A1 selection
                ' happens there.
                ObstoTik(Obs)
                If UpdateSheets Then
                    With MivibexTikOlap
                        .UpdateObsSheet()
                    End With
                End If
                xlSh.Range("A1").Select()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
            End Try


        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the OBS level columns for each cost center into _Obs_table. The range is read back as
    ''' a 1-based array, so name i (0-based) sits in row i+1; column 1 is the name (C) and columns 2
    ''' to 9 hold L1 to L8 (D to K).
    ''' </summary>
    Friend Sub ObstoTik(ByRef Obs As System.Array)
        Try
            xlSh = xlWb.Worksheets(ObsSheet)
            xlSh.Activate()

            ' Clean TikTik sheet range
            Dim xlAnafRng As Microsoft.Office.Interop.Excel.Range = xlSh.Range("_Obs_table")

            Dim arrCC As System.Array = xlAnafRng.Formula


            Dim Index As Short
            Dim obsline As dsIndexes.tblIDXObsRow

            For Index = 0 To Obs.GetUpperBound(0)

                obsline = Obs(Index)
                ' A name that differs from the one already in the table is reported, then
                ' overwritten anyway. A table with fewer rows than Obs makes the index throw,
                ' ending in the outer handler's message.
                If arrCC(Index + 1, 1) <> obsline.CCname Then
                    Msg.MsgLogBox.MsgBox(arrCC(Index + 1, 1) & " <> " & obsline.CCname)
                End If
                arrCC(Index + 1, 1) = obsline.CCname
                ' Null levels leave whatever the table already holds in that cell.
                If Not obsline.IsL1Null Then
                    arrCC(Index + 1, 2) = obsline.L1
                End If
                If Not obsline.IsL2Null Then
                    arrCC(Index + 1, 3) = obsline.L2
                End If
                If Not obsline.IsL3Null Then
                    arrCC(Index + 1, 4) = obsline.L3
                End If
                If Not obsline.IsL4Null Then
                    arrCC(Index + 1, 5) = obsline.L4
                End If
                If Not obsline.IsL5Null Then
                    arrCC(Index + 1, 6) = obsline.L5
                End If
                If Not obsline.IsL6Null Then
                    arrCC(Index + 1, 7) = obsline.L6
                End If
                If Not obsline.IsL7Null Then
                    arrCC(Index + 1, 8) = obsline.L7
                End If


                If Not obsline.IsL8Null Then
                    arrCC(Index + 1, 9) = obsline.L8
                End If


            Next
            Try
                ' Write-back failures are ignored; the sheet then keeps its previous contents.
                xlAnafRng.Formula = arrCC
            Catch ex As Exception

            End Try
            ' Do the activation
            xlSh.Range("A1").Select()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row per distinct activity to the Activities sheet from row 2, merging input rows
    ''' whose ActCode and Firma match the previous output row. Only adjacent duplicates merge: input
    ''' (A,1), (A,1), (B,1), (A,1) gives three output rows.
    ''' </summary>
    Friend Sub ActivitiestoTiK(ByRef Activities As System.Array)
        Try
            Dim j, jj As Integer
            xlSh = xlWb.Worksheets(ActsSheet)
            xlSh.Activate()
            ' Old data is cleared before the empty check, so an empty input still leaves the sheet
            ' blank.
            xlSh.Range("A2:I65536").ClearContents()

            Dim aryLen As Long = Activities.GetUpperBound(0)
            If aryLen = -1 Then
                Msg.MsgLogBox.MsgBox("No activities retrieved" & vbCrLf, vbExclamation)
                Exit Sub
            End If

            ' Each buffer is n by 1 for one output column. jj is the last output row used, and
            ' with merging it ends below n-1, leaving the tail of the buffers unused.
            Dim arrFirmatik(aryLen, 0) As String
            Dim arrActIDTik(aryLen, 0) As String
            Dim arrNameTik(aryLen, 0) As String
            Dim arrCCTik(aryLen, 0) As String
            Dim arrStatTik(aryLen, 0) As String
            Dim arrCCNames(aryLen, 0) As String
            Dim arrActExtName(aryLen, 0) As String


            Dim Act As dsIndexes.tblIDXActivitiesRow
            ' The first input row seeds output row 0 outside the loop (j and jj are both 0 here),
            ' which is why the loop starts at 1.
            Act = Activities(j)
            arrFirmatik(jj, 0) = Act.Firma
            arrActIDTik(jj, 0) = Act.ActCode
            arrNameTik(jj, 0) = Act.ActName
            arrCCNames(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0)
            arrActExtName(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0) & " - " &
                                   arrNameTik(jj, 0)
            arrCCTik(jj, 0) = Act.CCname
            ' Status encoding: null becomes 0 and an empty CCname forces -1. Then -1 is shown as
            ' the localized Unassigned text and every other status as blank.
            If Act.IsStatusNull Then
                arrStatTik(jj, 0) = "0"
            Else
                arrStatTik(jj, 0) = Act.Status
            End If
            If Act.CCname = "" Then arrStatTik(jj, 0) = "-1"
            Select Case arrStatTik(jj, 0)
                Case "-1"
                    arrStatTik(jj, 0) = TXT("Unassigned")
                Case "0", ""
                    arrStatTik(jj, 0) = ""
                Case Else
                    arrStatTik(jj, 0) = ""
            End Select

            For j = 1 To Activities.GetUpperBound(0)
                Act = Activities(j)
                ' Merge: keep the longer ActName and CCname and the higher Status; a different
                ' code or Firma opens a new output row instead.
                If (arrActIDTik(jj, 0) = Act.ActCode) AndAlso (arrFirmatik(jj, 0) = Act.Firma) Then
                    If arrNameTik(jj, 0).Length < Act.ActName.Length Then
                        arrNameTik(jj, 0) = Act.ActName
                        arrActExtName(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0) & " - " & arrNameTik(jj, 0)
                    End If

                    If arrCCTik(jj, 0).Length < Act.CCname.Length Then arrCCTik(jj, 0) = Act.CCname
                    If Not Act.IsStatusNull Then
                        If Val(arrStatTik(jj, 0)) < Act.Status Then arrStatTik(jj, 0) = Act.Status
                    End If
                Else
                    jj = jj + 1
                    arrFirmatik(jj, 0) = Act.Firma
                    arrActIDTik(jj, 0) = Act.ActCode
                    arrNameTik(jj, 0) = Act.ActName
                    arrCCTik(jj, 0) = Act.CCname
                    arrCCNames(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0)
                    arrActExtName(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0) & " - " &
                                           arrNameTik(jj, 0)
                    If Act.IsStatusNull Then
                        arrStatTik(jj, 0) = "0"
                    Else
                        arrStatTik(jj, 0) = Act.Status
                    End If
                End If
                If arrCCTik(jj, 0) = "" Then arrStatTik(jj, 0) = "-1"
                Select Case arrStatTik(jj, 0)
                    Case "-1"
                        arrStatTik(jj, 0) = TXT("Unassigned")
                    Case "0", ""
                        arrStatTik(jj, 0) = ""
                    Case Else
                        arrStatTik(jj, 0) = ""
                End Select
            Next

            ' Each column range spans rows 2 to 2+jj, that is jj+1 rows, and Excel writes only as
            ' many array rows as the range has. With 5 input rows that collapse to 3 activities,
            ' jj is 2 and rows 2 to 4 are written.
            xlSh.Range("A2:A" & (2 + jj).ToString).Formula = arrCCNames
            xlSh.Range("B2:B" & (2 + jj).ToString).Formula = arrActIDTik
            xlSh.Range("C2:C" & (2 + jj).ToString).Formula = arrNameTik
            xlSh.Range("D2:D" & (2 + jj).ToString).Formula = arrFirmatik
            xlSh.Range("E2:E" & (2 + jj).ToString).Formula = arrCCTik
            xlSh.Range("G2:G" & (2 + jj).ToString).Formula = arrActExtName
            xlSh.Range("I2:I" & (2 + jj).ToString).Formula = arrStatTik


            ' ACTS1 names columns B:E of the written rows and is set before the sort, which
            ' reorders rows inside it.
            xlSh.Range("B2:E" & (2 + jj).ToString).Name = "ACTS1"

            Try
                OutSideBordersOnly(xlSh.Range("B2:I" & (2 + jj).ToString))
                ' A formatting error skips the rest of the formatting but not the add-in refresh
                ' or the sort.
                With xlSh.Range("B2:D" & (2 + jj).ToString).Interior
                    .ColorIndex = xlColumnColorIndex
                    .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
                End With
                With xlSh.Range("E2:I" & (2 + jj).ToString).Interior
                    .ColorIndex = xlNone
                End With
            Catch ex As Exception
            End Try

            If UpdateSheets Then MivibexTikOlap.UpdateActivitySheet()
            ' Runs after the add-in refresh. Sorts the block around B1 by the status column I,
            ' with row 1 as header; Excel puts blank cells last in an ascending sort, so rows
            ' marked Unassigned come first.
            xlSh.Range("B1").CurrentRegion.Sort(Key1:=xlSh.Range("I1"),
            Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes,
            Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns, SortMethod:=Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin)
            xlSh.Range("B1").Select()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Lays out up to 1000 summary groups in a ten-group grid of code, name and unit columns
    ''' (H6:AK125, named SaifimNumNamQid). With UpdateSheets False it also writes a numbered list to
    ''' B:E. It then rebuilds the Super Summary Groupings sheet with SSRNG1 and SSRNG2 blocks sized
    ''' by CNTSSG1 and CNTSSG2, which SSG1toTiK and SSG2toTiK fill later.
    ''' </summary>
    Friend Sub SSG3toTiK(ByRef SSG3 As System.Array, CNTSSG2 As Integer, CNTSSG1 As Integer)
        If SSG3.GetUpperBound(0) = -1 Then Msg.MsgLogBox.MsgBox("No Summaries retrieved", vbExclamation) : Exit Sub
        Try
            Dim xlrng As Microsoft.Office.Interop.Excel.Range
            Dim icount As Short
            Dim lcount As Short


            xlSh = xlWb.Worksheets(SG3Sheet)
            xlSh.Activate()
            ' H6:AK125 is 120 rows by 30 columns, ten groups of three; the buffer has 36 columns
            ' and Excel drops the extra ones on write.
            xlrng = xlSh.Range("H6:AK125")
            xlrng.ClearContents()
            Dim arrCode(119, 35) As String

            Dim arrCode1(SSG3.GetUpperBound(0), 3)
            ' The count check runs after H6:AK125 is cleared, so an over-limit input leaves the
            ' grid empty.
            If SSG3.GetUpperBound(0) >= 1000 Then
                Msg.MsgLogBox.MsgBox("Found " & (SSG3.GetUpperBound(0) + 1) & " Summaries but Tik allows not more then 1000")
                Exit Sub
            End If
            ' reszero is the base number of rows per group, and lastColumn is the number of
            ' leading groups that get one more. With 25 summaries, reszero is 2 and lastColumn is
            ' 5, so groups 0 to 4 take 3 rows and groups 5 to 9 take 2. At most 1000 items means
            ' at most 100 rows, within the 120 cleared.
            Dim reszero As Short = Math.Floor((SSG3.GetUpperBound(0) + 1) / 10)
            Dim lastColumn As Short = (SSG3.GetUpperBound(0) + 1) Mod 10

            Dim index As Short
            Dim ssg3line As dsIndexes.tblIDXSumGroup3Row


            For index = 0 To SSG3.GetUpperBound(0)

                ssg3line = SSG3(index)
                arrCode1(index, 0) = (index + 1).ToString
                arrCode1(index, 1) = ssg3line.SumCode3
                arrCode1(index, 2) = ssg3line.SumName3
                arrCode(lcount, icount) = ssg3line.SumCode3
                arrCode(lcount, icount + 1) = ssg3line.SumName3
                ' A null unit leaves both unit cells empty.
                If Not ssg3line.IsUnitName3Null Then
                    arrCode(lcount, icount + 2) = ssg3line.UnitName3
                    arrCode1(index, 3) = ssg3line.UnitName3
                End If
                ' icount is the group's first column (0, 3, 6 ...), so icount / 3 is the group
                ' number compared with lastColumn.
                If icount / 3 >= lastColumn Then
                    If lcount < reszero - 1 Then
                        lcount = CShort(lcount + 1)
                    Else
                        lcount = 0
                        icount = CShort(icount + 3)
                    End If
                Else
                    If lcount < reszero Then
                        lcount = CShort(lcount + 1)
                    Else
                        lcount = 0
                        icount = CShort(icount + 3)
                    End If
                End If

            Next
            xlrng.Formula = arrCode
            xlrng.Name = "SaifimNumNamQid"

            If UpdateSheets Then
                MivibexTikOlap.UpdateSS3Sheet()
            Else
                ' The list starts at B6, one row per summary, in text format, so codes are stored
                ' exactly as given.
                xlSh.Range("B5:E65536").ClearContents()

                Dim xlBlockRng As Microsoft.Office.Interop.Excel.Range = xlSh.Range("B6", xlSh.Range("E6").Offset(SSG3.GetUpperBound(0)))
                Dim xlHeaderRng As Microsoft.Office.Interop.Excel.Range
                With xlBlockRng
                    .NumberFormat = "@"
                    .Formula = arrCode1
                End With
                OutSideBordersOnly(xlBlockRng)

                ' Do the activation
                xlSh = xlWb.Worksheets(SG21Sheet)
                xlSh.Activate()

                ' Clears both contents and formats of the whole sheet before the two blocks are
                ' rebuilt.
                xlSh.Cells.Clear()
                ' SSRNG1 covers B5 to F(5+CNTSSG1), that is CNTSSG1+1 rows of five columns under
                ' the header in row 4.
                xlBlockRng = xlSh.Range("B5", xlSh.Range("F5").Offset(CNTSSG1))
                With xlBlockRng
                    .NumberFormat = "@"
                    .Name = "SSRNG1"
                End With
                xlHeaderRng = xlSh.Range("B4:F4")
                With xlHeaderRng
                    .Formula = "#"
                    .Font.Bold = True
                    .Font.ColorIndex = 6
                    .Interior.ColorIndex = 33
                End With
                ' The placeholders in B and C keep every row of the block non-empty, so the
                ' current region around SSRNG1 spans the header plus all CNTSSG1+1 rows. SSG1toTiK
                ' relies on this and writes data from array row 2, below the header.
                xlSh.Range("B5", xlSh.Range("B5").Offset(CNTSSG1)).Formula = "#--"
                xlSh.Range("C5", xlSh.Range("C5").Offset(CNTSSG1)).Formula = "#--"
                OutSideBordersOnly(xlBlockRng)
                ' SSRNG2 starts CNTSSG1+4 rows below B5, which keeps the two current regions
                ' apart. With CNTSSG1 = 10, SSRNG1 ends on row 15, rows 16 and 17 are blank,
                ' SSRNG2's header is row 18 and its data starts on row 19.
                xlBlockRng = xlSh.Range(xlSh.Range("B5").Offset(CNTSSG1 + 4, 0), xlSh.Range("D5").Offset(CNTSSG1 + 4 + CNTSSG2))
                With xlBlockRng
                    .NumberFormat = "@"
                    .Name = "SSRNG2"
                End With
                OutSideBordersOnly(xlBlockRng)
                ' Same placeholder scheme for SSRNG2: filling its B:C columns with #- makes its
                ' current region reach the last row.
                xlBlockRng = xlSh.Range(xlSh.Range("B5").Offset(CNTSSG1 + 4, 0), xlSh.Range("C5").Offset(CNTSSG1 + 4 + CNTSSG2))
                With xlBlockRng
                    .Formula = "#-"
                End With
                ' The header is the row above SSRNG2, three columns wide to match B:D.
                xlHeaderRng = xlSh.Range(xlSh.Range("SSRNG2").Cells(1, 1).offset(-1, 0), xlSh.Range("SSRNG2").Cells(1, 1).offset(-1, 2))
                With xlHeaderRng
                    .Formula = "#"
                    .Font.Bold = True
                    .Font.ColorIndex = 6
                    .Interior.ColorIndex = 33
                End With
            End If

            xlSh.Range("A1").Select()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the second summary level into the current region of SSRNG2. Array row 1 is the header,
    ''' so summary i (0-based) goes to row i+2, with columns 1 to 3 being B to D. More summaries
    ''' than the region has data rows make the index throw and end in the message.
    ''' </summary>
    Friend Sub SSG2toTiK(ByRef SSG2 As System.Array)

        If SSG2.GetUpperBound(0) = -1 Then Msg.MsgLogBox.MsgBox("No Summaries retrieved", vbExclamation) : Exit Sub
        Try
            xlSh = xlWb.Worksheets(SG21Sheet)
            xlSh.Activate()
            Dim xlsumRng As Microsoft.Office.Interop.Excel.Range
            xlsumRng = xlSh.Range("SSRNG2").CurrentRegion
            Dim arrCode As System.Array = xlsumRng.Formula
            Dim index As Short
            Dim ssg2line As dsIndexes.tblIDXSumGroup2Row
            For index = 0 To SSG2.GetUpperBound(0)

                ssg2line = SSG2(index)
                ' The code gets a trailing dash, the same shape as the #- placeholder it
                ' overwrites.
                arrCode(index + 2, 1) = ssg2line.SumCode2 & "-"
                arrCode(index + 2, 2) = ssg2line.SumName2

                If ssg2line.IsMultiplyNull Then
                    arrCode(index + 2, 3) = ""
                Else
                    arrCode(index + 2, 3) = ssg2line.Multiply
                End If
            Next

            xlsumRng.Formula = arrCode
            If UpdateSheets Then MivibexTikOlap.UpdateSS12Sheet()
            xlSh.Range("A1").Select()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same scheme as SSG2toTiK for the first level in SSRNG1. Row i+2, columns 1 to 5 (B to F),
    ''' takes the code with a double dash, the name, BalanceName, Multiply and MultiplySum. A null
    ''' BalanceName leaves the cell as it was, while null multipliers write an empty cell.
    ''' </summary>
    Friend Sub SSG1toTiK(ByRef SSG1 As System.Array)
        If SSG1.GetUpperBound(0) = -1 Then Msg.MsgLogBox.MsgBox("No Summaries retrieved", vbExclamation) : Exit Sub
        Try
            xlSh = xlWb.Worksheets(SG21Sheet)
            xlSh.Activate()
            Dim xlsumRng As Microsoft.Office.Interop.Excel.Range
            xlsumRng = xlSh.Range("SSRNG1").CurrentRegion

            Dim arrCode As System.Array = xlsumRng.Formula
            Dim index As Short
            Dim ssg1line As dsIndexes.tblIDXSumGroup1Row
            For index = 0 To SSG1.GetUpperBound(0)

                ssg1line = SSG1(index)

                arrCode(index + 2, 1) = ssg1line.SumCode1 & "--"

                arrCode(index + 2, 2) = ssg1line.SumName1
                If Not ssg1line.IsBalanceNameNull Then
                    arrCode(index + 2, 3) = ssg1line.BalanceName
                End If
                If ssg1line.IsMultiplyNull Then
                    arrCode(index + 2, 4) = ""
                Else
                    arrCode(index + 2, 4) = ssg1line.Multiply
                End If

                If ssg1line.IsMultiplySumNull Then
                    arrCode(index + 2, 5) = ""
                Else
                    arrCode(index + 2, 5) = ssg1line.MultiplySum
                End If

            Next

            xlsumRng.Formula = arrCode
            ' Uses the same add-in refresh as SSG2toTiK; both levels live on the Super Summary
            ' Groupings sheet.
            If UpdateSheets Then MivibexTikOlap.UpdateSS12Sheet()
            xlSh.Range("A1").Select()

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row per distinct account to the Accounts sheet, using the same adjacent-merge
    ''' rule as ActivitiestoTiK on AccCode and Firma. A merge keeps the longer AccName and the
    ''' higher Status, but the first row's CCname, PL and summary fields. With IncludeSSG3 False,
    ''' 000 and --- are written as summary code and name and G:H are shaded.
    ''' </summary>
    Friend Sub AccountstoTiK(ByRef Accounts As System.Array, IncludeSSG3 As Boolean)
        Try
            Dim jj, j As Long
            xlSh = xlWb.Worksheets(AccsSheet)

            xlSh.Activate()
            xlSh.Range("A2:L65536").ClearContents()

            Dim aryLen As Long = Accounts.GetUpperBound(0)
            If aryLen = -1 Then
                Msg.MsgLogBox.MsgBox("No Accounts retrieved" & vbCrLf, vbExclamation)
                Exit Sub
            End If

            Dim arrFirmatik(aryLen, 0) As String
            Dim arrActIDTik(aryLen, 0) As String
            Dim arrNameTik(aryLen, 0) As String
            Dim arrCCTik(aryLen, 0) As String
            Dim arrPLTik(aryLen, 0) As String
            Dim arrSumTik(aryLen, 0) As String
            Dim arrSumName3(aryLen, 0) As String
            Dim arrStatTik(aryLen, 0) As String
            Dim arrCCNames(aryLen, 0) As String
            Dim arrAccExtName(aryLen, 0) As String

            Dim acc As dsIndexes.tblIDXAccountsRow
            acc = Accounts(j)
            arrFirmatik(jj, 0) = acc.Firma
            arrActIDTik(jj, 0) = acc.AccCode
            arrNameTik(jj, 0) = acc.AccName
            arrCCNames(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0)
            arrAccExtName(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0) & " - " &
                                   arrNameTik(jj, 0)
            arrCCTik(jj, 0) = acc.CCname
            arrPLTik(jj, 0) = CStr(acc.PL)
            If IncludeSSG3 Then
                arrSumTik(jj, 0) = acc.SumCode3
                ' The name is read through the parent summary-group relation; an account row
                ' without a parent row throws and ends in the message.
                arrSumName3(jj, 0) = acc.tblIDXSumGroup3RowParent.SumName3
            Else
                arrSumTik(jj, 0) = "000"
                arrSumName3(jj, 0) = "---"

            End If
            If acc.IsStatusNull Then
                arrStatTik(jj, 0) = "0"
            Else
                arrStatTik(jj, 0) = acc.Status
            End If
            ' An account is marked -1 (Unassigned) only when its summary code is 000 and its
            ' CCname is empty. With IncludeSSG3 False the code is always 000, so the CCname alone
            ' decides.
            If arrSumTik(jj, 0) = "000" AndAlso arrCCTik(jj, 0).Length < 1 Then arrStatTik(jj, 0) = "-1"
            Select Case arrStatTik(jj, 0)
                Case "-1"
                    arrStatTik(jj, 0) = TXT("Unassigned")
                Case "0", ""
                    arrStatTik(jj, 0) = ""
                Case Else
                    arrStatTik(jj, 0) = ""
            End Select

            For j = 1 To Accounts.GetUpperBound(0)
                acc = Accounts(j)
                If (arrActIDTik(jj, 0) = acc.AccCode) AndAlso (arrFirmatik(jj, 0) = acc.Firma) Then
                    If arrNameTik(jj, 0).Length < acc.AccName.Length Then
                        arrNameTik(jj, 0) = acc.AccName
                        arrAccExtName(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0) & " - " & arrNameTik(jj, 0)
                    End If

                    If Not acc.IsStatusNull Then
                        If Val(arrStatTik(jj, 0)) < acc.Status Then arrStatTik(jj, 0) = acc.Status
                    End If
                Else
                    jj = jj + 1
                    arrFirmatik(jj, 0) = acc.Firma
                    arrActIDTik(jj, 0) = acc.AccCode
                    arrNameTik(jj, 0) = acc.AccName
                    arrCCNames(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0)
                    arrAccExtName(jj, 0) = arrActIDTik(jj, 0) & " - " & arrFirmatik(jj, 0) & " - " &
                                           arrNameTik(jj, 0)
                    arrCCTik(jj, 0) = acc.CCname
                    arrPLTik(jj, 0) = CStr(acc.PL)
                    If IncludeSSG3 Then
                        arrSumTik(jj, 0) = acc.SumCode3
                        arrSumName3(jj, 0) = acc.tblIDXSumGroup3RowParent.SumName3
                    Else
                        arrSumTik(jj, 0) = "000"
                        arrSumName3(jj, 0) = "---"
                    End If
                    If acc.IsStatusNull Then

                        arrStatTik(jj, 0) = "0"
                    Else
                        arrStatTik(jj, 0) = acc.Status
                    End If
                End If
                If arrSumTik(jj, 0) = "000" AndAlso arrCCTik(jj, 0).Length < 1 Then arrStatTik(jj, 0) = "-1"
                Select Case arrStatTik(jj, 0)
                    Case "-1"
                        arrStatTik(jj, 0) = TXT("Unassigned")
                    Case "0", ""
                        arrStatTik(jj, 0) = ""
                    Case Else
                        arrStatTik(jj, 0) = ""
                End Select
            Next

            xlSh.Range("A2:A" & (2 + jj).ToString).Formula = arrCCNames
            xlSh.Range("B2:B" & (2 + jj).ToString).Formula = arrActIDTik
            xlSh.Range("C2:C" & (2 + jj).ToString).Formula = arrNameTik
            xlSh.Range("D2:D" & (2 + jj).ToString).Formula = arrFirmatik
            xlSh.Range("E2:E" & (2 + jj).ToString).Formula = arrPLTik
            xlSh.Range("G2:G" & (2 + jj).ToString).Formula = arrSumTik
            xlSh.Range("H2:H" & (2 + jj).ToString).Formula = arrSumName3
            xlSh.Range("I2:I" & (2 + jj).ToString).Formula = arrAccExtName
            xlSh.Range("J2:J" & (2 + jj).ToString).Formula = arrCCTik
            xlSh.Range("L2:L" & (2 + jj).ToString).Formula = arrStatTik


            ' ACCS1 covers B:J of the written rows and is set before the sort reorders them.
            xlSh.Range("B2:J" & (2 + jj).ToString).Name = "ACCS1"

            With xlSh.Range("B2:D" & (2 + jj).ToString).Interior
                .ColorIndex = xlColumnColorIndex
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            End With
            With xlSh.Range("J2:J" & (2 + jj).ToString).Interior
                .ColorIndex = xlColumnColorIndex
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            End With
            ' Without summary groups, the G:H columns get a gray pattern over no fill.
            If Not IncludeSSG3 Then
                With xlSh.Range("G2:H" & (2 + jj).ToString).Interior
                    .ColorIndex = xlNone
                    .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternGray8
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With

            End If

            OutSideBordersOnly(xlSh.Range("B2:L" & (2 + jj).ToString))
            If UpdateSheets Then MivibexTikOlap.UpdateAccountSheet()
            ' Same status sort as on the Activities sheet, keyed on column L and run after the
            ' add-in refresh.
            xlSh.Range("B1").CurrentRegion.Sort(Key1:=xlSh.Range("L1"),
                    Order1:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, Header:=Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes,
                    Orientation:=Microsoft.Office.Interop.Excel.XlSortOrientation.xlSortColumns, SortMethod:=Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin)
            xlSh.Range("B1").Select()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Draws a thin box around the whole range with no inner grid or diagonal lines. All eight
    ''' border kinds are cleared first, then the four outer edges are set to thin continuous lines
    ''' in automatic color.
    ''' </summary>
    Private Sub OutSideBordersOnly(ByRef xlRng As Microsoft.Office.Interop.Excel.Range)
        Try
            With xlRng
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = xlNone
                .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = xlNone
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
                With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                    .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                End With
            End With
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the add-in's name repair on the workbook, but only if the add-in object was created in
    ''' OpenIdxWb. With UpdateSheets False that object was dropped after opening, so a temporary one
    ''' is created here and released in Finally.
    ''' </summary>
    Friend Sub FixNames()
        Try
            If MivibexTikOlapFound Then
                If UpdateSheets Then
                    MivibexTikOlap.FixNames(xlWb)
                Else
                    Try
                        MivibexTikOlap = New xlTIKaddin12.MivibexIndexes
                        MivibexTikOlap.xlApp = xlWb.Application
                        MivibexTikOlap.FixNames(xlWb)
                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        MivibexTikOlap = Nothing
                    End Try
                End If
            End If

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub


    ''' <summary>
    ''' Default property indexed by property name and type. Get searches the workbook's custom
    ''' document properties by name, ignoring case, and returns the matching DocumentProperty object
    ''' or Nothing. Get ignores propType; only Set uses it, when it has to add a property.
    ''' </summary>
    Default Public Property WriteXlCustomProp(ByVal propName As String, ByVal propType As Object) As Object
        Get
            Dim xlProp As Microsoft.Office.Core.DocumentProperty
            For Each xlProp In xlWb.CustomDocumentProperties

                If StrComp(propName, xlProp.Name, CompareMethod.Text) = 0 Then
                    Return xlWb.CustomDocumentProperties(propName)
                End If
            Next xlProp

            ' if it doesn't exist return null variant
            Return Nothing

        End Get
        Set(ByVal value As Object)
            Try
                Dim xlCustProp As Object
                For Each xlCustProp In xlWb.CustomDocumentProperties
                    ' An existing property of that name is updated and the setter ends there. Only
                    ' when none matches is a new one added, with propType as its type and not
                    ' linked to content.
                    If StrComp(propName, xlCustProp.Name, CompareMethod.Text) = 0 Then
                        xlWb.CustomDocumentProperties(propName) = value
                        Exit Property
                    End If
                Next


                With xlWb.CustomDocumentProperties
                    .Add(Name:=propName, LinkToContent:=False, Type:=propType, Value:=value)
                End With
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox("Error adding custom document property..." & vbCrLf & vbCrLf & ex.ToString)
            End Try
        End Set
    End Property

#Region "IDisposable Support"
    ''' <summary>
    ''' Makes Dispose(Boolean) run its release and culture restore only once.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls


    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Restores the culture set by the constructor, then releases sheet, workbook and
        ' application in that order. References already cleared by CloseIdxWb, such as xlApp, are
        ' skipped by the Nothing checks.
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    If MivibexTikOlap IsNot Nothing Then MivibexTikOlap = Nothing
                    thisThread.CurrentCulture = originalCulture

                    If xlSh IsNot Nothing Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlSh)
                    xlSh = Nothing
                    If xlWb IsNot Nothing Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlWb)
                    xlWb = Nothing
                    If xlApp IsNot Nothing Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                    xlApp = Nothing
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex.ToString)
                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Releases references and forces a collection but never calls Quit; to end the Excel process,
    ''' call CloseIdxWb first.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
        GC.Collect()
        GC.WaitForPendingFinalizers()


    End Sub
#End Region
End Class
