' Shows items whose text may span several lines separated by CR LF. OnMeasureItem gives each item
' a height taken from the measured size of its whole text. OnDrawItem fills the background,
' outlines the item and draws the text, which DrawString breaks at each line break. When Flat is
' set, WndProc paints a flat frame and button over the base drawing. It uses the BorderColor and
' BoxColor fields that the mouse and focus handlers switch.
#Region "Imports"

Imports System.Management
Imports System.Drawing.Drawing2D
#End Region

Namespace ComboBoxes

''' <summary>
''' A combobox capable of displaying more than one line
''' of text in it's items
''' </summary>
Public Class MultiLineCombo
    Inherits System.Windows.Forms.ComboBox

    Private m_Flat As Boolean = False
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

    ''' <summary>
    ''' Draws lines if seperated by vbcrlf
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        ' Errors in a step are skipped so one bad item does not stop painting, and the base
        ' handler runs on every call, whether the index is in range or not.
        On Error Resume Next
        If e.Index > -1 And e.Index < Items.Count Then
            Dim sFont As String = Items(e.Index).ToString
            Dim sText() As String = Split(sFont, vbCrLf)
            ' The State flags are matched by their text, so the highlight fill is used whenever
            ' Selected is among them.
            If InStr(1, e.State.ToString.ToLower, "selected") > 0 Then
                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            Else
                e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
            End If
            ' The control-colored outline marks where each item ends, which helps when items have
            ' different heights.
            e.Graphics.DrawRectangle(SystemPens.Control, e.Bounds)
            ' The full text, line breaks included, goes to DrawString, which starts a new line at
            ' each CR LF; for A, CR LF, B the item shows A above B.
            e.Graphics.DrawString(sFont, Font, SystemBrushes.WindowText, e.Bounds.Left, e.Bounds.Top)
        End If
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnCreateControl()
        On Error Resume Next
        ' Items added before the control is created are kept.
        MyBase.OnCreateControl()
    End Sub

    ''' <summary>
    ''' Required for multiline function
    ''' </summary>
    Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)
        ' WinForms raises this event only when DrawMode is OwnerDrawVariable.
        On Error Resume Next
        If e.Index > -1 And e.Index < Items.Count Then
            Dim sFont As String = Items(e.Index).ToString
            Dim sText() As String = Split(sFont, vbCrLf)
            ' The height comes from the whole text in the control font, so a two-line item is
            ' about twice as tall as a one-line item; CInt rounds the Single, for example 26.6 to
            ' 27.
            Dim stringSize As SizeF = e.Graphics.MeasureString(sFont, Font)
            e.ItemHeight = CInt(stringSize.Height)
        End If
        MyBase.OnMeasureItem(e)
    End Sub

    'Handles themeing etc.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Base painting comes first so the frame drawn below stays on top.
        MyBase.WndProc(m)
        If Not m_Flat Then Return

        Select Case m.Msg

            ' &HF is WM_PAINT; the frame, button and arrow drawn here match FlatCombo.
            Case &HF
                Using g As Graphics = CreateGraphics()
                '//Region of the dropdown button
                Dim buttonRegion As New Rectangle((Width - 20), 0, 19, (Height - 1))
                '//Client edge of the control
                Using windowPen As New Pen(SystemColors.Window, 4), borderPen As New Pen(BorderColor, 2), _
                        thinPen As New Pen(BorderColor, 1), boxBrush As New SolidBrush(BoxColor)
                    g.DrawRectangle(windowPen, ClientRectangle)
                    g.DrawRectangle(borderPen, ClientRectangle)
                    g.FillRectangle(boxBrush, buttonRegion)
                    g.DrawRectangle(thinPen, buttonRegion)
                End Using
                '//Region of arrow
                Using arrow As New GraphicsPath()
                Dim P1 As PointF = New PointF(Width - 13, (Height - 5) / 2)
                Dim P2 As PointF = New PointF(Width - 6, (Height - 5) / 2)
                Dim P3 As PointF = New PointF(Width - 9, (Height + 2) / 2)
                arrow.AddLine(P1, P2)
                arrow.AddLine(P2, P3)
                g.SmoothingMode = SmoothingMode.HighQuality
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
        ' While the control is focused the highlight colors stay; OnLostFocus restores the rest
        ' pair.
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
