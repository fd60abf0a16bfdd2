' This code-behind drives a page where items are picked from the source tree, copied into the
' target tree, reordered there and given a name. The edit and save handlers swap txtName, tbName
' and btnEditName visibility between an editing state and a display state. Add and delete go
' through IXRERIA_TreeView. The up and down buttons share MoveRow, which reorders the bound
' collection itself rather than the visual items. Both trees are unchecked on load, and the source
' tree is unchecked again whenever the list selection changes. Exceptions in these handlers are
' printed to debug output and, in most handlers, written to MsgLogBox.
Imports System.Windows
Imports System.Windows.Controls
Imports WpfControlLibraryBase
Imports WpfControlLibraryCSH
Imports IXRERIA.Logs.Msg


Public Class pgNewCombination
#Region " EVENTS "
    Private Sub btnSaveCombination_Click(sender As Object, e As RoutedEventArgs) Handles btnSaveCombination.Click
    End Sub

    Private Sub MenuItem_Click(sender As Object, e As RoutedEventArgs)
        Helper.OnDefinitionMenuItem(sender, e, Me.DataContext)
    End Sub

    ''' <summary>
    ''' Returns the page to display mode: the text box hides and the label and edit button show
    ''' again.
    ''' </summary>
    Private Sub btnSaveCombination_Click_1(sender As Object, e As RoutedEventArgs)
        Try
            Me.btnEditName.Visibility = Visibility.Visible
            Me.txtName.Visibility = Visibility.Collapsed
            Me.tbName.Visibility = Visibility.Visible
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Selecting the text and taking focus lets the user overwrite the name straight away.
    ''' </summary>
    Private Sub btnEditName_Click(sender As Object, e As RoutedEventArgs)
        Try
            Me.txtName.Visibility = Visibility.Visible
            Me.tbName.Visibility = Visibility.Collapsed
            Me.btnEditName.Visibility = Visibility.Collapsed
            Me.txtName.SelectAll()
            Me.txtName.Focus()
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub
    Private Sub ListView_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            ' Clearing the source checks stops items picked for an earlier selection from being
            ' added under the new one.
            Me.tvSource.UncheckAll()
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Private Sub btnAdd_Click(sender As Object, e As RoutedEventArgs)
        ' The add operation takes the checked source items into tvTarget.
        IXRERIA_TreeView.AddExplicit(sender, Me.tvSource, Me.tvTarget)
    End Sub

    Private Sub btnUp_Click(sender As Object, e As RoutedEventArgs)
        MoveRow(sender, -1)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs)
        IXRERIA_TreeView.DeleteExplicit(Me.tvTarget, sender)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As RoutedEventArgs)
        MoveRow(sender, 1)
    End Sub

    ''' <summary>
    ''' Moves the item whose row holds sender (a button inside a tvTarget row) one place among its
    ''' siblings; the first stays first and the last stays last.
    ''' </summary>
    Private Sub MoveRow(sender As Object, offset As Integer)
        ' If the row cannot be found from sender, the method does nothing.
        Dim container As TreeViewItem = Me.tvTarget.GetNearestContainer(sender)
        If container Is Nothing Then Return
        ' If ItemsSource is not an ObservableCollection(Of OperationMenuItem), items is Nothing
        ' and i becomes -1, so nothing moves. OrElse then stops before items.Count is read.
        Dim items = TryCast(ItemsControl.ItemsControlFromItemContainer(container)?.ItemsSource, Collections.ObjectModel.ObservableCollection(Of OperationMenuItem))
        Dim i As Integer = If(items Is Nothing, -1, items.IndexOf(container.DataContext))
        ' Example: with 3 items, moving the last one down gives i=2 and 2+1=3, which is not below
        ' the count of 3, so the method returns. Moving the first one up gives 0-1=-1, which is
        ' below 0, so it returns as well.
        If i < 0 OrElse i + offset < 0 OrElse i + offset >= items.Count Then Return
        ' ObservableCollection.Move raises a change notification, so the bound tree redraws the
        ' new order without being rebuilt.
        items.Move(i, i + offset)
    End Sub

    Private Sub Page_Loaded(sender As Object, e As RoutedEventArgs)
        ' Starting with no checked items in either tree means the add and delete operations act
        ' only on what the user picks on this page.
        Me.tvSource.UncheckAll()
        Me.tvTarget.UncheckAll()
    End Sub

    Private Sub tvTarget_LostFocus(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub tvTarget_SelectedItemChanged(sender As Object, e As RoutedPropertyChangedEventArgs(Of Object))

    End Sub

    Private Sub btnReport_Click(sender As Object, e As RoutedEventArgs)
        Try
            Dim selTVItem As TreeViewItem = Me.tvSource.GetNearestContainer(sender)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

#End Region

End Class
