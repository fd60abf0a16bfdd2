' Paints the form's background into an off-screen bitmap and copies that bitmap onto the form on
' each paint. The fill is either a linear gradient between two colours, which start from the saved
' settings, or a solid BackColor fill. The colour, mode and fill-switch setters rebuild the bitmap
' at once and repaint. The blend setters and resizing only invalidate, which leads to OnPaint,
' which rebuilds the bitmap. The window title is passed through the language lookup whenever it
' changes.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Forms
    Public Class frmGradient


#Region "Variables"

        ''' <summary>
        ''' Chooses in DrawForm between the gradient brush and a solid BackColor brush.
        ''' </summary>
        Private GradientForm As Boolean = True
        Private FormGradientCol1 As Color = My.Settings.FormGradientCol1
        Private FormGradientCol2 As Color = My.Settings.FormGradientCol2
        ''' <summary>
        ''' Used as the focus of SetBlendTriangularShape: the fraction along the gradient where the
        ''' second colour peaks.
        ''' </summary>
        Private _gradientLocation As Decimal = 0.5D
        ''' <summary>
        ''' Used as the scale of SetBlendTriangularShape. The default of 1 with focus 0.5 reaches
        ''' the full second colour in the middle and fades back to the first colour at both ends.
        ''' </summary>
        Private _gradientDept As Decimal = 1
        Private FormGradient As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Vertical
        Private FormBitmap As Bitmap
#End Region

        Public Sub New()
            InitializeComponent()
            ' The help namespace is set only when the help file exists, so the help provider is
            ' never pointed at a missing path.
            If IO.File.Exists(IXRERIA.LANG.Language.ModLang.HelpFilePath) Then HelpProv.HelpNamespace = IXRERIA.LANG.Language.ModLang.HelpFilePath
        End Sub

#Region "Properties"

        <Category("Gradient Appearance"), Description("Value between 0 and 1 dictates the scope of the fall off of the primary color to the secondary color, which creates the fun gradient look and feel. This is ignored if Gradient Speed is not set")>
        Public Property GradientLocation() As Decimal
            Get
                Return _gradientLocation
            End Get


            Set(ByVal value As Decimal)
                ' A value outside 0 to 1 is refused with a message and the previous value is kept; the
                ' form is repainted either way.
                If value > 1 OrElse value < 0 Then
                    MessageBox.Show("Enter a value between 0 and 1")
                Else
                    _gradientLocation = value
                End If
                Invalidate()
            End Set
        End Property

        <Category("Gradient Appearance"), Description("Value between 0 and 1 dictates the speed of the fall off from the primary color to the secondary color")>
        Public Property GradientDebt() As Decimal
            Get

                Return _gradientDept
            End Get

            Set(ByVal value As Decimal)
                ' Uses the same 0 to 1 check as GradientLocation. A value of 0 is accepted, and
                ' DrawForm then skips the blend and draws a plain two-colour gradient.
                If value > 1 OrElse value < 0 Then
                    MessageBox.Show("Enter a value between 0 and 1")
                Else
                    _gradientDept = value
                End If
                Invalidate()
            End Set

        End Property

        <Category("Gradient Appearance")>
        Public Property GradientFillForm As Boolean
            Get
                Return GradientForm
            End Get

            Set(ByVal value As Boolean)
                GradientForm = value
                ' DrawForm followed by Refresh repaints at once, rather than waiting as Invalidate
                ' does.
                DrawForm()
                Refresh()
            End Set
        End Property

        <Category("Gradient Appearance"), SettingsBindable(True)>
        Public Property FormGradientColor1() As Color
            Get
                Return FormGradientCol1
            End Get
            Set(ByVal value As Color)
                FormGradientCol1 = value
                DrawForm()
                Refresh()
            End Set
        End Property

        <Category("Gradient Appearance"), SettingsBindable(True)>
        Public Property FormGradientColor2() As Color
            Get
                Return FormGradientCol2
            End Get
            Set(ByVal value As Color)
                FormGradientCol2 = value
                DrawForm()
                Refresh()
            End Set
        End Property

        <Category("Gradient Appearance")>
        Public Property FormGradientType() As Drawing2D.LinearGradientMode
            Get
                Return FormGradient
            End Get
            Set(ByVal value As Drawing2D.LinearGradientMode)
                FormGradient = value
                DrawForm()
                Refresh()
            End Set
        End Property


#End Region


        Private Sub frmGradient_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
            ' The rebuild at the new size happens in OnPaint, which calls DrawForm.
            Invalidate()
        End Sub

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub DrawForm()
            ' While the form is minimised, or when creating the bitmap throws, the bitmap from the
            ' previous draw is reused; before any bitmap exists nothing is drawn.
            Try
                If WindowState = FormWindowState.Minimized Then
                Else
                    ' The bitmap takes the form's outer Width and Height, the same size the
                    ' gradient rectangle uses.
                    Dim newBitmap As New Bitmap(Width, Height)
                    ' The old bitmap is disposed only after the new one exists, so a failed
                    ' allocation leaves the last bitmap in place.
                    If FormBitmap IsNot Nothing Then FormBitmap.Dispose()
                    FormBitmap = newBitmap
                End If
            Catch

            End Try

            If FormBitmap Is Nothing Then Exit Sub
            Dim g As Graphics = Graphics.FromImage(FormBitmap)
            If GradientForm Then
                Using lgb As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), FormGradientCol1, FormGradientCol2, FormGradient)
                If GradientDebt > 0 Then
                    ' For example, location 0.3 and depth 0.8 reach 80% of the second colour at
                    ' 30% along the gradient, then fade back to the first colour.
                    lgb.SetBlendTriangularShape(CSng(_gradientLocation), CSng(_gradientDept))
                End If
                g.FillRectangle(lgb, New Rectangle(0, 0, FormBitmap.Width, FormBitmap.Height))
                End Using
            Else
                Using b As New SolidBrush(BackColor)
                    g.FillRectangle(b, New Rectangle(0, 0, FormBitmap.Width, FormBitmap.Height))
                End Using
            End If
            g.Dispose()
        End Sub

        <System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' Every paint redraws the bitmap, so changes that only invalidated are picked up here.
            DrawForm()
            If FormBitmap IsNot Nothing Then e.Graphics.DrawImage(FormBitmap, New Point(0, 0))
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            ' The title is replaced by the language lookup result for the current text.
            Me.Text = LANG.Language.ModLang.TXT(Me.Text, Nothing)
        End Sub

    End Class
End Namespace
