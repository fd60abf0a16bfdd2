Imports System.Drawing.Drawing2D

Namespace ProgressBars
''' <summary>
''' Panel that draws its own progress bar: a background gradient, a fill whose width follows Value
''' divided by Maximum, an optional border and an optional centred percentage with a shadow.
''' </summary>
Public Class GradientProgressbar

    Public Sub New()


        InitializeComponent()
        ' Every instance starts with a 10-point bold Arial font, which replaces any inherited
        ' font.
        Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
    End Sub

#Region "Build in Blue, Rose Silver."
    ''' <summary> 
    ''' Declaration of varuable BackFill2 to indicate 
    ''' the color of the background 
    ''' </summary> 
    Private m_backfill2 As System.Drawing.Color = System.Drawing.SystemColors.ControlDark
    ''' <summary> 
    ''' The Gradient_BackFill_2 Property allows you to change 
    ''' m_backfill2 variable value with the color that 
    ''' you select. 
    ''' </summary> 
    Public Property Gradient_BackFill_2() As System.Drawing.Color
        Get
            Return Me.m_backfill2
        End Get
        Set(value As System.Drawing.Color)

            m_backfill2 = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable BackFill1 to indicate 
    ''' the color of the background 
    ''' </summary> 
    Private m_backfill1 As System.Drawing.Color = System.Drawing.SystemColors.ControlLight
    ''' <summary> 
    ''' The Gradient_BackFill_1 Property allows you to change 
    ''' m_backfill1 variable value with the color that 
    ''' you select. 
    ''' </summary> 
    Public Property Gradient_BackFill_1() As System.Drawing.Color
        Get
            Return Me.m_backfill1
        End Get
        Set(value As System.Drawing.Color)
            m_backfill1 = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable Backfillstyle to indicate 
    ''' the style of the background 
    ''' </summary> 
    Private m_backfillstyle As System.Drawing.Drawing2D.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
    ''' <summary> 
    ''' The BackFill Property allows you to change m_backfillstyle 
    ''' variable value with the style that you select. 
    ''' </summary> 
    Public Property BackFill() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return Me.m_backfillstyle
        End Get
        Set(value As System.Drawing.Drawing2D.LinearGradientMode)
            m_backfillstyle = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable bText to indicate 
    ''' the text showing before the percent 
    ''' </summary> 
    Private m_bText As String = ""
    ''' <summary> 
    ''' The BeforeText Property allows you to change m_bText 
    ''' variable value with the text that you like to show before the percent. 
    ''' </summary> 
    Public Property BeforeText() As String
        Get
            Return Me.m_bText
        End Get
        Set(value As String)
            m_bText = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable aText to indicate 
    ''' the text showing after the percent 
    ''' </summary> 
    Private m_aText As String = ""
    ''' <summary> 
    ''' The AfterText Property allows you to change m_aText 
    ''' variable value with the text that you like to show after the percent. 
    ''' </summary> 
    Public Property AfterText() As String
        Get
            Return Me.m_aText
        End Get
        Set(value As String)
            m_aText = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable ShadowColor to indicate 
    ''' the color of the percent shadow 
    ''' </summary> 
    Private m_ShadowColor As System.Drawing.Color = System.Drawing.Color.Black
    ''' <summary> 
    ''' The ShadowColor Property allows you to change m_ShadowColor 
    ''' variable value with the color that you select for the shadow. 
    ''' </summary> 
    Public Property ShadowColor() As System.Drawing.Color
        Get
            Return Me.m_ShadowColor
        End Get
        Set(value As System.Drawing.Color)
            m_ShadowColor = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable TextColor to indicate 
    ''' the color of the percent 
    ''' </summary> 
    Private m_TextColor As System.Drawing.Color = System.Drawing.Color.White
    ''' <summary> 
    ''' The TextColor Property allows you to change m_TextColor 
    ''' variable value with the color that you select for the Font. 
    ''' </summary> 
    Public Property TextColor() As System.Drawing.Color
        Get
            Return Me.m_TextColor
        End Get
        Set(value As System.Drawing.Color)
            m_TextColor = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable borderwidth to indicate 
    ''' the length of the border 
    ''' </summary> 
    Private m_borderwidth As Integer = 1
    ''' <summary> 
    ''' Borderwidth Property allows you to change m_borderwidth variable 
    ''' value with the value that you select for the length of the border 
    ''' </summary> 
    Public Property Borderwidth() As Integer
        Get
            Return Me.m_borderwidth
        End Get
        Set(value As Integer)
            ' The width goes straight to the Pen, and the pen is centred on the edge, so part of a
            ' border wider than 1 falls outside the control and is clipped.
            m_borderwidth = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable border to indicate 
    ''' the color of the border 
    ''' </summary> 
    Private m_border As System.Drawing.Color = System.Drawing.SystemColors.ControlDark
    ''' <summary> 
    ''' Border Property allows you to change m_border variable 
    ''' vallue with the color that you select for the border. 
    ''' </summary> 
    Public Property Border() As System.Drawing.Color
        Get
            Return Me.m_border
        End Get
        Set(value As System.Drawing.Color)
            m_border = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable showborder to indicate 
    ''' that the border is showing or not 
    ''' </summary> 
    Private m_showborder As Boolean = True
    ''' <summary> 
    ''' The Showborder Property allows you to change m_showborder 
    ''' variable value that indicates that the border is showing or 
    ''' not. The values are True/False. 
    ''' </summary> 
    Public Property Showborder() As Boolean
        Get
            Return Me.m_showborder
        End Get
        Set(value As Boolean)
            m_showborder = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable showpercent to indicate 
    ''' that the percentage is showing or not 
    ''' </summary> 
    Private m_showpercent As Boolean = True
    ''' <summary> 
    ''' The ShowPercent Property allows you to change m_showpercent 
    ''' variable value that indicates that the percentage is showing or 
    ''' not. The values are True/False. 
    ''' </summary> 
    Public Property ShowPercent() As Boolean
        Get
            Return Me.m_showpercent
        End Get
        Set(value As Boolean)
            m_showpercent = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable fill2 to indicate 
    ''' the color that set up the fill2 value 
    ''' </summary> 
    Private m_fill2 As System.Drawing.Color = System.Drawing.Color.Black
    ''' <summary> 
    ''' The Gradient_Fill_2 Property allows you to change m_fill2 variable 
    ''' value with the color that you select for the color fill2 property. 
    ''' </summary> 
    Public Property Gradient_Fill_2() As System.Drawing.Color
        Get
            Return Me.m_fill2
        End Get
        Set(value As System.Drawing.Color)
            m_fill2 = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable fill1 to indicate 
    ''' the color that set up the fill1 value 
    ''' </summary> 
    Private m_fill1 As System.Drawing.Color = System.Drawing.Color.Red
    ''' <summary> 
    ''' The Gradient_Fill_1 Property allows you to change m_fill1 variable 
    ''' value with the color that you select for the color fill1 property. 
    ''' </summary> 
    Public Property Gradient_Fill_1() As System.Drawing.Color
        Get
            Return Me.m_fill1
        End Get
        Set(value As System.Drawing.Color)
            m_fill1 = value
            Invalidate()
        End Set
    End Property
    Public Enum fillstyle
        Solid
        Gradient
    End Enum
    ''' <summary> 
    ''' Declaration of varuable fillster to indicate 
    ''' the style of the fill 
    ''' </summary> 
    Private m_fillstyle As System.Drawing.Drawing2D.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
    ''' <summary> 
    ''' Fill Property allows you to change m_fillstyle variable 
    ''' value with the value that you select for the style of the fill 
    ''' </summary> 
    Public Property Fill() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return Me.m_fillstyle
        End Get
        Set(value As System.Drawing.Drawing2D.LinearGradientMode)
            m_fillstyle = value
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable maximum to indicate 
    ''' the number of the maximum value in the progressbar 
    ''' </summary> 
    Private m_maximum As Integer = 100
    ''' <summary> 
    ''' The Maximum Property allows you to change m_maximum variable 
    ''' value with the number that you select for the maximum property. 
    ''' This property is not lower than Value and not lower than 1; 
    ''' a lower number is raised to Value or to 1. 
    ''' </summary> 
    Public Property Maximum() As Integer
        Get
            Return m_maximum
        End Get
        Set(newMaximum As Integer)
            ' The order matters: Maximum is first raised to the current Value, then to at least 1,
            ' so the fill and percent calculations never divide by zero. With Value 40, setting 25
            ' stores 40; with Value 0, setting 0 stores 1.
            If Me.Value > newMaximum Then
                newMaximum = Me.Value
            End If
            If newMaximum < 1 Then
                newMaximum = 1
            End If
            m_maximum = newMaximum
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' Declaration of varuable value to indicate 
    ''' the number of the value in the progressbar 
    ''' </summary> 
    Private m_value As Integer = 0
    ''' <summary> 
    ''' The Value Property allows you to change m_value variable 
    ''' value with the number that you select for the value property. 
    ''' This property is not higher than Maximum, if the number of the 
    ''' value of the property is higher than Maximum then the number 
    ''' of the value is the number of Maximum. 
    ''' </summary> 
    Public Property Value() As Integer
        Get
            Return m_value
        End Get
        Set(newValue As Integer)
            ' Only the upper bound is enforced. A negative value is stored, and drawing treats any
            ' value not above 0 as an empty bar and 0%.
            If newValue > Maximum Then
                newValue = Maximum
            End If
            m_value = newValue
            Invalidate()
        End Set
    End Property
    ''' <summary> 
    ''' This method increments the value of m_value variable 
    ''' one by one. 
    ''' </summary> 
    Public Sub Increment()
        ' Stops at Maximum rather than wrapping.
        If Value < Maximum Then
            Value += 1
        End If
    End Sub
    ''' <summary> 
    ''' This function Compute the area to fill in the progressbar control. 
    ''' </summary> 
    Private Function ComputeAreaFill() As Rectangle
        Dim rect As Rectangle

        If Me.Value > 0 Then
            ' The width is scaled and rounded to the nearest pixel, then kept at 1 or more: Width
            ' 150, Value 1 and Maximum 400 give 0.375, which rounds to 0 and is raised to 1.
            rect = New Rectangle(0, 0, Math.Max(1, CType(((Me.Width * Me.Value) / CDbl(Me.Maximum)), Integer)), Me.Height)
        Else
            ' A 1-pixel rectangle is still returned because LinearGradientBrush throws for a
            ' rectangle with zero width.
            rect = New Rectangle(0, 0, 1, Me.Height)
        End If

        Return rect
    End Function
    ''' <summary> 
    ''' This function Compute the total area in the progressbar control. 
    ''' </summary> 
    Private Function ComputeTotalArea(ByVal iOffset As Integer) As Rectangle
        ' iOffset is subtracted from both the width and the height.
        Return New Rectangle(0, 0, (Me.Width - iOffset), (Me.Height - iOffset))
    End Function
    ''' <summary> 
    ''' This method invokes when the control will be drawn used by the progress bar. 
    ''' </summary> 
    Private Sub DrawFillComplete(ByVal e As Graphics)
        Dim r As Rectangle = ComputeAreaFill()
        Dim BackFillBrush1 As New SolidBrush(Me.Gradient_Fill_1)
        Dim BackFillBrush2 As New LinearGradientBrush(r, Me.m_fill1, Me.m_fill2, Me.Fill)
        ' The fill brush is laid out over the fill rectangle, and the background brush over the
        ' whole control, so the background gradient spans the full width once.
        Dim BackFillBrush3 As New LinearGradientBrush(New Rectangle(0, 0, Math.Max(1, Me.Width), Me.Height), Me.m_backfill1, Me.m_backfill2, Me.BackFill)

        ' The background covers the whole control first, and the fill and border are drawn over
        ' it.
        e.FillRectangle(BackFillBrush3, 0, 0, Me.Width, Me.Height)

        If Me.Value > 0 Then
            ' At Value 0 the 1-pixel rectangle only serves to build the brushes and is not
            ' painted.
            e.FillRectangle(BackFillBrush2, r)
        End If

        If Showborder Then
            ' The rectangle is one pixel smaller than the control because DrawRectangle covers its
            ' width plus one pixel, which keeps the right and bottom edges visible.
            Using borderPen As New Pen(Me.m_border, m_borderwidth)
                e.DrawRectangle(borderPen, Me.ComputeTotalArea(1))
            End Using
        End If

        BackFillBrush1.Dispose()
        BackFillBrush2.Dispose()
        BackFillBrush3.Dispose()
    End Sub
    ''' <summary> 
    ''' This method invokes when the control will be drawn used by the progress bar. 
    ''' </summary> 
    Protected Overloads Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Base painting runs first, and the percent text is drawn last so it lies above the fill
        ' and border.
        MyBase.OnPaint(e)
        Me.DrawFillComplete(e.Graphics)
        If ShowPercent Then
            Me.DrawPercentText(e.Graphics)
        End If
    End Sub
    ''' <summary> 
    ''' This method invokes when the control will be drawn used by the progress bar. 
    ''' </summary> 
    Private Sub DrawPercentText(ByVal e As Graphics)
        Dim strPercent As String
        Dim percent As Integer

        If Me.Value > 0 Then
            ' Rounded to the nearest whole percent, with halves going to the even number: Value 1
            ' of 8 is 12.5 and shows 12, while Value 2 of 3 shows 67.
            percent = CInt((Me.Value / CDbl(Me.Maximum)) * 100)
            strPercent = percent
        Else
            percent = 0
            strPercent = percent
        End If
        strPercent = strPercent + "%"
        ' The before and after texts are joined with a single space, and only when they are
        ' non-empty, for example "Loading 45% done".
        If m_bText <> "" Then
            strPercent = m_bText + " " + strPercent
        End If
        If m_aText <> "" Then
            strPercent = strPercent + " " + m_aText
        End If

        ' The text is centred from its measured size. The shadow sits at the centre and the text
        ' one pixel up and to the left, so the shadow shows below and to the right.
        Dim drawFont As New SizeF()
        drawFont = e.MeasureString(strPercent, Me.Font)
        Dim intBorder As Integer
        ' A Fixed3D border lifts the text by 3 pixels, while None and FixedSingle leave it
        ' centred.
        Select Case BorderStyle
            Case Windows.Forms.BorderStyle.None
                intBorder = 0
                Exit Select
            Case Windows.Forms.BorderStyle.FixedSingle
                intBorder = 0
                Exit Select
            Case Windows.Forms.BorderStyle.Fixed3D
                intBorder = 3
                Exit Select
        End Select

        'shadow
        Using shadowBrush As New SolidBrush(ShadowColor), textBrush As New SolidBrush(TextColor)
        e.DrawString(strPercent, Me.Font, shadowBrush, _
         (Me.Width - drawFont.Width) / 2, _
         (Me.Height - drawFont.Height) / 2 - intBorder)
        'actual text
        e.DrawString(strPercent, Me.Font, textBrush, _
         (Me.Width - drawFont.Width) / 2 - 1, _
         (Me.Height - drawFont.Height) / 2 - intBorder - 1)
        End Using
    End Sub
#End Region

End Class
End Namespace
