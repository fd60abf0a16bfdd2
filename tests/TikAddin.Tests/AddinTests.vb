''' <summary>
''' These tests drive the Excel add-in through StartedAddin, which is built from a workbook path and
''' gives each test the add-in (Addin) and the Excel application (App). Each test fires one add-in
''' action, either by calling the ribbon callback with a StartedAddin.Control named after its button
''' or by executing a command-bar control, and then checks the workbook that is active afterwards.
''' Other tests run the add-in file as a macro from an install path set in the registry, compare
''' list-view rows, and check that a workbook without index sheets keeps its single sheet.
''' </summary>
Public Class AddinTests
    Private Shared Function Names(ByVal wb As Excel.Workbook) As List(Of String)
        Return wb.Names.Cast(Of Excel.Name).Select(Function(n) n.Name).ToList()
    End Function

    <Fact>
    Public Sub FixIndexesRepairsTheNamesOfTheActiveWorkbook()
        Using s As New StartedAddin(WriteIndexes("Indexes.xlsx"))
            s.Addin.FixIndexes(New StartedAddin.Control("FixIndexes"))
            Dim names = AddinTests.Names(s.App.ActiveWorkbook)
            Assert.DoesNotContain("OldName", names)
            Assert.Contains("ACCS1", names)
            ' After the repair, _Obs_table must refer to C6:K8 of the OBS sheet.
            Assert.Equal("='OBS'!$C$6:$K$8", s.App.ActiveWorkbook.Names.Item("_Obs_table").RefersTo)
        End Using
    End Sub

    <Fact>
    Public Sub AddNewOBSAddsTheNextOBSSheet()
        Using s As New StartedAddin(WriteIndexes("Indexes.xlsx"))
            s.Addin.AddNewOBS(New StartedAddin.Control("AddNewOBS"))
            Assert.NotNull(s.App.ActiveWorkbook.Worksheets("OBS1"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdatingTheCostCentersSheetListsItsCostCentersAndLocksTheRest()
        Using s As New StartedAddin(WriteIndexes("Indexes.xlsx"))
            Dim cc As Excel.Worksheet = s.App.ActiveWorkbook.Worksheets("Cost Centers")
            cc.Activate()
            cc.Range("G5").Select()
            ' The Cell menu's "update active index sheet" button, as Excel clicks it.
            s.App.CommandBars.FindControls(Tag:="UpdateActiveIDXsheet")(0).Execute()
            ' The list in C, with the month headers in D, ends with the mark that R5 gets (Tik.ini: English).
            Assert.Equal({"CC1", "CC2", "CC3", "No link assigned", ""}, {5, 6, 7, 8, 9}.Select(Function(r) CStr(cc.Range("C" & r).Formula)))
            Assert.Equal("Cost centers", cc.Range("D5").Formula)
            ' The month header lands in D5, and B7 holds 3.
            Assert.Equal(3.0, CDbl(cc.Range("B7").Value))
            ' Cells of the list are locked, while the input cell G6 stays editable.
            Assert.True(CBool(cc.Range("C5").Locked))
            Assert.False(CBool(cc.Range("G6").Locked))
        End Using
    End Sub
End Class

Public Class LibraryTests
    <Fact>
    Public Sub RunTikAsMacroOpensTik17AndClosesItSaved()
        Dim install = IO.Path.Combine(Dir, "install")
        IO.Directory.CreateDirectory(IO.Path.Combine(install, "Tik"))
        Dim xlam = IO.Path.Combine(install, "Tik", "Tik17.xlam")
        IO.File.Copy(WriteIndexes("Tik17.xlsx"), xlam, True)
        ' An old write time is set, so that a later time at the end shows the add-in file was
        ' saved.
        IO.File.SetLastWriteTime(xlam, New Date(2020, 1, 1))
        Using reg As New RegistryValues
            reg.SetValue("Software\IXRERIA\MelvoTix 17", "InstallPath", install & IO.Path.DirectorySeparatorChar)
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            Call New IXRERIA.xlTIKaddin12.ClRunTik().runTikAsMacro("Report1")
        End Using
        Assert.True(IO.File.GetLastWriteTime(xlam) > New Date(2020, 1, 1))
    End Sub

    <Fact>
    Public Sub ListViewColumnComparerSortsNumbersWithThousandsSeparatorsByValue()
        ' The current culture's group separator makes the text read as 1200 in any culture;
        ' compared by value it is larger than 300, although as text "1…" would sort before "3".
        Dim big As New ListViewItem({"a", "1" & Globalization.NumberFormatInfo.CurrentInfo.NumberGroupSeparator & "200"})
        Dim small As New ListViewItem({"b", "300"})
        Assert.True(New IXRERIA.xlTIKaddin12.ListViewColumnComparer(1, SortOrder.Ascending).Compare(big, small) > 0)
    End Sub
End Class

Public Class ErrorPathTests
    <Fact>
    Public Sub AddNewOBSLeavesAWorkbookThatIsNoIndexFile()
        Dim file = IO.Path.Combine(Dir, "Plain.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            wb.Worksheets.Add("Sheet1")
            wb.SaveAs(file)
        End Using
        Using s As New StartedAddin(file)
            s.Addin.AddNewOBS(New StartedAddin.Control("AddNewOBS"))
            ' The action adds no sheet to a workbook without index sheets.
            Assert.Equal(1, s.App.ActiveWorkbook.Worksheets.Count)
        End Using
    End Sub
End Class
