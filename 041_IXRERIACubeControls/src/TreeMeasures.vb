' A tree-view user control lists cube measures in three root groups and keeps the third group in
' step with an XML file. subStart fills root 0 from the ADO measures schema of one cube. The Load
' handler fills root 1 from CubeTemplate.xml through SetTemplateMeasures and the recursive
' AddNode. SaveMeasures adds or replaces entries under root 2, and SaveXml writes them back in the
' shape AddNode reads. Template and custom entries keep description, query and optional format in
' their Tag joined by "|", which the tooltip, drag and save code split or pass on.
Imports System.Xml
Imports ADODB
Imports IXRERIA.Melvotix
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class TreeMeasures
    Dim CubeCon As Connection
    ''' <summary>
    ''' XmlTemplate holds the path given through SetXmlName; DeleteXml rewrites or deletes that
    ''' file.
    ''' </summary>
    Private XmlSave, XmlTemplate As String
    Public Event Dr()

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The tooltip shows only the text before the first "|", the description part; a tag without
    ''' "|" is shown whole.
    ''' </summary>
    Private Sub TreeMeas_AfterSelect_1(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeMeas.AfterSelect
        If InStr(e.Node.Tag, "|") Then
            Dim splitString As String()
            splitString = e.Node.Tag.Split("|")
            ToolTip1.SetToolTip(TreeMeas, splitString(0))
        Else
            ToolTip1.SetToolTip(TreeMeas, e.Node.Tag)
        End If
    End Sub

    Private Sub TreeMeas_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeMeas.ItemDrag
        ' Drags with the right or middle button start nothing.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim d As New System.Windows.Forms.DataObject
        Dim t As New TextBox
        ' The payload is the node's whole Tag, so a custom measure drops as its full
        ' "description|query|format" string.
        If InStr(e.Item.Tag, "|") Then t.Text = e.Item.Tag Else t.Text = e.Item.Tag
        d.SetData(DataFormats.Text, t.Text)
        ' DoDragDrop blocks until the drop ends, so the temporary TextBox can be cleared right
        ' after; the target is offered Copy only.
        t.DoDragDrop(d, DragDropEffects.Copy)
        t.Text = ""
        t = Nothing
    End Sub

    Private Sub TreeMeas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeMeas.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' DeleteXml asks for confirmation itself and ignores nodes outside the custom
                ' group.
                DeleteXml()
            Case Else
        End Select
    End Sub
    Public Sub TreeMeas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeMeas.DoubleClick
        ' Dr carries no arguments, so a handler gets no node passed to it.
        RaiseEvent Dr()
    End Sub

    ''' <summary>
    ''' Appends one cube's measures to root 0, with single quotes doubled in the filter, e.g. Bob's
    ''' Cube becomes 'Bob''s Cube'. Two passes over one recordset set the order: rows whose eighth
    ''' column is above 125 come first with image 3, rows below 125 follow with image 0, and a row
    ''' equal to 125 is added in neither pass. The fourth column gives the node text, the fifth its
    ''' tag.
    ''' </summary>
    <CLSCompliant(False)> Public Sub subStart(ByVal dbCn As Connection, ByVal CubeName As String)
        Dim CubeView As Recordset
        Dim tmpNode As New TreeNode

        Try
            tmpNode = TreeMeas.Nodes(0)
            CubeView = dbCn.OpenSchema(SchemaEnum.adSchemaMeasures)
            CubeView.MoveFirst()
            CubeView.Filter = "CUBE_NAME LIKE '" + Replace(CubeName, "'", "''") + "'"
            CubeView.MoveFirst()
            Do Until CubeView.EOF = True
                If CubeView.Fields(7).Value > 125 Then
                
                    tmpNode.Nodes.Add(CubeView.Fields(3).Value)
                    tmpNode.LastNode.Tag = CubeView.Fields(4).Value
                    tmpNode.LastNode.ImageIndex = 3
                    tmpNode.LastNode.SelectedImageIndex = 3
                End If
                CubeView.MoveNext()
            Loop
            ' Rewinds the filtered rows for the second pass.
            CubeView.MoveFirst()
            Do Until CubeView.EOF = True
                If CubeView.Fields(7).Value < 125 Then
                    tmpNode.Nodes.Add(CubeView.Fields(3).Value)
                    tmpNode.LastNode.Tag = CubeView.Fields(4).Value
                    tmpNode.LastNode.ImageIndex = 0
                    tmpNode.LastNode.SelectedImageIndex = 0
                End If
                CubeView.MoveNext()
            Loop
            tmpNode = Nothing
        Catch ex As COMException
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' NodePosition picks the root to fill and is also the image index of every node added; a file
    ''' that fails to load or parse adds nothing and is reported under the control's name.
    ''' </summary>
    Public Sub SetTemplateMeasures(ByVal XmlFilePath As String, ByVal NodePosition As Integer)
        Dim tmpNode As New TreeNode
        Dim xmlNode As XmlNode
        ' Doubled backslashes are collapsed, e.g. "C:\\T\\a.xml" becomes "C:\T\a.xml", except a
        ' leading "\\" of a network path, which is kept.
        If XmlFilePath.StartsWith("\\") Then
            XmlFilePath = "\\" & XmlFilePath.Substring(2).Replace("\\", "\")
        Else
            XmlFilePath = XmlFilePath.Replace("\\", "\")
        End If
        Dim xmlDoc As New XmlDocument

        Try

            xmlDoc.Load(XmlFilePath)
            tmpNode = TreeMeas.Nodes(NodePosition)
            xmlNode = xmlDoc.DocumentElement
            AddNode(xmlNode, tmpNode, NodePosition)
        Catch ex As FileNotFoundException
            MessageBox.Show(ex.Message, Me.Name)
        Catch ex As XmlException
            MessageBox.Show(ex.Message, Me.Name)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Name)
        End Try
        xmlDoc = Nothing
    End Sub
    ''' <summary>
    ''' Walks the children recursively. Each element becomes a tree node captioned by its first
    ''' attribute; with two or more attributes the tag is attribute 1, the first child's text and,
    ''' if present, attribute 2 joined by "|", else the first child's text alone. For example
    ''' &lt;Template Caption="Margin" Description="Gross"
    ''' Format="0.00"&gt;&lt;!--q--&gt;&lt;/Template&gt; gives node "Margin" with tag
    ''' "Gross|q|0.00", the shape SaveMeasures stores.
    ''' </summary>
    Private Sub AddNode(ByRef inXmlNode As XmlNode, ByRef inTreeNode As TreeNode, Optional ByVal iMIndex As Integer = 0)
        Dim xNode As XmlNode
        Dim tNode As New TreeNode
        If inXmlNode.HasChildNodes Then
            Dim xNodeLst As XmlNodeList = inXmlNode.ChildNodes
            Dim i As Long
            For i = 0 To xNodeLst.Count - 1
                xNode = inXmlNode.ChildNodes(i)
                ' A comment is the query already read by the parent through FirstChild, so it adds
                ' no tree node.
                If xNode.NodeType = XmlNodeType.Comment Then
                    If xNode.Attributes Is Nothing Then
                    Else
                        inTreeNode.Tag = xNode.Attributes(0)
                    End If
                Else
                    If xNode.Attributes.Count > 1 Then
                        inTreeNode.Nodes.Add(New TreeNode(xNode.Attributes(0).InnerText))
                        tNode = inTreeNode.Nodes(inTreeNode.Nodes.Count - 1)
                        If xNode.Attributes.Count > 2 Then
                            tNode.Tag = xNode.Attributes(1).InnerText & "|" & xNode.FirstChild.InnerText.ToString & "|" & xNode.Attributes(2).InnerText
                        Else
                            tNode.Tag = xNode.Attributes(1).InnerText & "|" & xNode.FirstChild.InnerText.ToString
                        End If
                        ' Every level shares the same image index.
                        tNode.ImageIndex = iMIndex
                        AddNode(xNode, tNode, iMIndex)
                    Else
                        inTreeNode.Nodes.Add(New TreeNode(xNode.Attributes(0).InnerText))
                        tNode = inTreeNode.Nodes(inTreeNode.Nodes.Count - 1)
                        tNode.Tag = xNode.FirstChild.InnerText.ToString
                        tNode.ImageIndex = iMIndex
                        AddNode(xNode, tNode, iMIndex)
                    End If
                End If
            Next
        Else
            ' A leaf node gets its own outer XML as text.
            inTreeNode.Text = inXmlNode.OuterXml.Trim
        End If

    End Sub
    ''' <summary>
    ''' Adds a custom measure under root 2, first removing any entry whose text equals txtName, so
    ''' an edited measure moves to the end. A blank format is left off: ("Sales", "q", "Total", " ")
    ''' stores tag "Total|q", while format "#,0" gives "Total|q|#,0". Nothing reaches disk until
    ''' SaveXml.
    ''' </summary>
    Public Sub SaveMeasures(ByVal txtName As String, ByVal txtQry As String, ByVal txtDesCript As String, ByVal txtFormat As String)
        Dim tmpNode As New TreeNode
        tmpNode = TreeMeas.Nodes(2)
        Dim i As Integer
        Try
            If tmpNode.GetNodeCount(False) = 0 Then
                tmpNode.Nodes.Add(New TreeNode(txtName))
                tmpNode.LastNode.ImageIndex = 2
                If txtFormat.Trim.Length = 0 Then
                    tmpNode.LastNode.Tag = txtDesCript & "|" & txtQry
                Else
                    tmpNode.LastNode.Tag = txtDesCript & "|" & txtQry & "|" & txtFormat.Trim
                End If
            Else
                For i = 0 To tmpNode.GetNodeCount(False) - 1
                    ' The For bound is computed once, so after a Remove shrinks the collection
                    ' this check stops indexing past the end.
                    If i > tmpNode.GetNodeCount(False) - 1 Then Exit For
                    ' CompareTo is culture-aware and case-sensitive, so "sales" does not replace
                    ' "Sales".
                    If txtName.CompareTo(tmpNode.Nodes.Item(i).Text) = 0 Then
                        tmpNode.Nodes.Item(i).Remove()
                    Else

                    End If
                Next
                tmpNode.Nodes.Add(New TreeNode(txtName))
                tmpNode.LastNode.ImageIndex = 2
                If txtFormat.Trim.Length = 0 Then
                    tmpNode.LastNode.Tag = txtDesCript & "|" & txtQry
                Else
                    tmpNode.LastNode.Tag = txtDesCript & "|" & txtQry & "|" & txtFormat.Trim
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Measure Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SaveXml(ByVal pathName As String)
        ' An empty Customized Measures list returns before the file is opened, so an existing file
        ' keeps its old entries; DeleteXml removes the file after the last one is deleted.
        If TreeMeas.Nodes(2).GetNodeCount(False) < 1 Then Exit Sub
        ' The document is built in memory and the file is written after both Try blocks, so a bad
        ' path or a locked file raises to the caller, not to the message boxes below.
        Dim buffer As New MemoryStream
        Dim XmlWrite As New XmlTextWriter(buffer, System.Text.Encoding.UTF8)
        Dim node, chkNode As TreeNode
        node = TreeMeas.Nodes(2)
        Dim strArray() As String
        Try
            With XmlWrite
                .Formatting = Formatting.Indented
                .Indentation = 2
                .QuoteChar = Chr(34)
                ' Writes the XML declaration with standalone="yes".
                .WriteStartDocument(True)
                .WriteStartElement("Templates")
                For Each chkNode In node.Nodes
                    .WriteStartElement("Template")
                    .WriteAttributeString("Caption", chkNode.Text)
                    If InStr(chkNode.Tag, "|") Then
                        strArray = chkNode.Tag.Split("|")
                        .WriteAttributeString("Description", strArray(0))
                        ' Format is written only for a three-part tag. All attributes precede the
                        ' comment because the writer takes no attribute after content, and the
                        ' order Caption, Description, Format matches the indices AddNode reads.
                        If UBound(strArray) > 1 Then .WriteAttributeString("Format", strArray(2))
                        ' The query is stored as an XML comment, which AddNode reads back as the
                        ' element's first child. XmlTextWriter rejects comment text containing
                        ' "--" or ending in "-", and the handlers then leave the file on disk
                        ' untouched.
                        .WriteComment(strArray(1))
                    Else
                        ' A tag without "|" yields a Template with only a Caption, which AddNode
                        ' reads back with the query alone as its tag.
                        .WriteComment(chkNode.Tag)
                    End If
                    .WriteEndElement()
                Next
            End With
        Catch ex As XmlException
            MessageBox.Show(ex.ToString)
            If Not XmlWrite Is Nothing Then XmlWrite.Close()
            XmlWrite = Nothing
            Exit Sub
        Catch ex As Exception
            If Not XmlWrite Is Nothing Then XmlWrite.Close()
            XmlWrite = Nothing
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
        Try
            With XmlWrite
                ' WriteEndDocument also closes the open Templates element.
                .WriteEndDocument()
                .Close()
            End With
        Catch ex As XmlException
            MessageBox.Show(ex.ToString)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        Finally
            node = Nothing
            chkNode = Nothing
            If Not XmlWrite Is Nothing Then XmlWrite.Close()
            XmlWrite = Nothing
        End Try
        ' Closing the writer closed the MemoryStream too, but ToArray still returns its bytes; the
        ' file is replaced whole.
        File.WriteAllBytes(pathName, buffer.ToArray)
    End Sub

    Private Sub TreeMeasures_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Template entries go to root 1 with image 1; a missing file leaves root 1 empty without a
        ' message.
        If File.Exists(Registration.TemplatePath & "\" & Registration.LangSettings & "\CubeTemplate.xml") Then Call SetTemplateMeasures(Registration.TemplatePath & "\" & Registration.LangSettings & "\CubeTemplate.xml", 1)
    End Sub
    Public Sub RemoveImg()
        ' Later images move down one index, so nodes with ImageIndex above 1 then show the image
        ' that followed.
        ImageList1.Images.Remove(ImageList1.Images(1))
    End Sub
    Public Sub DeleteXml()
        ' Root nodes have no parent, so the groups themselves cannot be deleted.
        If TreeMeas.SelectedNode.Parent Is Nothing Then Exit Sub
        ' Only entries whose parent sits at position 2, the custom group, are offered for
        ' deletion.
        If TreeMeas.SelectedNode.Parent.Index = 2 Then
            Select Case MessageBox.Show("Are you sure you want to delete", Me.Name, MessageBoxButtons.OKCancel)
                Case DialogResult.OK
                    TreeMeas.SelectedNode.Remove()
                    ' The file is rewritten at the path from SetXmlName, or removed when no
                    ' measures remain.
                    SaveXml(XmlTemplate)
                    If TreeMeas.Nodes(2).GetNodeCount(False) < 1 AndAlso File.Exists(XmlTemplate) Then File.Delete(XmlTemplate)
                Case Else
                    Exit Sub
            End Select
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Write-only; DeleteXml reads the stored path, so it should be set before a delete.
    ''' </summary>
    Public WriteOnly Property SetXmlName() As String
        Set(ByVal Value As String)
            XmlTemplate = Value
        End Set
    End Property
End Class
