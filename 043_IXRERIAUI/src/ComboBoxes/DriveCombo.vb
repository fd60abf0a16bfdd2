' Shows the machine's logical drives in a drop-down list, each drawn with an icon chosen from the
' drive's type. When the control is created, LoadDrives fills Items with the drive roots and turns
' the parallel sDrives array into image indexes. OnDrawItem later reads those indexes using the
' same item index. When Flat is on, WndProc repaints a flat border and drop-down button after
' every paint message. The mouse and focus handlers switch the shared BorderColor and BoxColor
' fields between a rest pair and a highlight pair, then invalidate so the next paint uses them.
#Region "Imports"

Imports System.Management
Imports System.Drawing.Drawing2D
#End Region

Namespace ComboBoxes
''' <summary>
''' A drop down listing of drivenames
''' with images
''' Requires a reference to management.dll
''' </summary>
Public Class DriveCombo
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Holds one entry per item: first the drive root from GetLogicalDrives, then, after
    ''' LoadDrives, that drive's image index as a string, so entry i lines up with Items(i).
    ''' </summary>
    Private sDrives() As String
    Private m_Flat As Boolean = False
    ''' <summary>
    ''' These border and button colors are read by WndProc; they start at the rest pair (Window,
    ''' Control) and the mouse and focus handlers swap them.
    ''' </summary>
    Private BorderColor As Color = SystemColors.Window
    Private BoxColor As Color = SystemColors.Control
    Private m_ShowDrives As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' DropDownList stops the user from typing text, and OwnerDrawFixed sends every item
        ' through OnDrawItem at the fixed 16-pixel height set below.
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        MyBase.DrawMode = DrawMode.OwnerDrawFixed
        MyBase.Items.Clear()
        MyBase.ItemHeight = 16
    End Sub

    Public Property Flat() As Boolean
        Get
            Return m_Flat
        End Get
        Set(ByVal Value As Boolean)
            m_Flat = Value
            ' Invalidating raises a paint message, so WndProc starts or stops drawing the flat
            ' frame at once.
            Me.Invalidate()
        End Set
    End Property

    Private Sub LoadDrives()
        If Not m_ShowDrives Then Return

        Dim i As Integer
        Items.Clear()
        sDrives = System.IO.Directory.GetLogicalDrives
        ' Each drive root is added to Items first, then its slot in sDrives is overwritten with
        ' the image index; for C:\ on a local disk the item shows C:\ and sDrives(i) becomes "1".
        For i = sDrives.GetLowerBound(0) To sDrives.GetUpperBound(0)
            Items.Add(sDrives(i))
            sDrives.SetValue(CStr(DriveImageIndex(sDrives(i))), i)
        Next

    End Sub

    Private Function DriveImageIndex(ByVal driveName As String) As Integer

        ' The A: root returns 0 straight away, without a WMI query.
        If driveName.ToLower = "a:\" Then Return 0
        ' WMI keys logical disks by names such as C: without the backslash, so C:\ becomes C:
        ' before the query.
        If Strings.Right(driveName, 1) = "\" Then driveName = Strings.Left(driveName, Len(driveName) - 1)
        Using disk As New ManagementObject("win32_logicaldisk.deviceid=""" & driveName & """")
        disk.Get()

        ' The returned indexes do not follow the drive type order: CD-ROM gets 2 and network gets
        ' 3, and any other type, such as 0, 1 or 6, falls to 4.
        Select Case CInt(disk("drivetype").ToString)
            Case 2 'floppy
                Return 0
            Case 3 'hard
                Return 1
            Case 4 'network
                Return 3
            Case 5 'cd rom
                Return 2
            Case Else
                Return 4
        End Select
        End Using
    End Function

    ''' <summary>
    ''' Needed to overwrite draw method for now
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Try
            ' Index -1 arrives when there is no item to draw; the range check keeps Items and
            ' sDrives from being read out of bounds.
            If e.Index > -1 And e.Index < Items.Count Then
                Dim fontBrush As New SolidBrush(Color.Black)
                Dim newPen As New Pen(Color.Black)
                Dim rectangle1, rectangle2, rectangle3 As Rectangle
                Dim curText As String = Items(e.Index).ToString
                rectangle1 = e.Bounds
                rectangle2 = New Rectangle(rectangle1.Left + 2, rectangle1.Top + 2, 20, rectangle1.Height - 4)
                ' Worked example with bounds starting at x 0: the image slot spans x 2 to 22, and
                ' the text starts at x 27 and ends 3 pixels short of the right edge.
                rectangle3 = New Rectangle(rectangle2.Right + 5, rectangle1.Top + 2, rectangle1.Right - 3 - (rectangle2.Right + 5), rectangle1.Height - 4)
                'Draw background
                If InStr(1, e.State.ToString.ToLower, "selected") > 0 Then
                    ' The State flags are tested through their text, so any state whose flag list
                    ' includes Selected gets the highlight fill.
                    e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                Else
                    e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
                End If
                'Draw image
                Dim imageIndex As Integer = CInt(sDrives(e.Index))
                ' The image is placed at a fixed x of 5 at the item's top rather than inside
                ' rectangle2; its index comes from the parallel sDrives entry.
                ImageList1.Draw(e.Graphics, New Point(5, e.Bounds.Top), imageIndex)
                'Draw Font
                e.Graphics.DrawString(curText, Font, fontBrush, rectangle3.Left, rectangle3.Top)
                fontBrush.Dispose()
                newPen.Dispose()
            End If

        Catch : End Try
        ' Any error while drawing, such as sDrives not yet being filled, is swallowed, and the
        ' base handler still runs so DrawItem subscribers are raised.
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.Items.Clear()
        ' Drives are listed once the control is created rather than in the constructor, and the
        ' list is cleared first so a repeated creation does not double the entries.
        LoadDrives()
    End Sub

    'Handles themeing etc.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' The base control paints first and the flat frame is drawn over it, so the native border
        ' and button are hidden only while Flat is on.
        MyBase.WndProc(m)
        If Not m_Flat Then Return

        Select Case m.Msg

            ' &HF is WM_PAINT, so the frame is redrawn after each native paint.
            Case &HF
                Dim g As Graphics = CreateGraphics()
                '//Region of the dropdown button
                Dim buttonRegion As New Rectangle((Width - 20), 0, 19, (Height - 1))
                '//Client edge of the control
                Using p As New Pen(SystemColors.Window, 4)
                    g.DrawRectangle(p, ClientRectangle)
                End Using
                Using p As New Pen(BorderColor, 2)
                    g.DrawRectangle(p, ClientRectangle)
                End Using
                Using b As New SolidBrush(BoxColor)
                    g.FillRectangle(b, buttonRegion)
                End Using
                Using p As New Pen(BorderColor, 1)
                    g.DrawRectangle(p, buttonRegion)
                End Using
                '//Region of arrow
                Dim arrow As New GraphicsPath()
                ' Worked example for Height 21: P1 and P2 sit at y 8 and P3 at y 11.5, giving a
                ' downward triangle 7 pixels wide inside the button region.
                Dim P1 As PointF = New PointF(Width - 13, (Height - 5) / 2)
                Dim P2 As PointF = New PointF(Width - 6, (Height - 5) / 2)
                Dim P3 As PointF = New PointF(Width - 9, (Height + 2) / 2)
                arrow.AddLine(P1, P2)
                arrow.AddLine(P2, P3)
                g.SmoothingMode = SmoothingMode.HighQuality
                ' While the list is open the arrow is filled in the highlight text color;
                ' otherwise it uses the normal control text color.
                If MyBase.DroppedDown Then
                    Using b As New SolidBrush(SystemColors.HighlightText)
                        g.FillPath(b, arrow)
                    End Using
                Else
                    Using b As New SolidBrush(SystemColors.ControlText)
                        g.FillPath(b, arrow)
                    End Using
                End If
                arrow.Dispose()
                g.Dispose()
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
        ' Moving the mouse away keeps the highlight while the control has focus; OnLostFocus
        ' restores the rest colors later.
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
        If Not m_Flat Then Return
        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseHover(ByVal e As EventArgs)
        MyBase.OnMouseHover(e)
        If Not m_Flat Then Return
        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Me.Invalidate()
    End Sub
End Class
End Namespace
