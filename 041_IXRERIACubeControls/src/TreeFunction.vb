' Used by 040 frm_Measure (event DbClk, tageName).
' A tree of MDX functions by kind; a double click hands the chosen function's text to the caller.
Public Class TreeFunction
    Inherits UserControl
    Public WithEvents TreeFunc As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
    Public Event DbClk()

    Private Shared ReadOnly Functions As String()() = {
        New String() {"Numeric", "Sum( , )", "Avg( , )", "Count( )", "Max( , )", "Min( , )", "IIf( , , )"},
        New String() {"Set", ".Members", ".Children", "CrossJoin( , )", "Filter( , )", "TopCount( , , )", "PeriodsToDate( , )", "YTD( )"},
        New String() {"Member", ".CurrentMember", ".PrevMember", ".NextMember", ".Parent", "ParallelPeriod( , , )", "Lag( )"}}

    Public Sub New()
        Controls.Add(TreeFunc)
        For Each kind In Functions
            Dim node As TreeNode = TreeFunc.Nodes.Add(kind(0))
            For i As Integer = 1 To kind.Length - 1
                node.Nodes.Add(kind(i)).Tag = kind(i)
            Next
        Next
    End Sub

    ''' <summary>The selected function's text; Nothing on a kind node or with nothing selected.</summary>
    Public ReadOnly Property tageName() As String
        Get
            If TreeFunc.SelectedNode Is Nothing Then Return Nothing
            Return CStr(TreeFunc.SelectedNode.Tag)
        End Get
    End Property

    Private Sub TreeFunc_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TreeFunc.DoubleClick
        RaiseEvent DbClk()
    End Sub

    Private Sub TreeFunc_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles TreeFunc.ItemDrag
        If e.Item.Tag IsNot Nothing Then TreeFunc.DoDragDrop(CStr(e.Item.Tag), DragDropEffects.Copy)
    End Sub
End Class
