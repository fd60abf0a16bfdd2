Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix

''' <summary>Import > Import Settings (frmImport), Entities > Import Links (FrmUINamesWizzard), its new UI field (frmAddNewUIFields) and Extras > File Convert.</summary>
Public Class ImportSettingsTests
    Inherits StandInTest

    ''' <summary>
    ''' Reads the non-public instance field whose name is the given name with a leading underscore
    ''' and converts it to T; a name with no such field makes GetField return Nothing, so the call
    ''' fails with a NullReferenceException.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target), T)
    End Function

    ''' <summary>
    ''' A new set and source with the link firma;account;activity;day;month;year;value, as the window sets them up,
    ''' saved; then the import of the source's file.
    ''' </summary>
    <Fact> Public Sub ASourceSetUpInImportSettingsIsSavedAndItsTextFileImported()
        ' dir is a fresh folder under the temp path, and oldTemp keeps the shared TempPath for the
        ' Finally below.
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "ImportSettings" & Guid.NewGuid.ToString("N"))).FullName, oldTemp As String = Registration.TempPath
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5" & vbCrLf)
        ' Value's row gives ID_Acredit 2, ID_Group 3, ID_NumType 4 and ID_Cur 5, which reappear in
        ' the tblDataNumeric row checked at the end; the column order differs from the other tests
        ' but each value matches its column name.
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur",
               {"Firma", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}, {"Acc", 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing},
               {"Act", Nothing, 1, Nothing, Nothing, Nothing, Nothing, Nothing}, {"Date", Nothing, Nothing, Nothing, 1, Nothing, Nothing, Nothing},
               {"Value", Nothing, Nothing, 2, Nothing, 3, 4, 5})
        Registration.TempPath = dir
        Try
            Using f As New frmImport
                f.Show()
                ' The set is named by typing into the global box; AddSource then names the new
                ' source through its dialog.
                Field(Of ComboBox)(f, "CmbGlobal").Text = "Shop"
                AnswerDialogs(Sub() Click(f, "BtnAddSource_Click"), True, Sub(d) Find(Of TextBox)(d, "TxtName").Text = "Daily")
                ' The source's file path is written straight into the bound row behind the first
                ' row of the sources grid.
                CType(Field(Of DataGridView)(f, "GridSources").Rows(0).DataBoundItem, DataRowView)("Path") = src
                ' The link dialog is filled and closed from inside the fill: name Main, first
                ' index entry, then OK.
                AnswerDialogs(Sub() Click(f, "BtnAddLink_Click"), False, Sub(d)
                                                                          Find(Of TextBox)(d, "txtName").Text = "Main"
                                                                          Find(Of ComboBox)(d, "CmbIndex").SelectedIndex = 0
                                                                          Find(Of Button)(d, "BtnOk").PerformClick()
                                                                      End Sub)
                ' Each entry is a UI field, a space, then a data field name; the loop adds one
                ' grid row per entry and writes both halves into row i, in the order of the file's
                ' columns from firma to value.
                Dim fields = {"Firma Firma", "Acc AccCode", "Act ActCode", "Date Day", "Date Month", "Date Year", "Value Value"}
                For i As Integer = 0 To fields.Length - 1
                    Click(f, "BtnAddField_Click")
                    Dim row = CType(Field(Of DataGridView)(f, "GridFields").Rows(i).DataBoundItem, DataRowView)
                    row("ID_UI_Fields") = fields(i).Split(" "c)(0) : row("DataFieldName") = fields(i).Split(" "c)(1)
                Next
                AnswerDialogs(Sub() Click(f, "BtnImport_Click"))
            End Using
        Finally
            Registration.TempPath = oldTemp
        End Try
        ' The FileProps row shows that the set, source and path typed into the window were saved.
        Assert.Equal({"Shop Daily " & src}, Rows("SELECT * FROM tblDI_FileProps").Select(Function(r) r("GlobalName") & " " & r("SourceName") & " " & r("Path")))
        ' Seven DataFields rows for link Main, one per grid row added; the next assert joins each
        ' tblDataNumeric value formatted as "0.##" in the invariant culture, so 125.5 prints as
        ' 125.5 and whole ids without decimals.
        Assert.Equal(7, Rows("SELECT * FROM tblDI_DataFields WHERE DataLinkName = 'Main'").Length)
        ' ID_Data, ID_File, ID_Group, ID_NumType, ID_Acredit, ID_Cur, Value
        Assert.Equal({"1 0 3 4 2 5 125.5"}, Rows("SELECT * FROM tblDataNumeric").Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) Convert.ToDecimal(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Three UI fields: two with an AccX and one with only a date; the tree lists the first kind,
    ''' and choosing Sales accounts shows its ActX 1 by name.
    ''' </summary>
    <Fact> Public Sub ImportLinksListsTheUIFieldsOfAKindAndSavesAChangedValue()
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ID_Date", {"Acc", 0, Nothing, Nothing}, {"Sales accounts", 0, 1, Nothing}, {"Date", Nothing, Nothing, 1})
        Insert("tblIDXAccX", "ID_AccX, AccXName", {0, "Accounts"})
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Activities"}, {2, "Projects"})
        Dim tree As String(), actX As String
        Using f As New FrmUINamesWizzard
            f.Show()
            Dim view = Field(Of Xceed.SmartUI.Controls.TreeView.SmartTreeView)(f, "SmartTreeView1")
            tree = view.Items.Cast(Of Xceed.SmartUI.SmartItem).Select(Function(i) i.Text).ToArray
            view.SelectedItem = view.Items(1)
            actX = Field(Of ComboBox)(f, "ComboBoxID_ActX").Text
            f.GetType.GetMethod("On_Edit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            ' Index 1 of the ActX box is Projects, whose id 2 is what the last assert reads back
            ' from the table.
            Field(Of ComboBox)(f, "ComboBoxID_ActX").SelectedIndex = 1
            ' As the click on Save would, the changed box gives its value to the UI field.
            f.ValidateChildren()
            f.GetType.GetMethod("On_Save", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
        End Using
        ' Accounts, the first kind: the UI fields that have an AccX.
        Assert.Equal({"Acc", "Sales accounts"}, tree)
        Assert.Equal("Activities", actX)
        Assert.Equal(2, Convert.ToInt32(Assert.Single(Rows("SELECT ID_ActX FROM tblDI_UIFields WHERE ID_UI_Fields = 'Sales accounts'"))(0)))
    End Sub

    ''' <summary>
    ''' The save must both insert Net accounts and delete Sales accounts; with the delete failing,
    ''' neither is written, and the DataSet still has changes so the user's edits are not lost.
    ''' </summary>
    <Fact> Public Sub ImportLinksSaveThatFailsOnALaterStepWritesNothingAndKeepsTheEdits()
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ID_Date", {"Acc", 0, Nothing, Nothing}, {"Sales accounts", 0, 1, Nothing})
        Insert("tblIDXAccX", "ID_AccX, AccXName", {0, "Accounts"})
        Insert("tblIDXActX", "ID_ActX, ActXName", {1, "Activities"}, {2, "Projects"})
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Using f As New FrmUINamesWizzard
            f.Show()
            Dim view = Field(Of Xceed.SmartUI.Controls.TreeView.SmartTreeView)(f, "SmartTreeView1")
            ' On_Add asks for the new name in a dialog; the fill types Net accounts.
            AnswerDialogs(Sub() f.GetType.GetMethod("On_Add", flags).Invoke(f, Nothing), True, Sub(d) Find(Of TextBox)(d, "TxtName").Text = "Net accounts")
            view.SelectedItem = view.Items(1)
            f.GetType.GetMethod("On_Delete", flags).Invoke(f, Nothing)
            ' Meanwhile another user changes the deleted UI field: its delete, after the insert of the new one, fails.
            Rows("UPDATE tblDI_UIFields SET ID_ActX = 2 WHERE ID_UI_Fields = 'Sales accounts'")
            AnswerDialogs(Sub() f.GetType.GetMethod("On_Save", flags).Invoke(f, Nothing))
            ' DsSet is read by its own name, without the underscore that Field adds.
            Assert.True(CType(f.GetType.GetField("DsSet", flags).GetValue(f), DataSet).HasChanges)
        End Using
        ' Neither the new Net accounts row nor the loss of Sales accounts reaches the table.
        Assert.Equal({"Acc", "Sales accounts"}, Rows("SELECT ID_UI_Fields FROM tblDI_UIFields ORDER BY ID_UI_Fields").Select(Function(r) CStr(r(0))))
    End Sub

    ''' <summary>
    ''' The first constructor argument picks a UI field by position: with rows Acc and Act, 1 opens
    ''' on Act.
    ''' </summary>
    <Fact> Public Sub AddNewUIFieldsOpensOnTheUIFieldOfTheIndexItIsGiven()
        Insert("tblDI_UIFields", "ID_UI_Fields", {"Acc"}, {"Act"})
        Using f As New frmAddNewUIFields(1, "Net")
            f.Show()
            Assert.Equal("Act", Field(Of IXRERIA.DI_Controls.teldenoSelectUIName)(f, "TeldenoSelectUIName1").ComboBoxID_UI_Fields.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Acc has every id 2 and ObsName O2, Net every id 1 and O1; each lookup table maps 1 to O1 and
    ''' 2 to O2. With index 0 the form hands back Acc's values even though "Net" is passed, and with
    ''' 1 Net's, so the index decides; CurName and OBSName come back as names, the rest as ids.
    ''' </summary>
    <Fact> Public Sub AddNewUIFieldsHandsBackTheNamesOfTheUIFieldOfItsIndex()
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ID_Acredit, ID_Date, ID_Group, ID_NumType, ID_Cur, ObsName", {"Acc", 2, 2, 2, 2, 2, 2, 2, "O2"}, {"Net", 1, 1, 1, 1, 1, 1, 1, "O1"})
        For Each t As String In {"tblIDXAccX ID_AccX, AccXName", "tblIDXActX ID_ActX, ActXName", "tblNumAcredit ID_Acredit, AcreditName", "tblDIDateTypes ID_DateName, DateName",
                                 "tblNumGroupNames ID_Group, GroupName", "tblNumType ID_NumType, NumTypeName", "tblNumCurNames ID_Cur, CurName", "tblIDXObsName ID_ActX, ObsName"}
            ' Each entry is a table name, a space, then its two-column list, split at the first
            ' space.
            Insert(t.Split(" "c)(0), t.Substring(t.IndexOf(" "c) + 1), {1, "O1"}, {2, "O2"})
        Next
        Dim names As New List(Of String)
        For i As Integer = 0 To 1
            Using f As New frmAddNewUIFields(i, "Net")
                f.Show()
                f.GetType.GetMethod("TeldenoWizzardBar1_evFinish", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                names.Add(String.Join(" ", f.ID_AccX, f.ID_ActX, f.ID_Acredit, f.ID_Date, f.ID_group, f.ID_NumType, f.CurName, f.OBSName))
            End Using
        Next
        Assert.Equal({"2 2 2 2 2 2 O2 O2", "1 1 1 1 1 1 O1 O1"}, names)
    End Sub

    ''' <summary>
    ''' Four lines with a limit of 2: only a and b are written, to listUTF-8toUTF-8.txt beside the
    ''' source, named after the file and both encodings.
    ''' </summary>
    <Fact> Public Sub FileConvertWritesNoMoreLinesThanTheLimit()
        Dim src As String = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "ImportSettings" & Guid.NewGuid.ToString("N"))).FullName, "list.txt")
        IO.File.WriteAllText(src, "a" & vbCrLf & "b" & vbCrLf & "c" & vbCrLf & "d" & vbCrLf)
        Using f As New frmFileConverse
            Field(Of TextBox)(f, "TextBoxFilePath").Text = src
            Field(Of ComboBox)(f, "ComboFromEncoding").SelectedIndex = 2
            Field(Of ComboBox)(f, "ComboToEncoding").SelectedIndex = 2
            Field(Of TextBox)(f, "TextBoxMaxLines").Text = "2"
            Click(f, "ButtonConverse_Click")
        End Using
        Assert.Equal({"a", "b"}, IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(src), "listUTF-8toUTF-8.txt")))
        IO.Directory.Delete(IO.Path.GetDirectoryName(src), True)
    End Sub
End Class
