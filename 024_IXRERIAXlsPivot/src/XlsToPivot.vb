' Builds an OLAP pivot table in an Excel workbook through COM interop. SendToPivot attaches to a
' running Excel or starts one, opens or creates xlFileName, and prepares a sheet named PageName,
' replacing it when bOverwrite is set. It then creates a pivot cache on the cube at CellName, adds
' the given calculated measures and saves. The thread culture is switched to the registered Excel
' locale and restored before each Return. Results are 0 on success, 500 when Excel is older than
' version 10, and 1000 when Excel cannot be reached or a pivot step throws.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports IXRERIA.Logs.Msg
Public Class XlsToPivot
    ''' <summary>
    ''' ArrFuncName and ArrFuncMdx are read as parallel arrays: entry i of each forms one calculated
    ''' measure, so ArrFuncMdx needs at least as many entries. ArrFuncName must have an element 0,
    ''' because its length decides whether any measures are added.
    ''' </summary>
    Public Function SendToPivot(ByVal strProv As String, ByVal cubeFile As String, ByVal IniCAt As String, _
    ByVal CubeName As String, ByVal xlFileName As String, ByVal PageName As String, ByVal CellName As String, ByVal bOverwrite As Boolean, ByVal ArrFuncName As String(), ByVal ArrFuncMdx As String()) As Long
        ' Kept so that each Return can put the caller's culture back after the switch below.
        Dim Culture As String = System.Globalization.CultureInfo.CurrentCulture.Name
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(IXRERIA.Melvotix.Registration.LocaleXlApp)
        Dim xlApp As Excel.Application = Nothing
        SetLogName()
        Dim wb As Object
        Dim Sheet As Object
        Try
            ' GetObject with no path attaches to an Excel instance that is already running and
            ' throws if there is none, which sends control to CreateObject. An attached instance
            ' is given a workbook and a sheet when it has none.
            xlApp = CType(GetObject(, "Excel.Application"), Excel.Application)
            If xlApp.Workbooks.Count = 0 Then
                xlApp.Workbooks.Add()
            End If
            If xlApp.ActiveWorkbook.Worksheets.Count = 0 Then
                xlApp.ActiveWorkbook.Worksheets.Add()
            End If
        Catch ex As Exception
            Try
                xlApp = CType(CreateObject("Excel.Application", ""), Excel.Application)
                xlApp.Workbooks.Add(1)
            Catch ex1 As Exception
                MsgLogBox.MsgBox(ex1, False)
                If Runtime.InteropServices.Marshal.IsComObject(xlApp) Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                xlApp = Nothing
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Culture)
                ' Excel could be neither reached nor started, so the reference is released and
                ' 1000 is returned.
                Return 1000
            End Try
        End Try

        xlApp.Cursor = Excel.XlMousePointer.xlWait
        Dim bFind As Boolean = False
        Dim bNew As Boolean = False

        Dim bDoesFileExist As Boolean
        If System.IO.File.Exists(xlFileName) Then
            bDoesFileExist = True
        Else
            bDoesFileExist = False
        End If
        MsgLogBox.LogWrite("IXRERIAMeasure Application Started")
        xlApp.Visible = True
        With xlApp
            .UserControl = False
            .ScreenUpdating = True
            ' DisplayAlerts off keeps Excel from asking for confirmation when sheets are deleted
            ' below.
            .DisplayAlerts = False
            If .Workbooks.Count = 0 Then
                If bDoesFileExist Then
                    Try
                    Catch ex As Exception
                        .Workbooks.Open(xlFileName)
                        If Val(.Version) > 14 Then
                            .ActiveWindow.Activate()
                            .ActiveCell.Show()
                        End If
                    End Try
                    ' With bOverwrite, every sheet whose name matches PageName without regard to
                    ' case is deleted; a fresh sheet then takes that name and the workbook is
                    ' saved. Otherwise an existing match is only activated, and a new sheet is
                    ' added only when none matches.
                    If bOverwrite Then
                        For Each Sheet In .ActiveWorkbook.Sheets
                            If StrComp(Sheet.Name, PageName, vbTextCompare) = 0 Then
                                .ActiveWorkbook.Sheets(PageName).activate()
                                .ActiveWorkbook.ActiveSheet.delete()
                            End If
                        Next
                        .ActiveWorkbook.Sheets.Add()
                        .ActiveWorkbook.ActiveSheet.name = PageName
                        .ActiveWorkbook.Save()
                    Else
                        For Each Sheet In .ActiveWorkbook.Sheets
                            If StrComp(Sheet.Name, PageName, vbTextCompare) = 0 Then
                                .ActiveWorkbook.Sheets(PageName).activate()
                                bFind = True
                                Exit For
                            End If
                        Next
                        If Not bFind Then
                            .ActiveWorkbook.Sheets.Add()
                            .ActiveWorkbook.ActiveSheet.name = PageName
                            .ActiveWorkbook.Save()
                        End If
                    End If
                Else
                    xlApp.Workbooks.Add()
                    CType(.ActiveWorkbook, Excel._Workbook).SaveAs(xlFileName)
                    .ActiveWorkbook.ActiveSheet.name = PageName
                End If
            Else
                If bDoesFileExist Then
                    .Workbooks.Open(xlFileName)
                    If Val(.Version) > 14 Then
                        .ActiveWindow.Activate()
                        .ActiveCell.Show()
                    End If
                    ' The match compares the trimmed FullName with xlFileName case-insensitively,
                    ' so it finds the opened book only when xlFileName is a full path written the
                    ' same way. With no match, the active workbook stays as Open left it.
                    For Each wb In .Workbooks
                        If StrComp(Trim(CStr(wb.FullName)), Trim(xlFileName), vbTextCompare) = 0 Then
                            wb.Activate()
                            Exit For
                        End If
                    Next

                    If bOverwrite Then
                        For Each Sheet In .ActiveWorkbook.Sheets
                            If StrComp(Sheet.Name, PageName, vbTextCompare) = 0 Then
                                .ActiveWorkbook.Sheets(PageName).select()
                                .ActiveWorkbook.ActiveSheet.delete()
                            End If
                        Next
                        .ActiveWorkbook.Sheets.Add()
                        .ActiveWorkbook.ActiveSheet.name = PageName
                        .ActiveWorkbook.Save()
                    Else
                        For Each Sheet In .ActiveWorkbook.Sheets
                            If StrComp(Sheet.Name, PageName, vbTextCompare) = 0 Then
                                .ActiveWorkbook.Sheets(PageName).activate()
                                bFind = True
                                Exit For
                            End If
                        Next
                        If Not bFind Then
                            .ActiveWorkbook.Sheets.Add()
                            .ActiveWorkbook.ActiveSheet.activate()
                            .ActiveWorkbook.ActiveSheet.name = PageName
                            .ActiveWorkbook.Save()
                        End If
                    End If
                Else
                    ' For a file that does not exist yet, a new workbook gets an added sheet named
                    ' PageName and is saved under xlFileName.
                    xlApp.Workbooks.Add()
                    .ActiveWorkbook.Sheets.Add()
                    .ActiveWorkbook.ActiveSheet.name = PageName
                    CType(.ActiveWorkbook, Excel._Workbook).SaveAs(xlFileName)
                End If
            End If
        End With

        ' The version is checked only after the workbook steps above, so when 500 is returned the
        ' file may already have been created or changed.
        If CInt(xlApp.Version) < 10 Then
            MessageBox.Show( _
            "An old version " & xlApp.Version & " of Excel detected" & vbCrLf & vbCrLf _
            & "Upgrade Excel to a version not less then version" & CShort(10).ToString, _
           "Excel Conflict", _
           MessageBoxButtons.OK, _
           MessageBoxIcon.Exclamation)

            If Runtime.InteropServices.Marshal.IsComObject(xlApp) Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
            xlApp = Nothing
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Culture)
            Return 500
        End If

        Try
            xlApp.Range(CellName).Select()
            Dim PivotTable1 As Excel.PivotTable
            ' Without bOverwrite, the user picks the anchor cell in frmSelectCell, and its TxtCell
            ' text replaces CellName. Errors from the dialog are ignored and leave the previous
            ' CellName.
            If Not bOverwrite Then
                Dim frmChoice As New frmSelectCell(CObj(xlApp))
                Try
                    frmChoice.ShowDialog()
                    CellName = frmChoice.TxtCell.Text
                Catch ex As Exception
                End Try
                frmChoice = Nothing
            End If
            xlApp.Range(CellName).Select()
            CellName.Replace("$", "")

            ' Workbooks in compatibility mode take the older PivotCaches.Add call and the others
            ' take PivotCaches.Create. Each path passes its own version argument to
            ' CreatePivotTable.
            If xlApp.ActiveWorkbook.Excel8CompatibilityMode Then
                With xlApp.ActiveWorkbook.PivotCaches().Add(Excel.XlPivotTableSourceType.xlExternal)
                    ' MSOLAP reads the cube from cubeFile with IniCAt as the catalog, and CubeName
                    ' is sent as a cube command.
                    .Connection = "OLEDB;Provider=MSOLAP;Location=" & cubeFile & " ;Initial Catalog=" & IniCAt
                    .CommandType = Excel.XlCmdType.xlCmdCube
                    .CommandText = CubeName
                    ' The table name appends the cell text, so CellName B3 gives PivotTable1B3 and
                    ' tables at different cells get different names.
                    .CreatePivotTable(xlApp.Range(CellName), "PivotTable1" & CellName, , 2)
                    .MaintainConnection = False
                End With
            Else
                With xlApp.ActiveWorkbook.PivotCaches().Create(Excel.XlPivotTableSourceType.xlExternal, , 3)
                    .Connection = "OLEDB;Provider=MSOLAP;Location=" & cubeFile & " ;Initial Catalog=" & IniCAt
                    .CommandType = Excel.XlCmdType.xlCmdCube
                    .CommandText = CubeName
                    .CreatePivotTable(xlApp.Range(CellName), "PivotTable1" & CellName, , 3)
                    .MaintainConnection = False
                End With
            End If
            xlApp.ActiveWorkbook.Save()
            xlApp.Range(CellName).Select()
            PivotTable1 = Nothing
            ' The new table is found by reselecting its anchor cell and reading that cell's
            ' PivotTable.
            PivotTable1 = xlApp.ActiveCell.PivotTable
            ' An empty first name skips all measures; otherwise every index of both arrays is
            ' used.
            If Len(ArrFuncName(0)) > 0 Then
                Dim strMeasureName As String
                Dim strMdx As String
                Dim i As Integer
                For i = 0 To UBound(ArrFuncName)
                    ' A name such as Margin becomes [Measures].[Margin].
                    strMeasureName = "[Measures].[" & ArrFuncName(i) & "]"
                    ' MDX is quoted unless it already starts with a quote, so [Measures].[A]*2
                    ' becomes '[Measures].[A]*2'. An empty MDX string throws here and ends in the
                    ' outer Catch with 1000.
                    If CStr(ArrFuncMdx(i)(0)) = "'" Then
                        strMdx = ArrFuncMdx(i)
                    Else
                        strMdx = "'" & ArrFuncMdx(i) & "'"
                    End If
                    PivotTable1.CalculatedMembers.Add(strMeasureName, strMdx, 0)
                Next

                Try
                    PivotTable1.Application.ScreenUpdating = False

                    Dim cntr As Integer, CalculatedMember As Object
                    ' Searching from the last member down, only the first member named
                    ' [Measures].tempdummymeasure is deleted. Screen updating is off meanwhile and
                    ' is turned back on in Finally.
                    For cntr = PivotTable1.CalculatedMembers.Count To 1 Step -1
                        If PivotTable1.CalculatedMembers(cntr).Name = "[Measures].tempdummymeasure" Then
                            PivotTable1.CalculatedMembers(cntr).Delete()
                            Exit For
                        End If
                    Next
                    CalculatedMember = Nothing
                Catch ex As Exception
                    MsgLogBox.MsgBox(ex, False)
                Finally
                    PivotTable1.Application.ScreenUpdating = True
                End Try

                ' Update is tried up to three times and only the third failure is reported. A
                ' failed update does not change the result code.
                Try
                    PivotTable1.Update()
                Catch ex As Exception
                    Try
                        PivotTable1.Update()
                    Catch ex1 As Exception
                        Try
                            PivotTable1.Update()
                        Catch ex2 As Exception
                            MsgLogBox.MsgBox(ex2, False)
                        End Try
                    End Try
                End Try


                If Not PivotTable1 Is Nothing Then
                    If Runtime.InteropServices.Marshal.IsComObject(PivotTable1) Then Runtime.InteropServices.Marshal.FinalReleaseComObject(PivotTable1)
                    PivotTable1 = Nothing
                End If
            End If
        Catch ex As Exception
            ' On failure the cursor is reset, and Excel is quit only when no workbook remains
            ' open, followed by a one-second pause. The reference is released before 1000 is
            ' returned.
            MsgLogBox.MsgBox(ex, False)
            If Not xlApp Is Nothing Then
                xlApp.Cursor = Excel.XlMousePointer.xlDefault
                If xlApp.Workbooks.Count < 1 Then
                    xlApp.Quit()
                    System.Threading.Thread.Sleep(1000)
                End If
                If Runtime.InteropServices.Marshal.IsComObject(xlApp) Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
                xlApp = Nothing
            End If
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Culture)
            Return 1000
        End Try
        ' On success the workbook is saved and handed back to the user. Excel is released but not
        ' quit, so it stays open and visible.
        xlApp.ActiveWorkbook.Save()
        xlApp.Cursor = Excel.XlMousePointer.xlDefault
        xlApp.UserControl = True
        xlApp.DisplayAlerts = False
        xlApp.Visible = True

        Sheet = Nothing
        wb = Nothing
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Culture)
        If Runtime.InteropServices.Marshal.IsComObject(xlApp) Then Runtime.InteropServices.Marshal.FinalReleaseComObject(xlApp)
        xlApp = Nothing
        Return 0
    End Function

End Class
