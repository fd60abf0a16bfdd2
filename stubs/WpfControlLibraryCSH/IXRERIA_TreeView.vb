' Stand-in for WpfControlLibraryCSH.IXRERIA_TreeView, an outside WPF control library that is not to be had:
' a plain TreeView with the members that 021 (ZalraLor) calls.
Public Class IXRERIA_TreeView
    Inherits TreeView

    ''' <summary>Sets IsChecked to False on every bound item that has it, at every generated level.</summary>
    Public Sub UncheckAll()
        UncheckItems(Me)
    End Sub

    Private Shared Sub UncheckItems(parent As ItemsControl)
        For Each item In parent.Items
            Try
                CallByName(item, "IsChecked", CallType.Let, False)
            Catch ex As MissingMemberException
            End Try
            Dim container = TryCast(parent.ItemContainerGenerator.ContainerFromItem(item), ItemsControl)
            If container IsNot Nothing Then UncheckItems(container)
        Next
    End Sub

    ''' <summary>The TreeViewItem that holds the element (for example a button in an item's template).</summary>
    Public Function GetNearestContainer(element As Object) As TreeViewItem
        Dim d = TryCast(element, DependencyObject)
        While d IsNot Nothing AndAlso TypeOf d IsNot TreeViewItem
            d = VisualTreeHelper.GetParent(d)
        End While
        Return d
    End Function

    ''' <summary>Adds the item whose row holds sender (in source) to the top level of target, once.</summary>
    Public Shared Sub AddExplicit(sender As Object, source As IXRERIA_TreeView, target As IXRERIA_TreeView)
        Dim container = source.GetNearestContainer(sender)
        If container Is Nothing Then Return
        Dim items As IList = If(TryCast(target.ItemsSource, IList), If(target.ItemsSource Is Nothing, target.Items, Nothing))
        If items IsNot Nothing AndAlso Not items.Contains(container.DataContext) Then items.Add(container.DataContext)
    End Sub

    ''' <summary>Removes the item whose row holds sender from its parent level in target.</summary>
    Public Shared Sub DeleteExplicit(target As IXRERIA_TreeView, sender As Object)
        Dim container = target.GetNearestContainer(sender)
        If container Is Nothing Then Return
        Dim parent = ItemsControl.ItemsControlFromItemContainer(container)
        If parent Is Nothing Then Return
        Dim items As IList = If(TryCast(parent.ItemsSource, IList), If(parent.ItemsSource Is Nothing, parent.Items, Nothing))
        If items IsNot Nothing Then items.Remove(container.DataContext)
    End Sub
End Class
