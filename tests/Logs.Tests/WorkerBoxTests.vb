Imports System.Threading
Imports IXRERIA.Logs.Msg
Imports Xunit

<Collection("Logs")>
Public Class WorkerBoxTests

    ' A box that a run's worker asks for while the run window is open modally shows on the window's thread (under
    ' Mono a worker's own message loop takes the X events that the window waits for while it scrolls, and both hang).
    <Fact>
    Public Sub AWorkersBoxShowsOnTheThreadOfTheOpenModalWindow()
        Dim onWindowThread As Boolean = False, seen As Boolean = False, ticks As Integer = 0
        Using window As New Form, closer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler window.Shown, Sub() Call New Thread(Sub() MsgLogBox.MsgBox("from the worker")) With {.IsBackground = True}.Start()
            AddHandler closer.Tick, Sub()
                                        ticks += 1
                                        If seen OrElse ticks > 100 Then window.Close()
                                        For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "frmMsgBox").ToArray
                                            onWindowThread = Not box.InvokeRequired
                                            seen = True
                                            box.BeginInvoke(New Action(AddressOf box.Close))
                                        Next
                                    End Sub
            closer.Start()
            MsgLogBox.LogSilent = False
            Try
                window.ShowDialog()
            Finally
                MsgLogBox.LogSilent = True
            End Try
        End Using
        Assert.True(onWindowThread)
    End Sub
End Class
