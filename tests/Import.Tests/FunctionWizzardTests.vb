Imports IXRERIA.Melvotix.Data

''' <summary>006's function chain editor, created and shown as its caller would, on the SQL Server stand-in.</summary>
<Collection("SQL Server stand-in")>
Public Class FunctionWizzardTests
    Inherits StandInTest

    ''' <summary>Calls one of the form's own handlers of its edit bar's events.</summary>
    Private Shared Sub Handle(ByVal f As Object, ByVal handler As String)
        ' Looks the handler up by name among non-public instance methods and calls it with no
        ' arguments, so it fits only parameterless handlers; a misspelt name makes GetMethod
        ' return Nothing and the call fail with a NullReferenceException.
        f.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
    End Sub

    ''' <summary>
    ''' Copies the chain as "Copied", then renames the copy to "Renamed" before saving; afterwards
    ''' only the original and "Renamed" rows exist, so the name given at copy time is never written.
    ''' </summary>
    <Fact>
    Public Sub CopyAndRenameOfAChainFinishWithTheNewName()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1", {"Chain", 0, "Trim", "1"})
        Using f As New frmFunctionWizzard
            f.Show()
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evCopy"), True, Sub(d) Find(Of TextBox)(d, "TxtName").Text = "Copied")
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evRename"), True, Sub(d) Find(Of TextBox)(d, "TxtName").Text = "Renamed")
            ' Message boxes are let through only around the save, so the question it asks can be
            ' answered Yes by the fill; the Finally sets LogSilent back to True even when the save
            ' throws.
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
            Try
                AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evSaveClose"), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            Finally
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            End Try
        End Using
        ' Ordered by FunctionUserName, "Chain" sorts before "Renamed"; each row is joined as name,
        ' space, function.
        Assert.Equal({"Chain Trim", "Renamed Trim"}, Rows("SELECT FunctionUserName, FunctionName FROM tblDI_Functions ORDER BY FunctionUserName").Select(Function(r) r(0) & " " & r(1)))
    End Sub

    ''' <summary>
    ''' The rename must be all or nothing: the chain's own row is changed before the step that
    ''' fails, yet it must still read "Chain" at the end.
    ''' </summary>
    <Fact>
    Public Sub ARenameWhoseSaveFailsOnALaterStepRenamesNothing()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1", {"Chain", 0, "Trim", "1"})
        Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, FunctionUserName", {"Demo", "Sales", "Link", "Acc", "AccCode", 0, 1, "Chain"})
        Using f As New frmFunctionWizzard
            f.Show()
            ' Meanwhile another user removes the data field that uses the chain: its update, after the chain's, fails.
            Rows("DELETE FROM tblDI_DataFields")
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evRename"), True, Sub(d) Find(Of TextBox)(d, "TxtName").Text = "Renamed")
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
            Try
                AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evSaveClose"), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            Finally
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            End Try
        End Using
        ' A partly applied save would leave "Renamed" here.
        Assert.Equal({"Chain"}, Rows("SELECT FunctionUserName FROM tblDI_Functions").Select(Function(r) CStr(r(0))))
    End Sub

    ''' <summary>
    ''' Two chains share the functions Trim and RevHeb; deleting RevHeb while "Other" is chosen must
    ''' remove only Other's row at nesting 1 and leave both of Chain's rows.
    ''' </summary>
    <Fact>
    Public Sub TheDeleteKeyInTheTreeDeletesTheSelectedFunctionOfTheChosenName()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1", {"Chain", 0, "Trim", ""}, {"Chain", 1, "RevHeb", ""}, {"Other", 0, "Trim", ""}, {"Other", 1, "RevHeb", ""})
        Using f As New frmFunctionWizzard With {.SetIsUsername = True}
            f.Show()
            Dim tree As Xceed.SmartUI.Controls.TreeView.SmartTreeView = Find(Of Control)(f, "SmartTreeView1")
            Find(Of ComboBox)(f, "CmbUserNameFunc").SelectedItem = "Other"
            ' Item 1 is the second function of the chosen chain, here Other's RevHeb, as the tree
            ' lists a chain's functions in nesting order.
            tree.SelectedItem = tree.Items(1)
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
            Try
                ' The key handler is invoked with the tree as sender and a Delete KeyEventArgs, as
                ' a key press would call it; the fill answers its confirmation Yes.
                AnswerDialogs(Sub() f.GetType.GetMethod("SmartTreeView1_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {tree, New KeyEventArgs(Keys.Delete)}), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
                AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evSaveClose"), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            Finally
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
            End Try
        End Using
        Assert.Equal({"Chain 0 Trim", "Chain 1 RevHeb", "Other 0 Trim"}, Rows("SELECT FunctionUserName, FunctionNesting, FunctionName FROM tblDI_Functions ORDER BY FunctionUserName, FunctionNesting").Select(Function(r) r(0) & " " & r(1) & " " & r(2)))
    End Sub

    ''' <summary>
    ''' Moving "*" up with BtnMinus is stored with no save handler called: a second window opened on
    ''' the same table already lists it first. Deleting Trim, now item 1, renumbers the rest, so
    ''' RevHeb moves from nesting 2 to 1 and the table reads 0 *, 1 RevHeb.
    ''' </summary>
    <Fact>
    Public Sub AFunctionMovedUpStaysMovedAndCanBeDeleted()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1", {"Chain", 0, "Trim", ""}, {"Chain", 1, "*", "2"}, {"Chain", 2, "RevHeb", ""})
        Using f As New frmFunctionWizzard
            f.Show()
            Dim tree As Xceed.SmartUI.Controls.TreeView.SmartTreeView = Find(Of Control)(f, "SmartTreeView1")
            tree.SelectedItem = tree.Items(1)
            Click(f, "BtnMinus_Click")
        End Using
        Using f As New frmFunctionWizzard
            f.Show()
            Dim tree As Xceed.SmartUI.Controls.TreeView.SmartTreeView = Find(Of Control)(f, "SmartTreeView1")
            Assert.Equal({"*", "Trim", "RevHeb"}, tree.Items.Select(Function(i) i.Text))
            tree.SelectedItem = tree.Items(1)
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evDelete"))
        End Using
        Assert.Equal({"0 *", "1 RevHeb"}, Rows("SELECT FunctionNesting, FunctionName FROM tblDI_Functions ORDER BY FunctionNesting").Select(Function(r) r(0) & " " & r(1)))
    End Sub

    ''' <summary>
    ''' Same move as the test above, but the check comes after choosing another chain and then
    ''' "Chain" again in the same window, which reloads its tree.
    ''' </summary>
    <Fact>
    Public Sub AMovedFunctionStaysMovedWhenItsChainIsChosenAgainAndCanBeDeleted()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1", {"Chain", 0, "Trim", ""}, {"Chain", 1, "*", "2"}, {"Chain", 2, "RevHeb", ""}, {"Other", 0, "Trim", ""})
        Using f As New frmFunctionWizzard
            f.Show()
            Dim tree As Xceed.SmartUI.Controls.TreeView.SmartTreeView = Find(Of Control)(f, "SmartTreeView1")
            Dim names As ComboBox = Find(Of ComboBox)(f, "CmbUserNameFunc")
            names.SelectedItem = "Chain"
            tree.SelectedItem = tree.Items(1)
            Click(f, "BtnMinus_Click")
            names.SelectedItem = "Other"
            names.SelectedItem = "Chain"
            Assert.Equal({"*", "Trim", "RevHeb"}, tree.Items.Select(Function(i) i.Text))
            tree.SelectedItem = tree.Items(1)
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evDelete"))
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evSaveClose"), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
        End Using
        ' Only Chain's rows are checked; Other's single Trim row is left out by the WHERE.
        Assert.Equal({"0 *", "1 RevHeb"}, Rows("SELECT FunctionNesting, FunctionName FROM tblDI_Functions WHERE FunctionUserName = 'Chain' ORDER BY FunctionNesting").Select(Function(r) r(0) & " " & r(1)))
    End Sub

    ''' <summary>
    ''' After Cancel, Add opens the function selector; the fill picks Left, types 3 into the first
    ''' child of its first FlowLayoutPanel and confirms, and the window must then show that 3 in
    ''' TxtProp1.
    ''' </summary>
    <Fact>
    Public Sub AFunctionAddedAfterACancelIsShownAndSavesItsEdit()
        Insert("tblDI_Functions", "FunctionUserName, FunctionNesting, FunctionName, Prop1", {"Chain", 0, "Trim", ""})
        Using f As New frmFunctionWizzard
            f.Show()
            Handle(f, "TeldenoEditBar1_evCancel")
            AnswerDialogs(Sub() Handle(f, "TeldenoEditBar1_evAdd"), fill:=Sub(d)
                                                                            Dim s As IXRERIA.DI_Controls.teldenoSelectFunction = Find(Of Control)(d, "TeldenoSelectFunction1")
                                                                            s.cmbFuncList.SelectedItem = "Left"
                                                                            s.Controls.OfType(Of FlowLayoutPanel).First.Controls(0).Text = "3"
                                                                            s.BtnSelect.PerformClick()
                                                                        End Sub)
            Assert.Equal("3", Find(Of TextBox)(f, "TxtProp1").Text)
            ' Edit and Save change the new function's first property from 3 to 5.
            Handle(f, "TeldenoEditBar1_evEdit")
            Find(Of TextBox)(f, "TxtProp1").Text = "5"
            Handle(f, "TeldenoEditBar1_evSave")
        End Using
        ' Trim's Prop1 was inserted as an empty string, so its joined row ends with a space, "0
        ' Trim "; Left follows at nesting 1 with 5.
        Assert.Equal({"0 Trim ", "1 Left 5"}, Rows("SELECT FunctionNesting, FunctionName, Prop1 FROM tblDI_Functions ORDER BY FunctionNesting").Select(Function(r) r(0) & " " & r(1) & " " & r(2)))
    End Sub
End Class
