' Shows the report window from any thread by invoking on the UI dispatcher and making it topmost.
Imports System.Windows

Partial Public Class Date_Exceptions
    Public Sub ShowReport()
        Application.Current.Dispatcher.Invoke(Sub()
                                                  Me.Topmost = True
                                                  Me.Show()
                                              End Sub)
    End Sub

End Class
