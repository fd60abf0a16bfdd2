' Stand-in for the JsonViewer control of the JsonViewerControl assembly (IXRERIA.JsonViewer.JsonViewer), which
' can't be had: a plain WPF control that shows the loaded JSON as indented text (parsed with Newtonsoft.Json).
' Only the members that 023's TestAPI window uses: Load(json) and currentDispatcher.
Imports System.Windows.Controls
Imports System.Windows.Threading

Public Class JsonViewer
    Inherits UserControl

    Private ReadOnly view As New TextBox With {.IsReadOnly = True, .FontFamily = New System.Windows.Media.FontFamily("Consolas"),
        .VerticalScrollBarVisibility = ScrollBarVisibility.Auto, .HorizontalScrollBarVisibility = ScrollBarVisibility.Auto}

    ''' <summary>The dispatcher on which Load shows the text; the control's own when unset.</summary>
    Public Property currentDispatcher As Dispatcher

    Public Sub New()
        Content = view
    End Sub

    Public Sub Load(ByVal json As String)
        Dim text As String = Newtonsoft.Json.Linq.JToken.Parse(json).ToString(Newtonsoft.Json.Formatting.Indented)
        Dim d As Dispatcher = If(currentDispatcher, Dispatcher)
        d.Invoke(Sub() view.Text = text)
    End Sub
End Class
