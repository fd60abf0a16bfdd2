' Rebuilds an OBS worksheet's cost-center table so that column B holds each row's number in the
' AnafimAddress range and column C holds its name, under nine header cells in row 5.
' UpdateAnafimObs writes the headers and renumbers the existing rows through CostCenterLocation.
' It refills an empty table from the AnafimAddress range, deletes the rows numbered 0 and logs
' them in DeletedCostCenters, then sorts and fills gaps. Afterwards it formats the sheet, hides
' unused rows and columns, and defines the _Obs_ names. OBSColumnsAutofit widens columns that hold
' visible comments; both routines act on the selection and share the module-level Cnt, Tbl, Cel,
' Bool, Found and Foundcell.
Imports IXRERIA.CreateMeasure
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports xl = Microsoft.Office.Interop.Excel
Imports System.Reflection
Imports IXRERIA.UI

Partial Module TiKIndexes


#Region "AnafimObs tables"

    Private Sub UpdateAnafimObs(ByRef ObsShName As String, ByRef DeletedCostCenters(,) As String)
        Dim Subname As String = ""
        ' Subname is the numeric suffix after the first three characters, so "OBS2" gives "2" and
        ' "OBS-3" gives "3"; a name with nothing after "OBS" leaves it empty.
        If Right(ObsShName, Len(ObsShName) - Len("OBS")) <> "" Then Subname = Math.Abs(Val(Right(ObsShName, Len(ObsShName) - Len("OBS"))))

        Dim TblTitle As xl.Range = Nothing

        Dim Activators As Integer
        Dim test As String
        Dim Rws As Integer

        Ini(Tx(143))

        xlHost.ActiveWorkbook.Sheets(ObsShName).Select()
        ' The original right-to-left setting is kept in Activators and restored just before
        ' saving.
        Activators = xlHost.ActiveSheet.DisplayRightToLeft
        If Activators = True Then xlHost.ActiveSheet.DisplayRightToLeft = False
        xlHost.ActiveWindow.DisplayGridlines = False
        xlHost.Range("b5").Formula = Tx(355)
        Tbl = xlHost.Range("c5")
        Cnt = 0
        ' Writes the nine headers C5..K5 as Tx(140) followed by 0 through 8.
        Do
            Tbl.Formula = Tx(140) & CStr(Cnt)
            Tbl = Tbl.Offset(0, 1)
            Cnt = Cnt + 1
        Loop While Cnt <= 8
        xlHost.Range("k5:b5").Select()
        Header_formating()

        ' Only the header row B5:K5 stays locked; every other cell is unlocked.
        xlHost.Cells.Locked = False
        xlHost.Range("B5:K5").Locked = True
        xlHost.Range("B5").Select()
        Select_Range_Rows()
        ' When the selection starts below row 5, each row's column C name is passed to
        ' CostCenterLocation; the returned number goes into column B, and C is rewritten from test
        ' after the call.
        If xlHost.Selection.Row > 5 Then
            For Each Cel In xlHost.Selection
                With Cel
                    test = .Offset(0, 1).Formula
                    Rws = CostCenterLocation(test)
                    .Offset(0, 1).Formula = test
                    .Formula = Rws
                End With
            Next
            On Error Resume Next
            xlHost.Selection.Columns.AutoFit()
            On Error GoTo 0
        End If
' Control returns here after each deletion, so every row numbered 0 is removed one at a time
' before sorting.
Again:
        xlHost.Range("B5").Select()
        Select_Range_Rows()
        TblTitle = xlHost.Selection
        ' A selection still on row 5 counts as an empty table: the AnafimAddress range is copied
        ' from C6 down and column B is numbered 1, 2, 3 by a series autofill; if nothing lies
        ' below the header even then, the routine ends.
        If xlHost.Selection.Row = 5 Then
            xlHost.Range("C6").Select()
            xlHost.Range(AnafimAddress()).Copy(xlHost.ActiveCell)
            xlHost.Range("B5").Select()
            Select_Range_Rows()
            TblTitle = xlHost.Selection
            xlHost.ActiveCell.Formula = "1"
            If TblTitle.Rows.Count > 1 Then xlHost.Range("B6").AutoFill(xlHost.Range(TblTitle.Address(, , xl.XlReferenceStyle.xlA1)), xl.XlAutoFillType.xlFillSeries)
            xlHost.Range("B6:c6").Select()
            Select_Range_Rows()
            xlHost.Selection.Columns.AutoFit()
            Column_formating()
            If xlHost.Selection.Row = 5 Then
                Fini()
                Exit Sub
            End If
        End If
        Find_value("0", TblTitle)
        If Found = True Then
            Foundcell.Select()
            ' Each removed row adds one column to DeletedCostCenters, with the sheet name at index
            ' 0 and the column C name at index 1; ReDim Preserve can only grow this last
            ' dimension.
            ReDim Preserve DeletedCostCenters(1, UBound(DeletedCostCenters, 2) + 1)
            DeletedCostCenters(0, UBound(DeletedCostCenters, 2)) = ObsShName
            DeletedCostCenters(1, UBound(DeletedCostCenters, 2)) = xlHost.ActiveCell.Offset(0, 1).Formula
            xlHost.ScreenUpdating = False
            xlHost.ActiveCell.EntireRow.Delete()
        Else : GoTo there
        End If
        GoTo Again

