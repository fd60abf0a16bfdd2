''' <summary>011's windows: the run window's no-GUI runs, the task editor's buttons.</summary>
Public Class RunWindowTests
    Inherits StandInTest

    Private Shared Function Handlers(ByVal t As Type, ByVal field As String) As [Delegate]
        Return CType(t.GetField(field, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), [Delegate])
    End Function

    <Fact> Public Sub ANoGuiRunTakesItsHandlersOffTheRunWhenItEnds()
        Using f As New frmRunOperations
            f.RunTasks("Nightly", "server", "db", True)
            ' The window closes itself when the run ends.
            Dim until = Date.Now.AddSeconds(20)
            Do While Not f.IsDisposed AndAlso Date.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
        End Using
        Assert.Null(Handlers(GetType(RunOperationThread), "EndOperationsEvent"))
        Assert.Null(Handlers(GetType(IXRERIA.Logs.Msg.MsgLogBox), "FatalErrorEventEvent"))
    End Sub

    <Fact> Public Sub ANoGuiRunEndsItsModalWindowWhileAnotherModalWindowIsOpen()
        Dim ticks As Integer, stayed As Boolean
        ' The run's genuine check counts the runs: the count is put back, so that the later tests' runs find it as before.
        Dim runs As String = IXRERIA.Melvotix.Registration.OpenCntToken
        Using f As New frmRunOperations, warning As New Form, t As New Timer With {.Interval = 250}
            ' A window modal over the run window while the run ends, as 033's genuine-check warning is for the /RUN
            ' line: closed once the run window took its handlers off the run (its end), the run window must then end.
            AddHandler t.Tick, Sub()
                                   ticks += 1
                                   If warning.Visible AndAlso Handlers(GetType(RunOperationThread), "EndOperationsEvent") Is Nothing Then warning.Close()
                                   If ticks = 40 Then stayed = True : f.Hide()
                               End Sub
            AddHandler f.Shown, Sub()
                                    f.RunTasks("Nightly", "server", "db", True)
                                    t.Start()
                                    warning.ShowDialog()
                                End Sub
            f.ShowDialog()
        End Using
        IXRERIA.Melvotix.Registration.OpenCntToken = runs
        Assert.False(stayed)
    End Sub

    <Fact> Public Sub TheTaskEditorsCloseAndCopyButtonsAreInsideTheWindow()
        Using f As New frmOperations
            f.Show()
            For Each name As String In {"ButtonClose", "btnCopy"}
                Dim b As Control = CType(f.GetType.GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Control)
                Assert.InRange(b.Right, b.Width, b.Parent.ClientSize.Width)
            Next
            f.Close()
        End Using
    End Sub
End Class
