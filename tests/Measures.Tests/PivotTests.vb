Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports Excel = Microsoft.Office.Interop.Excel
Imports Xunit

''' <summary>The Excel that SendToPivot starts (CreateObject "Excel.Application"), kept for the test to look at.</summary>
<Runtime.InteropServices.ProgId("Excel.Application")>
Public Class SeenExcel
    Inherits Excel.Application
    ''' <summary>
    ''' Holds the instance built last. Every construction overwrites it, so a test clears it first
    ''' to be sure the value comes from its own call.
    ''' </summary>
    Public Shared Last As SeenExcel
    Public Sub New()
        Last = Me
    End Sub
End Class

Public Class PivotTests
    ''' <summary>
    ''' Turns log boxes silent and sets the Excel locale to en-US for the duration of the test. The
    ''' previous locale is put back even if the test throws, with Nothing written back as "".
    ''' </summary>
    Private Shared Sub WithExcelLocale(ByVal test As Action)
        Dim old As String = Registration.LocaleXlApp
        MsgLogBox.LogSilent = True
        Registration.LocaleXlApp = "en-US"
        Try
            test()
        Finally
            Registration.LocaleXlApp = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub SendToPivotPutsTheChosenMeasuresOnAnOlapPivot()
        WithExcelLocale(
            Sub()
                Dim book As String = IO.Path.Combine(TempDir(), "Sales.xlsx")
                ' Cleared so that afterwards Last can only be an Excel created during this
                ' SendToPivot call.
                SeenExcel.Last = Nothing
                ' Arguments are provider, cube file, catalog, cube, book path, sheet, cell, True
                ' for overwrite, then measure names and their formulas as parallel arrays. A
                ' return of 0 is what the test accepts.
                Dim result = New IXRERIA.XlsPivot.XlsToPivot().SendToPivot("provider=Msolap", "/data/Sales.cub", "Sales", "Sales", book, "Pivot", "B3", True,
                                                                           {"Margin"}, {"[Measures].[Profit]/[Measures].[Sales]"})
                Assert.Equal(0L, result)
                Assert.True(IO.File.Exists(book))
                Dim pivot As Excel.PivotTable = SeenExcel.Last.ActiveWorkbook.Worksheets("Pivot").PivotTables("PivotTable1B3")
                Assert.Equal("Sales", CStr(pivot.PivotCache().CommandText))
                Assert.Contains("Location=/data/Sales.cub", CStr(pivot.PivotCache().Connection))
                Assert.Equal("'[Measures].[Profit]/[Measures].[Sales]'", pivot.CalculatedMembers("[Measures].[Margin]").Formula)
            End Sub)
    End Sub

    ''' <summary>EditPivot over a pivot of the running Excel, as GetAllSettings would have found it.</summary>
    Private Shared Function EditPivotOn(ByVal existing As String()) As Excel.PivotTable
        ' Builds the running Excel by hand: a new workbook and an external cache with an OLEDB
        ' connection and command text, then PivotTable1 at B3. This pivot is the one handed to
        ' EditPivot.
        Dim xl As New Excel.Application
        xl.Workbooks.Add()
        Dim cache = xl.ActiveWorkbook.PivotCaches().Create(Excel.XlPivotTableSourceType.xlExternal)
        cache.Connection = "OLEDB;Provider=MSOLAP.2;Data Source=/data/Sales.cub;Initial Catalog=Sales"
        cache.CommandText = "Sales"
        Dim pivot = cache.CreatePivotTable(xl.Range("B3"), "PivotTable1")
        ' The cube's own measure, which Excel lists among the pivot's cube fields.
        CType(Member(pivot.CubeFields, "Items"), IList).Add(New Excel.CubeField With {.Name = "[Measures].[Sales]", .Caption = "Sales", .CubeFieldType = Excel.XlCubeFieldType.xlMeasure})
        ' Each name given becomes a calculated member with formula '1', so a test can see whether
        ' EditPivot removes members that are not chosen.
        For Each name In existing
            pivot.CalculatedMembers.Add(name, "'1'", 0)
        Next
        Using f As New IXRERIA.Measures.CreateMeasures.EditPivot
            ' The private fields XlsApp and Piv are written directly, so the form works on this
            ' Excel and this pivot.
            SetMember(f, "XlsApp", xl)
            SetMember(f, "Piv", pivot)
            CType(Member(f, "ListMeasure"), ListView).Items.Add(New ListViewItem("Margin") With {.Tag = "[Measures].[Profit]/[Measures].[Sales]", .ImageIndex = 1})
            ' The click handler is called while the form is alive. The pivot is returned after the
            ' form is disposed, for the assertions.
            Raise(f, "BtnToPivot_Click", EventArgs.Empty)
        End Using
        Return pivot
    End Function

    <Fact> Public Sub EditPivotAddsTheChosenCalculatedMember()
        WithExcelLocale(
            Sub()
                Dim pivot = EditPivotOn({})
                Assert.Equal("'[Measures].[Profit]/[Measures].[Sales]'", pivot.CalculatedMembers("[Measures].[Margin]").Formula)
            End Sub)
    End Sub

    <Fact> Public Sub EditPivotRemovesCalculatedMembersNoLongerChosen()
        WithExcelLocale(
            Sub()
                Dim pivot = EditPivotOn({"[Measures].[Old]"})
                ' Only Margin may remain: the pre-existing [Measures].[Old] must be gone, and
                ' Margin added.
                Assert.Equal({"[Measures].[Margin]"}, pivot.CalculatedMembers.Cast(Of Excel.CalculatedMember).Select(Function(m) m.Name))
            End Sub)
    End Sub
End Class
