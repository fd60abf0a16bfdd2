' Sets up the SQL Server connection settings at startup, then runs an update check or a
' genuineness check. ChooseConnection tries LoginDMO and falls back to LoginMDAC, defaults an
' empty server name, saves the settings and builds a SqlConnection from them. If any of this
' throws, it retries once with a fresh Connections through LoginMDAC, then reports the original
' error.
Imports IXRERIA.Logs

Namespace Data.SqlServer

    Friend Module conMelvoTix4Globals
        Friend melvoTix4DB As Connections
        Public Sub ChooseConnection()
            Dim DBCon As Connections = Nothing
            Try
                Try
                    DBCon = New Connections()
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex)
                    ' Rethrowing sends control to the outer Catch, which runs the retry.
                    Throw
                End Try

                Try
                    DBCon.LoginDMO()
                Catch ex As Exception
                    ' If LoginMDAC also throws, the outer Catch handles it.
                    DBCon.LoginMDAC()
                End Try

                ' An empty registered server name falls back to the local SqlExpress instance
                ' before the settings are written.
                If Registration.SQLServerName.Length = 0 Then
                    Registration.SQLServerName = ".\SqlExpress"
                End If
                Registration.WriteSqlConnection()
                ' Building the connection makes a malformed connection string throw here, without
                ' opening a connection.
                Dim sqlCon As New SqlClient.SqlConnection(Registration.SqlConstr())
                sqlCon.Dispose()

            Catch ex As Exception
                Try
                    Try
                        DBCon = New Connections()
                        DBCon.LoginMDAC()
                        Registration.WriteSqlConnection()
                        Dim sqlCon As New SqlClient.SqlConnection(Registration.SqlConstr())
                    Catch ex2 As Exception
                        Msg.MsgLogBox.MsgBox(ex2.ToString)
                    End Try
                Finally
                    DBCon = Nothing
                End Try
                ' The original error is shown even when the retry succeeds.
                Msg.MsgLogBox.MsgBox(ex)
            Finally
                DBCon = Nothing
            End Try

            ' Failures here are only logged, with a beep, so startup carries on.
            Try
                If Registration.CheckForUpdatesAtStartup = True Then
                    Try
                        Dim chq As New IXRERIA.Net.Updates
                        chq.CheckForUpdates(False, False)
                    Catch ex As Exception
                        Beep()
                        Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Else
                    Try
                        Dim chq As New IXRERIA.Net.Updates
                        chq.CheckGenuine()
                    Catch ex As Exception
                        Beep()
                        Msg.MsgLogBox.LogWrite(ex)
                    End Try

                End If
            Catch ex As Exception
                Msg.MsgLogBox.LogWrite(ex)
            End Try

        End Sub
    End Module

End Namespace
