Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
''' <summary>
''' Maintenance of one database on one server (for frmBackup, frmRecovery,
''' 006 ImportText, 011 RunOperationThread): backup, shrink, restore, recovery model and column
''' sizes. The methods return 0 on success and 1 on failure, and report progress through Info.
''' </summary>
Public Class ClDbUtilities
    Public Event Info(ByVal Info As String)
    Public Event ProgressPercent(ByVal Percent As Byte)

    Private ReadOnly ServerName As String
    Private ReadOnly DBName As String

    Public Sub New(ByVal Server As String, ByVal Database As String)
        ServerName = Server
        DBName = Database
    End Sub

    ''' <summary>Runs one statement on the server's master database, reporting its messages.</summary>
    Private Function Execute(ByVal sql As String, ParamArray values() As Object) As Long
        Try
            Using con As New SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, ServerName, "master"))
                AddHandler con.InfoMessage, AddressOf Con_InfoMessage
                Using cmd As New SqlCommand(sql, con)
                    cmd.CommandTimeout = 0
                    For i As Integer = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, values(i))
                    Next
                    con.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return 0
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    Private Sub Con_InfoMessage(ByVal sender As Object, ByVal e As SqlInfoMessageEventArgs)
        RaiseEvent Info(e.Message)
        ' BACKUP and RESTORE WITH STATS report "10 percent processed."
        Dim words() As String = e.Message.Split(" "c)
        If words.Length > 1 AndAlso words(1) = "percent" AndAlso IsNumeric(words(0)) Then RaiseEvent ProgressPercent(CByte(words(0)))
    End Sub

    ''' <summary>
    ''' Backs the database up to BackUPPath\&lt;time&gt;\&lt;db&gt;_Data.bak (the name from which frmBackup's
    ''' restore takes the database name) and keeps only the newest BackUPNumber backups of it there.
    ''' </summary>
    Public Function BackUp() As Long
        Dim folder As String = Registration.BackUPPath
        Dim file As String = IO.Path.Combine(folder, Now.ToString("yyyyMMdd_HHmmss"), DBName & "_Data.bak")
        RaiseEvent Info(LANG.Language.ModLang.TXT("Backup", Nothing) & " " & DBName)
        ' The server makes the backup's folder.
        BackUp = Execute("EXEC master.dbo.xp_create_subdir @p0", IO.Path.GetDirectoryName(file))
        If BackUp = 0 Then BackUp = Execute("BACKUP DATABASE @p0 TO DISK = @p1 WITH INIT, STATS = 10", DBName, file)
        If BackUp = 0 AndAlso IO.Directory.Exists(folder) AndAlso Registration.BackUPNumber > 0 Then
            Dim old() As String = IO.Directory.GetFiles(folder, DBName & "_Data.bak", IO.SearchOption.AllDirectories)
            Array.Sort(old)
            For i As Integer = 0 To old.Length - Registration.BackUPNumber - 1
                IO.File.Delete(old(i))
                If IO.Directory.GetFileSystemEntries(IO.Path.GetDirectoryName(old(i))).Length = 0 Then IO.Directory.Delete(IO.Path.GetDirectoryName(old(i)))
            Next
        End If
    End Function

    Public Function ShrinkDB(ByVal Database As String) As Long
        RaiseEvent Info(LANG.Language.ModLang.TXT("Shrink", Nothing) & " " & Database)
        ' DBCC takes no parameters: the name is bracketed with each "]" doubled.
        Return Execute("DBCC SHRINKDATABASE ([" & Database.Replace("]", "]]") & "])")
    End Function

    ''' <summary>
    ''' Restores a backup file as database Name, moving its files into DataFolder under the new
    ''' name and replacing a database of that name.
    ''' </summary>
    Public Function RestoreDatabase(ByVal BackupFile As String, ByVal Name As String, ByVal DataFolder As String) As Long
        Try
            RaiseEvent Info(LANG.Language.ModLang.TXT("Restore", Nothing) & " " & Name)
            Dim sql As String = "RESTORE DATABASE @p0 FROM DISK = @p1 WITH REPLACE, STATS = 10"
            Dim values As New List(Of Object) From {Name, BackupFile}
            Using con As New SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, ServerName, "master"))
                Using cmd As New SqlCommand("RESTORE FILELISTONLY FROM DISK = @p0", con)
                    cmd.Parameters.AddWithValue("@p0", BackupFile)
                    con.Open()
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        ' Files are renamed after the new database: Name.mdf, Name_1.ldf, ...
                        Dim k As Integer = 0
                        While dr.Read
                            sql &= ", MOVE @p" & values.Count & " TO @p" & values.Count + 1
                            values.Add(dr("LogicalName"))
                            values.Add(IO.Path.Combine(DataFolder, Name & If(k = 0, "", "_" & k) & IO.Path.GetExtension(CStr(dr("PhysicalName")))))
                            k += 1
                        End While
                    End Using
                End Using
            End Using
            Return Execute(sql, values.ToArray)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    Public Property RecoveryModel() As String
        Get
            Using con As New SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, ServerName, "master"))
                Using cmd As New SqlCommand("SELECT CONVERT(nvarchar(60), DATABASEPROPERTYEX(@p0, 'Recovery'))", con)
                    cmd.Parameters.AddWithValue("@p0", DBName)
                    con.Open()
                    Return CStr(If(cmd.ExecuteScalar, ""))
                End Using
            End Using
        End Get
        Set(ByVal Value As String)
            Select Case Value.ToUpper
                Case "SIMPLE", "FULL", "BULK_LOGGED"
                    Execute("ALTER DATABASE [" & DBName.Replace("]", "]]") & "] SET RECOVERY " & Value.ToUpper)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The maximum length of each column of a table, in column order (index 0 is the first
    ''' column). Columns without a length (numbers, dates, max types) get Integer.MaxValue.
    ''' </summary>
    Public Function ReturnColumnInfo(ByVal Table As String) As Integer()
        Dim sizes As New List(Of Integer)
        Using con As New SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, ServerName, DBName))
            Using cmd As New SqlCommand("SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @p0 ORDER BY ORDINAL_POSITION", con)
                cmd.Parameters.AddWithValue("@p0", Table)
                con.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        If IsDBNull(dr(0)) OrElse CInt(dr(0)) < 0 Then sizes.Add(Integer.MaxValue) Else sizes.Add(CInt(dr(0)))
                    End While
                End Using
            End Using
        End Using
        Return sizes.ToArray
    End Function
End Class
