''' <summary>
''' The colour chooser opened by the main program's "Color Control" button: it previews the two
''' gradient colours on itself and, on OK, stores them as the settings FormGradientCol1/2 from which
''' every gradient form and control takes its colours.
''' </summary>
Public Class frmColorGradients

    Private Sub ButtonColor1_Click(sender As Object, e As EventArgs) Handles ButtonColor1.Click
        ColorDialog1.Color = FormGradientColor1
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then FormGradientColor1 = ColorDialog1.Color
    End Sub

    Private Sub ButtonColor2_Click(sender As Object, e As EventArgs) Handles ButtonColor2.Click
        ColorDialog1.Color = FormGradientColor2
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then FormGradientColor2 = ColorDialog1.Color
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        My.Settings.FormGradientCol1 = FormGradientColor1
        My.Settings.FormGradientCol2 = FormGradientColor2
        My.Settings.Save()
    End Sub

End Class
