Imports IXRERIA.IDX
Imports IXRERIA.Melvotix

''' <summary>009's index editor, its settings file and its export, against the SQL Server and Excel stand-ins.</summary>
<Collection("SQL Server stand-in")>
Public Class IndexesTests
    Inherits StandInTest

    ''' <summary>The editor's dataset (Globals.dsIDXs, Friend in 009).</summary>
    Private Shared Function EditorIndexes() As DefIndexes
        Dim globals As Type = GetType(frmIndexes).Assembly.GetType("IXRERIA.IDX.Globals")
        Return DirectCast(globals.GetProperty("dsIDXs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), DefIndexes)
    End Function

    ''' <summary>One company, activity group, OBS, summary groups and an account, as loaded from the server.</summary>
    Private Shared Sub Seed(ByVal ds As dsIndexes)
        ds.tblIDXFirma.AddtblIDXFirmaRow("01", "Head office")
        ds.tblIDXActX.AddtblIDXActXRow(1, "Activities")
        ds.tblIDXObsName.AddtblIDXObsNameRow(1, "Main", "Main OBS")
        ds.tblIDXObs.AddtblIDXObsRow(1, "Main", "Sales", 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ds.tblIDXAccX.AddtblIDXAccXRow(0, "Accounts")
        ds.tblIDXSumGroup1.AddtblIDXSumGroup1Row(0, "1", "Income", Nothing, Nothing, Nothing)
        ds.tblIDXSumGroup2.AddtblIDXSumGroup2Row(0, "10", "Revenue", Nothing)
        ds.tblIDXSumGroup3.AddtblIDXSumGroup3Row(0, "100", "Turnover", Nothing, "10", "1")
        ds.tblIDXAccounts.AddtblIDXAccountsRow(0, "01", "4000", "Sales revenue", "100", 1, 0, 1, "Main", "Sales")
        ds.tblIDXActivities.AddtblIDXActivitiesRow(1, "Main", "01", "A1", "Retail", "Sales", 0)
        ds.AcceptChanges()
    End Sub

    <Fact>
    Public Sub EditorSavesAnAddedCostCentreAndARenamedAccountInOneTransaction()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Try
            Using f As New frmIndexes
                Dim ds As dsIndexes = EditorIndexes().DsIndexes1
                Seed(ds)
                Dim sent = Statements(Sub()
                                          ds.tblIDXObs.AddtblIDXObsRow(1, "Main", "Marketing", 2, "L1 value", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                          ds.tblIDXAccounts(0).AccName = "Sales revenue (net)"
                                          AnswerDialogs(Sub() f.UpdateDataSetIDX(), fill:=Sub(d) d.DialogResult = DialogResult.Yes)
                                      End Sub)
                Dim insert As Integer = Array.FindIndex(sent, Function(s) s.Contains("INSERT INTO [tblIDXObs]") AndAlso s.Contains("Marketing") AndAlso s.Contains("L1 value"))
                Dim update As Integer = Array.FindIndex(sent, Function(s) s.Contains("UPDATE [tblIDXAccounts] SET") AndAlso s.Contains("Sales revenue (net)") AndAlso s.Contains("@Original_AccName=N'Sales revenue'"))
                Assert.True(insert >= 0 AndAlso update >= 0, String.Join(vbLf, sent))
                ' Both statements sit between one BEGIN TRANSACTION and its COMMIT.
                Dim begin As Integer = Array.FindLastIndex(sent, Math.Min(insert, update), Function(s) s.StartsWith("BEGIN TRANSACTION"))
                Dim ends As Integer = Array.FindIndex(sent, begin + 1, Function(s) s.StartsWith("COMMIT") OrElse s.StartsWith("ROLLBACK"))
                Assert.True(begin >= 0 AndAlso ends > Math.Max(insert, update) AndAlso sent(ends).StartsWith("COMMIT"))
                Assert.False(ds.HasChanges)
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
    End Sub

    <Fact>
    Public Sub SettingsAreReadForOneDatabaseAfterTheOldFileIsUpgraded()
        Dim work As String = Registration.WorkPath
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxtests" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            ' The old file: the settings written under the old namespace URI.
            IO.File.WriteAllText(IO.Path.Combine(dir, "MivibexSets.xml"),
                "<?xml version=""1.0"" standalone=""yes""?>" & vbLf & "<dsLocalSettings xmlns=""http://tempuri.org/dsLocalSettings.xsd"">" & vbLf &
                "  <tblImExportIDX><DataBase>Sales</DataBase><AccX>0</AccX><ActX>1</ActX><ObsName>Main</ObsName><FilePath>/x/Indexes.xlsx</FilePath><ExportSSGs>true</ExportSSGs><ExportAccs>false</ExportAccs><ExportActs>true</ExportActs><ExportObs>true</ExportObs></tblImExportIDX>" & vbLf &
                "  <tblImExportIDX><DataBase>Other</DataBase><AccX>2</AccX><ActX>3</ActX><ObsName>B</ObsName><FilePath>/y/Indexes.xlsx</FilePath><ExportSSGs>true</ExportSSGs><ExportAccs>true</ExportAccs><ExportActs>true</ExportActs><ExportObs>true</ExportObs></tblImExportIDX>" & vbLf &
                "</dsLocalSettings>")
            Dim export As New ExportIDX
            ' The first read only upgrades the old file to IXRERIA.IDX.Sets.xml.
            Assert.Null(export.XmlData)
            Assert.Contains("http://vendor.example/", IO.File.ReadAllText(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml")))
            Dim sales = export.XmlData("SALES")
            Dim row = Assert.Single(sales.tblImExportIDX.Rows.Cast(Of IXRERIA.MelvoTix.Data.dsLocalSettings.tblImExportIDXRow))
            Assert.Equal("/x/Indexes.xlsx", row.FilePath)
            Assert.Equal(1S, row.ActX)
            Assert.False(row.ExportAccs)
        Finally
            Registration.WorkPath = work
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
