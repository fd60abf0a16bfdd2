' Stand-in for MSDASC.DataLinks (OLE DB Service Component 1.0): the Windows Data Link dialog is
' replaced by a plain WinForms box in which the user types or edits the connection string.
Public Class DataLinks
    ''' <summary>Returns a new ADODB.Connection holding the typed string, or Nothing on Cancel.</summary>
    Public Function PromptNew() As Object
        Dim text As String = Ask("")
        If text Is Nothing Then Return Nothing
        Return New ADODB.Connection With {.ConnectionString = text}
    End Function

    ''' <summary>Edits the connection's string; False when the user cancels.</summary>
    Public Function PromptEdit(ByRef ppADOConnection As Object) As Boolean
        Dim connection As ADODB.Connection = DirectCast(ppADOConnection, ADODB.Connection)
        Dim text As String = Ask(connection.ConnectionString)
        If text Is Nothing Then Return False
        connection.ConnectionString = text
        Return True
    End Function

    Private Shared Function Ask(connectionString As String) As String
        Using form As New Form With {.Text = "Data Link Properties", .Width = 520, .Height = 220, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False},
              label As New Label With {.Text = "Connection string:", .Left = 10, .Top = 10, .AutoSize = True},
              box As New TextBox With {.Text = connectionString, .Multiline = True, .ScrollBars = ScrollBars.Vertical, .Left = 10, .Top = 30, .Width = 485, .Height = 100},
              ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Left = 340, .Top = 140},
              cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Left = 420, .Top = 140}
            form.Controls.AddRange({label, box, ok, cancel})
            form.AcceptButton = ok
            form.CancelButton = cancel
            If form.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return box.Text.Trim()
        End Using
    End Function
End Class
