''' <summary>038's OpenExcel, as `excelmanager` runs it first: this machine has no Excel window to attach to
''' (stubs/user32), so it starts an Excel and makes it visible.</summary>
Public Class ExcelManagerTests
    <Fact>
    Public Sub OpenExcelStartsAnExcel()
        Dim openExcel = GetType(IXRERIA.ExcelManager.frmExcelManager).Assembly.GetType("IXRERIA.ExcelManager.modExcelApp").GetMethod("OpenExcel")
        Assert.True(CBool(openExcel.Invoke(Nothing, Nothing)))
    End Sub
End Class
