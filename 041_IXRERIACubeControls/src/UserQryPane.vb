' The MDX editing pane of 040 frm_Measure:
' txtPane with zoom, undo and redo; text dropped on it is inserted at the caret.
Imports System.Text.RegularExpressions
Public Class UserQryPane
    Inherits UserControl
    Public WithEvents txtPane As New RichTextBox With {.Dock = DockStyle.Fill, .AllowDrop = True, .AcceptsTab = True}
    ''' <summary>Raised by FindSpecialTxt with the FORMAT_STRING found in the pane.</summary>
    Public Event ChangeFormat(ByVal sformat As String)

    Public Sub New()
        Controls.Add(txtPane)
    End Sub

    ''' <summary>Trims blanks and line breaks from both ends of the expression.</summary>
    Public Sub ChckStartEnd()
        txtPane.Text = txtPane.Text.Trim()
    End Sub

    ''' <summary>
    ''' 0 when every bracket, brace, parenthesis and quote of sText is closed; otherwise the message
    ''' that tells which one is not. ShowPos also selects the position of the fault in the pane.
    ''' </summary>
    Public Function SetErrorChk(ByVal sText As String, ByVal iStart As Integer, ByVal ShowPos As Boolean) As Object
        Dim stack As New Stack(Of Integer)
        Const Openers As String = "([{", Closers As String = ")]}"
        Dim i As Integer = iStart
        Do While i < sText.Length
            Dim c As Char = sText(i)
            If c = "'"c OrElse c = """"c Then
                Dim j As Integer = sText.IndexOf(c, i + 1)
                If j < 0 Then Return Fault(i, ShowPos, "Unclosed quote at position " & i + 1)
                i = j
            ElseIf Openers.IndexOf(c) >= 0 Then
                stack.Push(i)
            ElseIf Closers.IndexOf(c) >= 0 Then
                If stack.Count = 0 OrElse Openers.IndexOf(sText(stack.Peek())) <> Closers.IndexOf(c) Then
                    Return Fault(i, ShowPos, "Unexpected '" & c & "' at position " & i + 1)
                End If
                stack.Pop()
            End If
            i += 1
        Loop
        If stack.Count > 0 Then Return Fault(stack.Peek(), ShowPos, "Unclosed '" & sText(stack.Peek()) & "' at position " & stack.Peek() + 1)
        Return 0
    End Function

    Private Function Fault(ByVal pos As Integer, ByVal ShowPos As Boolean, ByVal message As String) As String
        If ShowPos AndAlso pos < txtPane.TextLength Then txtPane.Select(pos, 1)
        Return message
    End Function

    Public Sub Clear()
        txtPane.Clear()
    End Sub

    ''' <summary>Zoom in percent: 100 is the normal size.</summary>
    Public Sub SetZoom(ByVal percent As Single)
        txtPane.ZoomFactor = percent / 100
    End Sub

    Public Sub TxtUndo()
        txtPane.Undo()
    End Sub

    Public Sub TxtRedo()
        txtPane.Redo()
    End Sub

    ''' <summary>Hands a FORMAT_STRING = '...' of the expression on to the ChangeFormat event.</summary>
    Public Sub FindSpecialTxt()
        Dim m As Match = Regex.Match(txtPane.Text, "FORMAT_STRING\s*=\s*(['""])(.*?)\1", RegexOptions.IgnoreCase)
        If m.Success Then RaiseEvent ChangeFormat(m.Groups(2).Value)
    End Sub

    Private Sub txtPane_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtPane.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub txtPane_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtPane.DragDrop
        txtPane.SelectedText = CStr(e.Data.GetData(DataFormats.Text))
    End Sub
End Class
