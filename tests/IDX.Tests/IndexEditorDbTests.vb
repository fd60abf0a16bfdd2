Imports IXRERIA.IDX

''' <summary>009's index editor on a database made from the suite's script: what it saves is there when it opens again.</summary>
<Collection("SQL Server stand-in")>
Public Class IndexEditorDbTests
    Inherits StandInTest

    <Fact>
    Public Sub RowsAddedAndSavedAreThereWhenTheEditorOpensAgain()
        ' The rows of the editor open now (Globals.dsIDXs, Friend in 009).
        Dim editor = Function() CType(GetType(frmIndexes).Assembly.GetType("IXRERIA.IDX.Globals").GetProperty("dsIDXs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), DefIndexes).DsIndexes1
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmIndexes
                Assert.Equal(0, editor().tblIDXActX.Rows.Count)
                editor().tblIDXActX.AddtblIDXActXRow(1, "Activities")
                editor().tblIDXObsName.AddtblIDXObsNameRow(1, "Main", "Main OBS")
                editor().tblIDXObs.AddtblIDXObsRow(1, "Main", "Sales", 1, "North", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                editor().tblIDXAccX.AddtblIDXAccXRow(0, "Accounts")
                ' Update asks "Commit Changes?" and saves on Yes.
                AnswerDialogs(Sub() f.UpdateDataSetIDX(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        Using f As New frmIndexes
            Assert.Equal("Activities", editor().tblIDXActX.FindByID_ActX(1).ActXName)
            Assert.Equal("Main OBS", editor().tblIDXObsName.FindByID_ActXObsName(1, "Main").ObsFriendlyName)
            Assert.Equal("North", editor().tblIDXObs.FindByID_ActXObsNameCCname(1, "Main", "Sales").L1)
            Assert.Equal("Accounts", editor().tblIDXAccX.FindByID_AccX(0).AccXName)
        End Using
    End Sub
End Class
