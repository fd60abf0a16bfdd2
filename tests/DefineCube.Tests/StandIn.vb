Imports System.Windows.Forms
Imports IXRERIA.Melvotix
''' <summary>
''' Points 029's SQL Server settings at the stand-in (stubs/servers.sh: 127.0.0.1, port IXRERIA_SQLSERVER_PORT)
''' with a SQL login, reads what the stand-in logged during an action, and answers the dialogs an action opens.
''' </summary>
Module StandIn
    Private ReadOnly LogPath As String = If(Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_LOG"), "/tmp/ixreria-sqlserver.log")

    Public Sub UseStandIn()
        Dim port As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_PORT")
        Registration.SQLServerName = If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        Registration.SQLDBName = "DefineCubeTests"
        Registration.NTAuthentication = False
        Registration.SSPIMode = False
        Registration.SQLUser = "sa"
        Registration.SQLPwd = "stand-in"
        Registration.WriteSqlConnection()
    End Sub

    ''' <summary>Runs the action and returns the statements that the stand-in logged meanwhile.</summary>
    Public Function Logged(ByVal action As Action) As String
        Dim mark As Long = If(IO.File.Exists(LogPath), New IO.FileInfo(LogPath).Length, 0)
        action()
        Threading.Thread.Sleep(300)
        If Not IO.File.Exists(LogPath) Then Return ""
        Using s As New IO.FileStream(LogPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            s.Position = mark
            Return New IO.StreamReader(s).ReadToEnd
        End Using
    End Function

    ''' <summary>
    ''' Runs the action while a timer closes every new dialog it opens (after fill, if given, has
    ''' filled it and with OK when its AcceptButton is set and accept is True); returns how many it closed.
    ''' </summary>
    Public Function AnswerDialogs(ByVal action As Action, Optional ByVal fill As Action(Of Form) = Nothing, Optional ByVal accept As Boolean = False) As Integer
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim closed As Integer
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If seen.Contains(f) OrElse Not f.Visible OrElse Not f.Modal Then Continue For
                                       seen.Add(f)
                                       closed += 1
                                       If fill IsNot Nothing Then fill(f)
                                       If accept AndAlso f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return closed
    End Function
End Module
