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
        ''' <summary>
        ''' The stub only stores the style. Its controls look the same under every UIStyle value,
        ''' unlike SmartUI, which paints the control in the chosen style.
        ''' </summary>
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

        ''' <summary>The item that Items.Add(text) adds to the control.</summary>
        Protected Friend Overridable Function NewItem(ByVal text As String) As SmartItem
            Return New SmartItem(text)
        End Function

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
        Protected Friend Overrides Function NewItem(ByVal text As String) As SmartItem
            Return New Node(text)
        End Function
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

        Protected Friend Overrides Function NewItem(ByVal text As String) As SmartItem
            Return New Node(text)
        End Function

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
                tn.ForeColor = If(it.Enabled, it.ForeColor, SystemColors.GrayText)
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

        ' The pane stands docked at the left unless the designer sets another Dock.
        Public Sub New()
            Dock = DockStyle.Left
            Controls.Add(m_panel)
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
            Dock = DockStyle.Left
            Controls.Add(m_panel)
        End Sub

        ''' <summary>Shows the entries again. Each entry keeps its own control, which stays in place and is updated, as the
        ''' real pane only repaints (a new combo box under the mouse would raise MouseEnter again, and a new link would
        ''' lose the click that changed the entries, as 013's tree enables a task when the click takes its focus).</summary>
        Protected Overrides Sub BuildView()
            m_panel.SuspendLayout()
            Dim shown As New List(Of Control)
            For Each it As SmartItem In Items
                AddEntry(it, 0, shown)
            Next
            For Each c As Control In m_panel.Controls.Cast(Of Control)().ToList()
                If shown.Contains(c) Then Continue For
                m_panel.Controls.Remove(c)
            Next
            For i As Integer = 0 To shown.Count - 1
                If shown(i).Parent IsNot m_panel Then m_panel.Controls.Add(shown(i))
                m_panel.Controls.SetChildIndex(shown(i), i)
            Next
            m_panel.ResumeLayout()
        End Sub

        Private ReadOnly m_hosts As New Dictionary(Of SmartItem, Control)

        Private Sub AddEntry(ByVal it As SmartItem, ByVal depth As Integer, ByVal shown As List(Of Control))
            If Not it.Visible Then Return
            Dim combo As Controls.ToolBar.ComboBoxTool = TryCast(it, Controls.ToolBar.ComboBoxTool)
            If combo IsNot Nothing Then
                Dim host As Control = Nothing
                If m_hosts.TryGetValue(combo, host) Then
                    combo.FillCombo()
                Else
                    Dim strip As New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None}
                    strip.Items.Add(combo.CreateStripItem())
                    host = strip
                    m_hosts(combo) = host
                End If
                host.Margin = New Padding(4 + depth * 12, 2, 4, 2)
                shown.Add(host)
                Return
            End If
            Dim entry As Control = Nothing
            If Not m_hosts.TryGetValue(it, entry) Then
                ' The image stands beside the link, not in it: Mono's LinkLabel draws its text under its image and
                ' takes clicks only past the text's padding.
                entry = New FlowLayoutPanel() With {.AutoSize = True, .WrapContents = False}
                entry.Controls.Add(New PictureBox() With {.SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(0, 0, 2, 0)})
                entry.Controls.Add(New LinkLabel() With {.AutoSize = True, .Tag = it, .Margin = New Padding(0)})
                Dim item As SmartItem = it
                AddHandler CType(entry.Controls(1), LinkLabel).LinkClicked, Sub() item.DoClick()
                m_hosts(it) = entry
            End If
            Dim link As LinkLabel = CType(entry.Controls(1), LinkLabel), picture As PictureBox = CType(entry.Controls(0), PictureBox)
            link.Text = it.Text : link.Enabled = it.Enabled
            picture.Image = ItemImage(it) : picture.Visible = picture.Image IsNot Nothing
            entry.Margin = New Padding(4 + depth * 12, 2, 4, 2)
            If it.Items.Count > 0 OrElse TypeOf it Is Group Then
                link.Font = If(it.Font, New Font(Font, FontStyle.Bold))
                link.LinkBehavior = LinkBehavior.NeverUnderline
            ElseIf it.Font IsNot Nothing Then
                link.Font = it.Font
            End If
            shown.Add(entry)
            For Each child As SmartItem In it.Items
                AddEntry(child, depth + 1, shown)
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
        ''' <summary>A click on the item selects it in its combo box first.</summary>
        Protected Friend Overrides Sub OnClick(ByVal e As SmartItemClickEventArgs)
            Dim tool As ComboBoxTool = TryCast(ParentItem, ComboBoxTool)
            If tool IsNot Nothing AndAlso Enabled Then tool.SelectedItem = Me
            MyBase.OnClick(e)
        End Sub
    End Class

    ''' <summary>A drop-down list of ComboBoxItems on a toolbar, shown as a ToolStripComboBox.</summary>
    Public Class ComboBoxTool
        Inherits Tool
        Private m_selected As SmartItem
        Private m_combo As ToolStripComboBox
        Private m_mouseIn As Boolean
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

        Protected Friend Overrides Function NewItem(ByVal text As String) As SmartItem
            Return New ComboBoxItem(text)
        End Function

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

        ''' <summary>Shows the items and the selected one in the combo box.</summary>
        Friend Sub FillCombo()
            m_combo.Items.Clear()
            For Each it As SmartItem In Items
                m_combo.Items.Add(it)
            Next
            If m_selected IsNot Nothing Then m_combo.SelectedIndex = Items.IndexOf(m_selected)
        End Sub

        Public Sub ResetText()
            Text = ""
        End Sub

        Friend Function CreateStripItem() As ToolStripItem
            m_combo = New StripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = Width, .Tag = Me}
            FillCombo()
            AddHandler m_combo.SelectedIndexChanged, Sub()
                                                         Dim i As Integer = m_combo.SelectedIndex
                                                         If i >= 0 AndAlso i < Items.Count AndAlso Items(i) IsNot m_selected Then
                                                             SelectedItem = Items(i)
                                                             Items(i).DoClick()
                                                         End If
                                                     End Sub
            AddHandler m_combo.KeyDown, Sub(s, e) RaiseEvent KeyDown(Me, e)
            AddHandler m_combo.KeyPress, Sub(s, e) RaiseEvent KeyPress(Me, e)
            ' MouseEnter comes once, when the mouse comes in: Mono raises it again each time the pane lays the combo box
            ' out anew under the mouse, and leaves it while the mouse is still over it.
            AddHandler m_combo.MouseEnter, Sub(s, e)
                                               If m_mouseIn Then Return
                                               m_mouseIn = True
                                               RaiseEvent MouseEnter(Me, e)
                                           End Sub
            AddHandler m_combo.MouseLeave, Sub()
                                               Dim c As ComboBox = m_combo.ComboBox
                                               m_mouseIn = c.IsHandleCreated AndAlso c.RectangleToScreen(c.ClientRectangle).Contains(Cursor.Position)
                                           End Sub
            Return m_combo
        End Function

        ''' <summary>Mono's ToolStripControlHost disposes its combo box from the finalizer too, laying out a form whose
        ''' display may be gone (at the end of a test run); as on .NET, only Dispose disposes it.</summary>
        Private Class StripComboBox
            Inherits ToolStripComboBox
            Protected Overrides Sub Dispose(ByVal disposing As Boolean)
                If disposing Then MyBase.Dispose(disposing)
            End Sub
        End Class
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
