' Draws a flat frame and drop-down button over a standard combo box when Flat is set, and
' otherwise behaves as the base control. WndProc lets the base control paint, then on each paint
' message draws over the client edge and button area using the BorderColor and BoxColor fields.
' The mouse and focus handlers set those fields to a highlight pair on enter, hover or focus. They
' set them back to the rest pair on leave or focus loss, invalidating each time so WndProc
' repaints with the new colors.
#Region "Imports"

Imports System.Management
Imports System.Drawing.Drawing2D
#End Region

Namespace ComboBoxes

''' <summary>
''' A combo box offering a 'flat' style appearance.
''' </summary>
Public Class FlatCombo
    Inherits System.Windows.Forms.ComboBox

    Private m_Flat As Boolean = False
    ''' <summary>
    ''' Both colors start at the rest pair, so a flat control shows no visible border until it is
    ''' hovered or focused.
    ''' </summary>
    Private BorderColor As Color = SystemColors.Window
    Private BoxColor As Color = SystemColors.Control

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property Flat() As Boolean
        Get
            Return m_Flat
        End Get
        Set(ByVal Value As Boolean)
            m_Flat = Value
            Me.Invalidate()
        End Set
    End Property

    'Handles themeing etc.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Base painting must come first; anything drawn before it would be painted over.
        MyBase.WndProc(m)
        If Not m_Flat Then Return

        Select Case m.Msg

            Case &HF
                Using g As Graphics = CreateGraphics()
                '//Region of the dropdown button
                Dim buttonRegion As New Rectangle((Width - 20), 0, 19, (Height - 1))
                '//Client edge of the control
                Using windowPen As New Pen(SystemColors.Window, 4), borderPen As New Pen(BorderColor, 2), _
                        thinPen As New Pen(BorderColor, 1), boxBrush As New SolidBrush(BoxColor)
                    ' The 4-pixel window-colored pen hides the native edge, then a 2-pixel border
                    ' in BorderColor is drawn on top; for Width 120 and Height 21 the button
                    ' region spans x 100 to 119 and y 0 to 20.
                    g.DrawRectangle(windowPen, ClientRectangle)
                    g.DrawRectangle(borderPen, ClientRectangle)
                    g.FillRectangle(boxBrush, buttonRegion)
                    g.DrawRectangle(thinPen, buttonRegion)
                End Using
                '//Region of arrow
                Using arrow As New GraphicsPath()
                ' The / operator yields a Double, so odd heights give half-pixel points, which the
                ' high-quality smoothing below draws antialiased.
                Dim P1 As PointF = New PointF(Width - 13, (Height - 5) / 2)
                Dim P2 As PointF = New PointF(Width - 6, (Height - 5) / 2)
                Dim P3 As PointF = New PointF(Width - 9, (Height + 2) / 2)
                arrow.AddLine(P1, P2)
                arrow.AddLine(P2, P3)
                g.SmoothingMode = SmoothingMode.HighQuality
                ' The arrow color follows the open state of the list: highlight text while dropped
                ' down, control text otherwise.
                If MyBase.DroppedDown Then
                    g.FillPath(SystemBrushes.HighlightText, arrow)
                Else
                    g.FillPath(SystemBrushes.ControlText, arrow)
                End If
                End Using
                End Using
        End Select

    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        If Not m_Flat Then Return
        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        ' The highlight stays while the control holds focus, even after the mouse leaves.
        If Me.Focused Then Return
        If Not m_Flat Then Return
        BorderColor = SystemColors.Window
        BoxColor = SystemColors.Control
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        If Not m_Flat Then Return
        BorderColor = SystemColors.Window
        BoxColor = SystemColors.Control
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus, hover and mouse enter all set the same highlight pair, so whichever comes first
        ' decides nothing about the colors.
        If Not m_flat Then Return
        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseHover(ByVal e As EventArgs)
        MyBase.OnMouseHover(e)
        If Not m_flat Then Return
        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Me.Invalidate()
    End Sub

End Class
End Namespace
