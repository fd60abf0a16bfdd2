' Stand-in for Microsoft.mshtml (MSHTML, the HTML document object model of Internet Explorer):
' HTMLDocument with IHTMLDocument2.write/close, body, getElementsByTagName, and elements with
' innerHTML, innerText, childNodes, nodeName, nodeValue, className and style.getAttribute.
' The HTML is read into a tree by a small parser (tags, attributes, text, entities, comments).
Public Interface IHTMLDocument2
    Sub write(ParamArray psarray() As Object)
    Sub close()
End Interface

Public Class HTMLDocument
    Implements IHTMLDocument2

    Private ReadOnly _root As New HTMLElement("#document")

    ''' <summary>The document's BODY element; Nothing until HTML holding one is written.</summary>
    Public ReadOnly Property body As HTMLElement
        Get
            Dim found = _root.getElementsByTagName("body")
            Return If(found.length > 0, CType(found.item(0), HTMLElement), Nothing)
        End Get
    End Property

    Public Function getElementsByTagName(v As String) As HTMLElementCollection
        Return _root.getElementsByTagName(v)
    End Function

    Public Sub write(ParamArray psarray() As Object) Implements IHTMLDocument2.write
        _root.AppendHtml(String.Concat(psarray))
    End Sub

    ''' <summary>
    ''' In MSHTML, close ends the write stream, and a later write starts a new document; here close
    ''' does nothing, so each write adds to the same tree.
    ''' </summary>
    Public Sub close() Implements IHTMLDocument2.close
    End Sub
End Class

Public Class HTMLElementCollection
    Implements IEnumerable

    Private ReadOnly _items As List(Of Object)

    Friend Sub New(items As List(Of Object))
        _items = items
    End Sub

    Public ReadOnly Property length As Integer
        Get
            Return _items.Count
        End Get
    End Property

    ''' <summary>The element at a position, Nothing past the end.</summary>
    Public Function item(index As Object) As Object
        Dim i = CInt(index)
        Return If(i >= 0 AndAlso i < _items.Count, _items(i), Nothing)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _items.GetEnumerator()
    End Function
End Class

Public Class HTMLTextNode
    Public ReadOnly Property nodeName As String = "#text"
    Public Property nodeValue As Object

    Friend Sub New(text As String)
        nodeValue = text
    End Sub
End Class

