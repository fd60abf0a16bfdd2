''' <summary>
''' Settings form with two radio buttons for enabling or disabling an option; neither change handler
''' runs any code.
''' </summary>
Public Class frmPowerPivotSettings

    Private Sub RadioButtonEnablePPR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonEnablePPR.CheckedChanged
    End Sub

    Private Sub RadioButtonDisablePPR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDisablePPR.CheckedChanged

    End Sub
End Class
