Partial Public Class Application
    Inherits Windows.Application

    ''' <summary>
    ''' Each access builds a new AssemblyInfo for the running assembly. The debugger does not step
    ''' into it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerHidden()>
    Friend ReadOnly Property Info() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

    ''' <summary>
    ''' Shows the main window and answers its OpenDefinitions: the suite's Definitions window (the main
    ''' program's frmSettings1) opens modally, then the main window shows again, which rebuilds its list.
    ''' </summary>
    Private Sub Application_Startup(sender As Object, e As Windows.StartupEventArgs)
        Dim win As New StartRichGUI
        AddHandler win.OpenDefinitions, Sub()
                                            Try
                                                Call New IXRERIA.MelvoTix.frmSettings1().ShowDialog()
                                            Catch ex As Exception
                                                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                                            Finally
                                                win.Show()
                                            End Try
                                        End Sub
        win.Show()
    End Sub

End Class
