' Builds the Access database the extension stores its settings in, and writes a Schema.ini that
' describes a tab-delimited text file for the text driver. CreateMDB first opens any existing file
' and checks its MoneySetsMeasures table. It keeps the file if that table is complete enough, and
' otherwise deletes it and rebuilds it by calling CreateTables and then CreateIndexes on one ADOX
' catalog. CreateCSVSchema reads the data file's header line into lstHeaders and picks a column
' type from each header name. Every public and private routine logs its exceptions instead of
' throwing them, so callers get no signal of failure.
Imports System.IO

Public Module ModCreateDB
#Region "PROPERTIES"
    ''' <summary>
    ''' Filled by CreateCSVSchema with the tab-split header names of the last file it read. If
    ''' reading the header fails, it keeps its previous value.
    ''' </summary>
    Public Property lstHeaders As List(Of String)
#End Region
    ''' <summary>
    ''' Leaves a usable database at gDbPath. An existing file passes only if its MoneySetsMeasures
    ''' table has at least 43 columns. A file that fails the check is deleted and recreated empty,
    ''' so all rows in all four tables are lost.
    ''' </summary>
    Public Sub CreateMDB(gDbPath As String)
        Try
            Dim c As New ADOX.Catalog
            Dim tbl As ADOX.Table
            If File.Exists(gDbPath) Then
                Dim cn As New ADODB.Connection
                ' The catalog reads the schema through this connection, which is closed on every
                ' path out of the existence check.
                cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;;Data Source=" & gDbPath, "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
                c.ActiveConnection = cn
                Try
                    ' A missing table raises a COMException, and Nothing then forces a rebuild.
                    ' Any other error closes the connection and goes to the outer Catch, which
                    ' logs it and leaves the file as it was, with no rebuild.
                    tbl = c.Tables("MoneySetsMeasures")
                Catch ex As Runtime.InteropServices.COMException
                    tbl = Nothing
                Catch
                    cn.Close()
                    Throw
                End Try
                ' A fully built MoneySetsMeasures has 54 columns: SetName, CountMoney and four
                ' groups of 13. A table without the Qty group has 41 columns, so 41 < 43 and the
                ' file is rebuilt.
                If IsNothing(tbl) OrElse tbl.Columns.Count < 43 Then
                    cn.Close()
                    ' Deleting the file frees the path, so Create below writes a new database
                    ' rather than meeting the old file.
                    Kill(gDbPath)
                Else
                    cn.Close()
                    c = Nothing
                    Exit Sub
                End If
            End If
            ' Create makes the file and leaves an open connection in c.ActiveConnection. The close
            ' at the end of the routine relies on that connection.
            c.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & gDbPath & ";Jet OLEDB:Database Password=;" & "Jet OLEDB:Engine Type=5;")
            ' Tables must exist before CreateIndexes runs, because it looks each table up by name.
            ' Each step catches its own errors, so a failure here still lets the later steps run.
            CreateTables(c)
            CreateViews(c)
            CreateProcedures(c)
            CreateIndexes(c)
            CreateKeys()
            CType(c.ActiveConnection, ADODB.Connection).Close()
            c = Nothing
        Catch ex As Exception
            ' Only logged, so a caller cannot tell whether the database was built.
            Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Defines four tables and appends each one to cat, which writes it into the database. Every
    ''' table starts with SetName, which CreateIndexes later makes the primary key.
    ''' </summary>
    Private Sub CreateTables(cat As ADOX.Catalog)
        Try
            Dim TBL As ADOX.Table
            Dim Col As ADOX.Column
            Dim colNumber As Integer
            'Datasource **********************************************************************************************
            TBL = New ADOX.Table
            TBL.Name = "DataSourceInfo"
            TBL.ParentCatalog = cat
            TBL.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MelvoTixMDB", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("CubeFile", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("CubeName", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("OBS", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("ActFile", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("AccFile", ADOX.DataTypeEnum.adVarWChar, 255)
            cat.Tables.Append(TBL)
            'Main ***************************************************************************************************
            TBL = New ADOX.Table
            TBL.Name = "Main"
            TBL.ParentCatalog = cat
            TBL.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Periods", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("DataSource", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySetMeasures", ADOX.DataTypeEnum.adVarWChar, 255)
            ' A yes/no flag stored per row of Main.
            TBL.Columns.Append("LastSaved", ADOX.DataTypeEnum.adBoolean, 2)
            cat.Tables.Append(TBL)
            'MoneySetsMeasures***************************************************************************************************
            TBL = New ADOX.Table
            ' The 13 slots of each group are numbered 0 to 12, and CreateMDB uses the final column
            ' count of this table as its schema check.
            TBL.Name = "MoneySetsMeasures"
            TBL.ParentCatalog = cat
            TBL.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("CountMoney", ADOX.DataTypeEnum.adInteger)
            TBL.Columns.Append("MoneySets" & 0, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 1, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 2, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 3, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 4, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 5, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 6, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 7, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 8, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 9, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 10, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 11, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("MoneySets" & 12, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 0, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 1, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 2, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 3, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 4, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 5, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 6, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 7, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 8, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 9, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 10, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 11, ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("Measure" & 12, ADOX.DataTypeEnum.adVarWChar, 255)
            ' At this point Count is 28, so indexes 1 to 27 (CountMoney, MoneySets0-12,
            ' Measure0-12) become nullable. SetName at index 0 keeps its default attributes.
            For colNumber = 1 To TBL.Columns.Count - 1
                TBL.Columns(colNumber).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next colNumber
            ' Appended after the nullable loop, so the IsCalculated columns keep their default
            ' attributes.
            TBL.Columns.Append("IsCalculated" & 0, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 1, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 2, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 3, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 4, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 5, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 6, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 7, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 8, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 9, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 10, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 11, ADOX.DataTypeEnum.adBoolean)
            TBL.Columns.Append("IsCalculated" & 12, ADOX.DataTypeEnum.adBoolean)
            ' Each Qty column is built as a Column object and appended with a type but no explicit
            ' size.
            For colNumber = 0 To 12
                Col = New ADOX.Column
                Col.Name = "Qty" & colNumber
                TBL.Columns.Append(Col, ADOX.DataTypeEnum.adVarWChar)
            Next
            cat.Tables.Append(TBL)
            'Periods ***************************************************************************************************
            TBL = New ADOX.Table
            ' Each period slot n from 1 to 12 uses three columns: PeriodNamen, FromDaten and
            ' UntillDaten.
            TBL.Name = "Periods"
            TBL.ParentCatalog = cat
            TBL.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName1", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName2", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName3", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName4", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName5", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName6", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName7", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName8", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName9", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName10", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName11", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("PeriodName12", ADOX.DataTypeEnum.adVarWChar, 255)
            TBL.Columns.Append("FromDate1", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate2", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate3", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate4", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate5", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate6", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate7", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate8", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate9", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate10", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate11", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("FromDate12", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate1", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate2", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate3", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate4", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate5", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate6", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate7", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate8", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate9", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate10", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate11", ADOX.DataTypeEnum.adDate)
            TBL.Columns.Append("UntillDate12", ADOX.DataTypeEnum.adDate)
            ' Count is 37 here, so every column except SetName at index 0 is marked nullable.
            For colNumber = 1 To TBL.Columns.Count - 1
                TBL.Columns(colNumber).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next colNumber
            ' Like the IsCalculated flags, these booleans come after the loop and keep their
            ' default attributes.
            TBL.Columns.Append("includeOpenBalans1", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans2", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans3", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans4", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans5", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans6", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans7", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans8", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans9", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans10", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans11", ADOX.DataTypeEnum.adBoolean, 2)
            TBL.Columns.Append("includeOpenBalans12", ADOX.DataTypeEnum.adBoolean, 2)
            cat.Tables.Append(TBL)
            TBL = Nothing
        Catch ex As Exception
            ' One Try covers all tables. If any append fails, the tables after it are not created,
            ' and the tables already appended stay in the file.
            Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Has no statements. CreateMDB calls it after CreateTables, so a view added here can rely on
    ''' the tables existing.
    ''' </summary>
    Private Sub CreateViews(cat As ADOX.Catalog)
        'Create your view here if you have views.
    End Sub
    ''' <summary>
    ''' Has no statements. It runs after CreateViews and before CreateIndexes.
    ''' </summary>
    Private Sub CreateProcedures(cat As ADOX.Catalog)
        'Create your procedures here if you have procedures.
    End Sub
    ''' <summary>
    ''' Gives each of the four tables a unique, non-null primary key on SetName, and gives Main
    ''' non-unique lookup indexes on its reference columns. The same name PrimaryKey is reused
    ''' because each index belongs to its own table.
    ''' </summary>
    Private Sub CreateIndexes(cat As ADOX.Catalog)
        Try
            Dim idx As ADOX.Index

            idx = New ADOX.Index

            idx.Name = "PrimaryKey"
            idx.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = True
            idx.Unique = True
            idx.Clustered = False
            ' Together with Unique, this rejects any row whose SetName is empty or repeats another
            ' row's SetName.
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            cat.Tables("DataSourceInfo").Indexes.Append(idx)

            idx = New ADOX.Index
            idx.Name = "PrimaryKey"
            idx.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = True
            idx.Unique = True
            idx.Clustered = False
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            cat.Tables("Main").Indexes.Append(idx)

            idx = New ADOX.Index
            ' This and the next two Main indexes allow nulls and duplicates, so several Main rows
            ' may point to the same MoneySetMeasures or Periods name.
            idx.Name = "MoneySetsMeasuresMain"
            idx.Columns.Append("MoneySetMeasures", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = False
            idx.Unique = False
            idx.Clustered = False
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            cat.Tables("Main").Indexes.Append(idx)

            idx = New ADOX.Index
            ' A second, non-unique index on Main.SetName, beside the PrimaryKey index on the same
            ' column.
            idx.Name = "NameId"
            idx.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = False
            idx.Unique = False
            idx.Clustered = False
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            cat.Tables("Main").Indexes.Append(idx)

            idx = New ADOX.Index
            idx.Name = "PeriodsMain"
            idx.Columns.Append("Periods", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = False
            idx.Unique = False
            idx.Clustered = False
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            cat.Tables("Main").Indexes.Append(idx)

            idx = New ADOX.Index
            idx.Name = "PrimaryKey"
            idx.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = True
            idx.Unique = True
            idx.Clustered = False
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            cat.Tables("MoneySetsMeasures").Indexes.Append(idx)

            idx = New ADOX.Index
            idx.Name = "PrimaryKey"
            idx.Columns.Append("SetName", ADOX.DataTypeEnum.adVarWChar)
            idx.PrimaryKey = True
            idx.Unique = True
            idx.Clustered = False
            idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            cat.Tables("Periods").Indexes.Append(idx)
        Catch ex As Exception
            ' A failed append skips all indexes after it, and the tables stay without them.
            Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub
    Private Sub CreateKeys()
        'Create your keys here if you have any.
    End Sub

    ''' <summary>
    ''' Writes Schema.ini beside strFileName, describing that file as tab-delimited with a header
    ''' row. Each header gets one ColN line whose type comes from its name.
    ''' </summary>
    Public Sub CreateCSVSchema(strFileName As String)
        Dim infile As StreamReader = Nothing
        Dim ENCau = System.Text.Encoding.ASCII
        Dim ENCun = System.Text.Encoding.Unicode
        Dim outStream As StreamWriter = Nothing
        Try
            Dim p As String = ""
            ' For a bare file name with no folder, GetDirectoryName returns an empty string, so
            ' the path becomes \Schema.ini at the root of the current drive.
            p = Path.GetDirectoryName(strFileName) & "\Schema.ini"
            ' The ini itself is written in the system's ANSI code page. CharacterSet 65001 tells
            ' the driver that the data file is UTF-8.
            outStream = My.Computer.FileSystem.OpenTextFileWriter(p, False, System.Text.Encoding.Default)
            Dim s = Path.GetFileName(strFileName)
            ' The section name is the bare file name, which is how the text driver matches these
            ' settings to the file.
            outStream.WriteLine("[" & Path.GetFileName(strFileName) & "]")
            outStream.WriteLine("ColNameHeader=True")
            outStream.WriteLine("Format=TabDelimited")
            outStream.WriteLine("CharacterSet = 65001")
            outStream.WriteLine("DateTimeFormat=dd/MM/yyyy")
            ' If the data file is empty, ReadLine returns Nothing and Split throws. The Catch then
            ' logs the error, and Schema.ini keeps only the lines already written, with no Col
            ' entries.
            infile = New StreamReader(strFileName)
            lstHeaders = infile.ReadLine().Split(Chr(9)).ToList
            infile.Close()
            ' Set to Nothing after a normal close so the Finally block does not close it a second
            ' time.
            infile = Nothing
            If Not IsNothing(lstHeaders) Then
                Dim cnt = 0
                For Each itm In lstHeaders
                    ' The column number follows the header position, so repeated names still
                    ' get their own Col entry.
                    cnt += 1
                    ' The checks run in order, and the first substring that matches wins, compared
                    ' in lower case. FromDate3 and UntillDate3 become DateTime, includeOpenBalans2
                    ' and SetName become Text, and CountMoney falls through to Double. A header
                    ' such as OpenBalanceDate becomes DateTime because the date check comes first.
                    If itm.ToLower.Contains("date") Then
                        outStream.WriteLine("Col" & cnt & " = " & """" & itm & """" & " DateTime  ")
                    ElseIf itm.ToLower.Contains("openbalan") Then
                        outStream.WriteLine("Col" & cnt & " = " & """" & itm & """" & " Text  ")
                    ElseIf itm.ToLower.Contains("tik") Then
                        outStream.WriteLine("Col" & cnt & " = " & """" & itm & """" & " Text  ")
                    ElseIf itm.ToLower.Contains("name") Then
                        outStream.WriteLine("Col" & cnt & " = " & """" & itm & """" & " Text  ")
                    ElseIf itm.ToLower.Contains("obs") Then
                        outStream.WriteLine("Col" & cnt & " = " & """" & itm & """" & " Text  ")
                    Else
                        ' Every entry puts the column name in double quotes.
                        outStream.WriteLine("Col" & cnt & " = " & """" & itm & """" & " Double  ")
                    End If
                Next
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            ' Closing here also releases both files when an exception stops the routine partway.
            If outStream IsNot Nothing Then
                outStream.Close()
            End If
            If Not IsNothing(infile) Then
                infile.Close()
            End If
        End Try
    End Sub
End Module
