' Formats Excel ranges, borders and sheet direction through xlHost, acting on the current
' selection when no range or address is given. CellFormatting does the core work. Each optional
' argument sets one property. When ByValOnly is omitted, every property not passed is reset to a
' default. Any non-Nothing ByValOnly, even False, leaves those properties alone. Header_formating
' and Column_formating are presets over CellFormatting, and Column_formating then calls Align to
' restyle the selection's alignment.
Imports IXRERIA.Logs.Msg
Imports IXRERIA.xlTIKaddin12.Globals_Renamed
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Constants = Microsoft.Office.Interop.Excel.Constants

Module TikFormats

    Public Sub Header_formating()
        ' Passing ByValOnly keeps the number format, wrap, shrink and pattern colour as they are;
        ' only the font, the alignment and the interior colour index and pattern change.
        CellFormatting(ByValOnly:=True, Fsize:=10, FName:=xlHost.StandardFont, FColor:=1, _
                        FStyle:="Bold", VAlign:=Constants.xlBottom, _
                        HAlign:=Constants.xlCenter, ReadOrder:=Constants.xlContext, _
                        IntColor:=39, IntPat:=Constants.xlBoth)
    End Sub

    ''' <summary>
    ''' For example, CellFormatting(Fsize:=12) sets size 12 but, with ByValOnly omitted, also resets
    ''' the number format to General, the alignment to bottom/right, the font to regular automatic
    ''' colour and the interior to no colour.
    ''' </summary>
    Public Sub CellFormatting(Optional obj As Excel.Range = Nothing, Optional ByValOnly As Object = Nothing,
                              Optional NumForm As Object = Nothing, Optional Fsize As Object = Nothing,
                              Optional FName As Object = Nothing, Optional FColor As Object = Nothing,
                              Optional FStyle As Object = Nothing, Optional Wrap As Object = Nothing,
                              Optional Shrink As Object = Nothing, Optional ReadOrder As Object = Nothing,
                              Optional HAlign As Object = Nothing, Optional VAlign As Object = Nothing,
                              Optional IntColor As Object = Nothing, Optional IntPat As Object = Nothing,
                              Optional IntPatCol As Object = Nothing, Optional IntPatternColorIndex As Object = Nothing,
                              Optional IntColorNew As Object = Nothing, Optional TintAndShade As Object = Nothing,
                              Optional PatternTintAndShade As Object = Nothing)

        If obj Is Nothing Then obj = xlHost.Selection

        With obj
            If Not IsNothing(NumForm) Then .NumberFormat = NumForm _
            Else If IsNothing(ByValOnly) Then .NumberFormat = "General"

            ' Wrap and shrink-to-fit exclude each other, so setting one first turns the other off.
            If Not IsNothing(Wrap) Then .ShrinkToFit = False : .WrapText = Wrap _
            Else If IsNothing(ByValOnly) Then .WrapText = False

            ' Runs after the Wrap step, so passing both Wrap:=True and Shrink:=True ends with
            ' WrapText False and ShrinkToFit True.
            If Not IsNothing(Shrink) Then .WrapText = False : .ShrinkToFit = Shrink _
            Else If IsNothing(ByValOnly) Then .ShrinkToFit = False

            If Not IsNothing(ReadOrder) Then .ReadingOrder = CInt(ReadOrder) _
            Else If IsNothing(ByValOnly) Then .ReadingOrder = Constants.xlContext

            If Not IsNothing(VAlign) Then .VerticalAlignment = VAlign _
            Else If IsNothing(ByValOnly) Then .VerticalAlignment = Constants.xlBottom

            If Not IsNothing(HAlign) Then .HorizontalAlignment = HAlign _
            Else If IsNothing(ByValOnly) Then .HorizontalAlignment = XlHAlign.xlHAlignRight

            ' Orientation here, and shadow and strikethrough below, are reset on every call, even
            ' when ByValOnly is given.
            .Orientation = XlOrientation.xlHorizontal

            With .Font
                If Not IsNothing(FName) Then .Name = FName _
                Else If IsNothing(ByValOnly) Then .Name = xlHost.StandardFont

                If Not IsNothing(Fsize) Then .Size = Fsize _
                Else If IsNothing(ByValOnly) Then .Size = 10

                If Not IsNothing(FColor) Then .ColorIndex = FColor _
                Else If IsNothing(ByValOnly) Then .ColorIndex = Constants.xlAutomatic

                If Not IsNothing(FStyle) Then .FontStyle = FStyle _
                Else If IsNothing(ByValOnly) Then .FontStyle = "Regular"

                .Shadow = False
                .Strikethrough = False
            End With

            With .Interior
                ' These four settings have no defaults, and later steps can overwrite them. The
                ' ColorIndex step replaces Color, and the final PatternColorIndex step replaces
                ' this one. IntColorNew and IntPatternColorIndex therefore only last when
                ' ByValOnly is given and IntColor or IntPatCol is omitted.
                If Not IsNothing(IntPatternColorIndex) Then .PatternColorIndex = IntPatternColorIndex

                If Not IsNothing(IntColorNew) Then .Color = IntColorNew

                If Not IsNothing(TintAndShade) Then .TintAndShade = TintAndShade

                If Not IsNothing(PatternTintAndShade) Then .PatternTintAndShade = PatternTintAndShade

                If Not IsNothing(IntColor) Then .ColorIndex = IntColor _
                Else If IsNothing(ByValOnly) Then .ColorIndex = Constants.xlNone

                If Not IsNothing(IntPat) Then .Pattern = IntPat _
                Else If IsNothing(ByValOnly) Then .Pattern = Constants.xlAutomatic

                If Not IsNothing(IntPatCol) Then .PatternColorIndex = IntPatCol _
                Else If IsNothing(ByValOnly) Then .PatternColorIndex = Constants.xlAutomatic
            End With
        End With
    End Sub

    Public Sub Column_formating()
        Dim Align_ As Object

        ' Align then sets the horizontal alignment to xlBoth and also resets vertical alignment,
        ' wrap, orientation and reading order.
        CellFormatting(ByValOnly:=True, Fsize:=10, FName:=xlHost.StandardFont, FStyle:="regular",
                        IntColor:=34, IntPat:=Constants.xlBoth)
        Align_ = "C"
        Align(Align_)
    End Sub

    ''' <summary>
    ''' The letter is upper-cased first: "C" gives xlBoth, "L" left and "M" center, and any other
    ''' value gives right. It acts on the selection, never on a passed range.
    ''' </summary>
    Public Sub Align(Optional ByRef Direction As Object = Nothing)
        Select Case UCase(Direction)
            Case "C" : xlHost.Selection.HorizontalAlignment = Constants.xlBoth
            Case "L" : xlHost.Selection.HorizontalAlignment = Constants.xlLeft
            Case "M" : xlHost.Selection.HorizontalAlignment = Constants.xlCenter
            Case Else : xlHost.Selection.HorizontalAlignment = Constants.xlRight
        End Select

        With xlHost.Selection
            .VerticalAlignment = Constants.xlBottom
            .WrapText = False
            .Orientation = XlOrientation.xlHorizontal
            .ReadingOrder = Constants.xlContext
        End With
    End Sub

    ''' <summary>
    ''' Clears the left, right, top and bottom lines before BorderAround draws a thin
    ''' automatic-colour frame around the range.
    ''' </summary>
    Public Sub Out_line_only(Optional obj As Excel.Range = Nothing)

        If obj Is Nothing Then obj = xlHost.Selection

        With obj
            .Borders(Constants.xlLeft).LineStyle = Constants.xlNone
            .Borders(Constants.xlRight).LineStyle = Constants.xlNone
            .Borders(Constants.xlTop).LineStyle = Constants.xlNone
            .Borders(Constants.xlBottom).LineStyle = Constants.xlNone
            .BorderAround(
                Weight:=XlBorderWeight.xlThin,
                ColorIndex:=XlColorIndex.xlColorIndexAutomatic
            )
        End With
    End Sub

    ''' <summary>
    ''' Adrs is an address for xlHost.Range, or Nothing for the selection. Each call styles one
    ''' border position, with the same ByValOnly rule as CellFormatting.
    ''' </summary>
    Public Sub MakeBorder(Optional ByRef Adrs As Object = Nothing, Optional ByRef ByValOnly As Object = Nothing,
                          Optional ByRef LPlace As Object = Nothing, Optional ByRef LStyle As Object = Nothing,
                          Optional ByRef LColor As Object = Nothing, Optional ByRef LWeight As Object = Nothing)
        Dim Cell As Excel.Range

        If IsNothing(Adrs) Then Cell = xlHost.Selection _
        Else Cell = xlHost.Range(Adrs)

        ' LPlace is ByRef, so a caller's variable holding Nothing comes back set to the bottom
        ' constant.
        If IsNothing(LPlace) Then LPlace = Constants.xlBottom

        With Cell.Borders(LPlace)
            If Not IsNothing(LStyle) Then .LineStyle = LStyle _
            Else If IsNothing(ByValOnly) Then .LineStyle = XlLineStyle.xlContinuous

            If Not IsNothing(LColor) Then .ColorIndex = LColor _
            Else If IsNothing(ByValOnly) Then .ColorIndex = Constants.xlAutomatic

            ' LineStyle is read back after it may have been set, so the weight applies only to a
            ' continuous border. That border may come from LStyle, the default or an existing
            ' line.
            Select Case .LineStyle
                Case XlLineStyle.xlContinuous
                    ' Set the thickness of the border. 
                    If Not IsNothing(LWeight) Then .Weight = LWeight _
                    Else If IsNothing(ByValOnly) Then .Weight = XlBorderWeight.xlThin
            End Select
        End With
    End Sub

    ''' <summary>
    '''     Display Sheet from Right to Left
    ''' </summary>
    Public Sub DisplaySheetRtL()
        ' The outer handler logs errors raised outside the sheet assignment, such as reading
        ' Settings or the left-to-right call.
        Try
            ' ReSharper disable once SwitchStatementMissingSomeCases
            Select Case Settings.UILanguage
                Case MelvoTixSettings.LangId.Hebrew
                    Try
                        xlHost.ActiveSheet.DisplayRightToLeft = True
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                    End Try
                Case Else
                    DisplaySheetLtR()
            End Select
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    '''     Display Sheet from Left to Right
    ''' </summary>
    Public Sub DisplaySheetLtR()
        If xlHost.ActiveSheet.DisplayRightToLeft Then _
            xlHost.ActiveSheet.DisplayRightToLeft = False
    End Sub

    ''' <summary>
    ''' Only the length of Form matters. Code is upper-cased and returned unchanged when it is empty
    ''' or not shorter than Form.
    ''' </summary>
    Public Function Format000(ByRef Code As Object, ByRef Form As String) As Object
        Dim UStr As Object
        Dim Ustrl As Short, Formatl As Short
        UStr = UCase(CStr(Code))
        Ustrl = Len(UStr)
        Formatl = Len(Form)

        If Ustrl = 0 Then Return UStr
        If Ustrl >= Formatl Then Return UStr

        ' Numeric codes get zero-padding: 42 with Form "0000" gives "0042". Non-numeric codes
        ' under three characters get space-padding, so "ab" gives "  AB". Longer ones stay
        ' unpadded, so "abc" with "00000" gives "ABC".
        If IsNumeric(Code) = True Then
            UStr = StrDup(Formatl - Ustrl, "0"c) & UStr
        ElseIf Ustrl < Len("000") Then
            UStr = StrDup(Formatl - Ustrl, " "c) & UStr
        End If

        Return UStr
    End Function
End Module
