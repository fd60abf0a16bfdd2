' Stand-in for Xceed.Grid.Reporting (the report part of Xceed Grid for .NET): the types that 025's
' HeaderFooter uses, and GenerateReportForm, which 009 opens to print a grid: a print preview of the
' grid's visible columns and sorted rows, page after page.
Imports System.Drawing.Printing

Namespace Xceed.Grid.Reporting
    Public Enum ImageStyle
        Stretch
        Center
        Tile
    End Enum

    Public Enum VerticalAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    ''' <summary>The left, centre or right part of a report header or footer.</summary>
    Public Class HeaderFooterElement
        Public Property Text As String = ""
    End Class

    ''' <summary>A border line of a report section; each setting counts as defined once it is set.</summary>
    Public Class ReportLine
        Private m_dashStyle As Drawing2D.DashStyle?
        Private m_foreColor As Color?
        Private m_thickness As Integer?
        Public Property DashStyle As Drawing2D.DashStyle
            Get
                Return m_dashStyle.GetValueOrDefault()
            End Get
            Set(ByVal value As Drawing2D.DashStyle)
                m_dashStyle = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return m_foreColor.GetValueOrDefault(Color.Empty)
            End Get
            Set(ByVal value As Color)
                m_foreColor = value
            End Set
        End Property
        Public Property Thickness As Integer
            Get
                Return m_thickness.GetValueOrDefault()
            End Get
            Set(ByVal value As Integer)
                m_thickness = value
            End Set
        End Property
        <Browsable(False)> Public ReadOnly Property IsDashStyleDefined As Boolean
            Get
                Return m_dashStyle.HasValue
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property IsForeColorDefined As Boolean
            Get
                Return m_foreColor.HasValue
            End Get
        End Property
        <Browsable(False)> Public ReadOnly Property IsThicknessDefined As Boolean
            Get
                Return m_thickness.HasValue
            End Get
        End Property
    End Class

    Public Class ReportLineConverter
        Inherits ExpandableObjectConverter
    End Class

    ''' <summary>Shows a print preview of a grid and prints it.</summary>
    Public Class GenerateReportForm
        Inherits Form
        Private ReadOnly m_grid As GridControl
        Private ReadOnly m_document As New PrintDocument()
        Private m_next As Integer

        Public Sub New(ByVal grid As GridControl)
            m_grid = grid
            Text = If(String.IsNullOrEmpty(grid.Title), "Report", grid.Title)
            Size = New Size(800, 600)
            Dim preview As New PrintPreviewControl() With {.Dock = DockStyle.Fill, .Document = m_document}
            Dim print As New Button() With {.Text = "Print", .Dock = DockStyle.Top}
            AddHandler print.Click, Sub() m_document.Print()
            Controls.Add(preview)
            Controls.Add(print)
            AddHandler m_document.BeginPrint, Sub() m_next = 0
            AddHandler m_document.PrintPage, AddressOf PrintPage
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim cols As New List(Of Column)
            For Each c As Column In m_grid.Columns
                If c.Visible Then cols.Add(c)
            Next
            Dim font As Font = m_grid.Font
            Dim lineHeight As Single = font.GetHeight(e.Graphics) + 4
            Dim x0 As Single = e.MarginBounds.Left, y As Single = e.MarginBounds.Top
            Dim width As Single = e.MarginBounds.Width / Math.Max(cols.Count, 1)
            Using bold As New Font(font, FontStyle.Bold)
                For i As Integer = 0 To cols.Count - 1
                    e.Graphics.DrawString(cols(i).Title, bold, Brushes.Black, New RectangleF(x0 + i * width, y, width, lineHeight))
                Next
            End Using
            y += lineHeight
            Dim rows As List(Of DataRow) = m_grid.GetSortedDataRows(True)
            While m_next < rows.Count AndAlso y + lineHeight <= e.MarginBounds.Bottom
                For i As Integer = 0 To cols.Count - 1
                    Dim cell As Cell = rows(m_next).Cells(cols(i))
                    Dim text As String = If(cell Is Nothing, "", cell.ToString())
                    e.Graphics.DrawString(text, font, Brushes.Black, New RectangleF(x0 + i * width, y, width, lineHeight))
                Next
                y += lineHeight
                m_next += 1
            End While
            e.HasMorePages = m_next < rows.Count
        End Sub
    End Class
End Namespace

Namespace Xceed.Grid.Reporting.Design
    ''' <summary>Whether an end user sees the property in the report designer.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class EndUserBrowsableAttribute
        Inherits Attribute
        Public Sub New(ByVal browsable As Boolean)
            Me.Browsable = browsable
        End Sub
        Public ReadOnly Property Browsable As Boolean
    End Class

    ''' <summary>The name under which an end user sees the property.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class EndUserDisplayNameAttribute
        Inherits Attribute
        Public Sub New(ByVal displayName As String)
            Me.DisplayName = displayName
        End Sub
        Public ReadOnly Property DisplayName As String
    End Class

    ''' <summary>Wraps a property for end users: its EndUserDisplayName and EndUserBrowsable apply.</summary>
    Public Class EndUserPropertyDescriptor
        Inherits PropertyDescriptor
        Private ReadOnly m_inner As PropertyDescriptor
        Public Sub New(ByVal inner As PropertyDescriptor)
            MyBase.New(inner)
            m_inner = inner
        End Sub
        Public Overrides ReadOnly Property DisplayName As String
            Get
                Dim a As EndUserDisplayNameAttribute = TryCast(m_inner.Attributes(GetType(EndUserDisplayNameAttribute)), EndUserDisplayNameAttribute)
                Return If(a Is Nothing, m_inner.DisplayName, a.DisplayName)
            End Get
        End Property
        Public Overrides ReadOnly Property IsBrowsable As Boolean
            Get
                Dim a As EndUserBrowsableAttribute = TryCast(m_inner.Attributes(GetType(EndUserBrowsableAttribute)), EndUserBrowsableAttribute)
                Return m_inner.IsBrowsable AndAlso (a Is Nothing OrElse a.Browsable)
            End Get
        End Property
        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return m_inner.ComponentType
            End Get
        End Property
        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return m_inner.IsReadOnly
            End Get
        End Property
        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return m_inner.PropertyType
            End Get
        End Property
        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return m_inner.CanResetValue(component)
        End Function
        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return m_inner.GetValue(component)
        End Function
        Public Overrides Sub ResetValue(ByVal component As Object)
            m_inner.ResetValue(component)
        End Sub
        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            m_inner.SetValue(component, value)
        End Sub
        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return m_inner.ShouldSerializeValue(component)
        End Function
    End Class
End Namespace
