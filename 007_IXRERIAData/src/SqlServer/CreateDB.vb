Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language

Namespace SqlServer
    ''' <summary>
    ''' Database creation and listing (for FrmCreateDb, frmSQLServersLogin and
    ''' 003's Create Database button).
    ''' </summary>
    Public Module CreateDB
        ''' <summary>Opens the Create Database dialog.</summary>
        Public Sub CreateDB_ADO()
            Using f As New FrmCreateDb
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' Fills the combo with the databases of a server, logging in as the given SQL user, or
        ''' with Windows authentication when NTAuthentication is set. False when the server fails.
        ''' </summary>
        Public Function ListDb(ByVal Combo As ComboBox, ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal TimeOut As Integer) As Boolean
            Dim csb As New SqlConnectionStringBuilder With {.DataSource = Server, .InitialCatalog = "master", .ConnectTimeout = TimeOut}
            If Registration.NTAuthentication Then
                csb.IntegratedSecurity = True
            Else
                csb.UserID = User
                csb.Password = Password
            End If
            Try
                Using con As New SqlConnection(csb.ConnectionString)
                    Using cmd As New SqlCommand("SELECT name FROM sys.databases ORDER BY name", con)
                        con.Open()
                        Using dr As SqlDataReader = cmd.ExecuteReader
                            Combo.BeginUpdate()
                            Combo.Items.Clear()
                            While dr.Read
                                Combo.Items.Add(dr.GetString(0))
                            End While
                            Combo.EndUpdate()
                        End Using
                    End Using
                End Using
                Return True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                Return False
            End Try
        End Function

        ''' <summary>Lets the user pick a .sql script in the folder; "" on Cancel.</summary>
        Public Function SelectScript(ByVal Folder As String) As String
            Using d As New OpenFileDialog With {.InitialDirectory = Folder, .Filter = "SQL Scripts|*.sql", .CheckFileExists = True}
                If d.ShowDialog() = DialogResult.OK Then Return d.FileName
            End Using
            Return ""
        End Function

        ''' <summary>Creates the database on the server and runs the script in it.</summary>
        Public Function CreateNewDb(ByVal Server As String, ByVal Db As String, ByVal ScriptPath As String, ByVal TimeOut As Integer) As Boolean
            Try
                Using con As New SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, Server, "master"))
                    con.Open()
                    ' CREATE DATABASE takes no parameters: the name is bracketed with each "]" doubled.
                    Using cmd As New SqlCommand("CREATE DATABASE [" & Db.Replace("]", "]]") & "]", con)
                        cmd.CommandTimeout = TimeOut
                        cmd.ExecuteNonQuery()
                    End Using
                    con.ChangeDatabase(Db)
                    RunScriptFile(con, ScriptPath, TimeOut)
                End Using
                Return True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check Scripts "Run Scripts": runs one script of &lt;InstallPath&gt;\Scripts\UpdateDB that the
        ''' user picks on the current database. False on Cancel or failure.
        ''' </summary>
        Public Function RunScript() As Boolean
            Dim file As String = SelectScript(Registration.GetInstallPath & "\Scripts\UpdateDB")
            If file.Length = 0 Then Return False
            Try
                Using con As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                    con.Open()
                    RunScriptFile(con, file, 6000)
                End Using
                Return True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Runs a script file on an open connection, one batch for each line reading GO, as
        ''' AutoScript does; text after the last GO runs as a last batch.
        ''' </summary>
        Public Sub RunScriptFile(ByVal con As SqlConnection, ByVal ScriptPath As String, ByVal TimeOut As Integer)
            Dim batch As New System.Text.StringBuilder
            For Each line As String In IO.File.ReadAllLines(ScriptPath).Concat({"GO"})
                If String.Compare("GO", line.Trim, True) = 0 Then
                    If batch.ToString.Trim.Length > 0 Then
                        Using cmd As New SqlCommand(batch.ToString, con)
                            cmd.CommandTimeout = TimeOut
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                    batch.Clear()
                Else
                    batch.AppendLine(line)
                End If
            Next
        End Sub
    End Module
End Namespace
