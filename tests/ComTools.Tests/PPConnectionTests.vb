Imports ComToolsPPConnection

''' <summary>020's check and repair of a workbook's SQL Server model connection against the settings.</summary>
<Collection("SQL Server stand-in")>
Public Class PPConnectionTests
    Inherits StandInTest

    Private Function Book(connection As String) As Excel.Workbook
        Dim wb = New Excel.Application().Workbooks.Add()
        wb.Connections.Add2("Sales", "", connection, "SELECT * FROM dbo.Sales")
        Return wb
    End Function

    <Fact>
    Public Sub FixPointsTheConnectionAtTheSettingsServerAndDatabase()
        ' The connection starts at old-server and OldDb, so validation against the settings must
        ' fail before the fix and give 0 after it.
        Dim wb = Book("OLEDB;Provider=SQLOLEDB.1;Integrated Security=SSPI;Data Source=old-server;Initial Catalog=OldDb")
        Assert.NotEqual(0, Helper.ValidatePPConnection2SQL(wb, Registration.SQLServerName, Registration.SQLDBName))
        Assert.Equal(0, Helper.FixPPConnection2SQL(wb, False, 0, "", ""))
        Assert.Equal(0, Helper.ValidatePPConnection2SQL(wb, Registration.SQLServerName, Registration.SQLDBName))
        ' The rewritten string must keep integrated security from the old one; it is compared in
        ' lower case so its spelling's case doesn't matter.
        Assert.Contains("integrated security=sspi", CStr(wb.Connections("Sales").OLEDBConnection.Connection).ToLowerInvariant())
    End Sub

    <Fact>
    Public Sub AWorkbookWithoutASqlConnectionDoesNotValidate()
        Dim wb = Book("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\dates.xlsx")
        ' A file provider (ACE) is no SQL Server connection: both validating and fixing return 2
        ' and leave it as it is.
        Assert.Equal(2, Helper.ValidatePPConnection2SQL(wb, Registration.SQLServerName, Registration.SQLDBName))
        Assert.Equal(2, Helper.FixPPConnection2SQL(wb, False, 0, "", ""))
    End Sub

    <Fact>
    Public Sub FixPointsTheDateConnectionAtTheDatesWorkbook()
        Dim wb = Book("OLEDB;Provider=Microsoft.ACE.OLEDB.12.0;Data Source=/old/Dates.xlsx;Extended Properties=""Excel 12.0""")
        ' The Data Source starts at /old/Dates.xlsx, so it differs from the path checked until the
        ' fix rewrites it to /work/Dates.xlsx.
        Assert.NotEqual(0, Helper.ValidatePPDateConnection(wb, "/work/Dates.xlsx"))
        Assert.Equal(0, Helper.FixPPDateConnection(wb, "/work/Dates.xlsx", False, 0))
        Assert.Equal(0, Helper.ValidatePPDateConnection(wb, "/work/Dates.xlsx"))
    End Sub

End Class