there:
        xlHost.ScreenUpdating = False

        xlHost.Range("B6").Select()

        ' After sorting by B, the walk makes each of 1..N appear exactly once, where N is the
        ' AnafimAddress row count: a missing number gets a new row filled from the matching cell
        ' of that range, and repeats are deleted. For example, B values 1,3,3 with N=3 become 1,
        ' an inserted 2, then 3.
        xlHost.Selection.Sort(Key1:=xlHost.Range("B6"), Order1:=xl.XlSortOrder.xlAscending, Header:=xl.XlYesNoGuess.xlYes, OrderCustom:=1, MatchCase:=False, Orientation:=xl.Constants.xlBoth)
        xlHost.Range("B6").Select()
        Cnt = 1
        Rws = xlHost.Range(AnafimAddress).Rows.Count
        Do Until Cnt > Rws
            If CStr(xlHost.ActiveCell.Value) <> CStr(Cnt) Then
                xlHost.ActiveCell.EntireRow.Insert()
                With xlHost.ActiveCell
                    .EntireRow.Clear()
                    .Value = CStr(Cnt)
                    .Offset(0, 1).Value = xlHost.Range(AnafimAddress).Offset(Cnt - 1, 0).Value
                End With
            End If
            xlHost.ActiveCell.Offset(1, 0).Select()
            Do While CStr(xlHost.ActiveCell.Value) = CStr(Cnt)
                xlHost.ActiveCell.EntireRow.Delete()
            Loop
            Cnt = Cnt + 1
        Loop

        xlHost.Range("B6:C6").Select()
        Select_Range_Rows()
        Column_formating()
        Out_line_only()
        ' Sheets with 65536 rows use IV as their last column, larger sheets XFD.
        If xlHost.ActiveSheet.Rows.Count <= 65536 Then
            xlHost.Columns("m:IV").Hidden = True
        Else
            xlHost.Columns("m:XFD").Hidden = True
        End If
        xlHost.Cells.EntireRow.Hidden = False
        ' Rows from the region's row count plus 8 downward are hidden; if the region starts at
        ' header row 5 and has N data rows, rows N+6 to N+8 stay visible and blank.
        Cnt = xlHost.Range("C5").CurrentRegion.Rows.Count + 8
        If xlHost.ActiveSheet.Rows.Count <= 65536 Then
            xlHost.Rows(CStr(Cnt) & ":65536").Hidden = True
        Else
            xlHost.Rows(CStr(Cnt) & ":1048576").Hidden = True
        End If

        xlHost.Range("C6:K6").Select()
        Select_Range_Rows()
        Out_line_only()

        OBSColumnsAutofit()
        ' The names are defined only on a sheet without a suffix: _Obs_anafim for column C,
        ' _Obs_r1.._Obs_r8 for D..K, and two names for the whole table.
        If Subname = "" Then
            xlHost.Range("C6:C6").Select()
            Select_Range_Rows()
            xlHost.Selection.Name = "_Obs_anafim"

            Tbl = xlHost.Range("d6")
            Cnt = 1
            '_Obs_r1
            Do
                Tbl.Select()
                Select_Range_Rows()
                xlHost.Selection.Name = "_Obs_r" & CStr(Cnt)
                Tbl = Tbl.Offset(0, 1)
                Cnt = Cnt + 1
            Loop While Cnt <= 8
            xlHost.Range("b6:k6").Select()
            Select_Range_Rows()
            xlHost.Selection.Name = "_Obs_table_123"
            xlHost.Range("c6:k6").Select()
            Select_Range_Rows()
            xlHost.Selection.Name = "_Obs_table"
        End If

        xlHost.Range("d6").Select()
        ' Below version 15, freeze panes are turned off and back on at D6.
        If Val(xlHost.Version) < 15 Then
            xlHost.ActiveWindow.FreezePanes = False
            xlHost.ActiveWindow.FreezePanes = True
        End If
        If Activators = True Then xlHost.ActiveSheet.DisplayRightToLeft = True
        SaveMe()
        Fini()
    End Sub

    ''' <summary>
    ''' Autofits the active region; then each C..K data column that has a visible comment is widened
    ''' by 5, and the comment shapes are moved so their bottom edge sits 2 points below the cell's
    ''' bottom and their right edge 1 point past its right edge.
    ''' </summary>
    Public Sub OBSColumnsAutofit()
        Dim TheRange As xl.Range
        xlHost.ActiveCell.CurrentRegion.Columns.AutoFit()
        xlHost.Range("C6:K6").Select()
        Select_Range_Rows()
        For Each TheRange In xlHost.Selection.Columns
            ' Bool is shared module state, reset for each column; it turns True once any cell in
            ' that column shows a comment.
            Bool = False
            For Each Cel In TheRange.Cells
                If Cel.Comment IsNot Nothing Then
                    If Cel.Comment.Visible = True Then Bool = True
                End If
            Next
            If Bool = True Then
                TheRange.ColumnWidth = TheRange.ColumnWidth + 5
                For Each Cel In TheRange.Cells
                    If Cel.Comment IsNot Nothing Then
                        If Cel.Comment.Visible = True Then
                            With Cel.Comment.Shape
                                .Top = Cel.Top + Cel.Height - .Height + 2
                                .Left = Cel.Left + Cel.Width - .Width + 1
                            End With
                        End If
                    End If
                Next
            End If
        Next
    End Sub
#End Region 'AnafimObs tables

End Module
