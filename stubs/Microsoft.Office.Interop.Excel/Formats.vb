' Stand-in for Excel's interop assembly: cell fonts, fills and borders over ClosedXML styles. Font and
' Characters are 019's declarations, with the members that the code also calls added here.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Interface Font
        Property Bold As Object
        Property Italic As Object
        Property Underline As Object
        Property Strikethrough As Object
        Property Shadow As Object
        Property Name As Object
        Property Size As Object
        Property FontStyle As Object
    End Interface

    Friend Module Colors
        ''' <summary>An OLE colour (&amp;HBBGGRR) as a ClosedXML colour, and back.</summary>
        Function FromOle(v As Object) As XLColor
            Dim n = Convert.ToInt32(v)
            Return XLColor.FromArgb(n And &HFF, (n >> 8) And &HFF, (n >> 16) And &HFF)
        End Function
        Function ToOle(c As XLColor) As Integer
            Try
                Dim col = c.Color
                Return col.R Or (CInt(col.G) << 8) Or (CInt(col.B) << 16)
            Catch ex As Exception
                Return 0
            End Try
        End Function
        Function ToIndex(c As XLColor, none As Integer) As Integer
            If c Is Nothing OrElse c.ColorType <> XLColorType.Indexed Then Return none
            Return c.Indexed
        End Function
    End Module

    Friend Class CellFont
        Implements Font
        Private ReadOnly ws As Worksheet
        Private ReadOnly r As IXLRange
        Friend Sub New(ws As Worksheet, r As IXLRange)
            Me.ws = ws : Me.r = r
        End Sub
        ''' <summary>
        ''' Getters read only the first cell, so a mixed range reports that cell's value, where
        ''' Excel returns Null.
        ''' </summary>
        Private ReadOnly Property F As IXLFont
            Get
                Return r.FirstCell().Style.Font
            End Get
        End Property
        Public Property Color As Object Implements Font.Color
            Get
                Return ToOle(F.FontColor)
            End Get
            Set(value As Object)
                r.Style.Font.FontColor = FromOle(value)
            End Set
        End Property
        Public Property ColorIndex As Object Implements Font.ColorIndex
            Get
                Return ToIndex(F.FontColor, XlColorIndex.xlColorIndexAutomatic)
            End Get
            Set(value As Object)
                Dim i = Convert.ToInt32(value)
                ' Zero or less, xlColorIndexAutomatic included, leaves the colour as it is,
                ' whereas Excel resets the font to its automatic colour for that value.
                If i > 0 Then r.Style.Font.FontColor = XLColor.FromIndex(i)
            End Set
        End Property
        Public Property Bold As Object Implements Font.Bold
            Get
                Return F.Bold
            End Get
            Set(value As Object)
                r.Style.Font.Bold = CBool(value)
            End Set
        End Property
        Public Property Italic As Object Implements Font.Italic
            Get
                Return F.Italic
            End Get
            Set(value As Object)
                r.Style.Font.Italic = CBool(value)
            End Set
        End Property
        Public Property Underline As Object Implements Font.Underline
            Get
                ' Only None and Single are told apart here. Other ClosedXML underlines read as
                ' single, and setting xlUnderlineStyleDouble removes the underline, unlike Excel.
                Return If(F.Underline = XLFontUnderlineValues.None, XlUnderlineStyle.xlUnderlineStyleNone, XlUnderlineStyle.xlUnderlineStyleSingle)
            End Get
            Set(value As Object)
                Dim isOn = TypeOf value Is Boolean AndAlso CBool(value) OrElse (Not TypeOf value Is Boolean AndAlso Convert.ToInt32(value) = XlUnderlineStyle.xlUnderlineStyleSingle)
                r.Style.Font.Underline = If(isOn, XLFontUnderlineValues.Single, XLFontUnderlineValues.None)
            End Set
        End Property
        Public Property Strikethrough As Object Implements Font.Strikethrough
            Get
                Return F.Strikethrough
            End Get
            Set(value As Object)
                r.Style.Font.Strikethrough = CBool(value)
            End Set
        End Property
        Public Property Shadow As Object Implements Font.Shadow
            Get
                Return F.Shadow
            End Get
            Set(value As Object)
                r.Style.Font.Shadow = CBool(value)
            End Set
        End Property
        Public Property Name As Object Implements Font.Name
            Get
                Return F.FontName
            End Get
            Set(value As Object)
                r.Style.Font.FontName = CStr(value)
            End Set
        End Property
        Public Property Size As Object Implements Font.Size
            Get
                Return F.FontSize
            End Get
            Set(value As Object)
                r.Style.Font.FontSize = Convert.ToDouble(value)
            End Set
        End Property
        ''' <summary>"Regular", "Bold", "Italic" or "Bold Italic".</summary>
        Public Property FontStyle As Object Implements Font.FontStyle
            Get
                Dim s = (If(F.Bold, "Bold ", "") & If(F.Italic, "Italic", "")).Trim()
                Return If(s = "", "Regular", s)
            End Get
            Set(value As Object)
                Dim s = CStr(value)
                r.Style.Font.Bold = s.IndexOf("Bold", StringComparison.OrdinalIgnoreCase) >= 0
                r.Style.Font.Italic = s.IndexOf("Italic", StringComparison.OrdinalIgnoreCase) >= 0
            End Set
        End Property
    End Class

    Friend Class CellCharacters
        Implements Characters
        Private ReadOnly f As Font
        Friend Sub New(f As Font)
            Me.f = f
        End Sub
        Public ReadOnly Property Font As Font Implements Characters.Font
            Get
                Return f
            End Get
        End Property
    End Class

    Public Class Interior
        Private ReadOnly r As IXLRange
        Friend Sub New(r As IXLRange)
            Me.r = r
        End Sub
        Private ReadOnly Property Fill As IXLFill
            Get
                Return r.FirstCell().Style.Fill
            End Get
        End Property
        Public Property ColorIndex As Object
            Get
                If Fill.PatternType = XLFillPatternValues.None Then Return XlColorIndex.xlColorIndexNone
                Return ToIndex(Fill.BackgroundColor, XlColorIndex.xlColorIndexAutomatic)
            End Get
            Set(value As Object)
                Dim i = Convert.ToInt32(value)
                If i = XlColorIndex.xlColorIndexNone OrElse i = Constants.xlNone Then
                    r.Style.Fill.PatternType = XLFillPatternValues.None
                ElseIf i > 0 Then
                    r.Style.Fill.BackgroundColor = XLColor.FromIndex(i)
                End If
            End Set
        End Property
        Public Property Color As Object
            Get
                Return ToOle(Fill.BackgroundColor)
            End Get
            Set(value As Object)
                r.Style.Fill.BackgroundColor = FromOle(value)
            End Set
        End Property
        ''' <summary>
        ''' Other ClosedXML patterns read as solid. Every Excel pattern but none and gray 8, such as
        ''' xlPatternChecker, is written as solid, while Excel keeps each pattern.
        ''' </summary>
        Public Property Pattern As Object
            Get
                Select Case Fill.PatternType
                    Case XLFillPatternValues.None : Return XlPattern.xlPatternNone
                    Case XLFillPatternValues.Gray0625 : Return XlPattern.xlPatternGray8
                End Select
                Return XlPattern.xlPatternSolid
            End Get
            Set(value As Object)
                Select Case Convert.ToInt32(value)
                    Case XlPattern.xlPatternNone : r.Style.Fill.PatternType = XLFillPatternValues.None
                    Case XlPattern.xlPatternGray8 : r.Style.Fill.PatternType = XLFillPatternValues.Gray0625
                    Case Else : r.Style.Fill.PatternType = XLFillPatternValues.Solid
                End Select
            End Set
        End Property
        Public Property PatternColorIndex As Object
            Get
                Return ToIndex(Fill.PatternColor, XlColorIndex.xlColorIndexAutomatic)
            End Get
            Set(value As Object)
                Dim i = Convert.ToInt32(value)
                If i > 0 Then r.Style.Fill.PatternColor = XLColor.FromIndex(i)
            End Set
        End Property
        ''' <summary>
        ''' Both tints are stored only, so unlike Excel neither one changes the fill.
        ''' </summary>
        Public Property TintAndShade As Object = 0
        Public Property PatternTintAndShade As Object = 0
    End Class

    ''' <summary>One border of a range (Index is an XlBordersIndex or the xlLeft/xlTop/... constants), or all
    ''' of them (Index 0).</summary>
    Public Class Borders
        Private ReadOnly r As IXLRange
        Private ReadOnly index As Integer
        Friend Sub New(r As IXLRange, index As Integer)
            Me.r = r : Me.index = index
        End Sub
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Borders
            Get
                Return New Borders(r, Index)
            End Get
        End Property
        Private Sub Apply(style As XLBorderStyleValues)
            Dim b = r.Style.Border
            Select Case index
                Case XlBordersIndex.xlEdgeLeft, Constants.xlLeft : b.LeftBorder = style
                Case XlBordersIndex.xlEdgeTop, Constants.xlTop : b.TopBorder = style
                Case XlBordersIndex.xlEdgeBottom, Constants.xlBottom : b.BottomBorder = style
                Case XlBordersIndex.xlEdgeRight, Constants.xlRight : b.RightBorder = style
                ' ClosedXML has one InsideBorder, so either inside index sets both inside
                ' directions, which Excel keeps apart.
                Case XlBordersIndex.xlInsideVertical : b.InsideBorder = style
                Case XlBordersIndex.xlInsideHorizontal : b.InsideBorder = style
                Case XlBordersIndex.xlDiagonalDown : b.DiagonalBorder = style : b.DiagonalDown = style <> XLBorderStyleValues.None
                Case XlBordersIndex.xlDiagonalUp : b.DiagonalBorder = style : b.DiagonalUp = style <> XLBorderStyleValues.None
                Case Else : b.OutsideBorder = style : b.InsideBorder = style
            End Select
        End Sub
        Private Function Current() As XLBorderStyleValues
            Dim b = r.FirstCell().Style.Border
            Select Case index
                Case XlBordersIndex.xlEdgeLeft, Constants.xlLeft : Return b.LeftBorder
                Case XlBordersIndex.xlEdgeTop, Constants.xlTop : Return b.TopBorder
                Case XlBordersIndex.xlEdgeRight, Constants.xlRight : Return b.RightBorder
                Case XlBordersIndex.xlDiagonalDown, XlBordersIndex.xlDiagonalUp : Return b.DiagonalBorder
            End Select
            Return b.BottomBorder
        End Function
        Private lineStyleValue As Object
        ''' <summary>
        ''' LineStyle and Weight are kept on this object, and Item makes a new one on each call. A
        ''' fresh object therefore reads xlThin whatever the cell has, while Excel reads the cell.
        ''' </summary>
        Private weightValue As Object = XlBorderWeight.xlThin
        Public Property LineStyle As Object
            Get
                If Current() = XLBorderStyleValues.None Then Return XlLineStyle.xlLineStyleNone
                Return If(lineStyleValue, XlLineStyle.xlContinuous)
            End Get
            Set(value As Object)
                lineStyleValue = value
                Apply(StyleOf(Convert.ToInt32(value), Convert.ToInt32(weightValue)))
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return weightValue
            End Get
            Set(value As Object)
                weightValue = value
                If Current() <> XLBorderStyleValues.None Then Apply(StyleOf(Convert.ToInt32(If(lineStyleValue, XlLineStyle.xlContinuous)), Convert.ToInt32(value)))
            End Set
        End Property
        ''' <summary>
        ''' These are stored only: unlike Excel, border colour and tint never reach the cells.
        ''' </summary>
        Public Property ColorIndex As Object = XlColorIndex.xlColorIndexAutomatic
        Public Property Color As Object = 0
        Public Property TintAndShade As Object = 0
        Private Shared Function StyleOf(line As Integer, weight As Integer) As XLBorderStyleValues
            Select Case line
                Case XlLineStyle.xlLineStyleNone : Return XLBorderStyleValues.None
                Case XlLineStyle.xlDash : Return XLBorderStyleValues.Dashed
                Case XlLineStyle.xlDot : Return XLBorderStyleValues.Dotted
                Case XlLineStyle.xlDouble : Return XLBorderStyleValues.Double
            End Select
            Select Case weight
                Case XlBorderWeight.xlHairline : Return XLBorderStyleValues.Hair
                Case XlBorderWeight.xlMedium : Return XLBorderStyleValues.Medium
                Case XlBorderWeight.xlThick : Return XLBorderStyleValues.Thick
            End Select
            Return XLBorderStyleValues.Thin
        End Function
    End Class
End Namespace
