' Stand-in for the Xceed.SmartUI assembly (Xceed SmartUI for .NET): the SmartUI controls, each showing
' its item tree with the WinForms control that does the same work, and the item kinds that the suite's
' designers create. A click on a shown item raises the item's Click and the control's ItemClick.
Imports System.Collections.Generic

Namespace Xceed.SmartUI
    ''' <summary>Base of the SmartUI controls: the items, their images, the selected item.</summary>
    Public MustInherit Class SmartControl
        Inherits UserControl
        Implements ISupportInitialize
        Private m_selected As SmartItem
        Private m_building As Boolean

        Public Event ItemClick As SmartItemClickEventHandler
        Public Event SelectedItemChanged As EventHandler

        Protected Sub New()
            Items = New SmartItemCollection(Nothing, Me)
        End Sub
        Protected Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property Items As SmartItemCollection
        Public Property ItemsImageList As ImageList
        Public Property UIStyle As Xceed.SmartUI.UIStyle.UIStyle

        Public Property SelectedItem As SmartItem
            Get
                Return m_selected
            End Get
            Set(ByVal value As SmartItem)
                If value Is m_selected Then Return
                m_selected = value
                ShowSelection()
                RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Friend Overridable Sub OnItemClick(ByVal item As SmartItem, ByVal e As SmartItemClickEventArgs)
            RaiseEvent ItemClick(item, e)
        End Sub

        ''' <summary>Shows the items again after a change.</summary>
        Friend Sub ItemsChanged()
            If m_building Then Return
            m_building = True
            Try
                BuildView()
            Finally
                m_building = False
            End Try
        End Sub

        Protected MustOverride Sub BuildView()
        Protected Overridable Sub ShowSelection()
        End Sub

        Protected Function ItemImage(ByVal item As SmartItem) As Image
            If item.Image IsNot Nothing Then Return item.Image
            If ItemsImageList IsNot Nothing AndAlso item.ImageIndex >= 0 AndAlso item.ImageIndex < ItemsImageList.Images.Count Then Return ItemsImageList.Images(item.ImageIndex)
            Return Nothing
        End Function

        ''' <summary>Shows a control's items on a ToolStrip: plain items as buttons, items with children as drop-downs.</summary>
        Protected Sub FillStrip(ByVal strip As ToolStripItemCollection, ByVal items As IEnumerable(Of SmartItem))
            strip.Clear()
            For Each it As SmartItem In items
                If Not it.Visible Then Continue For
                Dim tsi As ToolStripItem = StripItem(it)
                tsi.Enabled = it.Enabled
                tsi.ToolTipText = it.ToolTipText
                tsi.Tag = it
                strip.Add(tsi)
            Next
        End Sub

        Protected Overridable Function StripItem(ByVal it As SmartItem) As ToolStripItem
            Dim combo As Controls.ToolBar.ComboBoxTool = TryCast(it, Controls.ToolBar.ComboBoxTool)
            If combo IsNot Nothing Then Return combo.CreateStripItem()
            If it.Items.Count > 0 Then
                Dim dd As New ToolStripDropDownButton(it.Text, ItemImage(it))
                For Each child As SmartItem In it.Items
                    If Not child.Visible Then Continue For
                    Dim mi As New ToolStripMenuItem(child.Text, ItemImage(child)) With {.Enabled = child.Enabled, .Tag = child}
                    Dim c As SmartItem = child
                    AddHandler mi.Click, Sub() c.DoClick()
                    dd.DropDownItems.Add(mi)
                Next
                Return dd
            End If
            Dim b As New ToolStripButton(it.Text, ItemImage(it))
            If it.Font IsNot Nothing Then b.Font = it.Font
            Dim item As SmartItem = it
            AddHandler b.Click, Sub() item.DoClick()
            Return b
        End Function
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.TreeView
    Public Class Node
        Inherits SmartItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
        Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
            MyBase.New(text, imageIndex)
        End Sub
        Public Property ItemsImageList As ImageList
    End Class

    ''' <summary>A tree of nodes, shown in a TreeView.</summary>
    Public Class SmartTreeView
        Inherits SmartControl
        Private WithEvents m_tree As New System.Windows.Forms.TreeView() With {.Dock = DockStyle.Fill, .HideSelection = False}
        Private ReadOnly m_nodes As New Dictionary(Of SmartItem, TreeNode)
        Private m_syncing As Boolean

        Public Sub New()
            Controls.Add(m_tree)
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
            Controls.Add(m_tree)
        End Sub

        Public Property ShowPlusMinus As Boolean
            Get
                Return m_tree.ShowPlusMinus
            End Get
            Set(ByVal value As Boolean)
                m_tree.ShowPlusMinus = value
            End Set
        End Property

        Protected Overrides Sub BuildView()
            m_syncing = True
            Try
                m_tree.BeginUpdate()
                m_tree.ImageList = ItemsImageList
                m_tree.Nodes.Clear()
                m_nodes.Clear()
                AddNodes(m_tree.Nodes, Items)
                m_tree.EndUpdate()
            Finally
                m_syncing = False
            End Try
            ShowSelection()
        End Sub

        Private Sub AddNodes(ByVal target As TreeNodeCollection, ByVal items As IEnumerable(Of SmartItem))
            For Each it As SmartItem In items
                If Not it.Visible Then Continue For
                Dim tn As New TreeNode(it.Text) With {.Tag = it, .ImageIndex = it.ImageIndex, .SelectedImageIndex = it.ImageIndex, .ToolTipText = it.ToolTipText}
                If it.Font IsNot Nothing Then tn.NodeFont = it.Font
                If Not it.Enabled Then tn.ForeColor = SystemColors.GrayText
                target.Add(tn)
                m_nodes(it) = tn
                AddNodes(tn.Nodes, it.Items)
                If it.Expanded Then tn.Expand()
            Next
        End Sub

        Protected Overrides Sub ShowSelection()
            Dim tn As TreeNode = Nothing
            If SelectedItem IsNot Nothing AndAlso m_nodes.TryGetValue(SelectedItem, tn) Then
                m_syncing = True
                m_tree.SelectedNode = tn
                m_syncing = False
            End If
        End Sub

        Public Sub SelectNextItem()
            If m_tree.SelectedNode IsNot Nothing AndAlso m_tree.SelectedNode.NextVisibleNode IsNot Nothing Then SelectedItem = CType(m_tree.SelectedNode.NextVisibleNode.Tag, SmartItem)
        End Sub

        Public Sub SelectPreviousItem()
            If m_tree.SelectedNode IsNot Nothing AndAlso m_tree.SelectedNode.PrevVisibleNode IsNot Nothing Then SelectedItem = CType(m_tree.SelectedNode.PrevVisibleNode.Tag, SmartItem)
        End Sub

        Private Sub m_tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_tree.AfterSelect
            If Not m_syncing Then SelectedItem = CType(e.Node.Tag, SmartItem)
        End Sub

        Private Sub m_tree_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles m_tree.NodeMouseClick
            If e.Button = MouseButtons.Left AndAlso e.X >= e.Node.Bounds.Left Then
                SelectedItem = CType(e.Node.Tag, SmartItem)
                CType(e.Node.Tag, SmartItem).DoClick()
            End If
        End Sub

        Private Sub m_tree_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_tree.AfterExpand, m_tree.AfterCollapse
            If Not m_syncing Then
                m_syncing = True
                CType(e.Node.Tag, SmartItem).Expanded = e.Node.IsExpanded
                m_syncing = False
            End If
        End Sub

        ' Keys, mouse and focus of the inner tree are the control's own.
        Private Sub m_tree_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_tree.KeyDown
            OnKeyDown(e)
        End Sub
        Private Sub m_tree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_tree.MouseDown
            OnMouseDown(e)
        End Sub
        Private Sub m_tree_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_tree.DoubleClick
            OnDoubleClick(e)
        End Sub
        Private Sub m_tree_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_tree.Click
            OnClick(e)
        End Sub
        Private Sub m_tree_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_tree.GotFocus
            OnGotFocus(e)
        End Sub
        Private Sub m_tree_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_tree.LostFocus
            OnLostFocus(e)
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.ExplorerTaskPane
    Public Class Group
        Inherits SmartItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
        Public Sub New(ByVal imageIndex As Integer)
            MyBase.New(imageIndex)
        End Sub
    End Class

    Public Class Task
        Inherits SmartItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
        Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
            MyBase.New(text, imageIndex)
        End Sub
    End Class

    ''' <summary>A pane of groups, each a bold title over its tasks shown as links.</summary>
    Public Class SmartExplorerTaskPane
        Inherits SmartControl
        Private ReadOnly m_panel As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}

        Public Sub New()
            Controls.Add(m_panel)
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
            Controls.Add(m_panel)
        End Sub

        Protected Overrides Sub BuildView()
            m_panel.SuspendLayout()
            m_panel.Controls.Clear()
            For Each it As SmartItem In Items
                AddEntry(it, 0)
            Next
            m_panel.ResumeLayout()
        End Sub

        Private Sub AddEntry(ByVal it As SmartItem, ByVal depth As Integer)
            If Not it.Visible Then Return
            Dim combo As Controls.ToolBar.ComboBoxTool = TryCast(it, Controls.ToolBar.ComboBoxTool)
            If combo IsNot Nothing Then
                Dim host As New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .Margin = New Padding(4 + depth * 12, 2, 4, 2)}
                host.Items.Add(combo.CreateStripItem())
                m_panel.Controls.Add(host)
                Return
            End If
            Dim link As New LinkLabel() With {.Text = it.Text, .AutoSize = True, .Tag = it, .Enabled = it.Enabled, .Image = ItemImage(it),
                                             .ImageAlign = ContentAlignment.MiddleLeft, .Margin = New Padding(4 + depth * 12, 2, 4, 2)}
            If link.Image IsNot Nothing Then
                link.Padding = New Padding(link.Image.Width + 2, 0, 0, 0)
            End If
            If it.Items.Count > 0 OrElse TypeOf it Is Group Then
                link.Font = If(it.Font, New Font(Font, FontStyle.Bold))
                link.LinkBehavior = LinkBehavior.NeverUnderline
            ElseIf it.Font IsNot Nothing Then
                link.Font = it.Font
            End If
            Dim item As SmartItem = it
            AddHandler link.LinkClicked, Sub() item.DoClick()
            m_panel.Controls.Add(link)
            For Each child As SmartItem In it.Items
                AddEntry(child, depth + 1)
            Next
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.OfficeTaskPane
    Public Class Task
        Inherits SmartItem
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
        Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
            MyBase.New(text, imageIndex)
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.ToolBar
    Public Class Tool
        Inherits SmartItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    Public Class MenuTool
        Inherits SmartItem
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    Public Class ComboBoxItem
        Inherits SmartItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    ''' <summary>A drop-down list of ComboBoxItems on a toolbar, shown as a ToolStripComboBox.</summary>
    Public Class ComboBoxTool
        Inherits Tool
        Private m_selected As SmartItem
        Private m_combo As ToolStripComboBox
        Public Event SelectedItemChanged As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event MouseEnter As EventHandler

        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub

        Public Property Width As Integer = 120

        Public Property SelectedItem As SmartItem
            Get
                Return m_selected
            End Get
            Set(ByVal value As SmartItem)
                If value Is m_selected Then Return
                m_selected = value
                If value IsNot Nothing Then Text = value.Text
                If m_combo IsNot Nothing Then m_combo.SelectedIndex = If(value Is Nothing, -1, Items.IndexOf(value))
                RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub ResetText()
            Text = ""
        End Sub

        Friend Function CreateStripItem() As ToolStripItem
            m_combo = New ToolStripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = Width, .Tag = Me}
            For Each it As SmartItem In Items
                m_combo.Items.Add(it)
            Next
            If m_selected IsNot Nothing Then m_combo.SelectedIndex = Items.IndexOf(m_selected)
            AddHandler m_combo.SelectedIndexChanged, Sub()
                                                         Dim i As Integer = m_combo.SelectedIndex
                                                         If i >= 0 AndAlso i < Items.Count AndAlso Items(i) IsNot m_selected Then
                                                             SelectedItem = Items(i)
                                                             Items(i).DoClick()
                                                         End If
                                                     End Sub
            AddHandler m_combo.KeyDown, Sub(s, e) RaiseEvent KeyDown(Me, e)
            AddHandler m_combo.KeyPress, Sub(s, e) RaiseEvent KeyPress(Me, e)
            AddHandler m_combo.MouseEnter, Sub(s, e) RaiseEvent MouseEnter(Me, e)
            Return m_combo
        End Function
    End Class

    ''' <summary>A toolbar, shown as a ToolStrip.</summary>
    Public Class SmartToolBar
        Inherits SmartControl
        Private ReadOnly m_strip As New ToolStrip() With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden}
        Public Sub New()
            Controls.Add(m_strip)
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
            Controls.Add(m_strip)
        End Sub
        Protected Overrides Sub BuildView()
            m_strip.ImageList = ItemsImageList
            FillStrip(m_strip.Items, Items)
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.StatusBar
    Public Class Panel
        Inherits SmartItem
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    ''' <summary>A status bar, shown as a StatusStrip with one label a panel.</summary>
    Public Class SmartStatusBar
        Inherits SmartControl
        Private ReadOnly m_strip As New StatusStrip() With {.Dock = DockStyle.Fill, .SizingGrip = False}
        Public Sub New()
            Controls.Add(m_strip)
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
            Controls.Add(m_strip)
        End Sub
        Protected Overrides Sub BuildView()
            m_strip.Items.Clear()
            For Each it As SmartItem In Items
                If Not it.Visible Then Continue For
                Dim l As New ToolStripStatusLabel(it.Text, ItemImage(it)) With {.Tag = it, .Enabled = it.Enabled}
                If Not it.ForeColor.IsEmpty Then l.ForeColor = it.ForeColor
                Dim item As SmartItem = it
                AddHandler l.Click, Sub() item.DoClick()
                m_strip.Items.Add(l)
            Next
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.TabStrip
    Public Class Tab
        Inherits SmartItem
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    ''' <summary>A row of tabs, shown as a ToolStrip of check buttons; a click selects the tab.</summary>
    Public Class SmartTabStrip
        Inherits SmartControl
        Private ReadOnly m_strip As New ToolStrip() With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden}
        Public Sub New()
            Controls.Add(m_strip)
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
            Controls.Add(m_strip)
        End Sub
        Protected Overrides Sub BuildView()
            FillStrip(m_strip.Items, Items)
            ShowSelection()
        End Sub
        Protected Friend Overrides Sub OnItemClick(ByVal item As SmartItem, ByVal e As SmartItemClickEventArgs)
            SelectedItem = item
            MyBase.OnItemClick(item, e)
        End Sub
        Protected Overrides Sub ShowSelection()
            For Each tsi As ToolStripItem In m_strip.Items
                Dim b As ToolStripButton = TryCast(tsi, ToolStripButton)
                If b IsNot Nothing Then b.Checked = tsi.Tag Is SelectedItem
            Next
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.MenuBar
    Public Class MenuItem
        Inherits SmartItem
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class

    Public Class PopupMenuItem
        Inherits SmartItem
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
    End Class
End Namespace

Namespace Xceed.SmartUI.Controls.CheckedListBox
    Public Class CheckedListBoxItem
        Inherits SmartItem
        Private m_checked As Boolean
        Public Event CheckedChanged As EventHandler
        Public Sub New(ByVal text As String)
            MyBase.New(text)
        End Sub
        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                If value = m_checked Then Return
                m_checked = value
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
                Changed()
            End Set
        End Property
    End Class
End Namespace
