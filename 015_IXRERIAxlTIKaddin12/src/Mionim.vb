' Works on the active Excel workbook through the shared xlHost object. The routines can back up
' the book, copy a named sheet in from another workbook, copy cost-center entries between two
' books' Accounts sheets, and clear buttons or shapes from a sheet. OpenxlBook.OpenBook changes
' xlHost.ActiveWorkbook partway through a routine. Most reads and writes act on the current
' Selection, so the order of the Select calls decides which cells are touched.
Imports Microsoft.Office.Interop

Module Mionim

    ''' <summary>
    ''' When DoBackup is True, which is the default, it runs IniFini.Ini with a backup message and
    ''' then BackUpActiveBook; with False it does nothing. No result is assigned, so the Integer
    ''' returned is 0.
    ''' </summary>
    Public Function SyncroniseMion(Optional ByRef DoBackup As Boolean = True) As Integer

        If DoBackup Then
            IniFini.Ini("Backup data...")
            BackUpActiveBook()
        End If

    End Function
    ''' <summary>
    ''' Copies SheetName from FromBook into the workbook that is active at the call. If a sheet of
    ''' that name already exists, it is deleted or renamed with a timestamp suffix, and the copy is
    ''' inserted at its index; if none exists, the copy goes first.
    ''' </summary>
    Public Sub ExportSheet(ByRef FromBook As String, ByRef SheetName As String, Optional ByRef DeleteSheet As Boolean = False)
        Dim xlBk As Excel.Workbook
        Dim DestBook As Excel.Workbook
        Dim iSh As Short
        Dim Nm As Excel.Name
        Dim DestFileName As String
        Dim vSum As Object
        Dim bAfter As Boolean = False

        IniFini.Ini()

        ' The destination is captured here because OpenBook below makes FromBook the active
        ' workbook.
        DestBook = xlHost.ActiveWorkbook
        DestFileName = xlHost.ActiveWorkbook.FullName

        iSh = IfSheetExists(SheetName)
        vSum = Nothing
        If iSh > 0 Then
            ' Names belonging to the old sheet are removed whether it is then deleted or renamed;
            ' turning DisplayAlerts off suppresses Excel's confirmation prompts.
            For Each Nm In xlHost.Sheets(SheetName).Names
                xlHost.DisplayAlerts = False
                Nm.Delete()
            Next
            If DeleteSheet Then
                ' Excel will not delete a workbook's last sheet, so a blank worksheet is added
                ' first when SheetName is the only sheet.
                If xlHost.ActiveWorkbook.Sheets.Count = 1 Then
                    xlHost.ActiveWorkbook.Sheets.Add(Type:=Excel.XlSheetType.xlWorksheet)
                End If
                xlHost.DisplayAlerts = False
                xlHost.ActiveWorkbook.Sheets(SheetName).Delete()
                ' If the deleted sheet was last, iSh points one past the end. Clamping keeps
                ' the index valid and the copy then goes after it, so with 5 sheets and sheet 5
                ' deleted, iSh becomes 4.
                If iSh > xlHost.ActiveWorkbook.Sheets.Count Then
                    iSh = xlHost.ActiveWorkbook.Sheets.Count
                    bAfter = True
                End If
            Else
                ' After the rename, the old sheet still sits at index iSh, so the copy below lands
                ' just before it.
                xlHost.ActiveWorkbook.Sheets(SheetName).Name = SheetName & Now.ToString("yy-MM-dd-hh-mm")
            End If

            Call OpenxlBook.OpenBook(FromBook)
            xlBk = xlHost.ActiveWorkbook
            If bAfter Then
                CType(xlBk.Sheets(SheetName), Excel.Worksheet).Copy(After:=DestBook.Sheets(iSh))
            Else
                ' For example, if the old sheet was sheet 3 of 5 and was deleted, the copy goes
                ' before the sheet now at index 3 and becomes sheet 3 again.
                CType(xlBk.Sheets(SheetName), Excel.Worksheet).Copy(Before:=DestBook.Sheets(iSh))
            End If
        Else
            Call OpenxlBook.OpenBook(FromBook)
            xlBk = xlHost.ActiveWorkbook
            CType(xlBk.Sheets(SheetName), Excel.Worksheet).Copy(Before:=DestBook.Sheets(1))
        End If
        Call OpenxlBook.OpenBook(DestFileName)
        DestBook.Activate()
    End Sub

    Public Function IfSheetExists(ByRef SheetName As String) As Short
        '-----------------------------------------------------------------------------
        ' Procedure : IfSheetExists
        ' Function  : XL - Returns the number of the sheet "SheetName", or 0
        ' Date      : 27/02/2012
        ' Purpose   : Check is sheet "SheetName" exists in active Excel Book
        ' Notes     : The sheet is considered exist if the 'Name' property of Excel sheet
        '             is the same as "SheetName"
        '-----------------------------------------------------------------------------

        Dim jj
        For jj = 1 To xlHost.ActiveWorkbook.Sheets.Count
            ' The comparison ignores case, so "accounts" matches a sheet named "Accounts"; the
            ' first match by position returns its 1-based index.
            If StrComp(xlHost.ActiveWorkbook.Sheets(jj).Name, SheetName, CompareMethod.Text) = 0 Then
                Return jj
            End If
        Next jj
        Return 0

    End Function
    ''' <summary>
    ''' Fills empty cost-center cells in column J of DestFile's Accounts sheet from SourceFile's
    ''' Accounts sheet, matching rows on account number (column B) and name (column D). It returns
    ''' Nothing on every path, and if DestFile has no Accounts sheet it calls IniFini.Fini and stops
    ''' before opening SourceFile.
    ''' </summary>
    Private Function ReplaceDefCostCenter(ByRef DestFile As String, ByRef SourceFile As String)
        Dim sAccountNameSource As Object
        Dim sAccountNumberSource As Object
        Dim sCostCenterDefSource As Object
        Dim sAccountNameDest As Object
        Dim sAccountNumberDest As Object
        Dim sCostCenterDefDest As Object
        Dim Ri1 As Integer
        Dim i1 As Integer
        Dim iRiSource As Integer
        Dim iRiDEst As Integer
        Dim iShD As Short

        ReplaceDefCostCenter = Nothing
        Call IniFini.Ini()

        Call OpenxlBook.OpenBook(DestFile)
        iShD = IfSheetExists("Accounts")
        If iShD = 0 Then
            Call IniFini.Fini()
            ReplaceDefCostCenter = Nothing
            Exit Function
        End If

        xlHost.Sheets("Accounts").Select()
        xlHost.Range("J1").Select()
        Call Select_Range_Rows()
        ' The clear runs only when the active cell after the selection is below row 1; cleared
        ' cells read back as empty strings, which the loop below treats as unfilled.
        If xlHost.ActiveCell.Row > 1 Then xlHost.Selection.Clear()

        Call OpenxlBook.OpenBook(SourceFile)
        xlHost.Sheets("Accounts").Select()
        xlHost.Range("B1").Select()
        ' Sorting by D and then by B leaves rows ordered by B with D breaking ties; both books are
        ' sorted the same way before their columns are read.
        xlHost.Selection.Sort(Key1:=xlHost.Range("d1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes _
            , OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
        xlHost.Selection.Sort(Key1:=xlHost.Range("b1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes _
            , OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
        xlHost.Range("B1").Select()
        Call Select_Range_Rows()
        ' The Formula of a multi-cell range comes back as a 1-based two-dimensional array, hence
        ' the (row, 1) indexing below.
        sAccountNumberSource = xlHost.Selection.Formula
        xlHost.Range("D1").Select()
        Call Select_Range_Rows()
        sAccountNameSource = xlHost.Selection.Formula
        xlHost.Range("J1").Select()
        Call Select_Range_Rows()
        sCostCenterDefSource = xlHost.Selection.Formula

        Call OpenxlBook.OpenBook(DestFile)
        xlHost.Sheets("Accounts").Select()
        xlHost.Range("B1").Select()
        xlHost.Selection.Sort(Key1:=xlHost.Range("d1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes _
            , OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
        xlHost.Selection.Sort(Key1:=xlHost.Range("b1"), Order1:=Excel.XlSortOrder.xlAscending, Header:=Excel.XlYesNoGuess.xlYes _
            , OrderCustom:=1, MatchCase:=False, Orientation:=Excel.Constants.xlBoth)
        xlHost.Range("B1").Select()
        Call Select_Range_Rows()
        sAccountNumberDest = xlHost.Selection.Formula
        xlHost.Range("D1").Select()
        Call Select_Range_Rows()
        sAccountNameDest = xlHost.Selection.Formula
        xlHost.Range("J1").Select()
        Call Select_Range_Rows()
        sCostCenterDefDest = xlHost.Selection.Formula

        iRiSource = UBound(sAccountNumberSource, 1)
        iRiDEst = UBound(sAccountNumberDest, 1)
        ' Each source row that has a cost center fills the first destination row whose J is still
        ' empty and whose number-name key matches, ignoring case. Exit For stops after one fill,
        ' and filled rows are skipped later, so duplicates pair up in order. For example, source
        ' rows "100-Cash" with "A" and "B" fill two empty "100-Cash" destination rows with "A" and
        ' then "B".
        For Ri1 = 1 To iRiSource
            If sCostCenterDefSource(Ri1, 1) <> "" Then
                For i1 = 1 To iRiDEst
                    If sCostCenterDefDest(i1, 1) = "" Then
                        If StrComp(sAccountNumberSource(Ri1, 1) & "-" & sAccountNameSource(Ri1, 1), sAccountNumberDest(i1, 1) & "-" & sAccountNameDest(i1, 1), CompareMethod.Text) = 0 Then
                            sCostCenterDefDest(i1, 1) = sCostCenterDefSource(Ri1, 1)
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        ' The Selection is still the destination J range chosen last, so the updated array is
        ' written back there.
        xlHost.Selection.Formula = sCostCenterDefDest

        Call IniFini.Fini()

    End Function
    Public Sub DeleteAllButsOnSheet(Sh As Excel.Worksheet)
        ' An error on any button is ignored and the loop moves on to the next one.
        On Error Resume Next
        Dim But As Excel.Button
        For Each But In Sh.Buttons
            But.Delete()
        Next
    End Sub

    Public Sub DeleteAllShapesOnSheet(Sh As Excel.Worksheet)
        ' An error on any shape is ignored and the loop moves on to the next one.
        On Error Resume Next
        Dim iShape As Excel.Shape
        For Each iShape In Sh.Shapes
            iShape.Delete()
        Next
    End Sub
    '----
End Module
