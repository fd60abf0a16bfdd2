' The cube browser of 040 frm_Measure (subStart, TvwMetadata,
' lvwMetadata and their double-click events). TvwMetadata holds the cube with its dimensions, and
' lvwMetadata the cube's measures; each node's Tag is the unique name that a double click inserts.
Imports ADODB
Public Class List_Tree
    Inherits UserControl
    Public WithEvents TvwMetadata As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
    ''' <summary>
    ''' This second TreeView is docked at the bottom with a fixed height of 100 pixels, and
    ''' TvwMetadata fills what is left above it.
    ''' </summary>
    Public WithEvents lvwMetadata As New TreeView With {.Dock = DockStyle.Bottom, .Height = 100, .HideSelection = False}
    Public Event DbClk_TvwMetadata()
    Public Event DbClk_lvwMetadata()

    ''' <summary>
    ''' The order of adding matters: docking is laid out from the last control added. So lvwMetadata
    ''' takes the bottom first, the splitter sits just above it, and TvwMetadata fills the rest.
    ''' </summary>
    Public Sub New()
        Controls.Add(TvwMetadata)
        Controls.Add(New Splitter With {.Dock = DockStyle.Bottom})
        Controls.Add(lvwMetadata)
    End Sub

    ''' <summary>
    ''' Both trees are cleared first, so a second call for another cube replaces the nodes instead
    ''' of adding to them. If either schema read fails, a message box is shown and the nodes added
    ''' so far stay; the root is expanded either way.
    ''' </summary>
    <CLSCompliant(False)> Public Sub subStart(ByVal dbCn As Connection, ByVal CubeName As String)
        TvwMetadata.Nodes.Clear()
        lvwMetadata.Nodes.Clear()
        Dim root As TreeNode = TvwMetadata.Nodes.Add(CubeName)
        Try
            Fill(dbCn, SchemaEnum.adSchemaDimensions, CubeName, root.Nodes, "DIMENSION_NAME", "DIMENSION_UNIQUE_NAME")
            Fill(dbCn, SchemaEnum.adSchemaMeasures, CubeName, lvwMetadata.Nodes, "MEASURE_NAME", "MEASURE_UNIQUE_NAME")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        root.Expand()
    End Sub

    Private Shared Sub Fill(ByVal dbCn As Connection, ByVal schema As SchemaEnum, ByVal CubeName As String, ByVal nodes As TreeNodeCollection, ByVal nameField As String, ByVal tagField As String)
        Dim rs As Recordset = dbCn.OpenSchema(schema)
        ' Quotes in the name are doubled so it stays one literal, e.g. O'Brien becomes 'O''Brien'.
        ' The cube name serves as the LIKE pattern.
        rs.Filter = "CUBE_NAME LIKE '" + Replace(CubeName, "'", "''") + "'"
        Do Until rs.EOF
            ' CStr of a DBNull field throws, so a row without a name or unique name stops the
            ' fill, and subStart's Catch reports it.
            nodes.Add(CStr(rs.Fields(nameField).Value)).Tag = CStr(rs.Fields(tagField).Value)
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' The events carry no arguments, so handlers read SelectedNode and its Tag themselves. The
    ''' guard keeps a double click with nothing selected from raising the event.
    ''' </summary>
    Private Sub TvwMetadata_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TvwMetadata.DoubleClick
        If TvwMetadata.SelectedNode IsNot Nothing Then RaiseEvent DbClk_TvwMetadata()
    End Sub

    Private Sub lvwMetadata_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwMetadata.DoubleClick
        If lvwMetadata.SelectedNode IsNot Nothing Then RaiseEvent DbClk_lvwMetadata()
    End Sub
End Class
