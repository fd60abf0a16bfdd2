Imports IXRERIA.UI

Public Class FormTests

    <Fact>
    Public Sub ColorChooserStoresTheColoursForNewForms()
        ' Built first to read the stored colours, which Finally puts back.
        Dim before As New IXRERIA.UI.Forms.frmGradient
        Dim old1 = before.FormGradientColor1, old2 = before.FormGradientColor2
        Try
            Using f As New frmColorGradients
                f.Show()
                f.FormGradientColor1 = Color.Orange
                f.FormGradientColor2 = Color.Indigo
                ' Accepting stores the colours, and a frmGradient created afterwards picks them
                ' up.
                f.AcceptButton.PerformClick()
            End Using
            Using after As New IXRERIA.UI.Forms.frmGradient
                Assert.Equal(Color.Orange, after.FormGradientColor1)
                Assert.Equal(Color.Indigo, after.FormGradientColor2)
            End Using
        Finally
            ' Restores the old colours through the same dialog, so other tests and later runs see
            ' the earlier settings.
            Using f As New frmColorGradients
                f.Show()
                f.FormGradientColor1 = old1 : f.FormGradientColor2 = old2
                f.AcceptButton.PerformClick()
            End Using
            before.Dispose()
        End Try
    End Sub

End Class
