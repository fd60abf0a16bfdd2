Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix

''' <summary>Import > Import Settings (frmImport), Entities > Import Links (FrmUINamesWizzard) and Extras > File Convert.</summary>
Public Class ImportSettingsTests
    Inherits StandInTest

    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target), T)
    End Function

    <Fact> Public Sub ASourceSetUpInImportSettingsIsSavedWithItsLinkAndField()
        Dim sent As String() = Nothing
        WithTables(Sub()
                       Using f As New frmImport
                           f.Show()
                           Field(Of ComboBox)(f, "CmbGlobal").Text = "Shop"
                           AnswerDialogs(Sub() Click(f, "BtnAddSource_Click"), True, Sub(d) Find(Of TextBox)(d, "TxtName").Text = "Daily")
                           CType(Field(Of DataGridView)(f, "GridSources").Rows(0).DataBoundItem, DataRowView)("Path") = "/data/daily.txt"
                           AnswerDialogs(Sub() Click(f, "BtnAddLink_Click"), False, Sub(d)
                                                                                     Find(Of TextBox)(d, "txtName").Text = "Main"
                                                                                     Find(Of ComboBox)(d, "CmbIndex").SelectedIndex = 0
                                                                                     Find(Of Button)(d, "BtnOk").PerformClick()
                                                                                 End Sub)
                           Click(f, "BtnAddField_Click")
                           sent = Statements(Sub() Click(f, "BtnSave_Click"))
                       End Using
                   End Sub, {"tblDI_UIFields", "ID_UI_Fields|ID_AccX:tinyint|ID_ActX:smallint|ID_Acredit:tinyint|ID_Date:tinyint|ID_Group:tinyint|ID_NumType:tinyint|ID_Cur:tinyint|ObsName|RateDate:datetime",
                             "Acc|1|\N|\N|\N|\N|\N|\N|\N|\N"})
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_Global") AndAlso s.Contains("@GlobalName=N'Shop'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_SourceName") AndAlso s.Contains("@SourceName=N'Daily'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_FileProps") AndAlso s.Contains("@Path=N'/data/daily.txt'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_DataLinks") AndAlso s.Contains("@DataLinkName=N'Main'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO tblDI_DataFields") AndAlso s.Contains("@DataLinkName=N'Main'") AndAlso s.Contains("@ID_UI_Fields=N'Acc'") AndAlso s.Contains("@DataFieldName=N'AccCode'"))
    End Sub

    <Fact> Public Sub ImportSettingsImportsTheChosenSource()
        Dim dir As String = ImportTextFileTests.TempDir(), sent As String() = Nothing
        Dim src As String = IO.Path.Combine(dir, "sales.txt")
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5" & vbCrLf)
        ImportTextFileTests.Import(src, dir, sent, Function()
                                                       Using f As New frmImport
                                                           f.Show()
                                                           ' The table files hold no tblDI_Global: the set is typed.
                                                           Field(Of ComboBox)(f, "CmbGlobal").Text = "Demo"
                                                           Click(f, "BtnImport_Click")
                                                       End Using
                                                       Return 0
                                                   End Function)
        Assert.Equal({"1" & vbTab & "0" & vbTab & "3" & vbTab & "4" & vbTab & "2" & vbTab & "5" & vbTab & "125.5"}, IO.File.ReadAllLines(IO.Path.Combine(dir, "tblDataNumeric.txt"), Text.Encoding.Unicode))
        Assert.Contains(sent, Function(s) s.StartsWith("BULK INSERT tblDataNumeric"))
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact> Public Sub ImportLinksListsTheUIFieldsOfAKindAndSavesAChangedValue()
        Dim tree As String() = Nothing, actX As String = Nothing, sent As String() = Nothing
        WithTables(Sub()
                       Using f As New FrmUINamesWizzard
                           f.Show()
                           Dim items = Field(Of Xceed.SmartUI.Controls.TreeView.SmartTreeView)(f, "SmartTreeView1").Items
                           tree = items.Cast(Of Xceed.SmartUI.SmartItem).Select(Function(i) i.Text).ToArray
                           Field(Of Xceed.SmartUI.Controls.TreeView.SmartTreeView)(f, "SmartTreeView1").SelectedItem = items(1)
                           actX = Field(Of ComboBox)(f, "ComboBoxID_ActX").Text
                           f.GetType.GetMethod("On_Edit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                           Field(Of ComboBox)(f, "ComboBoxID_ActX").SelectedIndex = 1
                           ' As the click on Save would, the changed box gives its value to the UI field.
                           f.ValidateChildren()
                           sent = Statements(Sub() f.GetType.GetMethod("On_Save", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing))
                       End Using
                   End Sub,
                   {"tblDI_UIFields", "ID_UI_Fields:key|ID_AccX:tinyint|ID_ActX:tinyint|ID_Acredit:tinyint|ID_Date:tinyint|ID_Group:tinyint|ID_NumType:tinyint|ID_Cur:tinyint|ObsName|RateDate:datetime",
                       "Acc|0|\N|\N|\N|\N|\N|\N|\N|\N", "Sales accounts|0|1|\N|\N|\N|\N|\N|\N|\N", "Date|\N|\N|\N|1|\N|\N|\N|\N|\N"},
                   {"tblIDXAccX", "ID_AccX:tinyint|AccXName", "0|Accounts"},
                   {"tblIDXActX", "ID_ActX:smallint|ActXName", "1|Activities", "2|Projects"})
        ' Accounts, the first kind: the UI fields that have an AccX.
        Assert.Equal({"Acc", "Sales accounts"}, tree)
        Assert.Equal("Activities", actX)
        Assert.Contains(sent, Function(s) s.Contains("UPDATE [tblDI_UIFields]") AndAlso s.Contains("Sales accounts") AndAlso s.Contains("=2"))
    End Sub

    <Fact> Public Sub FileConvertWritesNoMoreLinesThanTheLimit()
        Dim src As String = IO.Path.Combine(ImportTextFileTests.TempDir(), "list.txt")
        IO.File.WriteAllText(src, "a" & vbCrLf & "b" & vbCrLf & "c" & vbCrLf & "d" & vbCrLf)
        Using f As New frmFileConverse
            Field(Of TextBox)(f, "TextBoxFilePath").Text = src
            Field(Of ComboBox)(f, "ComboFromEncoding").SelectedIndex = 2
            Field(Of ComboBox)(f, "ComboToEncoding").SelectedIndex = 2
            Field(Of TextBox)(f, "TextBoxMaxLines").Text = "2"
            Click(f, "ButtonConverse_Click")
        End Using
        Assert.Equal({"a", "b"}, IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(src), "listUTF-8toUTF-8.txt")))
    End Sub
End Class
