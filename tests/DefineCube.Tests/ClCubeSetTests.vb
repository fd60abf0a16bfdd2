Imports System.Data
Imports IXRERIA.DefineCube
Imports Xunit

' ClCubeSet (036)'s own changes to its settings dataset. What it reads from and writes to the server goes through
' CreateDataSet, which reads the view VwDimDates, which no file defines (README), and retries for ever while a table
' is missing: it can't run here.
Public Class ClCubeSetTests

    Private Shared Function Names(ByVal tbl As DataTable, ByVal col As String) As String
        Dim l As New List(Of String)
        For Each r As DataRow In tbl.Rows
            l.Add(CStr(r(col)))
        Next
        Return String.Join(",", l)
    End Function

    <Fact>
    Public Sub FindSetName_AddsTheCubeAndItsDestinationOnce()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.FindSetName("Sales")
        Assert.NotNull(cs.DsSetts.tblCrCCreateCube.FindBySetName("Sales"))
        Dim dest As DataRow = cs.DsSetts.tblCrCDestination.Select("SetName = 'Sales'").Single()
        Assert.True(CBool(dest("AllowBlank")))
        Assert.Equal(0, CInt(dest("SourceType")))
        Assert.Equal("0", dest("CubeType"))
    End Sub

    <Fact>
    Public Sub FilterDate_AddsTheDimensionItsDateTypeAndSixLevelsOnce()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.FilterDate("Sales", "Dates")
        cs.FilterDate("Sales", "Dates")
        With cs.DsSetts
            Assert.NotNull(.TblCrCDimensions.FindByDim_NameSetName("Dates", "Sales"))
            Assert.Equal(CByte(0), .tblCrCDateType.Select("SetName = 'Sales'").Single()("Id_DateType"))
            Assert.Equal("YEAR,QUARTER,MonthName,WeekNumber,DAY,WeekDay", Names(.tblCrCDatesFields.DefaultView.ToTable(), "Name"))
        End With
    End Sub

    <Fact>
    Public Sub DeleteDimension_TakesItsDateRowsAlong()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.FilterDate("Sales", "Dates")
        Assert.Equal(0, cs.deleteDimension("Dates", "Sales"))
        With cs.DsSetts
            Assert.Null(.TblCrCDimensions.FindByDim_NameSetName("Dates", "Sales"))
            Assert.Equal(0, .tblCrCDatesFields.Rows.Count)
            Assert.Equal(0, .tblCrCDateType.Rows.Count)
        End With
    End Sub

    <Fact>
    Public Sub DeleteSet_MarksTheCubeAndItsRowsDeleted()
        Dim cs As New ClCubeSet()
        cs.FindSetName("Sales")
        cs.DsSetts.AcceptChanges()
        cs.deleteSet("Sales")
        With cs.DsSetts
            Assert.Equal(DataRowState.Deleted, .tblCrCCreateCube.Rows(0).RowState)
            Assert.Equal(DataRowState.Deleted, .tblCrCDestination.Rows(0).RowState)
            Assert.Equal(1, CType(.GetChanges(DataRowState.Deleted), DsSettings).tblCrCDestination.Rows.Count)
        End With
    End Sub
End Class
