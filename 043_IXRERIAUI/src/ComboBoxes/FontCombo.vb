' Lists every installed font family and draws each name in its own typeface at 8 points. The list
' is filled when the control is created. OnDrawItem builds a font for each item every time it
' draws, and CurrentFont builds one for whatever name is shown. Both pick the first available
' style from regular, then italic, then bold. The flat frame, its colors and the mouse and focus
' handlers work as in the other combo boxes here, with WndProc repainting after each paint
' message.
#Region "Imports"
Imports System.ComponentModel
Imports System.Management
Imports System.Drawing.Drawing2D

#End Region  'Imports

Namespace ComboBoxes

''' <summary>
''' Combobox of font names
''' Drawn in actual fonts
''' </summary>
Public Class FontCombo
    Inherits System.Windows.Forms.ComboBox

    Private m_Flat As Boolean = False
    Private BorderColor As Color = SystemColors.Window
    Private BoxColor As Color = SystemColors.Control

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        MyBase.DrawMode = DrawMode.OwnerDrawFixed
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        ' The wider list leaves room for long family names, and the fixed Arial 8.25 font set
        ' below is used for any name that cannot be drawn in its own face.
        MyBase.DropDownWidth = 300
        MyBase.Font = New Font("Arial", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        MyBase.ItemHeight = 16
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
    ''' warning: Threats like a property
    ''' </summary>
    Public ReadOnly Property CurrentFont() As Font
        Get
            ' Because errors are skipped, a Text that names no installed family makes every later
            ' step fail, so the property returns Nothing instead of throwing.
            On Error Resume Next
            Dim sFontName As String 'font format
            Dim fanFont, newFont As Font
            Dim ffFont As FontFamily
            sFontName = MyBase.Text
            ffFont = New FontFamily(sFontName)
            ' Styles are tried in order: regular, then italic, then bold; a family with only bold
            ' fails the first two checks and ends at bold. Each read creates a new Font that the
            ' control does not keep.
            Dim fsStyle As FontStyle = 0 '//regular
            If Not ffFont.IsStyleAvailable(fsStyle) Then
                fsStyle = FontStyle.Italic
            End If
            If Not ffFont.IsStyleAvailable(fsStyle) Then
                fsStyle = FontStyle.Bold
            End If
            newFont = New Font(ffFont, 8, fsStyle)
            fanFont = newFont
            ffFont.Dispose()
            Return fanFont
        End Get
    End Property

    Private Sub LoadFonts()
        Items.Clear()
        Dim fnt As FontFamily
        ' Items hold only the family names as strings; the FontFamily objects are not kept, so
        ' OnDrawItem recreates them from the name.
        For Each fnt In System.Drawing.FontFamily.Families
            Me.Items.Add(fnt.Name)
        Next
    End Sub

    ''' <summary>
    ''' Applied corresponding font to items
    ''' 'Regular' version
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        On Error Resume Next
        If e.Index > -1 And e.Index < Items.Count Then
            Dim sFont As String = Items(e.Index).ToString
            Dim family As FontFamily = New FontFamily(sFont)
            Dim style As FontStyle = 0
            ' 2 and 1 are the Italic and Bold flag values, giving the same fallback order as
            ' CurrentFont.
            If Not family.IsStyleAvailable(style) Then style = 2
            If Not family.IsStyleAvailable(style) Then style = 1
            Dim fnt As Font = New Font(family, 8, style)
            'Do the highlight thingy
            If InStr(1, e.State.ToString.ToLower, "selected") > 0 Then
                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            Else
                e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
            End If
            ' If none of the three styles exists, the name is drawn in the control's own Arial
            ' font instead.
            If family.IsStyleAvailable(style) Then
                e.Graphics.DrawString(sFont, fnt, SystemBrushes.WindowText, e.Bounds.Left, e.Bounds.Top)
            Else
                e.Graphics.DrawString(sFont, Font, SystemBrushes.WindowText, e.Bounds.Left, e.Bounds.Top)
            End If
            ' The family and font are created for each draw and disposed here, so nothing is
            ' cached between paints.
            family.Dispose()
            fnt.Dispose()
            ' Under On Error Resume Next a failing step is skipped, and the base handler is raised
            ' only for in-range items.
            MyBase.OnDrawItem(e)
        End If
    End Sub

    Protected Overrides Sub OnCreateControl()
        ' Filling happens at creation time, after the constructor, and LoadFonts clears Items
        ' first so a repeated call does not duplicate names.
        LoadFonts()
    End Sub

    'Handles themeing etc.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' The frame, button and arrow drawing that follows matches FlatCombo and uses the same
        ' hover colors.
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
        ' A focused control keeps its highlight; OnLostFocus resets it.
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
        ' Hover repeats the mouse-enter colors, so the highlight returns if another handler
        ' cleared it while the pointer stayed over the control.
        If Not m_flat Then Return
        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Me.Invalidate()
    End Sub

End Class

End Namespace
