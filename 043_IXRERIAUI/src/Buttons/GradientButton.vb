Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports IXRERIA.UI.BackGrounds

Namespace Buttons
    ''' <summary>
    ''' A Button that paints itself with a two-colour linear gradient, like frmGradient, using a
    ''' separate pair of colours and direction for each state: normal, hover (mouse over) and down
    ''' (left button pressed). The border takes BorderFocusColor while the button has the focus and
    ''' the text takes FontHoverColor while the mouse is over it.
    ''' </summary>
    Public Class GradientButton
        Inherits Button
        Implements IGradient

        ''' <summary>
        ''' Raised only from the TemplateType setter, after Invalidate, and only when the state
        ''' really changes.
        ''' </summary>
        Public Event TemplateTypeChanged(Template As IGradient.GradientTemplate) Implements IGradient.TemplateTypeChanged

        Private _template As IGradient.GradientTemplate = IGradient.GradientTemplate.ButtonNormal
        ''' <summary>
        ''' The defaults are location 0.5 and depth 1. With these, colour 1 is at both ends and
        ''' colour 2 at the middle of the gradient, because MakeLinearGradientBackGround passes them
        ''' to SetBlendTriangularShape as focus and scale.
        ''' </summary>
        Private _gradientLocation As Decimal = 0.5D
        Private _gradientDept As Decimal = 1
        ''' <summary>
        ''' Cached image of the background. It is reused while the client size stays the same,
        ''' replaced when the size changes and disposed with the control.
        ''' </summary>
        Private ButtonBitmap As Bitmap

        Public Sub New()
            ' Together these styles make OnPaint draw everything in one double-buffered pass, with
            ' no separate background erase. That keeps the gradient from flickering on every hover
            ' change.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            ' Button turns these off; with them the control raises Click for a press and DoubleClick
            ' for the second press of a double click, which the suite's forms handle.
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
        End Sub

        ''' <summary>
        ''' True only while MyBase.OnMouseUp runs. That is where Button raises its own Click, which
        ''' OnClick then drops.
        ''' </summary>
        Private releasing As Boolean

        ''' <summary>
        ''' The standard click has answered the press already: Button's own Click on release is left out.
        ''' Mono raises the standard click also for a release outside the button, which .NET doesn't.
        ''' </summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            Dim m = TryCast(e, MouseEventArgs)
            ' Two Clicks are dropped: the one from Button's mouse-up, and a mouse click released
            ' outside the client area (e.g. at (-5, 10) on a 75x23 button). A Click without mouse
            ' arguments, such as from PerformClick, is passed on.
            If releasing OrElse (m IsNot Nothing AndAlso Not ClientRectangle.Contains(m.Location)) Then Return
            MyBase.OnClick(e)
        End Sub

#Region "Properties"
        ''' <summary>
        ''' Unlike GradientLocation and GradientDebt, these auto-properties don't call Invalidate. A
        ''' changed colour shows at the next repaint, such as the next hover or focus change.
        ''' </summary>
        <Category("Gradient Appearance")> Public Property NormalColor1 As Color = Color.White
        <Category("Gradient Appearance")> Public Property NormalColor2 As Color = Color.WhiteSmoke
        <Category("Gradient Appearance")> Public Property NormalLinearGradientMode As LinearGradientMode = LinearGradientMode.ForwardDiagonal
        <Category("Gradient Appearance")> Public Property HoverColor1 As Color = Color.White
        <Category("Gradient Appearance")> Public Property HoverColor2 As Color = Color.AliceBlue
        <Category("Gradient Appearance")> Public Property HoverLinearGradientMode As LinearGradientMode = LinearGradientMode.BackwardDiagonal
        <Category("Gradient Appearance")> Public Property DownColor1 As Color = Color.AliceBlue
        <Category("Gradient Appearance")> Public Property DownColor2 As Color = Color.Lavender
        <Category("Gradient Appearance")> Public Property DownLinearGradientMode As LinearGradientMode = LinearGradientMode.ForwardDiagonal
        <Category("Gradient Appearance")> Public Property BorderColor As Color = Color.Black
        <Category("Gradient Appearance")> Public Property BorderFocusColor As Color = Color.DeepSkyBlue
        <Category("Gradient Appearance")> Public Property FontHoverColor As Color = Color.DarkRed

        ''' <summary>
        ''' This value isn't checked here, but SetBlendTriangularShape rejects anything outside 0 to
        ''' 1 when the button paints with a depth above 0. Keep it within 0 to 1.
        ''' </summary>
        <Category("Gradient Appearance"), Description("Value between 0 and 1 dictates the scope of the fall off of the primary color to the secondary color")>
        Public Property GradientLocation As Decimal
            Get
                Return _gradientLocation
            End Get
            Set(value As Decimal)
                _gradientLocation = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' With a depth of 0 or below, no blend is set and the button shows a plain linear gradient
        ''' from colour 1 to colour 2. A depth of 0.5 gives a peak that is half colour 1 and half
        ''' colour 2.
        ''' </summary>
        <Category("Gradient Appearance"), Description("Value between 0 and 1 dictates the speed of the fall off from the primary color to the secondary color")>
        Public Property GradientDebt As Decimal
            Get
                Return _gradientDept
            End Get
            Set(value As Decimal)
                _gradientDept = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The state being painted: ButtonNormal, ButtonHover or ButtonDown.</summary>
        <Browsable(False)>
        Public Property TemplateType As IGradient.GradientTemplate Implements IGradient.TemplateType
            Get
                Return _template
            End Get
            Set(value As IGradient.GradientTemplate)
                ' Leaving early on an unchanged value avoids a repaint and a TemplateTypeChanged
                ' event for every repeated set of the same state.
                If value = _template Then Return
                _template = value
                Invalidate()
                RaiseEvent TemplateTypeChanged(value)
            End Set
        End Property

        ''' <summary>The colours, direction and blend of the state being painted.</summary>
        <Browsable(False)>
        Public Property GradientSettings As IGradient.GradientProperties Implements IGradient.GradientSettings
            Get
                ' A new object is built on every read, so changing the returned object doesn't
                ' change the button; assign it back through this setter instead.
                Return SettingsOf(_template)
            End Get
            Set(value As IGradient.GradientProperties)
                ' Only the colour trio of the current state is written, and value.TemplateType1 is
                ' not used. BorderColor, depth and location are shared by all three states, so
                ' setting them while hovered changes the normal and down looks too.
                Select Case _template
                    Case IGradient.GradientTemplate.ButtonHover
                        HoverColor1 = value.Color1 : HoverColor2 = value.Color2 : HoverLinearGradientMode = value.LinearGradientMode
                    Case IGradient.GradientTemplate.ButtonDown
                        DownColor1 = value.Color1 : DownColor2 = value.Color2 : DownLinearGradientMode = value.LinearGradientMode
                    Case Else
                        NormalColor1 = value.Color1 : NormalColor2 = value.Color2 : NormalLinearGradientMode = value.LinearGradientMode
                End Select
                BorderColor = value.BorderColor
                ' These go through the properties rather than the fields, so their Invalidate
                ' repaints the button.
                GradientDebt = value.GradientDebt
                GradientLocation = value.GradientLocation
            End Set
        End Property
#End Region

        Private Function SettingsOf(template As IGradient.GradientTemplate) As IGradient.GradientProperties
            Dim p As New IGradient.GradientProperties With {.TemplateType1 = template, .BorderColor = BorderColor,
                .GradientDebt = _gradientDept, .GradientLocation = _gradientLocation}
            Select Case template
                Case IGradient.GradientTemplate.ButtonHover
                    p.Color1 = HoverColor1 : p.Color2 = HoverColor2 : p.LinearGradientMode = HoverLinearGradientMode
                Case IGradient.GradientTemplate.ButtonDown
                    p.Color1 = DownColor1 : p.Color2 = DownColor2 : p.LinearGradientMode = DownLinearGradientMode
                ' Any template other than hover or down falls back to the normal colours.
                Case Else
                    p.Color1 = NormalColor1 : p.Color2 = NormalColor2 : p.LinearGradientMode = NormalLinearGradientMode
            End Select
            Return p
        End Function

        ''' <summary>
        ''' Draws the gradient of the given state to the base image (ButtonBitmap), as frmGradient draws
        ''' the form: with a depth above 0, colour 2 peaks at the location fraction.
        ''' </summary>
        Public Sub MakeLinearGradientBackGround(Rect As Rectangle, GradientTemplate As IGradient.GradientTemplate) Implements IGradient.MakeLinearGradientBackGround
            ' Returning early on a zero size avoids the Bitmap constructor, which throws for a
            ' width or height of 0, e.g. while the button is collapsed.
            If Rect.Width <= 0 OrElse Rect.Height <= 0 Then Return
            If ButtonBitmap Is Nothing OrElse ButtonBitmap.Size <> Rect.Size Then
                ' The old bitmap is disposed before it is replaced, so each resize releases its
                ' GDI memory at once.
                If ButtonBitmap IsNot Nothing Then ButtonBitmap.Dispose()
                ButtonBitmap = New Bitmap(Rect.Width, Rect.Height)
            End If
            Dim p = SettingsOf(GradientTemplate)
            ' The brush rectangle starts at the origin because the bitmap has its own coordinates,
            ' whatever Rect.Location is.
            Using g = Graphics.FromImage(ButtonBitmap), lgb As New LinearGradientBrush(New Rectangle(Point.Empty, Rect.Size), p.Color1, p.Color2, p.LinearGradientMode)
                If p.GradientDebt > 0 Then lgb.SetBlendTriangularShape(CSng(p.GradientLocation), CSng(p.GradientDebt))
                g.FillRectangle(lgb, 0, 0, Rect.Width, Rect.Height)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r = ClientRectangle
            ' The background is redrawn on every paint from the current state's settings, then
            ' copied to the client area.
            MakeLinearGradientBackGround(r, _template)
            If ButtonBitmap IsNot Nothing Then e.Graphics.DrawImage(ButtonBitmap, r.Location)
            Dim img = Image
            If img IsNot Nothing Then
                Dim ir = Place(img.Size, r, ImageAlign)
                ' When the button is disabled, the image is drawn greyed by ControlPaint instead
                ' of in colour.
                If Enabled Then e.Graphics.DrawImage(img, ir) Else ControlPaint.DrawImageDisabled(e.Graphics, img, ir.X, ir.Y, Color.Transparent)
            End If
            ' Disabled gives GrayText, the normal state gives ForeColor, and hover or down give
            ' FontHoverColor.
            Dim fore = If(Not Enabled, SystemColors.GrayText, If(_template = IGradient.GradientTemplate.ButtonNormal, ForeColor, FontHoverColor))
            ' The text is placed inside the client area inset by 3 pixels on each side. On a 75x23
            ' button that is the area (3, 3, 69, 17), aligned there by TextAlign.
            Dim tr = Place(TextRenderer.MeasureText(e.Graphics, Text, Font), Rectangle.Inflate(r, -3, -3), TextAlign)
            TextRenderer.DrawText(e.Graphics, Text, Font, tr, fore, TextFormatFlags.NoPadding Or TextFormatFlags.WordBreak)
            Using pen As New Pen(If(Focused, BorderFocusColor, BorderColor))
                ' Drawing Width-1 by Height-1 keeps the right and bottom edges of the 1-pixel
                ' border inside the control, because DrawRectangle covers one pixel more than its
                ' size.
                e.Graphics.DrawRectangle(pen, 0, 0, r.Width - 1, r.Height - 1)
            End Using
        End Sub

        ''' <summary>Places an item of the given size inside r by a ContentAlignment.</summary>
        Private Shared Function Place(sz As Size, r As Rectangle, align As ContentAlignment) As Rectangle
            Dim x = r.X, y = r.Y
            ' ContentAlignment values are bit flags, so testing against a whole column or row
            ' picks the horizontal or vertical placement. For example, a 16x16 image set
            ' MiddleCenter in (0, 0, 75, 23) goes to x = 59 \ 2 = 29 and y = 7 \ 2 = 3.
            If (align And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then x += (r.Width - sz.Width) \ 2
            If (align And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then x = r.Right - sz.Width
            If (align And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then y += (r.Height - sz.Height) \ 2
            If (align And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then y = r.Bottom - sz.Height
            ' An item larger than r gets a negative offset and overhangs r on both sides rather
            ' than being clipped here.
            Return New Rectangle(x, y, sz.Width, sz.Height)
        End Function

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            TemplateType = IGradient.GradientTemplate.ButtonHover
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            ' Leaving always restores the normal look, even while the left button is held, so
            ' dragging out of the button drops the down look.
            TemplateType = IGradient.GradientTemplate.ButtonNormal
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' Only the left button shows the down state; other buttons keep hover.
            If e.Button = MouseButtons.Left Then TemplateType = IGradient.GradientTemplate.ButtonDown
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            ' The flag is set only around the base call, where Button raises its own Click.
            ' Finally clears it even if a MouseUp handler throws, so later Clicks aren't dropped.
            releasing = True
            Try
                MyBase.OnMouseUp(e)
            Finally
                releasing = False
            End Try
            ' After the release, the button shows hover if the pointer is still over it and normal
            ' otherwise.
            TemplateType = If(ClientRectangle.Contains(e.Location), IGradient.GradientTemplate.ButtonHover, IGradient.GradientTemplate.ButtonNormal)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The bitmap is released only on an explicit Dispose, not from finalization.
            If disposing AndAlso ButtonBitmap IsNot Nothing Then ButtonBitmap.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            ' Focus only changes the border colour, but OnPaint redraws the whole button, so a
            ' full repaint is needed.
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
    End Class
End Namespace
