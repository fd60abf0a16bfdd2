Imports IXRERIA.IDX
Imports IXRERIA.Melvotix

''' <summary>The index editor's Export window (frmExportIdxToTik).</summary>
<Collection("SQL Server stand-in")>
Public Class ExportFormTests
    Inherits StandInTest

    <Fact>
    Public Sub TheExportTakesTheChosenAccXActXAndObs()
        ' The directory is unique per run and removed in Finally, even when an assertion fails.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxform" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            Dim idx As New DefIndexes
            With idx.DsIndexes1
                .tblIDXActX.AddtblIDXActXRow(1, "Activities") : .tblIDXActX.AddtblIDXActXRow(2, "Projects")
                .tblIDXObsName.AddtblIDXObsNameRow(1, "Main", "Main OBS") : .tblIDXObsName.AddtblIDXObsNameRow(1, "Second", "Second OBS")
                .tblIDXObsName.AddtblIDXObsNameRow(2, "Third", "Third OBS")
                ' ActX 1 has two OBS names and ActX 2 one, while AccX has ids 0 and 3. This gives
                ' the combos choices beyond the ones passed to the form.
                .tblIDXAccX.AddtblIDXAccXRow(0, "Accounts") : .tblIDXAccX.AddtblIDXAccXRow(3, "Budget")
            End With
            ' The form opens with AccX 3, ActX 1 and OBS Second, the same three values the saved
            ' row must hold.
            Using f As New frmExportIdxToTik(idx, 3, 1, "Second")
                f.Show()
                Find(Of TextBox)(f, "TextBoxFilePath").Text = IO.Path.Combine(dir, "Indexes.xlsx")
                AnswerDialogs(Sub() Click(f, "ButtonExportToTik_Click"))
            End Using
            ' The export's settings, saved before the workbook is written: the combos' choices.
            Dim row = New ExportIDX().XmlData(StandIn.Db).tblImExportIDX.Rows.Cast(Of IXRERIA.MelvoTix.Data.dsLocalSettings.tblImExportIDXRow).Single
            Assert.Equal({"Second", "3", "1"}, {row.ObsName, row.AccX.ToString, row.ActX.ToString})
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
