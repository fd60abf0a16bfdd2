' Repairs the defined names of open workbooks in two passes, both run by RepairTikNames:
' DeleteUnvalidRangeNames first removes names, then RestoreTikNames recreates a fixed set of named
' ranges on known sheets. Both passes share the module-level Excel application held in xlHost,
' which RepairTikNames points at the target workbook's Application before either pass runs. The
' cleaning pass deletes every name in a workbook that IsTikFile accepts, but only names that refer
' to #REF elsewhere. It saves and restores each sheet's print area and print titles around the
' deletion. The restore pass works through Activate, Select and the application Selection, so the
' order of its steps matters, and it saves each workbook it processes.
Imports System.Diagnostics.Debug
Imports Microsoft.VisualBasic
Imports Microsoft
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports xlApp = Microsoft.Office.Interop.Excel.Application
Imports xlBook = Microsoft.Office.Interop.Excel.Workbook
Imports xlSheet = Microsoft.Office.Interop.Excel.Worksheet
Imports xlRange = Microsoft.Office.Interop.Excel.Range
Imports xlWindow = Microsoft.Office.Interop.Excel.Window
Imports xlConst = Microsoft.Office.Interop.Excel.Constants
Imports System.Reflection
Imports System.Runtime.CompilerServices.RuntimeHelpers

Imports Microsoft.Office.Interop.Excel

Imports IXRERIA.Logs
Imports IXRERIA.UI
Imports System.Data
Imports System.Data.OleDb
Imports IXRERIA
Imports IXRERIA.ConstsGenerals
Imports System.Math
Imports IXRERIA.ErrorHndl
Imports IXRERIA.IxreriaExcptions
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.Funcs.ArrFuncs

Imports IXRERIA.UI.FileFuncs
Imports IXRERIA.UI.OpenxlBook
Imports IXRERIA.HandleNames.NamesFuncs

