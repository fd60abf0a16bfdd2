' Shows the RegAddin dialog modally and logs any exception through the log box, falling back to a
' message box when logging itself throws.
Imports Msg = IXRERIA.Logs.Msg.MsgLogBox
Public Module Main
    <STAThread>
    Sub Main()
        ' Makes the thread principal a WindowsPrincipal, so role checks on the current thread use
        ' the Windows account.
        System.AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
        Try

            Dim RegAddin As New RegAddin
            Try
                Try
                    RegAddin.ShowDialog()
                Catch ex As Exception
                    Try
                        Msg.LogWrite(ex)
                    Catch exc As Exception
                        MessageBox.Show(exc.ToString)
                    End Try
                End Try
            Finally
                ' Runs whether or not the dialog threw.
                RegAddin = Nothing
            End Try

        Catch ex As Exception
            Try
                Msg.LogWrite(ex)
            Catch exc As Exception
                MessageBox.Show(exc.ToString)
            End Try
        End Try
    End Sub

End Module
