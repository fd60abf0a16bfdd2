' Stand-in for the Xceed.SmartUI assembly (Xceed SmartUI for .NET): SmartItem, the item tree that every
' SmartUI control shows, with its Click event and SmartItemClickEventArgs. The controls (SmartControls.vb)
' show the items with plain WinForms controls: TreeView, ToolStrip, StatusStrip and link panels.
Imports System.Collections.Generic

Namespace Xceed.SmartUI
    Public NotInheritable Class Licenser
        ' Keeps the key that the caller sets; the stand-in checks nothing.
        Public Shared Property LicenseKey As String
    End Class

    Public Delegate Sub SmartItemClickEventHandler(ByVal sender As Object, ByVal e As SmartItemClickEventArgs)

    Public Class SmartItemClickEventArgs
        Inherits EventArgs
        Public Sub New(ByVal item As SmartItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As SmartItem
    End Class

    ''' <summary>An item of a SmartUI control; it may hold child items.</summary>
    Public Class SmartItem

        Private m_text As String = ""
        Private m_visible As Boolean = True
        Private m_enabled As Boolean = True
        Private m_expanded As Boolean
        Private m_image As Image
        Private m_imageIndex As Integer = -1
        Private m_foreColor As Color = Color.Empty

        Public Event Click As SmartItemClickEventHandler

        Public Sub New()
            Items = New SmartItemCollection(Me, Nothing)
        End Sub
        Public Sub New(ByVal text As String)
            Me.New()
            m_text = text
        End Sub
        Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
            Me.New(text)
            m_imageIndex = imageIndex
        End Sub
        Public Sub New(ByVal imageIndex As Integer)
            Me.New()
            m_imageIndex = imageIndex
        End Sub
        Public Sub New(ByVal text As String, ByVal image As Image)
            Me.New(text)
            m_image = image
        End Sub

        Public ReadOnly Property Items As SmartItemCollection
        Public Property ParentItem As SmartItem
        Friend Property OwnerControl As SmartControl

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Key As String = ""
        Public Property ToolTipText As String = ""
        Public Property AccessibleName As String
        Public Property Font As Font
        ''' <summary>
        ''' OverFont, OverForeColor, Cursor and the Disabled, Down and Over image indexes are only
        ''' stored here, and no stub control reads them. Hovering over, pressing or disabling an
        ''' item therefore never changes its font, colour, cursor or image, unlike SmartUI, which
        ''' switches to these values in those states.
        ''' </summary>
        Public Property OverFont As Font
        Public Property OverForeColor As Color = Color.Empty
        Public Property Cursor As Cursor
        Public Property FitHeightToLayout As Boolean
        Public Property FitWidthToLayout As Boolean
        Public Property DisabledImageIndex As Integer = -1
        Public Property DownImageIndex As Integer = -1
        Public Property OverImageIndex As Integer = -1
        Public Property TextWidth As Integer

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                If If(value, "") = m_text Then Return
                m_text = If(value, "")
                Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                If value = m_visible Then Return
                m_visible = value
                Changed()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                If value = m_enabled Then Return
                m_enabled = value
                Changed()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return m_foreColor
            End Get
            Set(ByVal value As Color)
                If value = m_foreColor Then Return
                m_foreColor = value
                Changed()
            End Set
        End Property
        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(ByVal value As Boolean)
                If value = m_expanded Then Return
                m_expanded = value
                Changed()
            End Set
        End Property
        Public Property Image As Image
            Get
                Return m_image
            End Get
            Set(ByVal value As Image)
                If value Is m_image Then Return
                m_image = value
                Changed()
            End Set
        End Property
        Public Property ImageIndex As Integer
            Get
                Return m_imageIndex
            End Get
            Set(ByVal value As Integer)
                If value = m_imageIndex Then Return
                m_imageIndex = value
                Changed()
            End Set
        End Property

        ''' <summary>The position of the item among its parent's items; setting it moves the item there (006's frmFunctionWizzard).</summary>
        Public Property Index As Integer
            Get
                If ParentItem IsNot Nothing Then Return ParentItem.Items.IndexOf(Me)
                If OwnerControl IsNot Nothing Then Return OwnerControl.Items.IndexOf(Me)
                Return -1
            End Get
            Set(ByVal value As Integer)
                Dim items = If(ParentItem IsNot Nothing, ParentItem.Items, If(OwnerControl IsNot Nothing, OwnerControl.Items, Nothing))
                If items Is Nothing OrElse value < 0 OrElse value >= items.Count Then Return
                items.Remove(Me)
                items.Insert(value, Me)
            End Set
        End Property

        ''' <summary>The control that shows the item (through its parents).</summary>
        Public ReadOnly Property ParentSmartControl As SmartControl
            Get
                Dim it As SmartItem = Me
                While it.ParentItem IsNot Nothing
                    it = it.ParentItem
                End While
                Return it.OwnerControl
            End Get
        End Property

        ''' <summary>True when the item is the selected item of its control.</summary>
        Public Property Selected As Boolean
            Get
                Return ParentSmartControl IsNot Nothing AndAlso ParentSmartControl.SelectedItem Is Me
            End Get
            Set(ByVal value As Boolean)
                If ParentSmartControl Is Nothing Then Return
                If value Then
                    ParentSmartControl.SelectedItem = Me
                ElseIf Selected Then
                    ParentSmartControl.SelectedItem = Nothing
                End If
            End Set
        End Property

        ''' <summary>Raises Click, as a click by the user does.</summary>
        Public Sub DoClick()
            OnClick(New SmartItemClickEventArgs(Me))
        End Sub

        Protected Friend Overridable Sub OnClick(ByVal e As SmartItemClickEventArgs)
            If Not m_enabled Then Return
            RaiseEvent Click(Me, e)
            Dim c As SmartControl = ParentSmartControl
            If c IsNot Nothing Then c.OnItemClick(Me, e)
        End Sub

        ''' <summary>Makes the item the selected item of its control.</summary>
        Public Sub [Select]()
            ' An item of a combo box tool becomes the combo's selected item (007's frmDeleteSettings).
            Dim combo = TryCast(ParentItem, Controls.ToolBar.ComboBoxTool)
            If combo IsNot Nothing Then combo.SelectedItem = Me : Return
            Dim c As SmartControl = ParentSmartControl
            If c IsNot Nothing Then c.SelectedItem = Me
        End Sub

        ''' <summary>The item that Items.Add(text) adds to this item.</summary>
        Protected Friend Overridable Function NewItem(ByVal text As String) As SmartItem
            Return New SmartItem(text)
        End Function

        Public Sub Refresh()
            Changed()
        End Sub

        Protected Sub Changed()
            Dim c As SmartControl = ParentSmartControl
            If c IsNot Nothing Then c.ItemsChanged()
        End Sub

        Public Overrides Function ToString() As String
            Return m_text
        End Function
    End Class

    Public Class SmartItemCollection
        Inherits List(Of SmartItem)
        Private ReadOnly m_parent As SmartItem
        Private ReadOnly m_control As SmartControl
        Friend Sub New(ByVal parent As SmartItem, ByVal control As SmartControl)
            m_parent = parent
            m_control = control
        End Sub
        Private Sub Changed()
            Dim c As SmartControl = If(m_control, If(m_parent Is Nothing, Nothing, m_parent.ParentSmartControl))
            If c IsNot Nothing Then c.ItemsChanged()
        End Sub
        Private Sub Adopt(ByVal item As SmartItem)
            item.ParentItem = m_parent
            item.OwnerControl = m_control
        End Sub
        Public Shadows Function Add(ByVal item As SmartItem) As Integer
            Adopt(item)
            MyBase.Add(item)
            Changed()
            Return Count - 1
        End Function
        ''' <summary>Adds an item with this text, of the kind that its parent holds (a tree's nodes are Nodes).</summary>
        Public Shadows Function Add(ByVal text As String) As SmartItem
            Dim item As SmartItem = If(m_parent IsNot Nothing, m_parent.NewItem(text), If(m_control IsNot Nothing, m_control.NewItem(text), New SmartItem(text)))
            Add(item)
            Return item
        End Function
        Public Shadows Sub AddRange(ByVal items As Object())
            For Each it As SmartItem In items
                Adopt(it)
                MyBase.Add(it)
            Next
            Changed()
        End Sub
        Public Shadows Sub Insert(ByVal index As Integer, ByVal item As SmartItem)
            Adopt(item)
            MyBase.Insert(index, item)
            Changed()
        End Sub
        Public Shadows Sub Remove(ByVal item As SmartItem)
            If MyBase.Remove(item) Then
                item.ParentItem = Nothing
                item.OwnerControl = Nothing
                Changed()
            End If
        End Sub
        ''' <summary>The item whose Key is key (Nothing when none is).</summary>
        Default Public Overloads ReadOnly Property Item(ByVal key As String) As SmartItem
            Get
                Return Find(Function(it) it.Key = key)
            End Get
        End Property
        Public Shadows Sub RemoveAt(ByVal index As Integer)
            Remove(Item(index))
        End Sub
        Public Shadows Sub Clear()
            For Each it As SmartItem In Me
                it.ParentItem = Nothing
                it.OwnerControl = Nothing
            Next
            MyBase.Clear()
            Changed()
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.UIStyle
    Public Enum UIStyle
        WindowsClassic = 0
        OutlookExpressClassic = 1
        OutlookXP = 2
        Office2003 = 3
    End Enum
End Namespace
