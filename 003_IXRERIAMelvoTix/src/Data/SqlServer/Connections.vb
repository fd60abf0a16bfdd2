Namespace Data.SqlServer

    ''' <summary>
    ''' The server logins that ChooseConnection tries in turn. Both are the SQL Server logon dialog of
    ''' IXRERIA.Data (frmSQLServersLogin), which stores the server, database and login in the registry.
    ''' </summary>
    Friend Class Connections
        Public Sub LoginDMO()
            Global.IXRERIA.Data.SqlServer.SqlLogon.ShowSQLLogon()
        End Sub

        Public Sub LoginMDAC()
            Global.IXRERIA.Data.SqlServer.SqlLogon.ShowSQLLogonSettings()
        End Sub
    End Class
End Namespace
