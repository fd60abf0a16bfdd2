Imports IXRERIA.Melvotix
''' <summary>
''' Points the settings at the SQL Server stand-in (stubs/servers.sh: 127.0.0.1, port IXRERIA_SQLSERVER_PORT)
''' with a SQL login, and reads the statements that the stand-in logged since a mark.
''' </summary>
''' <summary>A test on the stand-in: the settings are set back after each test.</summary>
Public MustInherit Class StandInTest
    Implements IDisposable
    Private ReadOnly Restore As Action = UseStandIn()
    Public Sub Dispose() Implements IDisposable.Dispose
        Restore()
    End Sub
End Class

Module StandIn
    Public Const Db As String = "DataTests"
    Private ReadOnly LogPath As String = If(Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_LOG"), "/tmp/ixreria-sqlserver.log")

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
        Return Sub()
                   Registration.SQLServerName = server : Registration.SQLDBName = dbName : Registration.NTAuthentication = nt
                   Registration.SSPIMode = sspi : Registration.SQLUser = user : Registration.SQLPwd = pwd
                   Registration.WriteSqlConnection()
               End Sub
    End Function

    ''' <summary>Runs the action and returns the statements that the stand-in logged meanwhile.</summary>
    Public Function Statements(ByVal action As Action) As String()
        Dim mark As Long = If(IO.File.Exists(LogPath), New IO.FileInfo(LogPath).Length, 0)
        action()
        Threading.Thread.Sleep(200)
        Using s As New IO.FileStream(LogPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            s.Position = mark
            Return New IO.StreamReader(s).ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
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

    ''' <summary>Writes the stand-in's table files (IXRERIA_SQLSERVER_DATA; fields split by "|"), runs the action, deletes them.</summary>
    Public Sub WithTables(ByVal action As Action, ByVal ParamArray tables As String()())
        Dim data As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_DATA")
        Try
            For Each t As String() In tables
                IO.File.WriteAllLines(IO.Path.Combine(data, t(0) & ".tsv"), t.Skip(1).Select(Function(l) l.Replace("|", vbTab)))
            Next
            action()
        Finally
            For Each t As String() In tables
                IO.File.Delete(IO.Path.Combine(data, t(0) & ".tsv"))
            Next
        End Try
    End Sub
End Module
