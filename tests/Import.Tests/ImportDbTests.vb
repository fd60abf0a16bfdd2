Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix

''' <summary>A text file imported into a database made from the suite's script, seen again by 007's Delete Data settings.</summary>
Public Class ImportDbTests
    Inherits StandInTest

    ''' <summary>
    ''' Runs a whole import of a two-line file and then loads the Delete Data settings over the same
    ''' database, which must list the imported file by its path.
    ''' </summary>
    <Fact> Public Sub AnImportedFileIsSeenAgainByTheDeleteDataSettings()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "ImportDbTests" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim src As String = IO.Path.Combine(dir, "values.txt")
        IO.File.WriteAllText(src, "F1;A100;C7;31;1;2020;125.5" & vbCrLf & "F1;A200;C8;15;3;2020;-40" & vbCrLf)
        ' A link whose lines are firma;account;activity;day;month;year;value.
        Insert("tblDI_SourceName", "GlobalName, SourceName, ID_SourceType", {"Demo", "Values", 0})
        Insert("tblDI_FileProps", "GlobalName, SourceName, Path, Encoding, CodePage, GlobalDelimiter, FirstLine, IncludeZer0, CheckLen, TimeOut", {"Demo", "Values", src, 3, 0, ";", 0, False, True, 30})
        Insert("tblDI_DataLinks", "GlobalName, SourceName, DataLinkName, IncludeIndex", {"Demo", "Values", "Link", 0})
        Insert("tblDI_UIFields", "ID_UI_Fields, ID_AccX, ID_ActX, ID_Date, ID_Acredit, ID_Group, ID_NumType, ID_Cur", {"Firma", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing},
               {"Acc", 1, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}, {"Act", Nothing, 1, Nothing, Nothing, Nothing, Nothing, Nothing},
               {"Date", Nothing, Nothing, 1, Nothing, Nothing, Nothing, Nothing}, {"Value", Nothing, Nothing, Nothing, 2, 3, 4, 5})
        ' Date is built from three columns, Day, Month and Year, at Locations 3 to 5; Value at
        ' Location 6 takes its ID_Acredit, ID_Group, ID_NumType and ID_Cur values 2, 3, 4 and 5
        ' from its UI field row.
        Insert("tblDI_DataFields", "GlobalName, SourceName, DataLinkName, ID_UI_Fields, DataFieldName, MergeRank, Location, Mandatory",
               {"Demo", "Values", "Link", "Firma", "Firma", 0, 0, True}, {"Demo", "Values", "Link", "Acc", "AccCode", 0, 1, True},
               {"Demo", "Values", "Link", "Act", "ActCode", 0, 2, True}, {"Demo", "Values", "Link", "Date", "Day", 0, 3, True},
               {"Demo", "Values", "Link", "Date", "Month", 0, 4, True}, {"Demo", "Values", "Link", "Date", "Year", 0, 5, True},
               {"Demo", "Values", "Link", "Value", "Value", 0, 6, True})
        ' Registration.TempPath is a shared setting: it points at the test folder only while
        ' ImportText runs and is restored in Finally even if that throws.
        Dim oldTemp As String = Registration.TempPath
        Registration.TempPath = dir
        Try
            ' A result of 0 is success here; other tests show 1 for a link that can't be imported.
            Assert.Equal(0L, New ImportText().ImportText("Demo", "Values", True))
        Finally
            Registration.TempPath = oldTemp
        End Try
        ' The two lines carry different dates, 31/1/2020 and 15/3/2020, and tblDataDates ends with
        ' two rows.
        Assert.Equal(2, Rows("SELECT * FROM tblDataDates").Length)
        Using settings As New IXRERIA.Data.DeleteSetts
            ' LoadData returns 0, and tblDIFile must hold exactly one row, whose Path is the
            ' imported file.
            Assert.Equal(0, settings.LoadData())
            Assert.Equal(src, Assert.Single(settings.DsDeleteSettings1.tblDIFile.Rows.Cast(Of DataRow))("Path"))
            Assert.Single(settings.DsDeleteSettings1.VWOpenBalance.Rows.Cast(Of DataRow))
        End Using
        IO.Directory.Delete(dir, True)
    End Sub
End Class
