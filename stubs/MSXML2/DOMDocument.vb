' Stand-in for MSXML2.DOMDocument (the MSXML 2 COM library), which 015's frmchooseXls creates with
' CreateObject("MSXML2.DOMDocument") and reads late-bound: async, load, documentElement, and each node's
' childNodes (by number or For Each) and text. A System.Xml document underneath; as in MSXML, whitespace between
' elements is not kept as nodes, and a file that can't be read or parsed makes load return False.
<ProgId("MSXML2.DOMDocument")>
Public Class DOMDocument
    Private ReadOnly Doc As New XmlDocument

    ''' <summary>Loading is always synchronous here.</summary>
    Public Property async As Boolean = True

    Public Function load(url As Object) As Boolean
        Try
            Doc.Load(CStr(url))
            Return True
        Catch ex As Exception
            Doc.RemoveAll()
            Return False
        End Try
    End Function

    Public ReadOnly Property documentElement As IXMLDOMNode
        Get
            Return If(Doc.DocumentElement Is Nothing, Nothing, New IXMLDOMNode(Doc.DocumentElement))
        End Get
    End Property
End Class

Public Class IXMLDOMNode
    Private ReadOnly Node As XmlNode

    Friend Sub New(node As XmlNode)
        Me.Node = node
    End Sub

    Public ReadOnly Property childNodes As IXMLDOMNodeList
        Get
            Return New IXMLDOMNodeList(Node.ChildNodes)
        End Get
    End Property

    Public ReadOnly Property text As String
        Get
            Return Node.InnerText
        End Get
    End Property
End Class

Public Class IXMLDOMNodeList
    Implements IEnumerable
    Private ReadOnly Nodes As XmlNodeList

    Friend Sub New(nodes As XmlNodeList)
        Me.Nodes = nodes
    End Sub

    Default Public ReadOnly Property item(index As Integer) As IXMLDOMNode
        Get
            Return If(index < 0 OrElse index >= Nodes.Count, Nothing, New IXMLDOMNode(Nodes(index)))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Nodes.Cast(Of XmlNode).Select(Function(n) New IXMLDOMNode(n)).GetEnumerator()
    End Function
End Class
