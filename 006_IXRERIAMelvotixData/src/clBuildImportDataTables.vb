' Collects imported records in an in-memory typed dataset and then writes them to SQL Server. Each
' Add call appends rows for one data record, tagged with its ID_Data and ID_File, to the ActX,
' AccX, dates, numeric and attributes tables. If any step fails, Add removes the rows that call
' had added. Rows build up across calls until a write path runs: a TableAdapterManager update over
' the shared connection, or one parallel SqlBulkCopy per table. The Move methods write first and
' then call Clear, so the dataset is emptied only after a write succeeds.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Threading.Tasks
Imports IXRERIA.Logs.Msg

Friend Class clBuildImportDataTables


    ''' <summary>
    ''' Holds the rows from every Add call until Clear runs, and is the source for both write paths.
    ''' </summary>
    Private dsDataImportTables As dsImportDataTables
    ''' <summary>
    ''' Used only by WriteToDB; its connection is set just before each update.
    ''' </summary>
    Private tam As dsImportDataTablesTableAdapters.TableAdapterManager
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Errors here are logged and not rethrown, so the object can exist with these fields left
        ' as Nothing.
        Try
            dsDataImportTables = New dsImportDataTables
            tam = New dsImportDataTablesTableAdapters.TableAdapterManager
            With tam
                .tblDataAttributesTableAdapter = New dsImportDataTablesTableAdapters.tblDataAttributesTableAdapter
                .tblDataNumericTableAdapter = New dsImportDataTablesTableAdapters.tblDataNumericTableAdapter
                .tblDataDatesTableAdapter = New dsImportDataTablesTableAdapters.tblDataDatesTableAdapter
                .tblDataImportActXTableAdapter = New dsImportDataTablesTableAdapters.tblDataImportActXTableAdapter
                .tblDataImportAccXTableAdapter = New dsImportDataTablesTableAdapters.tblDataImportAccXTableAdapter
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a record to the tables tblDataAttributes, tblDataDates, tblDataNumeric, tblDataImportActX and tblDataImportAccX
    ''' </summary>
    ''' <param name="ID_Data">ID_Data</param>
    ''' <param name="ID_File">ID_File</param>
    ''' <param name="dcAttribute">Table Attributes to update</param>
    ''' <param name="dcNumerics">Table Numerics to update</param>
    ''' <param name="dcDates">Table dates to update</param>
    ''' <remarks></remarks>
    Public Sub Add(ID_Data As Long, ID_File As Long, dcAttribute As txtAttributesTable, dcNumerics As txtNumericTables, dcDates As txtDatesTables, dcAccXs As txtAccXTables, dcActXs As txtActXTables, dcAccXActX As txtAccXActXTable)
        ' Records each table's row count before anything is added, so the Catch can trim every
        ' table back to this snapshot.
        Dim counts As New Dictionary(Of DataTable, Integer)
        Try
            dsDataImportTables.BeginInit()
            For Each t As DataTable In dsDataImportTables.Tables
                counts(t) = t.Rows.Count
            Next
            ' Tables are filled in a fixed order, and dates must come before attributes because
            ' the dates loop can reset the opening balance that the attributes row copies.
            Dim dr As dsImportDataTables.tblDataImportActXRow
            For index = 0 To dcActXs.Count - 1
                ' Items whose IsValid is false are skipped silently, so a collection with no valid
                ' items adds no rows.
                If dcActXs.Item(index).IsValid Then
                    dr = dsDataImportTables.tblDataImportActX.NewtblDataImportActXRow
                    With dr
                        .BeginEdit()
                        .ID_Data = ID_Data
                        .ID_File = ID_File
                        .ID_ActX = dcActXs.Item(index).ActX
                        ' Without a shared AccX/ActX record the Firma column gets a single space
                        ' rather than being left unset.
                        If dcAccXActX IsNot Nothing Then .Firma = dcAccXActX.Firma Else .Firma = " "
                        .ActCode = dcActXs.Item(index).ActCode
                        .ActName = dcActXs.Item(index).ActName
                        .ActAtt = dcActXs.Item(index).ActAtt
                        ' ObsName is always stored as an empty string for rows added here.
                        .ObsName = ""
                        .EndEdit()
                    End With
                    dsDataImportTables.tblDataImportActX.Rows.Add(dr)
                End If
            Next
            Dim dr1 As dsImportDataTables.tblDataImportAccXRow
            For index = 0 To dcAccXs.Count - 1
                If dcAccXs.Item(index).IsValid Then
                    dr1 = dsDataImportTables.tblDataImportAccX.NewtblDataImportAccXRow
                    With dr1
                        .BeginEdit()
                        .ID_Data = ID_Data
                        .ID_File = ID_File
                        .ID_AccX = dcAccXs.Item(index).AccX
                        If dcAccXActX IsNot Nothing Then .Firma = dcAccXActX.Firma Else .Firma = " "
                        .AccCode = dcAccXs.Item(index).AccCode
                        .AccName = dcAccXs.Item(index).AccName
                        .AccAtt = dcAccXs.Item(index).AccAtt
                        .EndEdit()
                    End With
                    dsDataImportTables.tblDataImportAccX.Rows.Add(dr1)
                End If
            Next
            ' Each valid date item becomes its own row, and the text date is parsed into a Date
            ' below.
            Dim dr4 As dsImportDataTables.tblDataDatesRow
            For index = 0 To dcDates.Count - 1
                If dcDates.Item(index).IsValid Then
                    dr4 = dsDataImportTables.tblDataDates.NewtblDataDatesRow
                    With dr4
                        .BeginEdit()
                        .ID_Data = ID_Data
                        .ID_File = ID_File
                        .ID_DateName = dcDates.Item(index).ID_DateName
                        Dim DataArray() As String = Split(dcDates.Item(index).SqlBulkTxtDate, "/")
                        ' The date text is read as month/day/year, so "03/15/2021" becomes New
                        ' Date(2021, 3, 15). Non-numeric parts turn into 0 through Val, New Date
                        ' then throws, and the outer Catch logs it and removes the rows this
                        ' call had added.
                        .Dates = New Date(CInt(Val(DataArray(2))), CInt(Val(DataArray(0))), CInt(Val(DataArray(1))))
                        .EndEdit()
                        ' An opening-balance date zeroes the attribute's OpeningBalance, and the
                        ' attributes row below then stores 0 in OpenBalance.
                        If (dcDates.Item(index).OpeningBalanceDate) AndAlso dcAttribute IsNot Nothing Then
                            dcAttribute.OpeningBalance = 0
                        End If

                    End With
                    dsDataImportTables.tblDataDates.Rows.Add(dr4)
                End If
            Next
            ''''''''''''''''''''''''Numeric''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim dr3 As dsImportDataTables.tblDataNumericRow
            For index = 0 To dcNumerics.Count - 1
                If dcNumerics.Item(index).IsValid Then
                    dr3 = dsDataImportTables.tblDataNumeric.NewtblDataNumericRow
                    With dr3
                        .BeginEdit()
                        .ID_Data = ID_Data
                        .ID_File = ID_File
                        .ID_Group = dcNumerics.Item(index).ID_Group
                        .ID_NumType = dcNumerics.Item(index).ID_NumType
                        .ID_Acredit = dcNumerics.Item(index).ID_Acredit
                        .ID_Cur = dcNumerics.Item(index).ID_Cur
                        Try
                            ' Text such as "12.5" is stored as that decimal, while text that
                            ' IsNumeric rejects is stored as 1.
                            If IsNumeric(dcNumerics.Item(index).Value) Then
                                .Value = CDec(dcNumerics.Item(index).Value)
                            Else
                                .Value = 1D
                            End If
                        Catch ex As Exception
                            Throw
                        End Try
                        .EndEdit()
                    End With
                    dsDataImportTables.tblDataNumeric.Rows.Add(dr3)
                End If
            Next
            ' No attributes row is written when dcAttribute is Nothing, and at most one is written
            ' per call.
            If (dcAttribute Is Nothing = False) Then
                ''''''''''''Attributes
                Dim dr2 As dsImportDataTables.tblDataAttributesRow
                dr2 = dsDataImportTables.tblDataAttributes.NewtblDataAttributesRow
                With dr2
                    .BeginEdit()
                    .ID_Data = ID_Data
                    .ID_File = ID_File

                    .OpenBalance = dcAttribute.OpeningBalance
                    .Extra = dcAttribute.Extra
                    .GenAtt = dcAttribute.GenAtt


                    .EndEdit()
                End With
                dsDataImportTables.tblDataAttributes.Rows.Add(dr2)

            End If
        Catch ex As Exception
            ' Rows are removed from the end until each table is back to its saved count. For
            ' example, a table with 10 rows that got 3 more before the failure loses rows 13, 12
            ' and 11. The exception is then only logged, so the caller gets no error.
            For Each kv As KeyValuePair(Of DataTable, Integer) In counts
                While kv.Key.Rows.Count > kv.Value
                    kv.Key.Rows.RemoveAt(kv.Key.Rows.Count - 1)
                End While
            Next
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' EndInit runs on success and on failure, pairing with the BeginInit at the start of
            ' Add.
            If dsDataImportTables IsNot Nothing Then dsDataImportTables.EndInit()
        End Try
    End Sub
    ''' <summary>
    ''' Accept the dataset and write the data to the tables
    ''' </summary>
    ''' <remarks></remarks>
    Sub WriteToDB()
        Try
            ' Each call points the adapters at the global connection, and UpdateAll sends the
            ' pending rows through it.
            tam.Connection = GlobalDI.SqlCon
            tam.UpdateAll(dsDataImportTables)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            ' The rethrow lets MoveDataSetToDB skip Clear when the write fails.
            Throw
        End Try
    End Sub
    Sub WriteToDBBulkAsinc()
        ' Every opened connection is tracked here so that the Finally block closes all of them,
        ' even those whose copy failed.
        Dim cons As New List(Of SqlConnection)()
        Try
            Dim tasks As New List(Of Task)()
            For Each dc As DataTable In dsDataImportTables.Tables
                ' Each table gets its own connection, which lets its bulk copy run at the same
                ' time as the others.
                Dim connection As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Extended))
                cons.Add(connection)
                connection.Open()
                Dim bulkCopy As New SqlBulkCopy(connection)
                ' The destination table is the DataTable's own name, and every column maps to a
                ' server column with the same name, so both sides must use identical names.
                bulkCopy.DestinationTableName = dc.TableName
                ' A timeout of 0 removes the time limit for large copies.
                bulkCopy.BulkCopyTimeout = 0
                For Each col As DataColumn In dc.Columns
                    bulkCopy.ColumnMappings.Add(col.ColumnName, col.ColumnName)
                Next
                ' The copy starts here without being awaited. Tables with no rows are still sent
                ' as empty copies.
                tasks.Add(bulkCopy.WriteToServerAsync(dc))

            Next
            ' Blocks until every copy has finished, and any failure reaches the Catch wrapped in
            ' an AggregateException.
            System.Threading.Tasks.Task.WaitAll(tasks.ToArray)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Debug.Print(ex.Message)
            Throw
        Finally
            For Each c As SqlConnection In cons
                c.Close()
            Next
        End Try
    End Sub
    ''' <summary>
    ''' Accept the dataset and write the data to the tables AND Clear the DataSet
    ''' </summary>
    ''' <remarks></remarks>
    Sub MoveDataSetToDBAsync()
        ' Clear runs only after the write succeeded: a failed write is logged and rethrown, so the
        ' rows stay for the caller.
        WriteToDBBulkAsinc()
        ' Clear empties every table, including rows that were just bulk-copied.
        Clear()
    End Sub
    ''' <summary>
    ''' Accept the dataset and write the data to the tables AND Clear the DataSet
    ''' </summary>
    ''' <remarks></remarks>
    Sub MoveDataSetToDB()
        ' When WriteToDB throws, Clear is never reached and the pending rows stay in the dataset.
        WriteToDB()
        Clear()
    End Sub
    ''' <summary>
    ''' Clear the DataSet
    ''' </summary>
    ''' <remarks></remarks>
    Sub Clear()
        ' Removes all rows from every table, while the table structure and the adapters stay in
        ' place for the next Add calls.
        dsDataImportTables.Clear()

    End Sub


End Class
