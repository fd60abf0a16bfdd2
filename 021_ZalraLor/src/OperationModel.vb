Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports IXRERIA.Operations
Imports WpfControlLibraryBaseVB

''' <summary>
''' A named operation combination: one tblOperationsMain row with its tblOperationDetails, shown as a tree of
''' OperationMenuItem. A new combination is named DefaultName until the user names it.
''' </summary>
Public Class OperationCombination
    Public Const DefaultName As String = "<New>"
    Public Property Name As String = DefaultName
    Public Property MenuItems As New ObservableCollection(Of OperationMenuItem)

    ''' <summary>The name: MakeTree is called with the combination's text.</summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

''' <summary>One group of the source operations (import sets, cubes, deletes...), with its items.</summary>
Public Class OperationGroup
    Public Property Group As ActionGroup
    Public Property Name As String
    Public Property MenuItems As New ObservableCollection(Of OperationMenuItem)
End Class

''' <summary>
''' One node of an operation tree: Name is shown, Tag is what is stored (OperationName or OperationDetail1 to 3),
''' OperationType is the task type that runs it.
''' </summary>
Public Class OperationMenuItem
    Inherits CustomTreeItem
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Property Name As String
    Public Property Tag As String
    Public Property Group As ActionGroup
    Public Property OperationType As RunOperationThread.TaskTypeID
    Public Property ChildItems As New ObservableCollection(Of OperationMenuItem)
    Public Property ParentItem As OperationMenuItem
    Public Property ParentCollection As ObservableCollection(Of OperationMenuItem)

    Private _isChecked As Boolean
    Public Property IsChecked As Boolean
        Get
            Return _isChecked
        End Get
        Set(value As Boolean)
            _isChecked = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(NameOf(IsChecked)))
        End Set
    End Property

    Public Overrides ReadOnly Property Title As String
        Get
            Return Name
        End Get
    End Property

    Public Overrides ReadOnly Property Children As IEnumerable
        Get
            Return ChildItems
        End Get
    End Property

    ''' <summary>A copy of this item and its whole subtree, not attached to any collection.</summary>
    Public Function Clone() As OperationMenuItem
        Dim copy As New OperationMenuItem With {.Name = Name, .Tag = Tag, .Group = Group, .OperationType = OperationType}
        For Each child In ChildItems
            Dim childCopy = child.Clone()
            childCopy.ParentItem = copy
            childCopy.ParentCollection = copy.ChildItems
            copy.ChildItems.Add(childCopy)
        Next
        Return copy
    End Function
End Class

''' <summary>
''' An item as the IXRERIA_TreeView templates of pgNewCombination show it: its title and its children. The trees
''' hold OperationMenuItem, which is one.
''' </summary>
Public MustInherit Class CustomTreeItem
    Public MustOverride ReadOnly Property Title As String
    Public MustOverride ReadOnly Property Children As IEnumerable
End Class
