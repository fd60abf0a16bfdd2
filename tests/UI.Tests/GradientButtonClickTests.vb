Imports IXRERIA.UI.Buttons

Public Class GradientButtonClickTests
    ''' <summary>Sends the left button's messages to the button, at x, as the window system delivers them.</summary>
    Private Shared Sub Send(ByVal b As Control, ByVal x As Integer, ParamArray msgs As Integer())
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each msg In msgs
            wndProc.Invoke(b, {Message.Create(b.Handle, msg, New IntPtr(1), New IntPtr((10 << 16) Or x))})
        Next
    End Sub

    ' One Click a press, none when the button is let go outside it, and DoubleClick for a second press.
    <Fact>
    Public Sub ClickOncePerPressAndDoubleClickForTheSecond()
        Using f As New Form, b As New GradientButton With {.Size = New Size(80, 40)}
            f.Controls.Add(b)
            f.Show()
            Dim clicks = 0, doubles = 0
            AddHandler b.Click, Sub() clicks += 1
            AddHandler b.DoubleClick, Sub() doubles += 1
            Send(b, 10, &H201, &H202)
            Send(b, 300, &H201, &H202)
            Assert.Equal({1, 0}, {clicks, doubles})
            Send(b, 10, &H201, &H202, &H203, &H202)
            Assert.Equal({2, 1}, {clicks, doubles})
        End Using
    End Sub
End Class
