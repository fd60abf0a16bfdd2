Imports IXRERIA.MelvoTix

''' <summary>003's menus where Mono's WinForms behaves otherwise than .NET (no WPF, the pop-up's layout).</summary>
Public Class MonoWindowsTests
    Inherits StandInTest

    ''' <summary>The phrase file first: 026 never reads it again once a window was translated without it.</summary>
    Shared Sub New()
        Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(MelvoTixTests).TypeHandle)
    End Sub

    ''' <summary>
    ''' Excel > PDF (its handler's Try takes the missing WPF) and Excel > Freeze headers (no Try: the error leaves the
    ''' click, as the message loop hands it to Application.OnThreadException): each shows the suite's error box, and the
    ''' menus stay.
    ''' </summary>
    <Fact>
    Public Sub AWpfItemShowsItsErrorAndTheMenusStay()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
        Dim boxes As Integer, menuStayed As Boolean, [step] As Integer
        Try
            ' Each item is clicked from the menu window's own loop, as a click comes, and each box is answered in turn.
            Using main As New frmMain1, t As New Timer With {.Interval = 300}
                AddHandler t.Tick, Sub()
                                       Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = "frmMsgBox" AndAlso x.Visible)
                                       If box IsNot Nothing Then boxes += 1 : box.Close() : Return
                                       Dim menu = Application.OpenForms.OfType(Of frmSettings1).FirstOrDefault
                                       If menu Is Nothing OrElse Not menu.Visible Then Return
                                       [step] += 1
                                       IXRERIA.Logs.Msg.MsgLogBox.ErrorFound = False
                                       Select Case [step]
                                           Case 1 : Find(Of Button)(menu, "ButtonExcel").PerformClick()
                                           Case 2 : menu.BeginInvoke(New MethodInvoker(Sub() Click(menu.OwnedForms.Last, "BtnConvertXlstoPDF_Click")))
                                           Case 3 : menu.BeginInvoke(New MethodInvoker(
                                                    Sub()
                                                        Try
                                                            Click(menu.OwnedForms.Last, "btnFreezeTikHeaders_Click")
                                                        Catch ex As Reflection.TargetInvocationException
                                                            Application.OnThreadException(ex.InnerException)
                                                        End Try
                                                    End Sub))
                                           Case 4
                                               menuStayed = Not main.IsDisposed
                                               menu.AcceptButton.PerformClick()
                                       End Select
                                   End Sub
                t.Start()
                Click(main, "GradientButtonSettings_Click")
            End Using
        Finally
            IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        End Try
        Assert.Equal(2, boxes)
        Assert.True(menuStayed)
    End Sub

    <Fact>
    Public Sub ExcelToTextCanBeClickedOnceExtrasIsExpanded()
        Using popup As New frmPopupExtras
            popup.Show()
            Click(popup, "ButtonAdvanced_Click")
            Dim button = Find(Of Control)(popup, "ButtonExcelToText")
            Dim centre As New Point(button.Left + button.Width \ 2, button.Top + button.Height \ 2)
            Assert.True(popup.ClientRectangle.Contains(centre))
            Assert.Same(button, popup.GetChildAtPoint(centre))
        End Using
    End Sub
End Class
