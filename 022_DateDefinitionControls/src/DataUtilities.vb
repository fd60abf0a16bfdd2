' Moves date data from an Excel sheet into SQL Server and reports dates in the data that have no
' match in the date list. CheckDatesTable reads the workbook's Date sheet into a DataSet,
' recreates tblDates with column types from SystemType2DBType, and bulk-copies the rows in.
' ShowExceptionalDates fills a datesdataset with tblDataDates rows whose dates are missing from
' tblDates or, when linked, from the workbook itself. ReportDateExceptionsInData rebuilds a report
' function and table, folds their rows into one line per account, writes DateErrors.csv under the
' work path's Log folder and opens it in Notepad. Errors are caught and shown or printed rather
' than rethrown, and progress goes out through WriteStatus.
Imports System.Text
Imports IXRERIA
Imports IXRERIA.Logs.Msg

Public Class DataUtilities
    ''' <summary>
    ''' Carries progress and result text to whoever handles it.
    ''' </summary>
    Public Event WriteStatus(StrStatus As String)
    Const SQLTable = "tblDates"
    Const ExcelPage = "[Date$]"
    ''' <summary>
    ''' Joins group, firma and account code into one line key, for example "G1_|_F1_|_A100".
    ''' </summary>
    Const strKeySeparator = "_|_"
    ''' <summary>
    ''' Runs in two steps, with the sheet read fully into memory before the SQL connection opens.
    ''' </summary>
    Public Sub CheckDatesTable(path As String)
        Dim sqlStr As String = String.Format("select OBJECT_ID(N'dbo.{0}', N'U')", SQLTable)
        Dim sqlStrD As String = "drop table tblDates"
        Dim sqlStrC As String = "create table {0} ({1})"
        Dim SQLParams As New List(Of String)
        Dim sqlCreateTable As String

        Dim bcp As SqlClient.SqlBulkCopy = Nothing

        ' Read data into a DataSet
        Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 12.0 Xml;HDR=YES;IMEX=1;"""

        Dim da As New OleDb.OleDbDataAdapter()
        Dim ds As New DataSet()
        Dim cmd As OleDb.OleDbCommand
        Using conn As New OleDb.OleDbConnection(connstring)
            Try
                cmd = New OleDb.OleDbCommand("SELECT * FROM [Date$]", conn)
                conn.Open()
                da.SelectCommand = cmd
                ds = New DataSet()
                da.Fill(ds)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                Debug.Print(ex.Message)
            Finally
                conn.Close()
            End Try
        End Using
        Using conn As New SqlClient.SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Extended))
            Try
                conn.Open()
                bcp = New SqlClient.SqlBulkCopy(conn)
                Dim sqlcmd As New SqlClient.SqlCommand(sqlStr, conn)

                Dim objValueE As Object
                objValueE = sqlcmd.ExecuteScalar()

                ' OBJECT_ID yields DBNull when the table is absent, so the drop runs only for an
                ' existing table and only when the sheet produced a table.
                If Not IsNothing(objValueE) AndAlso Not IsDBNull(objValueE) AndAlso objValueE > 0 AndAlso ds.Tables.Count > 0 Then
                    sqlcmd.CommandText = sqlStrD
                    sqlcmd.ExecuteNonQuery()
                End If
                For Each c As DataColumn In ds.Tables(0).Columns
                    ' Brackets each column name and doubles any closing bracket, so a]b becomes
                    ' [a]]b]. Mapping by name lets the bulk copy match sheet columns to table
                    ' columns whatever their order.
                    SQLParams.Add("[" & c.ColumnName.Replace("]", "]]") & "] " & SystemType2DBType(c.DataType))
                    bcp.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping(c.ColumnName, c.ColumnName))
                Next
                ' Example: a DateTime column Date and a Double column ID give "create table
                ' tblDates ([Date] DateTime,[ID] Float)".
                sqlCreateTable = String.Format(sqlStrC, SQLTable, String.Join(",", SQLParams))
                sqlcmd.CommandText = sqlCreateTable
                sqlcmd.ExecuteNonQuery()

                bcp.DestinationTableName = SQLTable
                bcp.WriteToServer(ds.Tables(0))
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                Debug.Print(ex.Message)
            Finally
                conn.Close()
            End Try
        End Using
    End Sub
    'this function is called check the validation of dates 
    Public Function ShowExceptionalDates(Optional isLinked = False)
        Dim cn As SqlClient.SqlConnection = Nothing
        Dim ds As New datesdataset()
        Dim da As SqlClient.SqlDataAdapter

        Dim sqlExStrLink =<sql>SELECT  * FROM  tblDataDates where dates not in (select date from  OPENDATASOURCE ('Microsoft.ACE.OLEDB.12.0', 'Data Source=C:\Melvotix17\Hdemo\MetaData\Date.xlsx;Extended Properties=Excel 12.0' )...[Date$])</sql>.Value
        Dim sqlExStrImport =<sql>SELECT  * FROM  tblDataDates where dates not in (select date from  tblDates)</sql>.Value
        Dim ret As Boolean = False
        Try
            cn = New SqlClient.SqlConnection()

            cn.ConnectionString = Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Extended)
            cn.Open()
            da = New System.Data.SqlClient.SqlDataAdapter()
            da.SelectCommand = New SqlClient.SqlCommand(sqlExStrImport, cn)

            If isLinked Then da.SelectCommand.CommandText = sqlExStrLink

            ' Failures here only reach debug output.
            da.Fill(ds)

        Catch ex As Exception
            Debug.Print(ex.Message)

        Finally
            If Not (IsNothing(cn)) AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Lets SqlParameter infer the SqlDbType from a sample value: a default instance for value
    ''' types, or Nothing for reference types, which SqlParameter treats as NVarChar. Any varchar
    ''' type gets a length of 100, so Int32 gives "Int" and String gives "NVarChar(100)". Returns ""
    ''' if inference throws.
    ''' </summary>
    Function SystemType2DBType(T As Type) As String
        Dim ret As String = ""
        Try
            ret = New SqlClient.SqlParameter("Test", If(T.IsValueType, Activator.CreateInstance(T), Nothing)).SqlDbType.ToString()
            If ret.ToLower().Contains("varchar") Then
                ret &= "(100)"
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return ret
    End Function

    Sub ReportDateExceptionsInData(GlobalName As String, Optional isLinked As Boolean = False)
        Dim isTherException As Boolean = False

        Dim dt As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim sbCSV As New StringBuilder
        Dim lstColumns As New List(Of String)
        Dim logPath = Melvotix.Registration.WorkPath & "\Log\"
        Dim csvFileName = logPath & "DateErrors.csv"
        Dim csvValue As String = ""
        Dim lstDatesNames As New List(Of String)
        ' One entry per group, firma and account, so several date rows for the same account fold
        ' into one output line.
        Dim dctLine As New Dictionary(Of String, DateResultInfo)

        Dim lineKey As Object

        Dim strDateExceptions = "select * From tblDateExceptions"

        ' The function keeps tblDataDates rows for date types of the last cube whose date has no
        ' match in vLstDates. It then adds account, group, source file path and date-field
        ' caption, for included fields other than 'All'; &lt;&gt; is the XML escape for <>.
        Dim strFNDateExceptions As String =
<sql>CREATE FUNCTION DateExceptionsReport()
RETURNS @tDateExceptions table(AccCode nvarchar(max),SourceName nvarchar(max),Firma nvarchar(max),Account nvarchar(max),[Group] nvarchar(max),[DateName] nvarchar(max),DateValue datetime)
AS

BEGIN 
declare @tExpn TABLE(ID_Data int,ID_File smallint,ID_DateName tinyint,Dates datetime)
insert into @tExpn select dd.* from tblDataDates dd 
 inner join tblCrCDateType dt on dd.ID_DateName = Id_DateType inner join tblLastCube dl On dl.[Name] = dt.SetName
left outer join vLstDates vld on dd.Dates= vld.[Date] where vld.[Date] is null ;
insert into @tDateExceptions
Select distinct oa.AccCode, idf.[Path] SourceName, oa.Firma Firma,  oa.AccName Account,  onm.GroupName [Group],  df.Dim_Name + ' ' + df.Caption [DateName],  de.Dates DateValue
from @tExpn de inner Join dbo.tblCrCDateType dt
                                        On de.ID_DateName = dt.Id_DateType
                                         inner Join tblLastCube dl
                                        On dl.Name = dt.SetName
                                         inner Join tblCrCDatesFields df
                                        On df.SetName = dl.[Name] And df.Dim_Name = dt.Dim_Name
                                         inner Join tblOlapAccounts oa
                                        On oa.ID_File = de.ID_File And oa.Id_Data = de.ID_Data
                                         inner Join tblOlapNumeric onm
                                              On oa.ID_File = onm.ID_File And oa.Id_Data = onm.Id_Data
                                         inner Join tblDIFile idf
                                              On oa.ID_File = idf.ID_File
                                          Where df.[Include]=1 And df.Name &lt;&gt; 'All'
  return
  END;</sql>.Value

        Dim strDrpTable As String =
<sql>IF OBJECT_ID(N'dbo.tblDateExceptions', N'U') IS NOT NULL  DROP TABLE [dbo].[tblDateExceptions]</sql>.Value
        Dim strDrpFunction As String =
<sql>if object_id('DateExceptionsReport') is not NULL DROP FUNCTION DateExceptionsReport</sql>.Value


        Dim strCrtTable As String =
<sql>SELECT * into tblDateExceptions FROM DateExceptionsReport()</sql>.Value

        Try
            If Not System.IO.Directory.Exists(logPath) Then
                System.IO.Directory.CreateDirectory(logPath)
            End If
            Using mcn As New SqlClient.SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Extended))
                mcn.Open()
                Using cmd As New SqlClient.SqlCommand
                    With cmd
                        .Connection = mcn
                        ' Zero removes the command timeout, since building the report table can
                        ' run long.
                        .CommandTimeout = 0
                        ' The order matters: CREATE FUNCTION fails if the function exists, and
                        ' SELECT INTO fails if tblDateExceptions exists, so each is dropped first.
                        .CommandText = strDrpFunction
                        .ExecuteNonQuery()

                        .CommandText = strFNDateExceptions
                        .ExecuteNonQuery()

                        .CommandText = strDrpTable
                        .ExecuteNonQuery()

                        .CommandText = strCrtTable
                        .ExecuteNonQuery()

                        .CommandText = strDateExceptions
                    End With
                    ' Firma and Group take header positions 0 and 1, so the first date name read
                    ' lands at 2 and later ones at 3 or more.
                    If Not lstDatesNames.Contains("Firma") Then lstDatesNames.Add("Firma")
                    If Not lstDatesNames.Contains("Group") Then lstDatesNames.Add("Group")
                    Dim dr = cmd.ExecuteReader()
                    While dr.Read()
                        isTherException = True
                        If Not lstDatesNames.Contains(dr("DateName")) Then lstDatesNames.Add(dr("DateName"))
                        lineKey = dr("Group") & strKeySeparator & dr("Firma") & strKeySeparator & dr("AccCode")

                        If Not dctLine.Keys.Contains(lineKey) Then
                            dctLine.Add(lineKey, New DateResultInfo())
                        End If
                        Dim dateInfo As DateResultInfo = dctLine(lineKey)
                        With dateInfo
                            .Firma = dr("Firma")
                            .Group = dr("Group")
                            .SourceName = dr("SourceName").PadRight(50)
                            .AccCode = dr("AccCode").PadRight(20)
                            .AccName = dr("Account").PadRight(45)
                            ' Example: headers Firma, Group, "Due", "Paid" put "Due" (index 2) in
                            ' Date1 and "Paid" (index 3) in Date2. Every name past index 2 writes
                            ' the same Date2 slot.
                            If lstDatesNames.IndexOf(dr("DateName")) > 2 Then '2 for firma & group
                                .Date2 = dr("DateValue")
                            Else
                                .Date1 = dr("DateValue")
                            End If
                        End With
                        dctLine(lineKey) = dateInfo
                    End While
                    ' Added after reading, so the header runs Firma, Group, date names, then Acc
                    ' Code, Acc Name, Source Name, matching the row layout below; the padding
                    ' matches the padded values.
                    If Not lstDatesNames.Contains("Acc Code".PadRight(20)) Then lstDatesNames.Add("Acc Code".PadRight(20))
                    If Not lstDatesNames.Contains("Acc Name".PadRight(45)) Then lstDatesNames.Add("Acc Name".PadRight(45))
                    If Not lstDatesNames.Contains("Source Name") Then lstDatesNames.Add("Source Name")
                End Using
                mcn.Close()
            End Using

            If Not isTherException Then
                ' WriteStatusEvent is the delegate VB generates behind the event; the check skips
                ' raising when nothing is attached.
                If Not IsNothing(WriteStatusEvent) Then RaiseEvent WriteStatus("No wrong dates found.")
                ' Removes any DateErrors.csv from an earlier run so no stale report remains; the
                ' Log folder exists by now.
                IO.File.Delete(csvFileName)
            Else


                ' The count is account lines, not individual date rows.
                If Not IsNothing(WriteStatusEvent) Then RaiseEvent WriteStatus("Found " & dctLine.Count & " exceptions.")

                sbCSV.AppendLine(String.Join(vbTab, lstDatesNames))
                For Each a In dctLine
                    ' Dates in year 1899 print as ten spaces, the width of dd/MM/yyyy, to keep the
                    ' columns aligned.
                    Dim firstDate = If(Not IsNothing(a.Value.Date1) AndAlso a.Value.Date1.Year <> 1899, a.Value.Date1.ToString("dd/MM/yyyy"), "          ")
                    Dim secDate = If(Not IsNothing(a.Value.Date2) AndAlso a.Value.Date2.Year <> 1899, a.Value.Date2.ToString("dd/MM/yyyy"), "          ")
                    csvValue = a.Value.Firma & vbTab & a.Value.Group & vbTab & firstDate & vbTab
                    ' Two date names make seven headers (Firma, Group, two dates, three trailing)
                    ' and one makes six, so the second date column is written only when the header
                    ' has it.
                    If lstDatesNames.Count >= 7 Then csvValue &= secDate & vbTab
                    csvValue &= a.Value.AccCode & vbTab & a.Value.AccName & vbTab & a.Value.SourceName

                    sbCSV.AppendLine(csvValue)
                Next
                ' The content is tab-separated UTF-8 even though the file ends in .csv.
                IO.File.WriteAllText(csvFileName, sbCSV.ToString(), System.Text.Encoding.UTF8)
                sbCSV = Nothing
                GC.Collect()
                System.Diagnostics.Process.Start("Notepad.exe", csvFileName)
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            RaiseEvent WriteStatus(" Exception occured. Please try to run the cube again and then the report." & vbCrLf & ex.Message)
        End Try
    End Sub
End Class
