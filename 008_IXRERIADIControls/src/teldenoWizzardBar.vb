''' <summary>
''' Wizard button bar that only relays its four button clicks to the host as argument-free events,
''' evMore, evMinus, evFinish and evCancel; the host must handle these and enable the other buttons,
''' since loading leaves only cancel usable.
''' </summary>
Public Class teldenoWizzardBar

    Public Event evMore()
    Public Event evMinus()
    Public Event evFinish()
    Public Event evCancel()

    ''' <summary>
    ''' On load, BtnMore, BtnFinsih and BtnMinus start disabled, while the bar itself and BtnCancel
    ''' stay enabled.
    ''' </summary>
    Private Sub teldenoWizzardBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BtnMore.Enabled = False
        BtnFinsih.Enabled = False
        BtnMinus.Enabled = False
        Enabled = True
        BtnCancel.Enabled = True
    End Sub

    Private Sub BtnMinus_Click(sender As System.Object, e As System.EventArgs) Handles BtnMinus.Click
        RaiseEvent evMinus()
    End Sub

    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        RaiseEvent evCancel()
    End Sub

    Private Sub BtnFinsih_Click(sender As System.Object, e As System.EventArgs) Handles BtnFinsih.Click
        RaiseEvent evFinish()
    End Sub

    Private Sub BtnMore_Click(sender As System.Object, e As System.EventArgs) Handles BtnMore.Click
        RaiseEvent evMore()
    End Sub

End Class
