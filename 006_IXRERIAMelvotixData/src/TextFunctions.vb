' Cuts fields out of one input line and passes each field through a chain of named text steps
' looked up in GlobalDI.TUFsTbl. A field is taken either at a fixed character offset and length or
' as the n-th delimiter-separated column. TextParts walks a list of field descriptors and joins
' the trimmed results of TextPart, which extracts one field and hands it to TextFunction when the
' field names a function. TextFunction applies the steps in order; its conditional and CUSTOM
' steps call back into TextPart, DoCol and DoFuncIIF2 to read other columns of the same line, so
' inLine and the global delimiter travel with every call. Column values spliced into CUSTOM
' formulas have interior '-' and '+' swapped for box-drawing look-alikes by ReplaceProblemChars,
' and TextFunction's Finally swaps them back. checksyntax runs a CUSTOM-style formula with fixed
' values in place of real columns.
Option Strict On
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Text
Imports IXRERIA.SHA1Helper
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.LANG

' DAOFunctions calls it as IXRERIA.DataLib.TextFunctions.
Namespace Global.IXRERIA.DataLib
Public Module TextFunctions
    ''' <summary>
    ''' Side for TrimAdv and AddChars. TrimAdv honours all three values, while AddChars pads on the
    ''' left only for Left and pads on the right for both Right and LeftAndRight. Step properties
    ''' reach this type through CType/Val, so 0, 1 and 2 are the stored forms.
    ''' </summary>
    Public Enum SideLR As Byte
        Left = 0
        Right = 1
        LeftAndRight = 2
    End Enum
    ''' <summary>
    ''' Matches COL(n) with any spacing and any letter case; group 2 holds the digits that DoCol
    ''' turns into a column number. Shared by CUSTOM, DoFuncIIF2 and checksyntax, and never
    ''' reassigned here.
    ''' </summary>
    Private refuncCol As New Regex("(COL)\s*\(\s*(\d*)\s*\)", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
#Region "TextParts"

    ''' <summary>
    ''' Builds one output value from several descriptors. It returns "" when TPs is Nothing;
    ''' otherwise it appends each part's trimmed text in list order, with no separator.
    ''' </summary>
    Public Function TextParts(ByVal inLine As String, ByVal TPs As DI_TextFields_Properties, ByVal GlobalDelimiter As String) As String
        If IsNothing(TPs) Then Return ""
        Dim Result As New StringBuilder
        ' The Mandatory flag of the first descriptor is the one handed to every TextPart call.
        Dim wMandatory As Boolean = TPs(0).Mandatory
        For x As Integer = 0 To TPs.Count - 1
            Dim TP As DI_TextField_Properties = TPs(x)
            ' A descriptor whose literal Text is "<-" and whose function name has more than one
            ' character adds no text. Everything accumulated so far goes through
            ' EvaluateFormula.Evaluate, then through that function chain, and the result replaces
            ' the builder. For parts A, B, "<-" with function F, the value becomes F applied to
            ' Evaluate(A & B), and later parts append after it. TP is passed as Nothing, so the
            ' steps see location 0.
            If TP.Text = "<-" And TP.FunctionUserName.Length > 1 Then
                Result = New StringBuilder(TextFunction(EvaluateFormula.Evaluate(Result.ToString), TP.FunctionUserName, "", "", Nothing))
            Else
                ' Each ordinary part is trimmed before it is appended, so padding inside
                ' fixed-width slices does not reach the result.
                Result.Append(Trim(TextPart(inLine, TP, GlobalDelimiter, wMandatory)))
            End If
        Next
        Return Result.ToString
    End Function

    ''' <summary>
    ''' Extracts one field from the first source that applies: a non-empty literal Text, then a
    ''' fixed slice when Length &gt; 0, then a delimiter column when a field or global delimiter
    ''' exists. With none of these, Result stays "" and control falls through to functest. An
    ''' exception is shown through MsgBox, and the value reached so far is returned without the
    ''' function applied.
    ''' </summary>
    Private Function TextPart(ByVal inLine As String, ByVal TP As DI_TextField_Properties, ByVal GlobalDelimiter As String, ByVal Mandatory As Boolean) As String
        Dim Result As String = ""
        Try
            ' Literal text skips all position lookups but still goes through the field's function.
            If TP.Text.Length > 0 Then
                Result = TP.Text
                GoTo functest
            End If
        Catch ex As Exception
            MsgBox(ex)
            Return Result
        End Try
        Try
            If TP.Length > 0 Then
                ' Location is a zero-based character offset while Mid is one-based, hence the +1.
                ' On "ABCDEFGHIJ" with Location 3 and Length 4, Mid(inLine, 4, 4) gives "DEFG";
                ' Location 0 with Length 4 gives "ABCD". Slices that run past the end come back
                ' shorter, not padded.
                If TP.Location = 0 Then
                    Result = Left(inLine, TP.Length)
                Else
                    Result = Mid(inLine, TP.Location + 1, TP.Length)
                End If
                GoTo functest
            ElseIf GlobalDelimiter.Length > 0 OrElse TP.Delimiter.Length > 0 Then
                Dim Del As String
                ' A delimiter set on the field overrides the global one.
                If TP.Delimiter.Length > 0 Then
                    Del = TP.Delimiter
                Else
                    Del = GlobalDelimiter
                End If
                Dim pLoc As Integer = -1
                Dim Start As Integer = 0
                Dim Eind As Integer = 0
                'splitsen, de eerste, tweede of derde ....  delimeter en delimiter positie 0=gehele lijn
                If TP.Location = 0 Then
                    ' pLoc starts at -1, so the search begins at index 0. Location 0 yields the
                    ' text before the first delimiter: "a;b;c" gives "a", ";b" gives "", and a
                    ' line with no delimiter is returned whole.
                    pLoc = inLine.IndexOf(Del, pLoc + 1)
                    If pLoc > 0 Then
                        Result = Left(inLine, pLoc)
                    ElseIf pLoc = 0 Then
                        Result = ""
                    Else
                        Result = inLine
                    End If
                Else
                    Dim delimiterCount As Integer = 0
                    Do 'haal de locatie nr TP.Location op
                        ' Counts delimiters one by one until the TP.Location-th is found. If the
                        ' line runs out first, pLoc ends at -1 and the field is empty; for
                        ' "a;b;c", Location 3 and higher give "".
                        pLoc = inLine.IndexOf(Del, pLoc + 1)
                        delimiterCount += 1
                        If TP.Location = delimiterCount Then Exit Do
                    Loop Until pLoc < 0
                    If pLoc = -1 Then
                        Result = ""
                    Else
                        ' Start is the index just after the located delimiter's first character,
                        ' and Eind is the next delimiter after it. On "a;b;c", Location 1 gives
                        ' Start 2 and Eind 3, so Mid(inLine, 3, 1) = "b". Location 2 gives Start 4
                        ' and Eind -1, so the Right branch returns "c".
                        Start = pLoc + 1
                        Eind = inLine.IndexOf(Del, pLoc + 1)
                        If Start < Eind Then
                            Result = Mid(inLine, Start + 1, Eind - Start)
                        ElseIf Start = Eind Then
                            Result = ""
                        Else
                            ' Reached when no later delimiter exists (Eind = -1), so the field
                            ' runs to the end of the line.
                            Result = Right(inLine, inLine.Length - Start)
                        End If
                    End If
                End If
                GoTo functest
            End If
        Catch ex As Exception
            MsgBox(ex)
            Return Result
        End Try

' Every extraction branch joins here, so any field, literal text included, can carry a function.
functest:

        Try
            ' Names of zero or one character count as no function.
            If TP.FunctionUserName.Length > 1 Then
                Result = TextFunction(Result, TP.FunctionUserName, inLine, GlobalDelimiter, TP)
            Else
                Result = Result
            End If
        Catch ex As Exception
            MsgBox(ex)
            Return Result
        End Try

        Return Result
    End Function
#End Region
    ''' <summary>
    ''' Runs the step list stored under FunctionName in GlobalDI.TUFsTbl, feeding each step's output
    ''' into the next. inLine, GlobalDelimiter and TP are needed only by steps that read other
    ''' columns (IF, Not IF, If Column, CUSTOM). The first three copy TP.Length when they build a
    ''' column lookup. Whatever happens, the Finally block converts box-drawing look-alikes back to
    ''' '-' and '+' before the value is returned.
    ''' </summary>
    Friend Function TextFunction(ByVal Txt As String, ByVal FunctionName As String, Optional ByVal inLine As String = "", Optional ByVal GlobalDelimiter As String = "", Optional ByVal TP As DI_TextField_Properties = Nothing) As String
        Try
            Dim wLocation As Integer
            ' Without a descriptor, wLocation stays 0, which feeds the reuse test in If Column.
            If TP IsNot Nothing Then wLocation = TP.Location
            Dim TUF As DI_TextFunctions = GlobalDI.TUFsTbl(FunctionName)
            ' When the lookup yields Nothing, no step runs and Txt only goes through the Finally
            ' conversion.
            If Not IsNothing(TUF) Then
                For txtF As Short = 0 To CShort(TUF.Count - 1)
                    Dim Tcc As DI_TextFunction = TUF(txtF)
                    With Tcc
                        Select Case Tcc.FunctionName
                            ' Pads the trimmed text with the first character of Prop1 up to Prop2
                            ' characters, on side Prop3; longer text is left as is.
                            Case "AddChars" : Txt = AddChars(Trim(Txt), CChar(Tcc(DI_TextFunction.PropID.Prop1)), CShort(Tcc(DI_TextFunction.PropID.Prop2)), CType(Tcc(DI_TextFunction.PropID.Prop3), TextFunctions.SideLR))
                            Case "RevHeb" : Txt = RevNonLatinOnly(Txt)
                            ' Multiplies only when both the trimmed text and Prop1 are numeric;
                            ' otherwise Txt is unchanged. Prop1 is read with Val, which always
                            ' takes '.' as the decimal point, then turned to text and back through
                            ' CDbl. So " 12 " times "2.5" gives "30".
                            Case "*" : If IsNumeric(Trim(Txt)) AndAlso IsNumeric(Tcc(DI_TextFunction.PropID.Prop1)) Then Txt = CStr(CDbl(Trim(Txt)) * CDbl(Val(Tcc(DI_TextFunction.PropID.Prop1)).ToString))
                            ' Same as "*", but also skipped when the divisor is zero, so Txt
                            ' passes through unchanged instead of becoming infinity.
                            Case "/" : If IsNumeric(Trim(Txt)) AndAlso IsNumeric(Tcc(DI_TextFunction.PropID.Prop1)) AndAlso Val(Tcc(DI_TextFunction.PropID.Prop1)) <> 0 Then Txt = CStr(CDbl(Trim(Txt)) / CDbl(Val(Tcc(DI_TextFunction.PropID.Prop1)).ToString))
                            ' Left, Mid and Right take their counts from Val of the properties.
                            ' For Mid, Prop1 is a one-based start and Prop2 the length.
                            Case "Left" : Txt = Left(Txt, CInt(Val(Tcc(DI_TextFunction.PropID.Prop1))))
                            Case "Mid" : Txt = Mid(Txt, CInt(Val(Tcc(DI_TextFunction.PropID.Prop1))), CInt(Val(Tcc(DI_TextFunction.PropID.Prop2))))
                            Case "Right" : Txt = Microsoft.VisualBasic.Right(Txt, CInt(Val(Tcc(DI_TextFunction.PropID.Prop1))))
                            Case "Trim" : Txt = Trim(Txt)
                            Case "CleanUcFormats" : Txt = CleanUnicodeFormatting(Txt)
                            ' Strips repeats of Prop1's first character from the side given in
                            ' Prop2 (0 left, 1 right, 2 both).
                            Case "TrimAdv" : Txt = TrimAdv(Txt, CChar(Tcc(DI_TextFunction.PropID.Prop1).ToString), CType(Val(Tcc(DI_TextFunction.PropID.Prop2)), SideLR))
                            ' Listed so that this step name does not reach the unknown-function
                            ' message.
                            Case "Canceled"
                                'dummy niet gebruiken
                            Case "IF"
                                Dim LeftTest As String
                                Dim refTP As DI_TextField_Properties
                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop1)) Then
                                    ' Length is copied from the current field, so when that field
                                    ' is fixed-width, the number in Prop1 acts as a character
                                    ' offset, not a delimiter column.
                                    refTP = New DI_TextField_Properties
                                    refTP.Location = CShort(Tcc(DI_TextFunction.PropID.Prop1))
                                    refTP.FunctionUserName = ""
                                    refTP.Delimiter = GlobalDelimiter
                                    refTP.Length = TP.Length
                                    refTP.Text = ""
                                    LeftTest = TextPart(inLine, refTP, GlobalDelimiter, True)
                                Else
                                    LeftTest = TrimAdv(Tcc(DI_TextFunction.PropID.Prop1), "'"c, SideLR.LeftAndRight)
                                End If
                                Dim CompType As String = Tcc(DI_TextFunction.PropID.Prop2)
                                Select Case CompType
                                    Case "<>"
                                        ' Here Prop3 is compared as stored, quotes included, and
                                        ' Prop4 or Prop5 is returned as a literal.
                                        If LeftTest <> Tcc(DI_TextFunction.PropID.Prop3) Then
                                            Txt = Tcc(DI_TextFunction.PropID.Prop4)
                                        Else
                                            Txt = Tcc(DI_TextFunction.PropID.Prop5)
                                        End If
                                    Case "="
                                        Dim RightTest As DI_TextField_Properties

                                        RightTest = New DI_TextField_Properties
                                        RightTest.Location = CShort(Val(Tcc(DI_TextFunction.PropID.Prop1)))
                                        RightTest.FunctionUserName = ""
                                        RightTest.Delimiter = GlobalDelimiter
                                        RightTest.Length = TP.Length
                                        RightTest.Text = ""

                                        ' A "%" in Prop3 turns the test into a prefix match over
                                        ' Len(Prop3) - 1 characters, so the wildcard is read as
                                        ' the last character. With Prop3 "AB%", the first two
                                        ' characters are compared: "ABC" matches and "AXC" does
                                        ' not. In this form Prop4 and Prop5 may be column numbers
                                        ' as well as quoted literals.
                                        If InStr(Tcc(DI_TextFunction.PropID.Prop3), "%") > 0 Then
                                            Dim prefixLength As Integer = Len(Tcc(DI_TextFunction.PropID.Prop3)) - 1
                                            If Left(LeftTest, prefixLength) = Left(Tcc(DI_TextFunction.PropID.Prop3), prefixLength) Then
                                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop4)) Then
                                                    RightTest.Location = CType(Tcc(DI_TextFunction.PropID.Prop4), Short)
                                                    Txt = TextPart(inLine, RightTest, GlobalDelimiter, True)
                                                Else
                                                    Txt = TrimAdv(Tcc(DI_TextFunction.PropID.Prop4), "'"c, SideLR.LeftAndRight)
                                                End If
                                            Else
                                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop5)) Then
                                                    RightTest.Location = CType(Tcc(DI_TextFunction.PropID.Prop5), Short)
                                                    Txt = TextPart(inLine, RightTest, GlobalDelimiter, True)
                                                Else
                                                    Txt = TrimAdv(Tcc(DI_TextFunction.PropID.Prop5), "'"c, SideLR.LeftAndRight)
                                                End If
                                            End If
                                        Else
                                            ' Without a wildcard, the comparison and both results
                                            ' use the raw property text.
                                            If LeftTest = Tcc(DI_TextFunction.PropID.Prop3) Then
                                                Txt = Tcc(DI_TextFunction.PropID.Prop4)
                                            Else
                                                Txt = Tcc(DI_TextFunction.PropID.Prop5)
                                            End If

                                        End If
                                End Select
                            ' Mirrors IF with the outcomes inverted: for "<>", Prop4 is chosen
                            ' when the values are equal, and for "=", when they differ. Prop3 is
                            ' quote-stripped here, and there is no wildcard form.
                            Case "Not IF"
                                Dim LeftTest As String
                                Dim refTP As DI_TextField_Properties
                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop1)) Then
                                    refTP = New DI_TextField_Properties
                                    refTP.Location = CShort(Tcc(DI_TextFunction.PropID.Prop1))
                                    refTP.FunctionUserName = ""
                                    refTP.Delimiter = GlobalDelimiter
                                    refTP.Length = TP.Length
                                    refTP.Text = ""
                                    LeftTest = TextPart(inLine, refTP, GlobalDelimiter, True)
                                Else
                                    LeftTest = TrimAdv(Tcc(DI_TextFunction.PropID.Prop1), "'"c, SideLR.LeftAndRight)
                                End If
                                Dim CompType As String = Tcc(DI_TextFunction.PropID.Prop2)
                                Select Case CompType
                                    Case "<>"
                                        If LeftTest = TrimAdv(Tcc(DI_TextFunction.PropID.Prop3), "'"c, SideLR.LeftAndRight) Then
                                            Txt = Tcc(DI_TextFunction.PropID.Prop4)
                                        Else
                                            Txt = Tcc(DI_TextFunction.PropID.Prop5)
                                        End If
                                    Case "="
                                        If LeftTest <> TrimAdv(Tcc(DI_TextFunction.PropID.Prop3), "'"c, SideLR.LeftAndRight) Then
                                            Txt = Tcc(DI_TextFunction.PropID.Prop4)
                                        Else
                                            Txt = Tcc(DI_TextFunction.PropID.Prop5)
                                        End If
                                End Select
                            Case "RevString" : Txt = StrReverse(Txt)
                            Case "NoneNumericToZero"
                                ' Anything IsNumeric rejects, an empty string included, becomes
                                ' "0".
                                If Not IsNumeric(Txt) Then Txt = "0"
                            Case "SHA1"
                                Try
                                    ' A hashing failure gives a beep and a single space instead of
                                    ' an exception, so later steps still run.
                                    Txt = SHA1Helper.SHA1Helper.HashString(Txt)
                                Catch ex As Exception
                                    Beep()
                                    Txt = " "
                                End Try
                            ' Evaluates the formula stored in Prop6. The text is normalized first:
                            ' double spaces collapse, spaces around commas go, and line breaks are
                            ' removed. Then PREV_FUNCTION becomes the current Txt, IIF(...) parts
                            ' are resolved by DoFuncIIF2, COL(n) parts become column values, and
                            ' REVHEB(...) parts become their reversed content. The remainder goes
                            ' to EvaluateFormula.Evaluate.
                            Case "CUSTOM"
                                Dim iff As String = Tcc(DI_TextFunction.PropID.Prop6).Trim
                                iff = EvaluateFormula.reDoubleSpace.Replace(iff, " ") 'dubble spaces naar enkel
                                Dim newFunctionStr As String = ""
                                Do While InStr(iff, ", ") > 0
                                    iff = Replace(iff, ", ", ",")
                                Loop
                                Do While InStr(iff, " ,") > 0
                                    iff = Replace(iff, " ,", ",")
                                Loop
                                Do While InStr(iff, vbNewLine) > 0
                                    iff = Replace(iff, vbNewLine, "")
                                Loop

                                Do While InStr(iff, vbLf) > 0
                                    iff = Replace(iff, vbLf, "")
                                Loop

                                ' All spaces are removed only when PREV_FUNCTION is present, and
                                ' before it is substituted, so spaces inside the current Txt
                                ' survive. The name is matched regardless of case.
                                If InStr(iff.ToUpper, "PREV_FUNCTION".ToUpper, CompareMethod.Text) > 0 Then
                                    iff = iff.Replace(" ", "")
                                    iff = Replace(iff, "PREV_FUNCTION", Txt, , , CompareMethod.Text)
                                End If

                                ' IIF parts are resolved before COL(n), so column references
                                ' inside an IIF are read by DoFuncIIF2 itself and do not pass
                                ' through ReplaceProblemChars.
                                Do While EvaluateFormula.reIIF.IsMatch(iff.ToString)
                                    Dim M As Match = EvaluateFormula.reIIF.Match(iff.ToString)
                                    iff = Replace(iff, M.ToString, DoFuncIIF2(M, GlobalDelimiter, inLine))
                                Loop
                                Dim wm As Match = Nothing
                                ' Column values are spliced in with interior '-' and '+' turned
                                ' into box-drawing look-alikes, so an inserted value brings a
                                ' plain '-' or '+' only at its first or last character. The
                                ' Finally of this method turns them back.
                                Do While refuncCol.IsMatch(iff)
                                    wm = refuncCol.Match(iff)
                                    iff = iff.Replace(wm.ToString, ReplaceProblemChars(DoCol(wm, GlobalDelimiter, inLine)))
                                Loop
                                Txt = iff
                                ' Each REVHEB( ... ) runs from the name to the first ")" after it,
                                ' so its argument cannot hold parentheses.
                                Do Until InStr(Txt, "REVHEB", CompareMethod.Text) = 0
                                    Dim FuncStart As Integer = InStr(Txt, "REVHEB", CompareMethod.Text) ' revheb begint bij..
                                    Dim FuncStop As Integer = Txt.IndexOf(")", FuncStart) '  de encloising haakjes zonder eventuele haatjes er in
                                    ' InStr gives a one-based start and IndexOf a zero-based stop.
                                    ' For "xREVHEB(ab)", FuncStart is 2 and FuncStop is 10, so
                                    ' Mid(Txt, 2, 10) is exactly "REVHEB(ab)".
                                    Dim newstr As String = Mid(Txt, FuncStart, FuncStop - FuncStart + 2)
                                    Dim copystr As String = newstr
                                    ' The whole segment is upper-cased before the name is removed,
                                    ' so cased letters in the argument come back in upper case.
                                    newstr = newstr.ToUpper.Replace("REVHEB", "") 'haal de function naam er uit 
                                    newstr = newstr.Replace("(", "") 'haal de openings haakjes er uit
                                    newstr = newstr.Replace(")", "") 'haal de sluit haakjes er uit
                                    newstr = RevNonLatinOnly(newstr.Trim) ' haal de achterliggende spaties 
                                    ' Replaces every copy of the segment, not just the first.
                                    Txt = Txt.Replace(copystr, newstr) ' vervang de sub functie door zn resultaat
                                Loop
                                Txt = EvaluateFormula.Evaluate(Txt)
                            Case "Replace"
                                ' When Prop1 is a single double-quote character, each quote is
                                ' first rewritten as two single quotes. Then every pair of single
                                ' quotes, including pairs already in the text, is replaced with
                                ' Prop2.
                                If Tcc(DI_TextFunction.PropID.Prop1) = """" Then
                                    'ontsnap teken als eerste character
                                    Txt = Txt.Replace("""", "''")
                                    Txt = Txt.Replace("''", Tcc(DI_TextFunction.PropID.Prop2).ToString)
                                ElseIf Tcc(DI_TextFunction.PropID.Prop1).Length = 0 Then
                                    Txt = Txt.Replace(CStr(0), Tcc(DI_TextFunction.PropID.Prop2).ToString)
                                Else
                                    Txt = Txt.Replace(Tcc(DI_TextFunction.PropID.Prop1).ToString, Tcc(DI_TextFunction.PropID.Prop2).ToString)
                                End If

                            ' Compares two values read by position. Prop1 must be a column number;
                            ' Prop3, Prop4 and Prop5 are column numbers or quoted literals. Prop2
                            ' picks "<>" or "=", and any other value leaves Txt unchanged. refTP
                            ' is reused, with only its Location changing between reads.
                            Case "If Column"
                                Dim refTP As New DI_TextField_Properties
                                Dim Testval As String
                                Dim TestResultTrue As String
                                Dim TestResultFalse As String
                                Dim RefVal As String
                                Dim CompType As String
                                ' CShort on a non-numeric Prop1 throws; the outer Catch reports it
                                ' and the remaining steps do not run.
                                refTP.Location = CShort(Tcc(DI_TextFunction.PropID.Prop1))

                                refTP.FunctionUserName = ""
                                refTP.Delimiter = GlobalDelimiter
                                ' As in IF, copying Length makes these numbers character offsets
                                ' when the current field is fixed-width.
                                refTP.Length = TP.Length
                                refTP.Text = ""
                                Testval = TextPart(inLine, refTP, GlobalDelimiter, True)
                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop3)) Then
                                    refTP.Location = CShort(Tcc(DI_TextFunction.PropID.Prop3))
                                    RefVal = TextPart(inLine, refTP, GlobalDelimiter, True)
                                Else
                                    RefVal = TrimAdv(Tcc(DI_TextFunction.PropID.Prop3), "'"c, SideLR.LeftAndRight)
                                End If
                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop4)) Then
                                    ' When the current field reads the same column as the test,
                                    ' and the result column is that column, the value already
                                    ' read is reused.
                                    If wLocation = CDbl(Tcc(DI_TextFunction.PropID.Prop1)) AndAlso CDbl(Tcc(DI_TextFunction.PropID.Prop4)) = wLocation Then
                                        'de lees positie is gelijk aan de test positie dan gebruiken wij waarde uit test positie ipv lees positie.
                                        TestResultTrue = Testval
                                    Else
                                        refTP.Location = CShort(Tcc(DI_TextFunction.PropID.Prop4))
                                        TestResultTrue = TextPart(inLine, refTP, GlobalDelimiter, True)
                                    End If
                                Else
                                    TestResultTrue = TrimAdv(Tcc(DI_TextFunction.PropID.Prop4), "'"c, SideLR.LeftAndRight)
                                End If
                                If IsNumeric(Tcc(DI_TextFunction.PropID.Prop5)) Then
                                    If wLocation = CDbl(Tcc(DI_TextFunction.PropID.Prop1)) AndAlso CDbl(Tcc(DI_TextFunction.PropID.Prop5)) = wLocation Then
                                        'de lees positie is gelijk aan de test positie dan gebruiken wij waarde uit test positie ipv lees positie.
                                        TestResultFalse = Testval
                                    Else
                                        refTP.Location = CShort(Tcc(DI_TextFunction.PropID.Prop5))
                                        TestResultFalse = TextPart(inLine, refTP, GlobalDelimiter, True)
                                    End If
                                Else
                                    TestResultFalse = TrimAdv(Tcc(DI_TextFunction.PropID.Prop5), "'"c, SideLR.LeftAndRight)
                                End If
                                CompType = Tcc(DI_TextFunction.PropID.Prop2)
                                ' For "=", the chosen true value gets one more quote strip; the
                                ' false value and both "<>" results are used as already prepared.
                                Select Case CompType
                                    Case "<>"
                                        If Testval <> RefVal Then
                                            Txt = TestResultTrue
                                        Else
                                            Txt = TestResultFalse
                                        End If
                                    Case "="

                                        If Testval = RefVal Then
                                            Txt = TrimAdv(TestResultTrue, "'"c, SideLR.LeftAndRight)
                                        Else
                                            Txt = TestResultFalse
                                        End If

                                End Select
                            ' An unknown step name shows a message, and the remaining steps still
                            ' run on the unchanged text.
                            Case Else
                                MsgBox(Language.ModLang.TXT("function ") & " " & Tcc.FunctionName & " " & Language.ModLang.TXT("Does not exist!"))
                        End Select
                    End With
                Next
            End If
        Catch ex As Exception
            ' An exception stops the remaining steps; Txt keeps the value it had reached.
            MsgBox(ex)
        Finally
            ' Runs on every path, so interior look-alikes are converted back whether the steps
            ' finished or not.
            Txt = ReplaceProblemChars(Txt, True)
        End Try
        Return Txt
    End Function

    ''' <summary>
    ''' Converts '-' and '+' to box-drawing look-alikes, or back when toOriginal is True, only
    ''' between the first and last character. Text of two characters or fewer is returned unchanged.
    ''' For "-12-3", the result is "-12─3", so the leading sign stays. The ByRef arguments are read,
    ''' not assigned.
    ''' </summary>
    Private Function ReplaceProblemChars(ByRef Txt As String, Optional ByRef toOriginal As Boolean = False) As String
        If Txt.Length > 2 Then
            Dim sb As New StringBuilder(Txt)
            Try
                If toOriginal Then
                    ' The range starts at index 1 and covers Length - 2 characters, which is
                    ' indices 1 through Length - 2.
                    sb.Replace("─", "-", 1, sb.Length - 2)
                    sb.Replace("┼", "+", 1, sb.Length - 2)
                Else
                    sb.Replace("-", "─", 1, sb.Length - 2)
                    sb.Replace("+", "┼", 1, sb.Length - 2)

                End If
            Catch ex As Exception
                MsgBox(ex)
            End Try

            Return sb.ToString
        Else
            Return Txt
        End If

    End Function

    ''' <summary>
    ''' Resolves one IIF(condition,true,false) match to its true or false text. It scans group 1
    ''' after its first "(", tracking parenthesis depth. At depth 0 the first two commas split the
    ''' three parts, every '=', '&lt;' and '&gt;' is added to the operator, and a ")" that takes the
    ''' depth to -1 ends the scan. Each condition operand gets COL(n) values, quote stripping,
    ''' nested IIF resolution and EvaluateFormula.Evaluate. Two numeric operands are compared as
    ''' numbers; otherwise they are compared as strings.
    ''' </summary>
    Public Function DoFuncIIF2(M As Match, GlobalDelimiter As String, inline As String) As String
        ' A failed match is handed back as its own whole-match value.
        If Not M.Success Then Return M.Groups(0).Value
        Dim IIFString As String = M.Groups(1).Value
        Try
            Dim Variables As StringBuilder
            Dim varleft As StringBuilder
            Dim varright As StringBuilder
            Dim ValTrue As String
            Dim ValFalse As String
            Dim strcomp As String = ""
            ' Positions are zero-based indexes held in Single and converted with CInt for indexing
            ' and Mid. Zero also means "not found yet", which works because start is at least 1
            ' once it is set.
            Dim start As Single = 0
            Dim startsplit As Single = 0
            Dim stopsplit As Single = 0
            Dim stopsplitlines As Single = 0
            Dim stopsplitline As Single = 0
            Dim Endline As Single = IIFString.Length - 1
            Dim openbreace As Single = 0
            For teller As Single = 0 To Endline
                If start = 0 Then
                    If IIFString(CInt(teller)) = "(" Then start = teller + 1
                Else
                    Select Case IIFString(CInt(teller))
                        Case "("c
                            openbreace += 1
                        Case ")"c
                            openbreace -= 1
                    End Select
                    Select Case openbreace
                        Case -1
                            Endline = teller - 1
                            Exit For
                        Case 0
                            Select Case IIFString(CInt(teller))
                                Case ","c
                                    If startsplit = 0 Then
                                        startsplit = teller - 1
                                        stopsplit = teller + 1
                                    ElseIf stopsplitline = 0 Then
                                        stopsplitline = teller - 1
                                        stopsplitlines = teller + 1
                                    End If
                                ' Operator characters are also collected from the true and false
                                ' parts: IIF(a=b,x=1,y) yields "==", which the comparison below
                                ' rejects.
                                Case "="c
                                    strcomp += CStr(IIFString(CInt(teller)))
                                Case "<"c
                                    strcomp += CStr(IIFString(CInt(teller)))
                                Case ">"c
                                    strcomp += CStr(IIFString(CInt(teller)))
                            End Select
                        ' Inside nested parentheses an operator is taken only while none has been
                        ' found. The next character is added when it is also '=', '<' or '>'.
                        Case Else
                            If strcomp = "" Then
                                Select Case IIFString(CInt(teller))
                                    Case "="c
                                        strcomp += CStr(IIFString(CInt(teller)))
                                    Case "<"c
                                        strcomp += CStr(IIFString(CInt(teller)))
                                    Case ">"c
                                        strcomp += CStr(IIFString(CInt(teller)))
                                End Select
                                If strcomp <> "" Then
                                    Select Case IIFString(CInt(teller + 1))
                                        Case "="c
                                            strcomp += CStr(IIFString(CInt(teller + 1)))
                                        Case "<"c
                                            strcomp += CStr(IIFString(CInt(teller + 1)))
                                        Case ">"c
                                            strcomp += CStr(IIFString(CInt(teller + 1)))
                                    End Select
                                End If
                            End If

                    End Select
                End If
            Next
            Try
                ' With IIFString "(3>2,yes,no)", start is 1 and the commas give startsplit 3,
                ' stopsplit 5, stopsplitline 7 and stopsplitlines 9. The closing ")" sets Endline
                ' to 10, so the condition is "3>2", ValTrue is "yes" and ValFalse is "no".
                Variables = New StringBuilder(Mid(IIFString, CInt(start + 1), CInt(startsplit - start + 1)))
                ValTrue = Mid(IIFString, CInt(stopsplit + 1), CInt(stopsplitline - stopsplit + 1))
                ValFalse = Mid(IIFString, CInt(stopsplitlines + 1), CInt(Endline - stopsplitlines + 1))
                ' Split uses the whole operator string, so for ">=" the condition "a>=b" splits
                ' into "a" and "b". A condition without the operator has no second element, and
                ' the outer Catch handles the error.
                varleft = New StringBuilder(Trim(Split(Variables.ToString, New String(strcomp.ToCharArray))(0)))
                varright = New StringBuilder(Trim(Split(Variables.ToString, New String(strcomp.ToCharArray))(1)))
            Catch ex As Exception
                Throw ex
            End Try

            Do While refuncCol.IsMatch(Variables.ToString)
                Dim wm As Match = refuncCol.Match(Variables.ToString)
                Variables.Replace(wm.ToString, DoCol(wm, GlobalDelimiter, inline))
            Loop
            ' Column references in each operand are replaced by trimmed column values from DoCol,
            ' without the look-alike swap used in CUSTOM.
            Do While refuncCol.IsMatch(varleft.ToString)
                Dim wm As Match = refuncCol.Match(varleft.ToString)
                varleft.Replace(wm.ToString, DoCol(wm, GlobalDelimiter, inline))
            Loop
            Do While refuncCol.IsMatch(varright.ToString)
                Dim wm As Match = refuncCol.Match(varright.ToString)
                varright.Replace(wm.ToString, DoCol(wm, GlobalDelimiter, inline))
            Loop

            ' Quotes are stripped before nested IIFs are resolved, and once more just before each
            ' operand is evaluated.
            varleft = New StringBuilder(Trim(TrimAdv(varleft.ToString, "'"c, SideLR.LeftAndRight)))
            varright = New StringBuilder(Trim(TrimAdv(varright.ToString, "'"c, SideLR.LeftAndRight)))
            ValTrue = Trim(TrimAdv(ValTrue, "'"c, SideLR.LeftAndRight))
            ValFalse = Trim(TrimAdv(ValFalse, "'"c, SideLR.LeftAndRight))

            ' A nested IIF inside an operand is resolved by a recursive call; its result replaces
            ' the matched text until reIIF no longer matches.
            Do Until EvaluateFormula.reIIF.IsMatch(varleft.ToString) = False
                Dim subM As Match = EvaluateFormula.reIIF.Match(varleft.ToString)
                varleft = New StringBuilder(Replace(varleft.ToString, subM.ToString, DoFuncIIF2(subM, GlobalDelimiter, inline)))
            Loop
            Do Until EvaluateFormula.reIIF.IsMatch(varright.ToString) = False
                Dim subM As Match = EvaluateFormula.reIIF.Match(varright.ToString)
                varright = New StringBuilder(Replace(varright.ToString, subM.ToString, DoFuncIIF2(subM, GlobalDelimiter, inline)))
            Loop

            varleft = New StringBuilder(EvaluateFormula.Evaluate(Trim(TrimAdv(varleft.ToString, "'"c, SideLR.LeftAndRight))))
            varright = New StringBuilder(EvaluateFormula.Evaluate(Trim(TrimAdv(varright.ToString, "'"c, SideLR.LeftAndRight))))
            ' Both operands must parse as numbers for a numeric comparison; a single text operand
            ' sends both to the string comparison below.
            If IsNumeric(varleft.ToString) And IsNumeric(varright.ToString) Then
                Dim l As Double = CDbl(varleft.ToString)
                Dim R As Double = CDbl(varright.ToString)
                Select Case strcomp
                    Case "="
                        If l = R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    Case ">"
                        If l > R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    Case "<"
                        If l < R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    Case "<>"
                        If l <> R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    Case ">="
                        If l >= R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    Case "<="
                        If l <= R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    ' "=>" and "=<" are accepted as spellings of ">=" and "<=".
                    Case "=>"
                        If l >= R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    Case "=<"
                        If l <= R Then
                            Return ValTrue
                        Else
                            Return ValFalse
                        End If
                    ' Throws for any operator not listed here; the outer Catch turns this into
                    ' messages and an empty result.
                    Case Else
                        Throw New Exception("compareType '" & strcomp & "' in function IF(left" & strcomp & "right,True,False) is not supported")
                End Select
            End If
            'values are not numeric compare as a string	
            Dim lef As String = varleft.ToString
            ' String ordering follows the project's Option Compare setting. ">=" and "<=" are
            ' written as the negation of "<" and ">".
            Dim Rig As String = varright.ToString
            Select Case strcomp
                Case "="
                    If lef = Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case ">"
                    If lef > Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case "<"
                    If lef < Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case "<>"
                    If lef <> Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case ">="
                    If Not lef < Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case "<="
                    If Not lef > Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case "=>"
                    If Not lef < Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case "=<"
                    If Not lef > Rig Then
                        Return ValTrue
                    Else
                        Return ValFalse
                    End If
                Case Else
                    Throw New Exception("compareType '" & strcomp & "' in function IF(left" & strcomp & "right,True,False) is not supported")
            End Select
        Catch ex As Exception
            ' The first message carries the condition text being parsed and the second the
            ' exception; the caller then receives "".
            MsgBox(Language.ModLang.TXT("Error while parsing function IF() ") & IIFString, MsgBoxStyle.Critical)
            MsgBox(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads column n of the line through TextPart with the global delimiter and trims it. When the
    ''' value matches EvaluateFormula.reNumCurFormatted, the current culture's currency group
    ''' separator is removed, so "1,234.50" becomes "1234.50" where that separator is ",".
    ''' </summary>
    Public Function DoCol(m As Match, GlobalDelimiter As String, inline As String) As String
        Dim nr As Integer = CInt(m.Groups(2).Value)
        Dim ln As New DI_TextField_Properties
        Dim Txt As String
        ln.Location = CShort(nr)
        ln.FunctionUserName = ""
        ln.Delimiter = GlobalDelimiter
        ln.Text = ""
        Txt = TextPart(inline, ln, GlobalDelimiter, True).Trim
        If EvaluateFormula.reNumCurFormatted.IsMatch(Txt) Then Txt = Replace(Txt, System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyGroupSeparator, "")
        Return Txt
    End Function

    ''' <summary>
    ''' Strips runs of Ch from the chosen side or sides. Text that is empty, or that neither starts
    ''' nor ends with Ch, is returned as is, even when only one side was asked for.
    ''' </summary>
    Public Function TrimAdv(ByVal Txt As String, ByVal Ch As Char, ByVal Side As SideLR) As String

        If Txt.Length < 1 Or (Left(Txt, 1) <> Ch And Right(Txt, 1) <> Ch) Then
            Return Txt
        End If

        Dim LeftIs1 As Short = 1
        ' Positions are one-based for Mid and held in Short, so text longer than Short.MaxValue
        ' makes this conversion throw.
        Dim RightIs As Short = CType(Txt.Length, Short)

        If Side = SideLR.Left Or Side = SideLR.LeftAndRight Then
            ' Mid past the end returns "", which ends the loop before the length test matters.
            Do While Mid(Txt, LeftIs1, 1) = Ch AndAlso LeftIs1 <= Txt.Length
                LeftIs1 += 1S
            Loop
        End If
        ' Reached only when every character is Ch: "'''" with Left or LeftAndRight gives "".
        If LeftIs1 > Txt.Length Then
            Return ""
        End If

        If Side = SideLR.Right Or Side = SideLR.LeftAndRight Then
            Do While RightIs > 0 AndAlso Mid(Txt, RightIs, 1) = Ch
                RightIs -= 1S
            Loop
        End If
        ' Possible only with Side Right, when every character is Ch.
        If RightIs = 0 Then
            Return ""
        End If

        ' For "''abc'" with LeftAndRight, LeftIs1 stops at 3 and RightIs at 5, giving Mid(Txt, 3,
        ' 3) = "abc".
        Return Mid(Txt, LeftIs1, RightIs - LeftIs1 + 1)

    End Function
    ''' <summary>
    ''' Reverses runs of text that start with a character of UnicodeCategory.OtherLetter and leaves
    ''' other text in place. A run goes on across further OtherLetter characters, spaces,
    ''' punctuation and marks. It ends at a character of any other category, Latin letters and
    ''' digits among them, or at "&amp;". The trimmed run is reversed in place when it has more than
    ''' one character.
    ''' </summary>
    Public Function RevNonLatinOnly(newLine As String) As String '
        Dim New2Line As StringBuilder
        Try
            New2Line = New StringBuilder(Trim(newLine))
            Dim Mark As Boolean = False
            Dim runStopChar As String = "&"
            Dim TrimmedLine As String
            For teller As Integer = 0 To New2Line.Length - 1
                If Mark Then Dim uc2 As System.Globalization.UnicodeCategory = System.Char.GetUnicodeCategory(New2Line.Chars(teller)) : Console.WriteLine(CStr(teller) & vbTab & "'" & CStr(New2Line.Chars(teller)) & "' = " & uc2.ToString)
                ' After a run, teller sits on the character that ended it, and the For step moves
                ' past that character. That character is never of category OtherLetter, so no run
                ' start is skipped.
                If Char.GetUnicodeCategory(New2Line.Chars(teller)) = System.Globalization.UnicodeCategory.OtherLetter Then
                    Dim Start As Integer = teller
                    Dim StillHeb As Boolean = False
                    If teller < New2Line.Length - 1 Then
                        Do
                            StillHeb = False
                            teller += 1
                            Dim uc2 As System.Globalization.UnicodeCategory = System.Char.GetUnicodeCategory(New2Line.Chars(teller))
                            If Mark Then Console.WriteLine(CStr(teller) & vbTab & "'" & CStr(New2Line.Chars(teller)) & "' = " & uc2.ToString)
                            Select Case uc2
                                Case UnicodeCategory.ClosePunctuation, UnicodeCategory.ConnectorPunctuation, UnicodeCategory.DashPunctuation,
                                     UnicodeCategory.FinalQuotePunctuation, UnicodeCategory.InitialQuotePunctuation, UnicodeCategory.ModifierSymbol,
                                     UnicodeCategory.NonSpacingMark, UnicodeCategory.OpenPunctuation, UnicodeCategory.OtherLetter,
                                     UnicodeCategory.OtherNotAssigned, UnicodeCategory.OtherPunctuation, UnicodeCategory.ParagraphSeparator,
                                     UnicodeCategory.SpaceSeparator, UnicodeCategory.SpacingCombiningMark
                                    StillHeb = True
                            End Select
                            ' "&" ends a run even though its punctuation category would continue
                            ' it.
                            If runStopChar = CStr(New2Line.Chars(teller)) Then StillHeb = False
                            If Mark Then
                            End If
                        Loop While teller + 1 <= New2Line.Length - 1 And StillHeb
                        ' The character that ended the run is not part of it.
                        Dim ending As Integer = If(StillHeb, teller + 1, teller)
                        ' With p, q and r standing for OtherLetter characters, "ab pq r 12"
                        ' collects "pq r " up to the digit. It trims this to "pq r" and writes
                        ' back "r qp", giving "ab r qp 12".
                        TrimmedLine = New2Line.ToString(Start, ending - Start).Trim
                    Else
                        ' A run starting on the last character slices to an empty string, so
                        ' nothing is reversed.
                        Dim ending As Integer = teller
                        TrimmedLine = New2Line.ToString(Start, ending - Start).Trim
                    End If
                    ' Replace is limited to the run's own range, so equal text elsewhere in the
                    ' line is left alone; one-character runs are skipped because reversing them
                    ' changes nothing.
                    If TrimmedLine.Length > 1 Then New2Line.Replace(TrimmedLine, StrReverse(TrimmedLine), Start, TrimmedLine.Length)
                End If
            Next
        Catch ex As Exception
            ' Exceptions pass to the caller, whose handlers report them.
            Throw ex
        End Try
        Return New2Line.ToString
    End Function

    ''' <summary>
    ''' Pads inLine with Chr up to MaxLenght characters and never shortens it: "42" with '0', 5 and
    ''' Left gives "00042". Any Side other than Left, LeftAndRight included, pads on the right.
    ''' </summary>
    Public Function AddChars(ByVal inLine As String, ByVal Chr As Char, ByVal MaxLenght As Short, ByVal Side As SideLR) As String
        Dim tmplen As Short = CShort(inLine.Length)
        If tmplen >= MaxLenght Then Return inLine.ToString
        ' Lengths are held in Short, so an input longer than Short.MaxValue makes CShort throw.
        Dim tmpsb As Short = CShort(MaxLenght - tmplen)
        Dim SpaceStr As New StringBuilder(tmpsb)
        SpaceStr.Append(Chr, tmpsb)
        If Side = SideLR.Left Then
            Return SpaceStr.ToString & inLine
        Else
            Return inLine & SpaceStr.ToString
        End If
    End Function
    ''' <summary>
    ''' Maps each character to one byte through Asc, which uses the current ANSI code page; an empty
    ''' string gives Nothing instead of an empty array.
    ''' </summary>
    Private Function AToB(ByVal szString As String) As Byte()
        Dim X As Integer
        If szString.Length = 0 Then Return Nothing
        Dim abtAns(szString.Length - 1) As Byte
        For X = 0 To szString.Length - 1
            abtAns(X) = CByte(Asc(szString(X)))
        Next X
        Return abtAns
    End Function
    ''' <summary>
    ''' Reverse of AToB: each byte goes back through Chr in the same code page, and the result is
    ''' built by string concatenation.
    ''' </summary>
    Private Function BToA(ByVal btBytes() As Byte) As String
        Dim X As Integer, szAns As String = ""
        For X = LBound(btBytes) To UBound(btBytes)
            szAns = szAns & Chr(btBytes(X))
        Next X
        Return szAns
    End Function
    ''' <summary>
    ''' categorie nr 15 'Format. Non-visible formatting character (for example, the zero-width 
    ''' joiner and left-to-right mark). Char.Format is opposed to Char.Control, which is used 
    ''' for characters normally seen as white space.
    ''' </summary>
    ''' <param name="txt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CleanUnicodeFormatting(txt As String) As String
        ' Drops every character whose category is Format and keeps all others in their original
        ' order.
        Try
            Dim uc As System.Globalization.UnicodeCategory
            Dim iter As IEnumerator = txt.GetEnumerator()
            Dim txt2Clean As New StringBuilder
            While iter.MoveNext
                ' The non-generic enumerator yields boxed Char values, hence CChar.
                uc = System.Char.GetUnicodeCategory(CChar(iter.Current))
                Select Case uc
                    Case System.Globalization.UnicodeCategory.Format
                    Case Else
                        txt2Clean.Append(iter.Current)
                End Select
            End While
            Return txt2Clean.ToString
        Catch ex As Exception
            ' On failure, the input is logged, shown in two message boxes and returned unchanged.
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite("Error while processing '" & txt & "'")
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Error while processing '" & txt & "'")
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
            Return txt
        End Try
    End Function

    ''' <summary>
    ''' Trial-runs a CUSTOM formula without an input line. It applies CUSTOM's comma and line-feed
    ''' cleanup, swaps every COL(n) for 0, expands REVHEB(...) the same way, sets PREV_FUNCTION to 1
    ''' and evaluates the result. IIF(...) parts are not resolved here and reach Evaluate as
    ''' written. The result is the evaluated text, or the exception message when anything throws.
    ''' </summary>
    Public Function checksyntax(ByVal Text As String) As String
        MsgBox(Language.ModLang.TXT("This test gives only an indication, run time is the only real relaible test"))

        Dim Result As String = ""

        Do Until InStr(Text, ", ") = 0
            Text = Replace(Text, ", ", ",")
        Loop
        Do Until InStr(Text, " ,") = 0
            Text = Replace(Text, " ,", ",")
        Loop
        ' Only line feeds are removed, so the carriage return of a CRLF pair stays; CUSTOM removes
        ' vbNewLine before it removes line feeds.
        Do Until InStr(Text, vbLf) = 0
            Text = Replace(Text, vbLf, "")
        Loop
        Try
            Dim t As String = ""
            Do While refuncCol.IsMatch(Text.ToString)
                Dim wm As String = refuncCol.Match(Text.ToString).Groups(0).ToString
                ' Replace swaps every copy of the matched reference at once, so each distinct
                ' COL(n) needs only one pass.
                t = Replace(Text, wm, CStr(0))
                Text = t
            Loop
            ' IniRegex is called before the REVHEB expansion and evaluation, and EndRegex after
            ' them, so the two bracket the EvaluateFormula calls made here.
            EvaluateFormula.IniRegex()
            Do Until InStr(Text, "REVHEB", CompareMethod.Text) = 0
                Dim FuncStart As Integer = InStr(Text, "REVHEB", CompareMethod.Text) ' revheb begint bij..
                Dim FuncStop As Integer = Text.IndexOf(")", FuncStart) '  de encloising haakjes zonder eventuele haatjes er in
                Dim newstr As String = Mid(Text, FuncStart, FuncStop - FuncStart + 2)
                Dim copystr As String = newstr
                newstr = newstr.ToUpper.Replace("REVHEB", "") 'haal de function naam er uit 
                newstr = newstr.Replace("(", "") 'haal de openings haakjes er uit
                newstr = newstr.Replace(")", "") 'haal de sluit haakjes er uit
                newstr = RevNonLatinOnly(newstr.Trim) ' haal de achterliggende spaties 
                Text = Text.Replace(copystr, newstr) ' vervang de sub functie door zn resultaat
            Loop
            ' PREV_FUNCTION is replaced regardless of case, without CUSTOM's removal of spaces.
            Text = Replace(Text, "PREV_FUNCTION", CStr(1), , , CompareMethod.Text)
            Text = EvaluateFormula.Evaluate(Text)
            EvaluateFormula.EndRegex()
            Result = Text
        Catch ex As Exception
            ' Any failure, including a REVHEB with no closing parenthesis, returns the exception
            ' text as the result.
            Result = ex.Message
        End Try
        Return Result
    End Function
End Module
End Namespace
