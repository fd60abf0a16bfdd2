Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
''' <summary>
''' Points the settings at the SQL Server stand-in (stubs/servers.sh: 127.0.0.1, port IXRERIA_SQLSERVER_PORT)
''' with a SQL login and a new database made from the suite's database script, puts rows in and reads them back.
''' </summary>
''' <summary>A test on the stand-in, on its own new database: the settings are set back after each test.</summary>
Public MustInherit Class StandInTest
    Implements IDisposable
    Private ReadOnly Restore As Action = UseStandIn()
    Public Sub Dispose() Implements IDisposable.Dispose
        Restore()
    End Sub
End Class

Module StandIn
    Public Const Db As String = "DataTests"

    ''' <summary>Returns an action that puts the settings back as they were.</summary>
    Public Function UseStandIn() As Action
        Dim server As String = If(Registration.SQLServerName, ""), dbName As String = If(Registration.SQLDBName, ""), nt = Registration.NTAuthentication
        Dim sspi = Registration.SSPIMode, user As String = If(Registration.SQLUser, ""), pwd As String = If(Registration.SQLPwd, "")
        Dim port As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_PORT")
        Registration.SQLServerName = If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        Registration.SQLDBName = Db
        Registration.NTAuthentication = False
        Registration.SSPIMode = False
        Registration.SQLUser = "sa"
        Registration.SQLPwd = "stand-in"
        Registration.WriteSqlConnection()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        NewDatabase()
        Return Sub()
                   Registration.SQLServerName = server : Registration.SQLDBName = dbName : Registration.NTAuthentication = nt
                   Registration.SSPIMode = sspi : Registration.SQLUser = user : Registration.SQLPwd = pwd
                   Registration.WriteSqlConnection()
               End Sub
    End Function

    ''' <summary>
    ''' Runs the action while a timer answers every dialog that it opens: OK (its accept button) when
    ''' accept is set, else closes it; returns how many it answered.
    ''' </summary>
    Public Function AnswerDialogs(ByVal action As Action, Optional ByVal accept As Boolean = False, Optional ByVal fill As Action(Of Form) = Nothing) As Integer
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim answered As Integer
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If before.Contains(f) OrElse Not f.Visible Then Continue For
                                       before.Add(f)
                                       answered += 1
                                       If fill IsNot Nothing Then fill(f)
                                       If accept AndAlso f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return answered
    End Function

    ''' <summary>Calls a form's own event handler, as its button would.</summary>
    Public Sub Click(ByVal target As Object, ByVal handler As String)
        target.GetType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>A control of a form by its name.</summary>
    Public Function Find(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>The suite's database script, as 003 ships it to &lt;InstallPath&gt;\Scripts\CreateDB.</summary>
    Public Function Script() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(dir, "003_IXRERIAMelvoTix"))
            dir = IO.Path.GetDirectoryName(dir.TrimEnd("/"c, "\"c))
        Loop
        Return IO.Path.Combine(dir, "003_IXRERIAMelvoTix", "src", "Scripts", "CreateDB", "CreateMelvoTixDB.sql")
    End Function

    ''' <summary>Makes the database Db anew from the suite's script through 007's CreateNewDb, as Create DB does.</summary>
    Public Sub NewDatabase()
        Using con As New SqlConnection(Registration.ConnectionString(Registration.TimeOut.Normal, Registration.SQLServerName, "master")),
              cmd As New SqlCommand("IF DB_ID(@p0) IS NOT NULL DROP DATABASE [" & Db & "]", con)
            cmd.Parameters.AddWithValue("@p0", Db)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
        If Not IXRERIA.Data.SqlServer.CreateDB.CreateNewDb(Registration.SQLServerName, Db, Script(), 120) Then Throw New InvalidOperationException("no database " & Db)
    End Sub

    ''' <summary>Puts rows into a table of the database with plain INSERTs: columns "A, B", each row its values in order.</summary>
    Public Sub Insert(ByVal table As String, ByVal columns As String, ByVal ParamArray rows As Object()())
        Using con As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
            con.Open()
            For Each row As Object() In rows
                Using cmd As New SqlCommand("INSERT INTO " & table & " (" & columns & ") VALUES (" & String.Join(", ", row.Select(Function(v, i) "@p" & i)) & ")", con)
                    For i As Integer = 0 To row.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, If(row(i), DBNull.Value))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>The rows of a query on the database (parameters @p0, @p1...).</summary>
    Public Function Rows(ByVal sql As String, ByVal ParamArray values As Object()) As DataRow()
        Using adapter As New SqlDataAdapter(sql, Registration.SqlConstr(Registration.TimeOut.Normal))
            For i As Integer = 0 To values.Length - 1
                adapter.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim t As New DataTable
            adapter.Fill(t)
            Return t.Select()
        End Using
    End Function
End Module
