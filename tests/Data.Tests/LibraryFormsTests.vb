Imports IXRERIA.Data
Imports IXRERIA.MelvoTix.Data

''' <summary>Library forms that no menu opens, created and shown as their caller would, on the SQL Server stand-in.</summary>
<Collection("SQL Server stand-in")>
Public Class LibraryFormsTests
    Inherits StandInTest

    ''' <summary>A Friend WithEvents control or tool of a form.</summary>
    Private Shared Function Member(ByVal f As Object, ByVal name As String) As Object
        ' A Friend WithEvents control compiles to a property over a private field, and Friend
        ' counts as NonPublic. A missing or public name gives Nothing, and GetValue then throws.
        Return f.GetType.GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>Calls a form's own handler with an empty argument for each of its parameters.</summary>
    Private Shared Sub Handle(ByVal f As Object, ByVal handler As String)
        ' Only private instance methods are found. For any other name m is Nothing and the Invoke
        ' below throws.
        Dim m = f.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The array holds one Nothing per parameter, so a handler of (sender, e) gets both as
        ' Nothing.
        m.Invoke(f, New Object(m.GetParameters.Length - 1) {})
    End Sub

    <Fact>
    Public Sub RatesShowsTheRatesOfTheChosenAccreditation()
        ' One currency rated on the same day by two accreditations: 1.5 by Bank and 2.5 by Market.
        Insert("tblNumAcredit", "ID_Acredit, AcreditName", {1, "Bank"}, {2, "Market"})
        Insert("tblNumCurNames", "ID_Cur, CurName", {1, "USD"})
        Insert("tblNumRates", "ID_Cur, ID_Acredit, RateDate, Rate", {1, 1, #1/1/2020#, 1.5D}, {1, 2, #1/1/2020#, 2.5D})
        Using f As New frmRates
            f.Show()
            Dim grid = Find(Of Xceed.Grid.GridControl)(f, "GridControl1")
            ' This is a function, not a list, so each call reads the grid as it stands at that
            ' moment.
            Dim shown = Function() grid.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CDec(r.Cells("Rate").Value)).ToArray
            ' The form opens on the first accreditation, Bank, so only 1.5 shows.
            Assert.Equal({1.5D}, shown())
            ' Member returns Object, so SelectedItem and Items below are resolved late-bound at
            ' run time.
            Dim acredit = Member(f, "CmbAcredit")
            ' Choosing Market, the second item, refills the grid with 2.5 alone.
            acredit.SelectedItem = acredit.Items(1)
            Assert.Equal({2.5D}, shown())
        End Using
    End Sub

    <Fact>
    Public Sub RatesCancelDiscardsTheEditedRate()
        Insert("tblNumAcredit", "ID_Acredit, AcreditName", {1, "Bank"})
        Insert("tblNumCurNames", "ID_Cur, CurName", {1, "USD"})
        Insert("tblNumRates", "ID_Cur, ID_Acredit, RateDate, Rate", {1, 1, #1/1/2020#, 1.5D})
        ' Boxes are shown in this test so that the close prompt can be answered. The Finally
        ' silences them again even if the form throws.
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmRates
                f.Show()
                ' The cell is set to 9 in the grid only, with nothing saved.
                Find(Of Xceed.Grid.GridControl)(f, "GridControl1").DataRows(0).Cells("Rate").Value = 9D
                Handle(f, "BtnCancel_Click")
                ' The prompt raised on close is answered Yes, and the stored rate must still be
                ' 1.5 afterwards.
                AnswerDialogs(Sub() f.Close(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        Assert.Equal(1.5D, CDec(Assert.Single(Rows("SELECT Rate FROM tblNumRates"))(0)))
    End Sub

    ''' <summary>The rules of the delete sets as rows of text, without their IDs.</summary>
    Private Shared Function Rules() As String()
        ' String.Join turns each value to text, and DBNull becomes an empty piece, so rows compare
        ' as plain strings. The ORDER BY keeps reads in a fixed order.
        Return Rows("SELECT Name, TblName, ColumName, TypeData, ID_Data1, Prefix1, ID_Data2, Prefix2 FROM tblDeleteDataDetails ORDER BY Name, TblName, ID_Data1").Select(Function(r) String.Join("|", r.ItemArray)).ToArray
    End Function

    ''' <summary>A delete set with a line range, a date before a day and a date type; one with a date range.</summary>
    Private Shared Sub InsertSets()
        ' Dates are kept as text in the current culture's short date format.
        Dim day2018 As String = #1/1/2018#.ToShortDateString, day2019 As String = #1/1/2019#.ToShortDateString
        Insert("tblDeleteData", "Name", {"Dated"}, {"Ranged"})
        ' Dated has three rules: ID_Data from 100 to 200, Dates before day2019, and DateName equal
        ' to Invoice, with a quote in ID_Data2. Ranged has one rule, from day2018 up to day2019.
        Insert("tblDeleteDataDetails", "Name, TblName, ColumName, tblNameDestination, ColumNameDestination, TypeData, ID_Data1, Prefix1, ID_Data2, Prefix2",
               {"Dated", "tblDataAttributes", "ID_Data", "tblDataAttributes", "ID_Data", 1, "100", ">=", "200", "<="},
               {"Dated", "tblDataDates", "Dates", "tblDataDates", "Dates", 2, day2019, "<", Nothing, Nothing},
               {"Dated", "tblDIDateTypes", "DateName", "tblDataDates", "ID_DateName", 0, "Invoice", "=", "'", Nothing},
               {"Ranged", "tblDataDates", "Dates", "tblDataDates", "Dates", 2, day2018, ">=", day2019, "<"})
    End Sub

    <Fact>
    Public Sub DeleteSettingsSavesEachSetWithItsRulesAsTheyWere()
        InsertSets()
        ' These are the rules before any form runs. Saving both sets must give back the same rows.
        Dim before = Rules()
        Using f As New frmDeleteSettings
            f.Show()
            ' The date-type list shows Invoice, from the Dated set shown first.
            Assert.Equal({"Invoice"}, Find(Of ListBox)(f, "ListDateType").Items.Cast(Of Object).Select(Function(i) CStr(i)))
            Handle(f, "TaskSave_Click")
            Dim names = Member(f, "CmbName")
            ' The second set, Ranged, is chosen and then saved as well.
            names.SelectedItem = names.Items(1)
            Handle(f, "TaskSave_Click")
        End Using
        Assert.Equal(before, Rules())
    End Sub

    <Fact>
    Public Sub DeleteSettingsSavesALineListOfNotEqualAsOneRuleALine()
        ' Two "<>" rules on one column must stay two rows after the save, not merge into one.
        Insert("tblDeleteData", "Name", {"Except"})
        Insert("tblDeleteDataDetails", "Name, TblName, ColumName, tblNameDestination, ColumNameDestination, TypeData, ID_Data1, Prefix1",
               {"Except", "tblDataAttributes", "ID_Data", "tblDataAttributes", "ID_Data", 1, "12", "<>"},
               {"Except", "tblDataAttributes", "ID_Data", "tblDataAttributes", "ID_Data", 1, "15", "<>"})
        Dim before = Rules()
        Using f As New frmDeleteSettings
            f.Show()
            Handle(f, "TaskSave_Click")
        End Using
        Assert.Equal(before, Rules())
    End Sub

    <Fact>
    Public Sub DeleteSettingsAppliesTheTabShown()
        InsertSets()
        Using f As New frmDeleteSettings
            f.Show()
            ' On the third tab, the 150 typed into TxtLine1 replaces Dated's lower line bound of
            ' 100 when applied.
            Find(Of TabControl)(f, "TabDelete").SelectedIndex = 2
            Find(Of TextBox)(f, "TxtLine1").Text = "150"
            Handle(f, "TaskApply_Click")
            Handle(f, "TaskClose_Click")
        End Using
        ' tblDataAttributes has one rule row here, so row 0 is the one Apply changed.
        Assert.Equal("150", Rows("SELECT ID_Data1 FROM tblDeleteDataDetails WHERE TblName = @p0", "tblDataAttributes")(0)(0))
    End Sub

    <Fact>
    Public Sub DeleteSettingsPicksFilesWithoutTouchingTheOtherRules()
        InsertSets()
        Insert("tblDIFile", "ID_File, Path", {1, "/in/a.txt"})
        ' An extra OpenBalance = 0 rule in Dated must come through the file pick and save
        ' unchanged.
        Insert("tblDeleteDataDetails", "Name, TblName, ColumName, tblNameDestination, ColumNameDestination, TypeData, ID_Data1, Prefix1",
               {"Dated", "tblDataAttributes", "OpenBalance", "tblDataAttributes", "OpenBalance", 1, "0", "="})
        Dim before = Rules()
        Using f As New frmDeleteSettings
            f.Show()
            AnswerDialogs(Sub() Handle(f, "BtnSelectFiles_Click"),
                          fill:=Sub(d)
                                    ' In the picker, the first file row is selected and confirmed.
                                    Find(Of Xceed.Grid.GridControl)(d, "GridControl1").DataRows(0).IsSelected = True
                                    Click(d, "BtnSelect_Click")
                                End Sub)
            Assert.Equal({"/in/a.txt"}, Find(Of ListBox)(f, "ListBoxFiles").Items.Cast(Of Object).Select(Function(i) CStr(i)))
            Handle(f, "TaskSave_Click")
        End Using
        ' Expected: every earlier rule plus one file rule with type 0, the path, "=" and a quote.
        ' Both sides are sorted ordinally, so the database's collation plays no part.
        Assert.Equal(before.Concat({"Dated|tblDIFile|Path|0|/in/a.txt|=|'|"}).OrderBy(Function(r) r, StringComparer.Ordinal), Rules().OrderBy(Function(r) r, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub DeleteSettingsRenamesTheRulesSavedBefore()
        InsertSets()
        Using f As New frmDeleteSettings
            f.Show()
            ' Dated, the set shown, is saved before the rename.
            Handle(f, "TaskSave_Click")
            AnswerDialogs(Sub() Handle(f, "TaskRename_Click"), True, Sub(d) d.Controls.OfType(Of TextBox).First.Text = "Renamed")
        End Using
        ' Dated's three rules now carry Renamed, and Ranged's one rule keeps its name.
        Assert.Equal({"Ranged", "Renamed", "Renamed", "Renamed"}, Rows("SELECT Name FROM tblDeleteDataDetails ORDER BY Name").Select(Function(r) CStr(r(0))))
    End Sub
End Class
