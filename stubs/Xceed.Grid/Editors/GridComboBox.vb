' Stand-in for Xceed.Grid.Editors.GridComboBox (Xceed Grid for .NET): a ComboBox that a grid column
' takes as its CellEditor/CellViewer; the grid shows such a column as a DataGridViewComboBoxColumn
' over the same DataSource, DisplayMember and ValueMember.
Namespace Xceed.Grid.Editors
    Public Class GridComboBox
        Inherits ComboBox
    End Class
End Namespace
