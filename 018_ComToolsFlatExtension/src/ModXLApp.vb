''' <summary>
''' The workbooks of the shared Excel application (ViewModel.XLApp).
''' </summary>
Public Module ModXLApp

    ''' <summary>
    ''' The workbook at wbPath: the open one when Excel holds it, else the file opened, else a new
    ''' workbook saved under that path. A new Excel is started when there is none.
    ''' </summary>
    Public Function GetExcelWorkbook(vm As ViewModel, wbPath As String, Optional isReadOnly As Boolean = False) As Excel.Workbook
        If IsNothing(ViewModel.XLApp) Then GetNewApplication()
        Dim xlApp As Excel.Application = ViewModel.XLApp
        For Each wb As Excel.Workbook In xlApp.Workbooks
            If String.Equals(wb.FullName, wbPath, StringComparison.OrdinalIgnoreCase) Then Return wb
        Next
        If IO.File.Exists(wbPath) Then Return xlApp.Workbooks.Open(wbPath, ReadOnly:=isReadOnly)
        Dim newWb As Excel.Workbook = xlApp.Workbooks.Add()
        newWb.SaveAs(wbPath)
        Return newWb
    End Function

    ''' <summary>
    ''' Brings the view model's window (or the given one) to the front.
    ''' </summary>
    Public Sub WindowTopZ(vm As ViewModel, win As Object)
        If IsNothing(win) AndAlso Not IsNothing(vm) Then win = vm.Owner
        If Not IsNothing(win) Then win.Activate()
    End Sub

End Module
