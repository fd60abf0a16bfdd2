Imports IXRERIA.IDX
Imports IXRERIA.Melvotix

''' <summary>Jobs of 009's windows that Mono's WinForms once broke (a ListBox over a DataSet's "Table.Column").</summary>
<Collection("SQL Server stand-in")>
Public Class MonoFormsTests
    Inherits StandInTest

    ''' <summary>
    ''' Writes a settings file with one workbook row for the configured database and one for a
    ''' database named Other; the list must show only the first, so "/x/Indexes.xlsx" appears and
    ''' "/y/Other.xlsx" does not.
    ''' </summary>
    <Fact>
    Public Sub ShowInExcelListsTheIndexWorkbooksOfTheDatabaseByPath()
        ' WorkPath and LocaleXlApp are shared settings; their old values are kept so the Finally
        ' block can put them back whatever the test's outcome.
        Dim oldPath As String = Registration.WorkPath, oldLocale As String = Registration.LocaleXlApp
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "idxshow" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            Registration.WorkPath = dir
            Registration.LocaleXlApp = "en-US"
            IO.File.WriteAllText(IO.Path.Combine(dir, "IXRERIA.IDX.Sets.xml"), "<dsLocalSettings xmlns=""http://vendor.example/dsLocalSettings.xsd"">" &
                "<tblImExportIDX><DataBase>" & Registration.SQLDBName & "</DataBase><FilePath>/x/Indexes.xlsx</FilePath></tblImExportIDX>" &
                "<tblImExportIDX><DataBase>Other</DataBase><FilePath>/y/Other.xlsx</FilePath></tblImExportIDX></dsLocalSettings>")
            Using f As New frmShowIdxinExcel
                f.Show()
                Dim list = Find(Of ListBox)(f, "ListBox1")
                ' GetItemText gives each item's shown text, so this checks what the user sees
                ' rather than the bound DataRowView objects.
                Assert.Equal({"/x/Indexes.xlsx"}, list.Items.Cast(Of Object).Select(Function(i) list.GetItemText(i)))
                ' What Show reads of the chosen item.
                Assert.IsType(Of IXRERIA.MelvoTix.Data.dsLocalSettings.tblImExportIDXRow)(CType(list.Items(0), DataRowView).Row)
            End Using
        Finally
            ' A Nothing original is put back as an empty string.
            Registration.WorkPath = If(oldPath, "")
            Registration.LocaleXlApp = If(oldLocale, "")
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
