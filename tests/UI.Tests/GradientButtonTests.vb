Imports System.Drawing.Drawing2D
Imports IXRERIA.UI.Buttons

Public Class GradientButtonTests

    ''' <summary>A GradientButton whose mouse handlers the tests can call as the mouse would.</summary>
    Private Class MouseButton
        Inherits GradientButton
        ''' <summary>
        ''' Each helper calls a protected handler directly, so no window messages are needed.
        ''' </summary>
        Sub Enter()
            OnMouseEnter(EventArgs.Empty)
        End Sub
        Sub Press()
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        End Sub
        Sub Release(x As Integer)
            ' A 200 passed as x lies outside the 60-pixel-wide button.
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0))
        End Sub
    End Class

    Private Shared Function NewButton() As MouseButton
        ' Vertical gradients with the designers' blend (location 0.5, depth 1): colour 1 at the
        ' edges, colour 2 in the middle.
        Return New MouseButton With {.Size = New Size(60, 60), .Text = "",
            .NormalColor1 = Color.Red, .NormalColor2 = Color.Blue, .NormalLinearGradientMode = LinearGradientMode.Vertical,
            .HoverColor1 = Color.Lime, .HoverColor2 = Color.Yellow, .HoverLinearGradientMode = LinearGradientMode.Vertical,
            .DownColor1 = Color.Black, .DownColor2 = Color.White, .DownLinearGradientMode = LinearGradientMode.Vertical,
            .GradientLocation = 0.5D, .GradientDebt = 1D}
    End Function

    ''' <summary>Pixels near the top edge and in the middle of the painted button.</summary>
    Private Shared Function Paint(b As GradientButton) As Color()
        Using bmp As New Bitmap(b.Width, b.Height)
            b.DrawToBitmap(bmp, New Rectangle(0, 0, b.Width, b.Height))
            ' (30, 2) is near the top edge, where colour 1 should show; (30, 30) is the middle,
            ' where colour 2 should show.
            Return {bmp.GetPixel(30, 2), bmp.GetPixel(30, 30)}
        End Using
    End Function

    Private Shared Sub Near(expected As Color, actual As Color)
        ' Each channel may be off by less than 32, since painted pixels are blended between the
        ' two colours.
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) < 32 AndAlso Math.Abs(CInt(expected.G) - actual.G) < 32 AndAlso
                    Math.Abs(CInt(expected.B) - actual.B) < 32, $"expected about {expected}, got {actual}")
    End Sub

    <Fact>
    Public Sub PaintsNormalHoverAndDownGradients()
        Using b = NewButton()
            Dim p = Paint(b)
            Near(Color.Red, p(0)) : Near(Color.Blue, p(1))
            ' Hovering switches to the Hover colours, and a press then switches to the Down
            ' colours.
            b.Enter()
            p = Paint(b)
            Near(Color.Lime, p(0)) : Near(Color.Yellow, p(1))
            b.Press()
            p = Paint(b)
            Near(Color.Black, p(0)) : Near(Color.White, p(1))
        End Using
    End Sub

    <Fact>
    Public Sub ReleasedOutsideGoesBackToNormal()
        Using b = NewButton()
            ' A release at x = 200 is outside the button, so it ends in the Normal colours, not
            ' Hover.
            b.Enter() : b.Press() : b.Release(200)
            Near(Color.Red, Paint(b)(0))
        End Using
    End Sub

    <Fact>
    Public Sub ZeroDepthKeepsThePlainBlend()
        Using b = NewButton()
            ' With a depth of 0, the vertical gradient runs from red at the top to blue at the
            ' bottom, instead of going back to colour 1 at both edges.
            b.GradientDebt = 0
            Using bmp As New Bitmap(60, 60)
                b.DrawToBitmap(bmp, New Rectangle(0, 0, 60, 60))
                ' Row 57 is near the bottom edge, where the plain blend reaches colour 2.
                Near(Color.Red, bmp.GetPixel(30, 2)) : Near(Color.Blue, bmp.GetPixel(30, 57))
            End Using
        End Using
    End Sub

End Class
