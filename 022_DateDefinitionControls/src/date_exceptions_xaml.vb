Imports System.Windows

Partial Public Class Date_Exceptions
    ''' <summary>
    ''' Show runs through the application dispatcher, so callers on other threads can use it.
    ''' </summary>
    Public Sub ShowReport()
        Me.Topmost = True
        Application.Current.Dispatcher.Invoke(Sub() Me.Show())
    End Sub

End Class
