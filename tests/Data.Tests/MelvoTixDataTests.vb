Imports IXRERIA.MelvoTix.Data
Imports IXRERIA.Melvotix

''' <summary>002's table dialogs against the SQL Server stand-in.</summary>
<Collection("SQL Server stand-in")>
Public Class MelvoTixDataTests
    Inherits StandInTest

    <Fact>
    Public Sub GridListsTheUserTablesAndShowsTheChosenOne()
        Using f As New frmGrid
            Dim sent = Statements(Sub()
                                      f.Show()
                                      f.ShowTbl("tblNumRates")
                                  End Sub)
            Assert.Contains("SELECT name FROM sysobjects WHERE xtype = N'U'", sent)
            Assert.Contains("SELECT * FROM tblNumRates", sent)
        End Using
    End Sub

    ''' <summary>
    ''' The "Show Tables" editor's write-back: the table chosen from the list and shown, a row changed, one deleted and
    ''' one added in the grid, then Update: the command builder's UPDATE, DELETE and INSERT reach the server.
    ''' </summary>
    <Fact>
    Public Sub GridSavesTheChangedDeletedAndAddedRowsOfTheShownTable()
        Dim sent As String() = Nothing
        WithTables(Sub()
                       Using f As New frmGrid
                           f.Show()
                           Find(Of ComboBox)(f, "cmbDatabases").SelectedIndex = 0
                           Click(f, "ViewDb_Click")
                           Dim grid = Find(Of Xceed.Grid.GridControl)(f, "GridControl1")
                           grid.DataRows(0).Cells("CurName").Value = "Euro"
                           grid.DataRows(1).Delete()
                           Dim added = grid.DataRows.AddNew()
                           added.Cells("ID_Cur").Value = 3
                           added.Cells("CurName").Value = "Yen"
                           added.EndEdit()
                           sent = Statements(Sub() Click(f, "cmdUpdate_Click"))
                       End Using
                   End Sub, {"sysobjects", "name|xtype", "tblNumCurNames|U"}, {"tblNumCurNames", "ID_Cur:int:key|CurName", "1|Dollar", "2|Pound"})
        Assert.Contains(sent, Function(s) s.Contains("UPDATE [tblNumCurNames] SET [CurName] = @p1 WHERE") AndAlso s.Contains("@p1=N'Euro'"))
        Assert.Contains(sent, Function(s) s.Contains("DELETE FROM [tblNumCurNames] WHERE") AndAlso s.Contains("N'Pound'"))
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO [tblNumCurNames]") AndAlso s.Contains("=3") AndAlso s.Contains("N'Yen'"))
    End Sub

    ''' <summary>003's Entities menu: frmSettings on a lookup table, a new row, Save, "Commit Changes?" answered.</summary>
    Private Shared Function SaveNewActivity(ByVal answer As DialogResult) As String()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmSettings("SELECT  tblIDXActX.* FROM tblIDXActX ", "tblIDXActX", "ActXName", "ID_ActX", Nothing)
                Dim table As DataTable = DirectCast(f.Controls.OfType(Of DataGridView).First.DataSource, DataView).Table
                Return Statements(Sub()
                                      Dim row As DataRow = table.NewRow
                                      row("ActXName") = "Sales"
                                      table.Rows.Add(row)
                                      AnswerDialogs(Sub() Click(f, "BtnSave_Click"), fill:=Sub(d) d.DialogResult = answer)
                                  End Sub)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Function

    <Fact>
    Public Sub LookupEditorSavesANewRowInOneTransaction()
        Dim sent = SaveNewActivity(DialogResult.Yes)
        Dim insert As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO [tblIDXActX] ([ID_ActX], [ActXName]) VALUES (@ID_ActX, @ActXName)") AndAlso s.Contains("@ID_ActX=1") AndAlso s.Contains("Sales"))
        Assert.True(insert > Array.FindIndex(sent, Function(s) s.StartsWith("BEGIN TRANSACTION")))
        Assert.True(Array.FindIndex(sent, Function(s) s.StartsWith("COMMIT")) > insert)
    End Sub

    <Fact>
    Public Sub LookupEditorCommitsNothingWhenTheUserSaysNo()
        Dim sent = SaveNewActivity(DialogResult.No)
        Assert.Contains(sent, Function(s) s.Contains("INSERT INTO [tblIDXActX]"))
        Assert.DoesNotContain(sent, Function(s) s.StartsWith("COMMIT"))
    End Sub

    <Fact>
    Public Sub StatusSummaryIsWrittenToTheLogFolder()
        Dim file As String = IO.Path.Combine(Registration.LogPath, "Index Status Summary.txt")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using f As New frmStatus
            f.Show()
        End Using
        Assert.Contains("Status Summary After Import", IO.File.ReadAllText(file))
    End Sub
End Class
