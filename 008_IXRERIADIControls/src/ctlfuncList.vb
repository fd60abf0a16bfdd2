' A WinForms user control for composing formulas: a function tree feeds snippets by drag and drop
' into a rich text box, which recolors its characters as the text changes. The tree's ItemDrag
' puts the dragged node's Tag on a DataObject as text, DragEnter accepts Text or Rtf data as a
' copy, and DragDrop inserts the snippet at the caret. Assigning the new text raises TextChanged,
' which colors punctuation and calls ColorTags to uppercase recognized function names and paint
' them blue. The check button raises CheckText with the whole formula, and the host decides what
' to do with it.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class ctlfuncList
    Private fontsize As Single
    Event CheckText(ByVal StrCheck As String)
    Private Chkfunc As Regex
    ''' <summary>
    ''' Function names joined into one alternation. The constructor wraps it in the Chkfunc pattern,
    ''' so a name matches only after a whitespace character and an optional open paren: in "x
    ''' mid(a)" the match is " mid", but a name at the very start of the text never matches.
    ''' </summary>
    Const funcString As String = "(COL|MID|REPLACE|ADDCHARSL|ADDCHARSR|DATESERIAL|DATEDIFF|DATEADD|STRCOMP|INSTR|RIGHT|LEFT|GETCHAR|CLEANCHAR|MIN|MAX|IF|TRIM|RTRIM|LTRIM|LEN|STRREVERSE|SREVHEB|NUMTODATE|CDATE|YEAR|MONTH|DAY|CHR|ASC)"
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Case is ignored, so lowercase input is found and then uppercased by ColorTags. The
        ' leading whitespace is part of every match, which ColorTags relies on when it computes
        ' selection offsets.
        Chkfunc = New Regex("\s\(?" & funcString & "\b", RegexOptions.Compiled Or RegexOptions.IgnoreCase)
        fontsize = RichTextFORMULA.Font.Size
        ' Add any initialization after the InitializeComponent() call.
        RichTextFORMULA.AllowDrop = True
    End Sub


    Sub SetToolTips()
    End Sub


    Private Sub Listfunctions_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

    End Sub

    Private Sub Listfunctions_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Listfunctions_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Listfunctions_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    End Sub

    Private Sub Listfunctions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' Only a left-button drag starts the operation. The node's Tag becomes the text payload, and
    ''' the drag is started from a throwaway TextBox that is never shown. The copy effect matches
    ''' the effect granted in RichTextFORMULA_DragEnter.
    ''' </summary>
    Private Sub TreeViewFunction_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeViewFunction.ItemDrag
        'Set the drag node and initiate the DragDrop 
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim obj As New DataObject

            Dim txtbox As New TextBox()
            txtbox.Text = e.Item.Tag
            obj.SetData(DataFormats.Text, txtbox.Text)
            txtbox.DoDragDrop(obj, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub BtnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCheck.Click
        ' The raw formula text is passed as is, and validation is left to whoever handles
        ' CheckText.
        RaiseEvent CheckText(RichTextFORMULA.Text)
    End Sub

    Private Sub RichTextFORMULA_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextFORMULA.DragDrop
        Try
            Dim strvalue As String = ""
            ' The snippet goes in at the current caret position, not at the point under the mouse
            ' where it was dropped.
            Dim s As Integer = RichTextFORMULA.SelectionStart
            If e.Data.GetDataPresent(DataFormats.Text, True) Then
                strvalue = RichTextFORMULA.Text.Insert(s, e.Data.GetData(DataFormats.Text))
                ' Replacing the whole Text raises TextChanged, so the inserted snippet is
                ' recolored by the same path as typed input. Any exception in this handler is
                ' caught and discarded.
                RichTextFORMULA.Text = strvalue
                RichTextFORMULA.Refresh()
            ElseIf e.Data.GetDataPresent(DataFormats.Rtf, True) Then
                strvalue = RichTextFORMULA.Text.Insert(s, e.Data.GetData(DataFormats.Text))
                RichTextFORMULA.Text = strvalue
                RichTextFORMULA.Refresh()
            End If
            e.Data.SetData("")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RichTextFORMULA_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextFORMULA.DragEnter
        ' The effect starts at None, so data offering neither Text nor Rtf is refused. Passing
        ' True for autoConvert also accepts data that can be converted to those formats.
        e.Effect = DragDropEffects.None
        If e.Data.GetDataPresent(DataFormats.Text, True) Then
            e.Effect = DragDropEffects.Copy
        Else
        End If
        If e.Data.GetDataPresent(DataFormats.Rtf, True) Then
            e.Effect = DragDropEffects.Copy
        Else
        End If

    End Sub

    ''' <summary>
    ''' The handler works in two phases. A fast path looks only at the character just before the
    ''' caret. If that character is a letter, a math symbol, a quote, an apostrophe or a comma, it
    ''' is colored and the handler returns. Any other character triggers a full recolor of the text.
    ''' For example, typing "a" returns early, but typing "(" after "mid" falls through, and
    ''' ColorTags then highlights " MID".
    ''' </summary>
    Private Sub RichTextFORMULA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextFORMULA.TextChanged

        Dim curpos As Integer
        Dim pos As Integer
        Dim foundpos As Integer
        Dim u As System.Globalization.UnicodeCategory
        Dim ch As Char
        Dim valid As Boolean


        '*****************   CODE TO DETECT SYNTAX ERRORS ************
        curpos = RichTextFORMULA.SelectionStart
        ' The fast path needs the caret past index 1, so the first two characters always take the
        ' full pass.
        If curpos > 1 Then
            RichTextFORMULA.Select(curpos - 1, 1)
            ' SelectedText holds exactly one character here, and CChar takes it.
            ch = CChar(RichTextFORMULA.SelectedText)
            u = Char.GetUnicodeCategory(CChar(RichTextFORMULA.SelectedText))
            valid = False
            Select Case ch
                Case "'"c
                    RichTextFORMULA.SelectionColor = Color.Red
                    valid = True
                Case ","c
                    RichTextFORMULA.SelectionColor = Color.Red
                    valid = True
                Case """"c
                    RichTextFORMULA.SelectionColor = Color.Red
                    valid = True
            End Select


            ' Open and close punctuation get red but leave valid False, so they still go to the
            ' full pass. Digits, spaces and other categories not listed also fall through.
            Select Case u
                Case Globalization.UnicodeCategory.OpenPunctuation
                    RichTextFORMULA.SelectionColor = Color.Red
                Case Globalization.UnicodeCategory.ClosePunctuation
                    RichTextFORMULA.SelectionColor = Color.Red
                Case Globalization.UnicodeCategory.MathSymbol

                    RichTextFORMULA.SelectionColor = Color.Purple
                    valid = True
                Case Globalization.UnicodeCategory.OtherLetter
                    valid = True
                Case Globalization.UnicodeCategory.OtherNumber
                    valid = True
                Case Globalization.UnicodeCategory.UppercaseLetter
                    valid = True
                Case Globalization.UnicodeCategory.LowercaseLetter
                    valid = True

            End Select
            ' The caret is put back and the insertion color reset to black, so the next typed
            ' character does not inherit red or purple.
            If valid Then
                RichTextFORMULA.DeselectAll()
                RichTextFORMULA.SelectionStart = curpos
                RichTextFORMULA.SelectionColor = Color.Black
                Return
            End If
        End If

        'explanation - if when writing the formula and use shortcat ctrl+z to del char in the expr , 
        'the formula function is not charcked but it is syntax error.
        'Solotion - if user use shortcat choose the last string , so the formula will not checked , and tangenot syntax error in case of user use backWord on the text for both case (bigger 1 or not)
        RichTextFORMULA.Select(RichTextFORMULA.Text.Length, 1)
        RichTextFORMULA.SelectionColor = Color.Black

        ' ColorTags may assign Text when it uppercases a name, and that raises TextChanged again
        ' inside this call.
        ColorTags()
        RichTextFORMULA.Select(RichTextFORMULA.Text.Length, 1)


        '******* FIRST FORCE SYNTAX HERE *************
        'Check for dispell anything.
        RichTextFORMULA.DeselectAll()
        RichTextFORMULA.SelectionColor = Color.Black

        ' Each scan walks the text with IndexOf. When a match lies beyond pos, pos jumps to it,
        ' and Next then steps past it. For "a(b(c", the scan finds index 1, continues at 2, finds
        ' index 3, and then finds nothing more. Parentheses and "=" become purple.
        For pos = 0 To RichTextFORMULA.Text.Length - 1
            foundpos = RichTextFORMULA.Text.IndexOf("(", pos)
            If foundpos >= 0 Then
                RichTextFORMULA.Select(foundpos, 1)
                RichTextFORMULA.SelectionColor = Color.Purple
                If foundpos > pos Then
                    pos = foundpos
                End If
            End If
        Next

        For pos = 0 To RichTextFORMULA.Text.Length - 1
            foundpos = RichTextFORMULA.Text.IndexOf(")", pos)
            If foundpos >= 0 Then
                RichTextFORMULA.Select(foundpos, 1)
                RichTextFORMULA.SelectionColor = Color.Purple
                If foundpos > pos Then
                    pos = foundpos
                End If
            End If
        Next

        For pos = 0 To RichTextFORMULA.Text.Length - 1
            foundpos = RichTextFORMULA.Text.IndexOf("=", pos)
            If foundpos >= 0 Then
                RichTextFORMULA.Select(foundpos, 1)
                RichTextFORMULA.SelectionColor = Color.Purple
                If foundpos > pos Then
                    pos = foundpos
                End If
            End If
        Next

        ' Commas and apostrophes are repainted red by the same walking scan.
        For pos = 0 To RichTextFORMULA.Text.Length - 1
            foundpos = RichTextFORMULA.Text.IndexOf(",", pos)
            If foundpos >= 0 Then
                RichTextFORMULA.Select(foundpos, 1)
                RichTextFORMULA.SelectionColor = Color.Red
                If foundpos > pos Then
                    pos = foundpos
                End If
            End If
        Next


        For pos = 0 To RichTextFORMULA.Text.Length - 1
            foundpos = RichTextFORMULA.Text.IndexOf("'", pos)
            If foundpos >= 0 Then
                RichTextFORMULA.Select(foundpos, 1)
                RichTextFORMULA.SelectionColor = Color.Red
                If foundpos > pos Then
                    pos = foundpos
                End If
            End If
        Next


        ' The caret returns to where typing left it, with black as the color for the next
        ' character.
        RichTextFORMULA.DeselectAll()
        RichTextFORMULA.SelectionStart = curpos
        RichTextFORMULA.SelectionColor = Color.Black

    End Sub

    Private Sub Btnclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnclear.Click
        RichTextFORMULA.Clear()
    End Sub

    Private Sub CmbZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbZoom.SelectedIndexChanged
        Try
            ' Resetting the zoom to 1 before applying the new value makes the change take effect
            ' each time. A selected item of 150 gives a factor of 1.5, and an item that cannot be
            ' used as a number or factor is ignored by the empty Catch.
            RichTextFORMULA.ZoomFactor = 1
            RichTextFORMULA.ZoomFactor = CmbZoom.SelectedItem / 100
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BtnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUndo.Click
        ' Undo goes through the box's own undo buffer, and the resulting text change recolors
        ' through TextChanged.
        Me.RichTextFORMULA.Undo()
    End Sub

    ''' <summary>
    ''' Both loops walk the text with a 1-based position, using Mid and InStr. For "x mid(a)
    ''' left(b)", pass one finds " mid", replaces every occurrence of it with " MID", and locates it
    ''' at 2, so pos becomes 6. It then finds " left", uppercases it at 9, and pos becomes 14. No
    ''' match remains, so the loop ends.
    ''' </summary>
    Private Sub ColorTags()
        Dim instrpos As Integer
        With RichTextFORMULA
            Dim pos As Integer = 1
            Do While pos > 0
                If Chkfunc.IsMatch(Mid(.Text, pos)) Then
                    ' Replace acts on the whole text, not only from pos onward, and each
                    ' assignment rewrites Text.
                    .Text = Replace(.Text, Chkfunc.Match(Mid(.Text, pos)).Groups(0).ToString(), Chkfunc.Match(Mid(.Text, pos)).Groups(0).ToString.ToUpper)
                    instrpos = InStr(pos, .Text, Chkfunc.Match(Mid(.Text, pos)).Groups(0).ToString.ToUpper)
                    pos = instrpos + Chkfunc.Match(Mid(.Text, pos)).Groups(0).ToString.ToUpper.Length
                Else
                    Exit Do
                End If
                ' InStr returns 0 when the uppercased match is not found, and the loop stops
                ' instead of restarting from position 1.
                If instrpos = 0 Then
                    Exit Do
                End If
            Loop


            pos = 1
            Do While pos > 0
                If pos > 0 Then
                    If Chkfunc.IsMatch(Mid(.Text, pos)) Then
                        instrpos = InStr(pos, .Text, Chkfunc.Match(Mid(.Text, pos)).Groups(0).ToString.ToUpper)
                        pos = instrpos + Chkfunc.Match(Mid(.Text, pos)).Groups(0).ToString.ToUpper.Length
                        If pos > 0 Then
                            ' instrpos is 1-based, so subtracting 1 gives the 0-based start of the
                            ' leading whitespace. The length is the match length plus one. For "
                            ' MID" at 2, the selection starts at 1 and spans five characters, "
                            ' MID(", and the full pass in TextChanged later repaints that "("
                            ' purple.
                            .SelectionStart = instrpos - 1
                            .SelectionLength = pos - instrpos + 1
                            .SelectionColor = Color.Blue
                        End If
                    Else
                        ' When no match remains, the selection is cleared and black is restored as
                        ' the color for input.
                        .DeselectAll()
                        .SelectionColor = System.Drawing.Color.Black
                        Exit Do
                    End If
                Else
                    instrpos = 0
                End If
                If instrpos = 0 Then
                    Exit Do
                End If
                If instrpos = 0 Then
                    pos = Len(.Text)
                End If
            Loop
        End With
    End Sub

    Private Sub TreeViewFunction_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewFunction.AfterSelect

    End Sub
End Class