Module FixNames
    ''' <summary>
    ''' Entry point: resolves the target workbook, then runs the cleaning pass and the restore pass
    ''' on it, with an OpenBook call on the same path after each pass. Any exception goes to
    ''' LogWrite and is not rethrown, so callers get no failure signal.
    ''' </summary>
    Public Sub RepairTikNames(Optional ByRef xlWB As xlBook = Nothing)
        'Fixes all the orphan ranges and names
        Try
            ' With no argument, the active workbook of xlHost is used, so xlHost must already be
            ' set; because xlWB is ByRef, the caller's variable receives that workbook.
            If IsNothing(xlWB) Then
                xlWB = xlHost.ActiveWorkbook
                xlHost = xlWB.Application
            End If

            ' Points the shared xlHost at the workbook's own Application so both passes below
            ' address the same Excel instance as xlWB.
            xlHost = xlWB.Application
            xlWB.Activate()
            Dim xlBookFileName = xlWB.FullName
            ' Stops before any name is touched when FileExists rejects the workbook's FullName,
            ' for example a workbook that has never been saved and so has no path.
            If Not FileExists(xlBookFileName) Then Exit Sub

            ' Cleaning must come before restoring, because the restore pass re-adds the names that
            ' the cleaning pass deleted from Tik files.
            DeleteUnvalidRangeNames(xlWB)
            OpenBook(xlBookFileName)
            RestoreTikNames(xlWB)
            OpenBook(xlBookFileName)


        Catch ex As Exception
            LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes defined names while keeping each sheet's print settings. FixedRanges counts names
    ''' whose RefersTo contains #REF, and the workbook is saved only when that count is above zero,
    ''' so a Tik file whose names were all valid loses them in memory but is not saved by this
    ''' method.
    ''' </summary>
    Private Sub DeleteUnvalidRangeNames(ByRef xlWB As xlBook)
        'Fixes all the orphan ranges and names
        Dim NamesDeleted As Integer = 0
        Dim FixedRanges As Integer = 0
        Try
            Ini("Cleaning Names")
            Try
                Dim xlName As Excel.Name = Nothing
                Dim xlSheet As xlSheet = Nothing
                Dim xlBook As xlBook = Nothing
                For Each xlBook In xlHost.Workbooks
                    xlBook = xlWB

                    Dim CountSheet As Int16 = xlBook.Worksheets.Count
                    ' VB array sizes give the upper index, so New String(CountSheet) has
                    ' CountSheet + 1 slots; with 3 sheets that is indices 0 to 3, and only 1 to 3
                    ' are used, matching the 1-based Worksheets collection.
                    Dim saveprintBook As String() = New String(CountSheet) {}
                    Dim saveprintBookTitleRows As String() = New String(CountSheet) {}
                    Dim saveprintBookTitleColumns As String() = New String(CountSheet) {}

                    ' Excel stores Print_Area and Print_Titles as sheet-level defined names, so
                    ' the deletions below would drop them; they are captured here as strings and
                    ' written back afterwards.
                    For subz As Int16 = 1 To xlBook.Worksheets.Count
                        saveprintBook(subz) = xlBook.Worksheets(subz).PageSetup.PrintArea
                        saveprintBookTitleRows(subz) = xlBook.Worksheets(subz).PageSetup.PrintTitleRows
                        saveprintBookTitleColumns(subz) = xlBook.Worksheets(subz).PageSetup.PrintTitleColumns
                    Next

                    NamesDeleted += FixedRanges
                    FixedRanges = 0
                    ' In a workbook accepted by IsTikFile every name is deleted and only the #REF
                    ' ones are counted; in any other workbook only the names whose RefersTo
                    ' contains #REF are deleted.
                    If IsTikFile(xlBook) Then
                        For Each xlName In xlBook.Names
                            xlHost.StatusBar = "Checking " & xlBook.Name & " " & xlName.Name & " " & xlName.RefersTo & " Fixed : " & FixedRanges
                            ' InStr with vbTextCompare is case-insensitive and returns a 1-based
                            ' position, or 0 when there is no match, so a RefersTo such as
                            ' =Sheet1!#REF! gives a value above zero.
                            If InStr(1, xlName.RefersTo, "#REF", vbTextCompare) > 0 Then
                                FixedRanges += 1
                            End If
                            xlName.Delete()

                        Next
                    Else
                        For Each xlName In xlBook.Names
                            xlHost.StatusBar = "Checking " & xlBook.Name & " " & xlName.Name & " " & xlName.RefersTo & " Fixed : " & FixedRanges
                            If InStr(1, xlName.RefersTo, "#REF", vbTextCompare) > 0 Then
                                xlName.Delete()

                                FixedRanges += 1
                            End If
                        Next
                    End If

                    ' PrintCommunication is switched off while the PageSetup properties are
                    ' written back, and the value saved here is put back once every sheet is done.
                    Dim updatepagebreak As Object = xlBook.Application.PrintCommunication
                    xlBook.Application.PrintCommunication = False

                    For subz As Int16 = 1 To xlBook.Worksheets.Count
                        ' Each sheet is restored in its own Try, so a sheet that rejects a saved
                        ' value is logged and the remaining sheets are still restored.
                        Try

                            xlBook.Worksheets(subz).PageSetup.PrintArea = saveprintBook(subz)
                            xlBook.Worksheets(subz).PageSetup.PrintTitleRows = saveprintBookTitleRows(subz)
                            xlBook.Worksheets(subz).PageSetup.PrintTitleColumns = saveprintBookTitleColumns(subz)

                        Catch ex As Exception
                            LogWrite(ex)
                        End Try

                    Next
                    xlBook.Application.PrintCommunication = updatepagebreak
                    If FixedRanges > 0 Then
                        xlBook.Save()
                    End If


                Next
                ' Drops the COM references held by the loop variables once the loop ends.
                If xlName IsNot Nothing Then xlName = Nothing
                If xlSheet IsNot Nothing Then xlSheet = Nothing
                If xlBook IsNot Nothing Then xlBook = Nothing


                Fini(Nothing, True)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the named ranges of Tik workbooks. It walks every workbook open in the target's
    ''' Application, and handles each one that exists on disk and passes IsTikFile. The work is
    ''' chosen first by file name and then by sheet name, and each workbook is saved at the end. An
    ''' exception outside the small per-step Try blocks stops the remaining workbooks and is
    ''' reported through ErrMsg and MsgLogBox.
    ''' </summary>
    Private Sub RestoreTikNames(Optional ByRef xlWB As xlBook = Nothing)
        Dim i As Integer
        Try
            Ini("Restoring Names...")
            i = 10
            Dim xlSheet As xlSheet = Nothing
            Dim xlBook As xlBook = Nothing

            Dim xlrangesaif As xlRange = Nothing
            Dim xlRange As xlRange = Nothing

            Dim xlSheetSelect As xlSheet = Nothing
            Dim xlRangeSelection As xlRange = Nothing

            Dim xlWBTmp As xlBook = Nothing

            i = 30
            Try
                ' Inside this With block a leading dot refers to xlHost, so .Sheets, .Selection
                ' and .ActiveCell act on whatever workbook and sheet are active at that moment.
                With xlHost
                    ' Failures here are ignored because the call only builds progress text.
                    Try
                        Ini("Restoring Names : " & .FullName.ToString)
                    Catch ex As Exception
                    End Try
                    If IsNothing(xlWB) Then
                        xlWBTmp = .ActiveWorkbook
                    Else
                        xlWBTmp = xlWB
                    End If


                    ' If reading FullName of the chosen workbook throws, the active workbook is
                    ' used instead and the progress text is built from it.
                    Try
                        Ini("Restoring Names.. " & xlWBTmp.FullName.ToString)
                    Catch ex As Exception
                        xlWBTmp = .ActiveWorkbook
                        Ini("Restoring Names... : " & xlWBTmp.FullName.ToString)
                    End Try
                    For Each xlBook In xlWBTmp.Application.Workbooks
                        i = 40
                        If (FileExists(xlBook.FullName)) Then

                            i = 45
                            If FileExists(xlBook.FullName) AndAlso IsTikFile(xlBook) Then

                                Ini("Restoring Names " & xlBook.FullName.ToString)
                                Debug.Print(xlBook.FullName)
                                i = 50
                                ' Activation is required here: the DataBase case reaches its sheet
                                ' through .Sheets, which resolves against the active workbook, and
                                ' the per-sheet steps rely on Select.
                                xlBook.Activate()
                                ' VB Case clauses do not fall through, so AddData.xlsx and
                                ' OutPut.xlsx match empty cases and get no changes; names are
                                ' compared upper-cased, so the case of the file name does not
                                ' matter.
                                Select Case UCase(xlBook.Name)
                                    Case UCase("AddData.xlsx")
                                    Case UCase("OutPut.xlsx")
                                    Case UCase("DataBase.xlsx")
                                        i = 60
                                        .Sheets("Data").Range("a1").CurrentRegion.Name = "_Tam_data"
                                    ' Every other Tik workbook must contain all six sheets named
                                    ' below; a missing sheet throws and ends the whole pass at the
                                    ' outer Catch, skipping any later workbooks.
                                    Case Else
                                        i = 70
                                        Dim colorIdx As Int32
                                        ' String.Compare with ignoreCase True returns 0 on a
                                        ' case-insensitive match, so Indexes.xlsx gets colour
                                        ' index 4 and every other workbook in this branch gets 33.
                                        If String.Compare(xlBook.Name, "Indexes.xlsx", True) = 0 Then
                                            colorIdx = 4
                                        Else
                                            colorIdx = 33
                                        End If
                                        xlBook.Sheets("OBS").Range("B5").Interior.ColorIndex = colorIdx
                                        xlBook.Sheets("Cost Centers").Range("B4").Interior.ColorIndex = colorIdx
                                        xlBook.Sheets("Activities").Range("B1").Interior.ColorIndex = colorIdx
                                        xlBook.Sheets("Super Summary Groupings").Range("B4").Interior.ColorIndex = colorIdx
                                        xlBook.Sheets("Summary Groupings").Range("G4").Interior.ColorIndex = colorIdx
                                        xlBook.Sheets("Accounts").Range("B1").Interior.ColorIndex = colorIdx

                                        ' The active sheet and selection are captured because the
                                        ' loop below activates and selects each sheet in turn;
                                        ' they are selected again after the loop.
                                        xlSheetSelect = .ActiveSheet
                                        xlRangeSelection = .Selection

                                        For Each xlSheet In xlBook.Worksheets
                                            i = 80
                                            Debug.Print(xlSheet.Name)
                                            ' Each sheet is unprotected first so that the
                                            ' selecting, naming and clearing below can run on it.
                                            xlSheet.Unprotect("MIK")
                                            xlSheet.Activate()

                                            Try
                                                Ini("Restoring Names " & xlBook.FullName.ToString & " Sheet: " & xlSheet.Name)
                                            Catch ex As Exception
                                            End Try
                                            ' Only visible sheets are selected, since selecting a
                                            ' hidden sheet raises an error; any failure in this
                                            ' block is swallowed, so the sheet still goes through
                                            ' the name steps.
                                            Try
                                                Err().Clear()
                                                If xlSheet.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then xlSheet.Select()
                                                If Err().Number Then
                                                    Err().Clear()
                                                    Continue For
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            Select Case UCase(xlSheet.Name)
                                                Case UCase("OBS")
                                                    i = 100
                                                    ' Each name goes on the range that
                                                    ' RangeMethods.Select_Range_Rows returns for the
                                                    ' given starting cell, not on the starting cell
                                                    ' itself.
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("C6:C6"), False)
                                                    xlrangesaif.Name = "_Obs_anafim"
                                                    xlRange = xlSheet.Range("d6")
                                                    ' Moves one column right per step from D6: dz = 1
                                                    ' names the range built from D6 as _Obs_r1, and dz =
                                                    ' 8 names the one built from K6 as _Obs_r8, so
                                                    ' columns D to K each get one name.
                                                    For dz As Int32 = 1 To 8
                                                        RangeMethods.Select_Range_Rows(xlRange, False).Name = "_Obs_r" & dz
                                                        xlRange = xlRange.Offset(0, 1)
                                                    Next

                                                    RangeMethods.Select_Range_Rows(xlSheet.Range("b6:k6"), False).Name = "_Obs_table_123"
                                                    RangeMethods.Select_Range_Rows(xlSheet.Range("c6:k6"), False).Name = "_Obs_table"

                                                Case UCase("Summary Groupings")
                                                    i = 110
                                                    ' Named directly, without Select_Range_Rows, so this
                                                    ' block keeps the fixed size H6:AK125.
                                                    xlSheet.Range("h6:ak125").Name = "_Saif_put_block"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("c5"), False)
                                                    xlrangesaif.Name = "_Saifim"
                                                    ' Uses the application's current Selection instead
                                                    ' of a range variable, so the result depends on what
                                                    ' the preceding Select_Range_Rows call left
                                                    ' selected; a selection starting in column C (3),
                                                    ' offset by 37 columns, starts in column AN (40).
                                                    xlHost.Selection.Offset(0, 37).Name = "SaifNumNamCombina_"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("c5:d5"), False)
                                                    xlrangesaif.Name = "_SaifimNumNam"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("c5:e5"), False)
                                                    xlrangesaif.Name = "SaifimNumNamQid"
                                                    ' Prints the address the new name resolves to, to
                                                    ' the debug output.
                                                    Debug.Print(xlSheet.Range("SaifimNumNamQid").Address)
                                                Case UCase("Cost Centers")
                                                    i = 120
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("g5:r124"), False)
                                                    xlrangesaif.Name = "_Anaf_block"
                                                    ' CurrentRegion grows from V5 to the block bounded
                                                    ' by empty rows and columns, so the size of
                                                    ' _Substring follows the data present at this
                                                    ' moment.
                                                    xlSheet.Range("v5").CurrentRegion.Name = "_Substring"
                                                Case UCase("Accounts")
                                                    i = 130
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("a1"), False)
                                                    xlrangesaif.Name = "_Firma_chesnum"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("b1:j1"), False)
                                                    xlrangesaif.Name = "ACCS1"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("A2:h2"), False)
                                                    xlrangesaif.Name = "_All_ches_block"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("H2"), False)
                                                    xlrangesaif.Name = "_Saifname_to_ches_matrix"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("A2"), False)
                                                    xlrangesaif.Name = "_Chesnum_and_firma"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("b2"), False)
                                                    xlrangesaif.Name = "Ches_nums_"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("E2"), False)
                                                    xlrangesaif.Name = "_R_H_matrix"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("f2"), False)
                                                    xlrangesaif.Name = "_Unit_matrix"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("g2"), False)
                                                    xlrangesaif.Name = "_Saifnum_to_ches_matrix"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("i2"), False)
                                                    xlrangesaif.Name = "_3in1_ches"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("j1"), False)
                                                    xlrangesaif.Name = "default_anaf_"
                                                Case UCase("Activities")
                                                    i = 140
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("b1:e1"), False)
                                                    xlrangesaif.Name = "ACTS1"

                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("a1:e1"), False)
                                                    xlrangesaif.Name = "_All_pal_block"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("a2"), False)
                                                    xlrangesaif.Name = "_Firma_palnum"

                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("e1"), False)
                                                    xlrangesaif.Name = "_Anaf_matrix"
                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("G2"), False)
                                                    xlrangesaif.Name = "_3in1pal"


                                                    xlrangesaif = RangeMethods.Select_Range_Rows(xlSheet.Range("b2"), False)
                                                    xlrangesaif.Name = "Pal_nums_"
                                                Case UCase("Super Summary Groupings")
                                                    i = 150
                                                    ' Here the overload that takes only False is called
                                                    ' after selecting, and each name goes on whatever
                                                    ' .Selection holds once that call returns.
                                                    xlSheet.Range("b4").CurrentRegion.Select()
                                                    RangeMethods.Select_Range_Rows(False)
                                                    .Selection.Name = "SSRNG1"
                                                    xlSheet.Range("b4").Select()
                                                    RangeMethods.Select_Range_Rows(False)
                                                    .Selection.Name = "_Rama1_alsaif_num"
                                                    ' Moves the active cell down by the row count of the
                                                    ' first block, which reaches the row just below it
                                                    ' when the active cell is the block's top row; i23
                                                    ' keeps that row as the start of any later clear.
                                                    .ActiveCell.Offset(.Selection.Rows.Count, 0).Select()
                                                    Dim i23 As Int32 = .ActiveCell.Row
                                                    Dim i24 As Int32 = 0
                                                    ' Steps down through empty cells looking for the
                                                    ' second block. i24 reaches 201 after 201 empty
                                                    ' cells, and on the next empty cell the branch below
                                                    ' clears everything from row i23 down and writes a
                                                    ' bold cell; the loop ends once that cell is no
                                                    ' longer empty.
                                                    Do While .ActiveCell.Formula = ""
                                                        .ActiveCell.Offset(1, 0).Select()
                                                        If i24 > 200 Then
                                                            ' The clear runs to the last row of the sheet:
                                                            ' 1048576 for xlOpenXMLWorkbook, otherwise the
                                                            ' sheet's own row count.
                                                            If xlHost.ActiveWorkbook.FileFormat <> Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook Then
                                                                xlSheet.Rows(i23 & ":" & xlSheet.Rows.Count).Clear()
                                                            Else
                                                                xlSheet.Rows(i23 & ":1048576").Clear()
                                                            End If

                                                            ' Leaves two empty rows under the first block: with
                                                            ' the first block in rows 4 to 10, B4 offset by 7 +
                                                            ' 2 rows is B13.
                                                            xlSheet.Range("b4").Offset(xlSheet.Range("b4").CurrentRegion.Rows.Count + 2, 0).Select()
                                                            With .ActiveCell
                                                                .Formula = StringTablesTiK.Tx(131)
                                                                .Font.Bold = True
                                                            End With
                                                        Else
                                                            i24 += 1
                                                        End If
                                                    Loop
                                                    ' The block reached by the loop is named
                                                    ' _Rama2_alsaif_num, then its current region is
                                                    ' taken and named SSRNG2, mirroring
                                                    ' _Rama1_alsaif_num and SSRNG1 for the first block.
                                                    RangeMethods.Select_Range_Rows(False)
                                                    .Selection.Name = "_Rama2_alsaif_num"
                                                    .Selection.CurrentRegion.Select()
                                                    RangeMethods.Select_Range_Rows(False)
                                                    .Selection.Name = "SSRNG2"
                                                Case Else
                                                    i = 160
                                            End Select
                                        Next
                                        ' Restores the sheet and range that were selected before
                                        ' the per-sheet loop.
                                        xlSheetSelect.Select()
                                        xlRangeSelection.Select()
                                End Select

                                i = 170
                                ' Every processed Tik workbook is saved, including AddData.xlsx
                                ' and OutPut.xlsx, whose cases change nothing.
                                xlBook.Save()
                            End If
                            i = 180
                        End If
                    Next
                    i = 190
                    ' Returns activation to the target workbook, since processing activated each
                    ' Tik workbook in turn.
                    xlWBTmp.Activate()
                End With
                i = 200
                Fini("")
                i = 210


            Catch ex As Exception
                ' Builds a message naming the workbook and sheet in progress. If xlBook is still
                ' Nothing, or ErrMsg itself fails, the original exception is wrapped with that
                ' message and rethrown; the outer Catch then shows it after the Finally block
                ' runs, and the MsgBox call below is skipped.
                Dim msg As String = ""
                Try
                    msg = "Error Fixing Name in '" & xlBook.Name & "' '" & If(xlSheet Is Nothing, "", xlSheet.Name) & "'"
                    ErrMsg(msg, "FixNames", "FixNames", 0, 0)
                Catch exc As Exception
                    Throw New Exception(msg, ex)
                End Try

                MsgLogBox.MsgBox(ex, False)
            Finally
                ' Clears the local COM references whether or not an error occurred.
                If xlRange IsNot Nothing Then xlRange = Nothing
                If xlSheet IsNot Nothing Then xlSheet = Nothing
                If xlBook IsNot Nothing Then xlBook = Nothing
                If xlRangeSelection IsNot Nothing Then xlRangeSelection = Nothing
                If xlSheetSelect IsNot Nothing Then xlSheetSelect = Nothing
                If xlWBTmp IsNot Nothing Then xlWBTmp = Nothing
            End Try

            i = 300
            i = 310
            i = 320

            Fini("", True)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

End Module