Public Class HTMLStyle
    Private ReadOnly _owner As HTMLElement

    Friend Sub New(owner As HTMLElement)
        _owner = owner
    End Sub

    ''' <summary>A property of the element's style attribute ("color: #ff0000; ..."), "" when absent.</summary>
    Public Function getAttribute(strAttributeName As String, Optional lFlags As Integer = 1) As Object
        For Each decl In _owner.GetAttribute("style").Split(";"c)
            Dim colon = decl.IndexOf(":"c)
            If colon > 0 AndAlso String.Equals(decl.Substring(0, colon).Trim(), strAttributeName, StringComparison.OrdinalIgnoreCase) Then
                Return decl.Substring(colon + 1).Trim()
            End If
        Next
        Return ""
    End Function
End Class

Public Class HTMLElement
    Private Shared ReadOnly VoidTags As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"br", "hr", "img", "input", "meta", "link", "col", "area", "base", "wbr"}
    Private ReadOnly _attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _children As New List(Of Object)
    Private _parent As HTMLElement

    Friend Sub New(tagName As String)
        nodeName = tagName.ToUpperInvariant()
    End Sub

    Friend Shared Function Create(tagName As String) As HTMLElement
        If String.Equals(tagName, "div", StringComparison.OrdinalIgnoreCase) Then Return New HTMLDivElement()
        Return New HTMLElement(tagName)
    End Function

    Public ReadOnly Property nodeName As String
    Public ReadOnly Property nodeValue As Object = Nothing

    Public ReadOnly Property className As String
        Get
            Return GetAttribute("class")
        End Get
    End Property

    Public ReadOnly Property style As HTMLStyle
        Get
            Return New HTMLStyle(Me)
        End Get
    End Property

    Public ReadOnly Property childNodes As HTMLElementCollection
        Get
            ' This is a copy taken when read, unlike MSHTML's live childNodes collection, so nodes
            ' added afterwards don't appear in it.
            Return New HTMLElementCollection(New List(Of Object)(_children))
        End Get
    End Property

    ''' <summary>The text of the element and its descendants, a BR giving a line break.</summary>
    Public ReadOnly Property innerText As String
        Get
            Dim sb As New System.Text.StringBuilder()
            AppendText(sb)
            Return sb.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Only settable in this stub; in MSHTML innerHTML can also be read.
    ''' </summary>
    Public WriteOnly Property innerHTML As String
        Set(value As String)
            _children.Clear()
            AppendHtml(value)
        End Set
    End Property

    Public Function getElementsByTagName(v As String) As HTMLElementCollection
        Dim found As New List(Of Object)
        CollectByTag(v, found)
        Return New HTMLElementCollection(found)
    End Function

    Friend Function GetAttribute(name As String) As String
        Dim value As String = Nothing
        Return If(_attributes.TryGetValue(name, value), value, "")
    End Function

    Private Sub CollectByTag(tag As String, found As List(Of Object))
        For Each child In _children.OfType(Of HTMLElement)()
            If tag = "*" OrElse String.Equals(child.nodeName, tag, StringComparison.OrdinalIgnoreCase) Then found.Add(child)
            child.CollectByTag(tag, found)
        Next
    End Sub

    ''' <summary>
    ''' Only a BR adds a line break here, and whitespace is kept as written; MSHTML's innerText also
    ''' breaks at block elements such as P and DIV and collapses runs of whitespace.
    ''' </summary>
    Private Sub AppendText(sb As System.Text.StringBuilder)
        If nodeName = "BR" Then sb.Append(vbCrLf)
        For Each child In _children
            If TypeOf child Is HTMLTextNode Then
                sb.Append(CType(child, HTMLTextNode).nodeValue)
            Else
                CType(child, HTMLElement).AppendText(sb)
            End If
        Next
    End Sub

    ''' <summary>Reads HTML and adds its nodes as children (an end tag closes the nearest open element of its name).</summary>
    Friend Sub AppendHtml(html As String)
        ' Unlike a browser parser, this adds no implied elements (HTML, HEAD, BODY) and closes no
        ' element implicitly: an unclosed P or LI stays open until a matching end tag.
        Dim current As HTMLElement = Me
        Dim pos = 0
        While pos < html.Length
            Dim lt = html.IndexOf("<"c, pos)
            If lt < 0 Then lt = html.Length
            If lt > pos Then current.AddText(html.Substring(pos, lt - pos))
            If lt >= html.Length Then Exit While
            If String.CompareOrdinal(html, lt, "<!--", 0, 4) = 0 Then
                Dim endComment = html.IndexOf("-->", lt + 4, StringComparison.Ordinal)
                pos = If(endComment < 0, html.Length, endComment + 3)
                Continue While
            End If
            Dim gt = FindTagEnd(html, lt)
            If gt < 0 Then
                current.AddText(html.Substring(lt))
                Exit While
            End If
            Dim tag = html.Substring(lt + 1, gt - lt - 1).Trim()
            pos = gt + 1
            If tag.StartsWith("/") Then
                Dim name = tag.Substring(1).Trim()
                Dim open = current
                While open IsNot Nothing AndAlso open IsNot Me AndAlso Not String.Equals(open.nodeName, name, StringComparison.OrdinalIgnoreCase)
                    open = open._parent
                End While
                If open IsNot Nothing AndAlso open IsNot Me Then current = open._parent
            ElseIf tag.StartsWith("!") OrElse tag.StartsWith("?") OrElse tag.Length = 0 Then
                Continue While
            Else
                Dim selfClosing = tag.EndsWith("/")
                If selfClosing Then tag = tag.Substring(0, tag.Length - 1)
                Dim m = System.Text.RegularExpressions.Regex.Match(tag, "^([^\s/>]+)")
                Dim element = Create(m.Value)
                For Each a As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(tag.Substring(m.Length), "([^\s=]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s""']+)))?")
                    element._attributes(a.Groups(1).Value) = System.Net.WebUtility.HtmlDecode(a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value)
                Next
                element._parent = current
                current._children.Add(element)
                If Not selfClosing AndAlso Not VoidTags.Contains(m.Value) Then current = element
            End If
        End While
    End Sub

    Private Shared Function FindTagEnd(html As String, lt As Integer) As Integer
        Dim quote As Char = Nothing
        For i = lt + 1 To html.Length - 1
            Dim c = html(i)
            If quote <> Nothing Then
                If c = quote Then quote = Nothing
            ElseIf c = """"c OrElse c = "'"c Then
                quote = c
            ElseIf c = ">"c Then
                Return i
            End If
        Next
        Return -1
    End Function

    Private Sub AddText(text As String)
        _children.Add(New HTMLTextNode(System.Net.WebUtility.HtmlDecode(text)))
    End Sub
End Class

Public Class HTMLDivElement
    Inherits HTMLElement

    Public Sub New()
        MyBase.New("div")
    End Sub
End Class
