' Paints the control's background from an off-screen bitmap that is rebuilt on every paint. The
' bitmap holds either a two-colour linear gradient, optionally reshaped by a triangular blend, or
' a plain BackColor fill. The colour, mode and fill setters rebuild the bitmap and refresh at
' once. The blend setters only invalidate, so OnPaint does the rebuild. Resizing also invalidates,
' which keeps the bitmap the same size as the control.
Imports System.ComponentModel
Imports IXRERIA.UI.BackGrounds
Imports IXRERIA.LANG.Language
Namespace UserControls
Public Class UserControlGradient

    Dim GradientForm As Boolean = True
    Dim FormGradientCol1 As Color = My.Settings.FormGradientCol1
    Dim FormGradientCol2 As Color = My.Settings.FormGradientCol2
    Dim _gradientLocation As Decimal = 0.5
    Dim _gradientDept As Decimal = 1
    Dim FormGradient As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Horizontal

    Dim FormBitmap As Bitmap

    Public Sub New()
        InitializeComponent()
        ' The help namespace is set only if the help file exists when the control is constructed.
        If IO.File.Exists(ModLang.HelpFilePath) Then HelpProv.HelpNamespace = ModLang.HelpFilePath
    End Sub

#Region "    Components"

    <Category("Gradient Appearance"),
     Description(
         "Value between 0 and 1 dictates the scope of the fall off of the primary color to the secondary color, which creates the fun gradient look and feel. This is ignored if Gradient Speed is not set")>
    Public Property GradientLocation() As Decimal
        Get
            Return _gradientLocation
        End Get
        Set(ByVal value As Decimal)
            ' Values outside 0 to 1 are refused. The message appears and the old value stays, but
            ' the control still repaints.
            If value < 0 OrElse value > 1 Then
                MessageBox.Show("Enter a value between 0 and 1")
            Else
                _gradientLocation = value
            End If
            Invalidate()
        End Set
    End Property

    <Category("Gradient Appearance"),
     Description(
         "Value between 0 and 1 dictates the speed of the fall off from the primary color to the secondary color")>
    Public Property GradientDebt() As Decimal
        Get
            Return _gradientDept
        End Get
        Set(ByVal value As Decimal)
            ' Same range rule as GradientLocation: an out-of-range value shows the message and
            ' keeps the old value.
            If value < 0 OrElse value > 1 Then
                MessageBox.Show("Enter a value between 0 and 1")
            Else
                _gradientDept = value
            End If
            Invalidate()
        End Set
    End Property

    <Category("Gradient Appearance")>
    Public Property GradientFillForm() As Boolean
        Get
            Return GradientForm
        End Get
        Set(ByVal value As Boolean)
            GradientForm = value
            ' Refresh repaints at once, and OnPaint then runs DrawForm again.
            DrawForm()
            Refresh()
        End Set
    End Property
    <Category("Gradient Appearance")>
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
    <Category("Gradient Appearance")>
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

#Region "    Subs"
    Private Sub DrawForm()
        Try
            ' Creating a bitmap throws when Width or Height is zero. The old bitmap is disposed
            ' only after the new one exists, so a failed allocation leaves the previous bitmap in
            ' place.
            Dim newBitmap As New Bitmap(Width, Height)
            If FormBitmap IsNot Nothing Then FormBitmap.Dispose()
            FormBitmap = newBitmap
        Catch
        End Try
        Try
            Using MemoryBMP As Graphics = Graphics.FromImage(FormBitmap)
            If GradientForm Then
                ' The brush covers the same Width by Height area as the bitmap, so the gradient
                ' spans the whole control.
                Using Brush As New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Width, Height), FormGradientCol1, FormGradientCol2, FormGradient)
                ' A GradientDebt of 0 skips the blend and leaves a straight falloff from colour 1
                ' to colour 2. With the defaults of location 0.5 and debt 1, colour 2 peaks at the
                ' middle and fades back to colour 1 at both edges.
                If GradientDebt > 0 Then
                    Brush.SetBlendTriangularShape(_gradientLocation, _gradientDept)
                End If
                MemoryBMP.FillRectangle(Brush, New Rectangle(0, 0, FormBitmap.Width, FormBitmap.Height))
                End Using
            Else
                ' With gradient fill off, the bitmap is simply filled with BackColor.
                Using Brush As New SolidBrush(BackColor)
                MemoryBMP.FillRectangle(Brush, New Rectangle(0, 0, FormBitmap.Width, FormBitmap.Height))
                End Using
            End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The bitmap is rebuilt on each paint, so the blend values set without DrawForm and the
        ' current size take effect here.
        DrawForm()

        e.Graphics.DrawImage(FormBitmap, New Point(0, 0))
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Text = TXT(Text, Nothing)
    End Sub

#End Region

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Invalidating makes OnPaint rebuild the bitmap at the new size.
        Invalidate()
    End Sub

End Class
End Namespace
