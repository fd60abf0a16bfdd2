' Shows the SQL Server login form as a modal dialog, either in its default mode or constructed
' with True, logging and rethrowing any error and always disposing the form.
Imports IXRERIA.Logs.Msg

Namespace SqlServer
 Public Module SqlLogon
  Public Sub ShowSQLLogon()
      With New frmSQLServersLogin
       Try
        ' Only this variant keeps the dialog above all other windows.
        .TopMost = True
        .ShowDialog()
       Catch ex As Exception
        MsgLogBox.MsgBox(ex, False)
        Throw ex
       Finally
        .Dispose()
       End Try
      End With
 End Sub

 Public Sub ShowSQLLogonSettings()
     With New frmSQLServersLogin(True)
      Try
         .ShowDialog()
      Catch ex As Exception
         MsgLogBox.MsgBox(ex, False)
         Throw ex
      Finally
         .Dispose()
      End Try
     End With
 End Sub
 End Module
End Namespace
