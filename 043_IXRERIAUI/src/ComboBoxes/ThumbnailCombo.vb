' Lists the image files of one folder in a combo box and draws each entry as a scaled preview of
' that file, with an optional flat look painted over the standard control. Setting Directory or
' Filter refills the list with full file paths through FillFiles. MeasureItem gives every entry
' the ThumbHeight, and DrawItem loads the file at that path, shrinks it with ImageResize and
' centres it on the item background. When Flat is on, WndProc repaints the border, box and arrow
' after the base painting. It uses two colours that the focus and mouse handlers switch before
' invalidating.
Imports System.IO
Namespace ComboBoxes
Public Class ThumbnailCombo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawVariable
    End Sub

    Private varDirectory As String
    Dim varThumbHeight As Integer = 100
    Dim varFilter As String = "*.jpg"
    Dim m_Flat As Boolean = False

    Public Property Flat() As Boolean
        Get
            Return m_Flat
        End Get
        Set(ByVal Value As Boolean)
            m_Flat = Value
            ' Invalidate forces a repaint, so WndProc starts or stops drawing the flat frame at
            ' once.
            Invalidate()
        End Set
    End Property

    Property Directory() As String
        Get
            Return varDirectory
        End Get
        Set(ByVal Value As String)
            varDirectory = Value

            ' An empty or Nothing value is stored but leaves the current items untouched, since VB
            ' compares Nothing as equal to "".
            If Not varDirectory = "" Then
                ' Normalises separators and ensures a trailing backslash, so "C:/pics" becomes
                ' "C:\pics\".
                varDirectory = varDirectory.Replace("/", "\")
                If Not Mid(varDirectory, varDirectory.Length, 1) = "\" Then
                    varDirectory = varDirectory + "\"
                End If

                FillFiles()
            End If
        End Set
    End Property

    Property Filter() As String
        Get
            Return varFilter
        End Get
        Set(ByVal Value As String)
            varFilter = Value

            ' Before a Directory is set this refill does nothing, because FillFiles exits on an
            ' empty directory.
            FillFiles()
        End Set
    End Property

    Property ThumbHeight() As Integer
        Get
            Return varThumbHeight
        End Get
        Set(ByVal Value As Integer)
            ' Only MeasureItem reads this value; setting it neither refills nor invalidates the
            ' list.
            varThumbHeight = Value
        End Set
    End Property

    Private Sub FillFiles()
        ' An empty filter falls back to "*.jpg" and is saved back into the field.
        If varFilter = "" Then varFilter = "*.jpg"
        If varDirectory = "" Then Exit Sub

        Dim myDir As New DirectoryInfo(varDirectory)
        ' A missing folder keeps the previous items rather than clearing them.
        If myDir.Exists = False Then Exit Sub

        Dim dirs As FileInfo() = myDir.GetFiles(varFilter)

        ' BeginUpdate and EndUpdate hold off redrawing while the list is cleared and refilled;
        ' each item is a full path, which DrawItem later opens.
        BeginUpdate()
        Items.Clear()

        For Each FileItem As FileInfo In dirs
            Items.Add(FileItem.FullName)
        Next

        EndUpdate()
    End Sub

    Private Sub ThumbnailList_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        If e.Index > -1 And e.Index < Items.Count Then
            Dim ItemImage As Bitmap = New Bitmap(e.Bounds.Width, e.Bounds.Height)

            Dim roffset As Integer = 0
            Dim coffset As Integer = 0
            Dim g As Graphics = Graphics.FromImage(ItemImage)

            ' DrawItemState is a flags enum, so its text, such as "Selected, Focus", is searched
            ' for the selected flag.
            If InStr(1, e.State.ToString().ToLower(), "selected") > 0 Then
                g.FillRectangle(SystemBrushes.Highlight, 0, 0, ItemImage.Width, ItemImage.Height)
            Else
                g.FillRectangle(SystemBrushes.Window, 0, 0, ItemImage.Width, ItemImage.Height)
            End If
            g.DrawRectangle(SystemPens.Control, 0, 0, ItemImage.Width, ItemImage.Height)

            Dim FullImage As Image = Nothing
            Try
                ' The image is loaded from disk again on every draw of this item.
                FullImage = Image.FromFile(Items(e.Index).ToString)
            Catch ex As Exception
                ' A file that is not a valid image is drawn as an empty item.
                e.Graphics.DrawImage(ItemImage, e.Bounds.Left, e.Bounds.Top)
                g.Dispose()
                ItemImage.Dispose()
                Exit Sub
            End Try

            Dim wid As Integer = FullImage.Width
            Dim hei As Integer = FullImage.Height

            ' Leaves a 6-pixel vertical margin; wid and hei come back as the fitted size.
            ImageResize(wid, hei, ItemImage.Width, ItemImage.Height - 6)

            Dim Thumb As New Bitmap(wid, hei)

            ' Centres the picture: for a 200x100 item and a 125x94 fit, roffset is 50-47=3, and
            ' coffset is 100-62.5, which rounds to 38.
            roffset += ItemImage.Height / 2 - Thumb.Height / 2
            coffset += ItemImage.Width / 2 - Thumb.Width / 2

            Dim CallBack As Image.GetThumbnailImageAbort = _
               New Image.GetThumbnailImageAbort(AddressOf CallbackAbort)
            FullImage.GetThumbnailImage(wid, hei, CallBack, IntPtr.Zero).Dispose()

            g.DrawImage(FullImage, coffset, roffset - 0, wid, hei)

            e.Graphics.DrawImage(ItemImage, e.Bounds.Left, e.Bounds.Top)

            g.Dispose()
            ItemImage.Dispose()
            FullImage.Dispose()
            Thumb.Dispose()
        End If
    End Sub

    Private Function CallbackAbort() As Boolean
    End Function

    ''' <summary>
    ''' Shrinks the size in place to fit the box while keeping the aspect ratio, width first and
    ''' then height, and never enlarges it. For example, 800x600 into 200x94 gives 200x150, then
    ''' 125x94 (200*94/150 = 125.33, rounded).
    ''' </summary>
    Private Sub ImageResize(ByRef imageWidth As Integer, ByRef imageHeight As Integer, ByVal maxWidth As Integer, ByVal maxHeight As Integer)

        If imageWidth > maxWidth Then
            imageHeight = imageHeight * (maxWidth / imageWidth)
            imageWidth = maxWidth
        End If

        If imageHeight > maxHeight Then
            imageWidth = imageWidth * (maxHeight / imageHeight)
            imageHeight = maxHeight
        End If
    End Sub

    Private Sub ThumbnailList_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles Me.MeasureItem
        If e.Index > -1 And e.Index < Items.Count Then
            ' Every item gets the same height, taken at the time the item is measured.
            e.ItemHeight = varThumbHeight
        End If
    End Sub

    ''' <summary>
    ''' Current flat-style colours: these are the idle values, which the focus and mouse handlers
    ''' switch to ControlDark and Highlight.
    ''' </summary>
    Dim BorderColor As Color = SystemColors.Window, BoxColor As Color = SystemColors.Control

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base paints first, so the flat drawing below lies over the standard look.
        MyBase.WndProc(m)

        If Not m_Flat Then Exit Sub

        Select Case m.Msg
            Case &HF
                Using g As Graphics = Me.CreateGraphics()

                Dim rec As System.Drawing.Rectangle = _
                  New Rectangle(Me.Width - 20, 0, 19, Me.Height - 1)

                Using windowPen As New Pen(SystemColors.Window, 4), borderPen As New Pen(BorderColor, 2), _
                        thinPen As New Pen(BorderColor, 1), boxBrush As New SolidBrush(BoxColor)
                g.DrawRectangle(windowPen, _
                  Me.ClientRectangle)
                g.DrawRectangle(borderPen, _
                  Me.ClientRectangle)

                g.FillRectangle(boxBrush, rec)
                g.DrawRectangle(thinPen, rec)
                End Using

                'paint the arrow with a path fill 
                Using GraphPath As New Drawing2D.GraphicsPath
                Dim pointF1, pointF2, pointF3 As PointF

                ' The three points form a small downward triangle near the right edge, centred
                ' vertically; for a 21-pixel-high control the top edge is at y 8 and the tip at
                ' 11.5.
                pointF1 = New PointF(Me.Width - 13, (Me.Height - 5) / 2)
                pointF2 = New PointF(Me.Width - 6, (Me.Height - 5) / 2)
                pointF3 = New PointF(Me.Width - 9, (Me.Height + 2) / 2)
                GraphPath.AddLine(pointF1, pointF2)
                GraphPath.AddLine(pointF2, pointF3)

                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                ' While the list is open, the arrow is drawn in the highlight-text colour.
                If Me.DroppedDown Then
                    g.FillPath(SystemBrushes.HighlightText, GraphPath)
                Else
                    g.FillPath(SystemBrushes.ControlText, GraphPath)
                End If
                End Using
                End Using
            Case Else

        End Select
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)

        If Not m_Flat Then Exit Sub

        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)

        ' Focus keeps the highlighted colours until OnLostFocus resets them.
        If Me.Focused Then Exit Sub
        If Not m_Flat Then Exit Sub

        BorderColor = SystemColors.Window
        BoxColor = SystemColors.Control
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)

        If Not m_Flat Then Exit Sub

        BorderColor = SystemColors.Window
        BoxColor = SystemColors.Control
        Invalidate()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)

        If Not m_Flat Then Exit Sub

        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        MyBase.OnMouseHover(e)

        If Not m_Flat Then Exit Sub

        BorderColor = SystemColors.ControlDark
        BoxColor = SystemColors.Highlight
        Invalidate()
    End Sub

End Class
End Namespace
