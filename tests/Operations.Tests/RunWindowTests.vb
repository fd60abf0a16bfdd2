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
