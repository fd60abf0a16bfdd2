' Applies Excel cell formatting, built from a long list of optional arguments, to a given range
' or, by default, to the current selection of the shared Excel application. Each argument that is
' passed is applied. Each argument left out is either reset to a fixed default or, when ByValOnly
' is passed, left as it is. Header_formating is the one caller shown here; it uses the keep-as-is
' mode to give headers bold, centred text and a solid fill.
Imports IXRERIA.LANG.Language
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Module ModFormats

    ''' <summary>
    ''' Passing ByValOnly with any value, even False, switches to keep-as-is mode, because the code
    ''' only tests IsNothing; orientation, shadow and strikethrough are set in both modes.
    ''' </summary>
    Friend Sub CellFormatting(vm As ViewModel, Optional ByVal obj As Object = Nothing, Optional ByVal ByValOnly As Object = Nothing, Optional ByVal NumForm As Object = Nothing, _
                                     Optional ByVal Fsize As Object = Nothing, Optional ByVal FName As String = Nothing, _
                                     Optional ByVal FColor As Object = Nothing, Optional ByVal FStyle As Object = Nothing, _
                                     Optional ByVal Wrap As Object = Nothing, Optional ByVal Shrink As Object = Nothing, _
                                     Optional ByVal ReadOrder As Object = Nothing, Optional ByVal HAlign As Object = Nothing, _
                                     Optional ByVal VAlign As Object = Nothing, Optional ByVal IntColor As Object = Nothing, _
                                     Optional ByVal IntPat As Object = Nothing, Optional ByVal IntPatCol As Object = Nothing)


        ' With Resume Next, a property that Excel refuses, or that obj does not have, is skipped,
        ' and formatting continues with the next line.
        On Error Resume Next    '***** Format Contents of Library Cell Location *****
        ' Cell Formatting Macro
        'All arguments are optional


        If IsNothing(vm) Then Return
        ' The application is read from the shared ViewModel.XLApp, not from vm; vm only has to be
        ' non-Nothing.
        Dim xlApp As Excel.Application = ViewModel.XLApp

        If IsNothing(obj) Then obj = xlApp.Selection

        With obj

            If Not IsNothing(NumForm) Then
                .NumberFormat = NumForm
            Else
                If IsNothing(ByValOnly) Then .NumberFormat = "General"
            End If

            ' Wrap and Shrink exclude each other: if both are passed, Shrink is handled later and
            ' sets WrapText back to False, so shrinking wins.
            If Not IsNothing(Wrap) Then
                .ShrinkToFit = False
                .WrapText = Wrap
            Else
                If IsNothing(ByValOnly) Then .WrapText = False
            End If

            If Not IsNothing(Shrink) Then
                .WrapText = False
                .ShrinkToFit = Shrink
            Else
                If IsNothing(ByValOnly) Then
                    .ShrinkToFit = False
                End If
            End If

            If Not IsNothing(ReadOrder) Then
                .ReadingOrder = ReadOrder
            Else
                If IsNothing(ByValOnly) Then .ReadingOrder = Excel.Constants.xlContext
            End If

            If Not IsNothing(VAlign) Then
                .VerticalAlignment = VAlign
            Else
                If IsNothing(ByValOnly) Then .VerticalAlignment = Excel.Constants.xlBottom
            End If

            If Not IsNothing(HAlign) Then
                .HorizontalAlignment = HAlign
            Else
                If IsNothing(ByValOnly) Then .HorizontalAlignment = XlHAlign.xlHAlignRight
            End If


            .Orientation = XlOrientation.xlHorizontal


            'Format Font
            With .Font
                ' The font name has no default, so it changes only when FName is passed.
                If Not IsNothing(FName) Then
                    .Name = FName
                End If

                If Not IsNothing(Fsize) Then
                    .Size = Fsize
                Else
                    If IsNothing(ByValOnly) Then .Size = 10
                End If

                If Not IsNothing(FColor) Then
                    .ColorIndex = FColor
                Else
                    If IsNothing(ByValOnly) Then .ColorIndex = XlColorIndex.xlColorIndexAutomatic
                End If

                If Not IsNothing(FStyle) Then
                    .FontStyle = FStyle
                Else
                    If IsNothing(ByValOnly) Then .FontStyle = "Regular"
                End If

                .Shadow = False
                .Strikethrough = False

            End With 'Font

            'Format Interior
            With .Interior
                If Not IsNothing(IntColor) Then
                    ' Val turns a string or number into a Double before it is assigned, so for
                    ' example "3" becomes 3.
                    .ColorIndex = Val(IntColor)
                Else
                    If IsNothing(ByValOnly) Then .ColorIndex = XlColorIndex.xlColorIndexNone
                End If

                If Not IsNothing(IntPat) Then
                    .Pattern = Val(IntPat)
                Else
                    If IsNothing(ByValOnly) Then .Pattern = XlColorIndex.xlColorIndexAutomatic
                End If

                If Not IsNothing(IntPatCol) Then
                    .PatternColorIndex = Val(IntPatCol)
                Else
                    If IsNothing(ByValOnly) Then .PatternColorIndex = XlColorIndex.xlColorIndexAutomatic
                End If

            End With 'Interior
        End With 'Selection.Cells 'Selection

        Exit Sub
        '*************************************************************
ErrorHandler:
        Call ErrMsg("", "CellFormating", "ModFromats")

    End Sub '*** Cell Formatting Macro

    Friend Sub Header_formating(vm As ViewModel)

        ' ByValOnly is True here, so wrap, shrink-to-fit and number format keep their current
        ' values while font, alignment and fill are set.
        CellFormatting(vm:=vm, FColor:=6, FStyle:="Bold",
                       HAlign:=XlHAlign.xlHAlignCenter, FName:=ViewModel.XLApp.StandardFont, Fsize:=10,
                       VAlign:=XlVAlign.xlVAlignBottom, ByValOnly:=True, IntColor:=5, IntPat:=Excel.XlPattern.xlPatternSolid, ReadOrder:=Excel.Constants.xlContext)
    End Sub
End Module
