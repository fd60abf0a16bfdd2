' Stand-in for the Xceed.Grid assembly (Xceed Grid for .NET): GridControl, a UserControl that shows its
' rows in a DataGridView (unbound mode, filled from the grid's own rows). It binds to a DataTable, DataView,
' DataSet + DataMember or list, builds one DataRow per item, sorts by SortedColumns, and raises the
' editing, current-row and selection events that the suite's handlers use.
Imports System.Collections.Generic

Namespace Xceed.Grid
    Public Class RowSelectorPane
        Public Property BackColor As Color = Color.Empty
        Public Property AllowDrop As Boolean
        Public Property Visible As Boolean = True
    End Class

    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Private WithEvents m_view As New DataGridView()
        Private m_initCount As Integer
        Private m_dataSource As Object
        Private m_dataMember As String = ""
        Private m_list As IList
        Private m_rowMap As New Dictionary(Of Object, DataRow)
        Private m_display As New List(Of DataRow)
        Private m_viewRows As New Dictionary(Of DataRow, DataGridViewRow)
        Private m_template As DataRow
        Private m_signature As String = ""
        Private m_filling As Boolean
        Private m_lastRow As DataRow
        Private m_lastColumn As Column
        Private ReadOnly m_generated As New HashSet(Of Column)

        Public Event CurrentCellChanged As EventHandler
        Public Event CurrentColumnChanged As EventHandler
        Public Event CurrentRowChanged As EventHandler
        Public Event SelectedRowsChanged As EventHandler
        Public Event DataRowsChanged As EventHandler
        Public Event DataSourceChanged As EventHandler
        ''' <summary>
        ''' Nothing in this stub raises GroupAdded, and rows are never grouped, unlike Xceed, which
        ''' groups data rows and raises this event for each group it adds.
        ''' </summary>
        Public Event GroupAdded As GroupAddedEventHandler

        Public Sub New()
            Columns = New ColumnList(Me)
            DataRows = New DataRowList(Me)
            FixedHeaderRows = New RowCollection(Me)
            FixedFooterRows = New RowCollection(Me)
            HeaderRows = New RowCollection(Me)
            FooterRows = New RowCollection(Me)
            SortedColumns = New SortedColumnList(Me)
            DataRowTemplate = New DataRow()
            With m_view
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .AutoGenerateColumns = False
                .RowHeadersWidth = 24
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .EnableHeadersVisualStyles = False
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            End With
            Controls.Add(m_view)
        End Sub

        '------------------------------------------------------------- settings
        Public ReadOnly Property Columns As ColumnList
        Public ReadOnly Property DataRows As DataRowList
        Public ReadOnly Property FixedHeaderRows As RowCollection
        ''' <summary>
        ''' Rows put in FixedFooterRows or FooterRows are never drawn in this stub, unlike Xceed,
        ''' which shows them below the data rows.
        ''' </summary>
        Public ReadOnly Property FixedFooterRows As RowCollection
        Public ReadOnly Property HeaderRows As RowCollection
        Public ReadOnly Property FooterRows As RowCollection
        Public ReadOnly Property SortedColumns As SortedColumnList
        Public ReadOnly Property DataRowTemplateStyles As New List(Of VisualGridElementStyle)
        ''' <summary>
        ''' Detail grids added here are never shown in this stub, whereas Xceed shows them beneath
        ''' each master data row.
        ''' </summary>
        Public ReadOnly Property DetailGridTemplates As New List(Of DetailGrid)
        Public ReadOnly Property Groups As New List(Of Group)
        Public ReadOnly Property RowSelectorPane As New RowSelectorPane()
        Public Property GridLineColor As Color = SystemColors.ControlDark
        ''' <summary>
        ''' This stub ignores GridLineStyle: the DataGridView always draws solid grid lines, while
        ''' Xceed draws them in the given dash style.
        ''' </summary>
        Public Property GridLineStyle As Drawing2D.DashStyle
        Public Property SelectionBackColor As Color = SystemColors.Highlight
        Public Property SelectionForeColor As Color = SystemColors.HighlightText
        ''' <summary>
        ''' This stub never applies the inactive selection colors, so selected rows keep
        ''' SelectionBackColor and SelectionForeColor when the grid loses focus, unlike Xceed.
        ''' </summary>
        Public Property InactiveSelectionBackColor As Color = SystemColors.Highlight
        Public Property InactiveSelectionForeColor As Color = SystemColors.HighlightText
        Public Property ScrollBars As GridScrollBars = GridScrollBars.Both
        Public Property SelectionMode As SelectionMode = SelectionMode.MultiExtended
        Public Property SingleClickEdit As Boolean = True
        Public Property Title As String = ""
        Public Property UIStyle As Xceed.UI.UIStyle
        Public Property ValueMember As String
        Public Property [ReadOnly] As Boolean

        ''' <summary>The row whose cells and handlers every data row copies.</summary>
        Public Property DataRowTemplate As DataRow
            Get
                If m_initCount = 0 OrElse m_list IsNot Nothing Then AssignTemplateCells()
                Return m_template
            End Get
            Set(ByVal value As DataRow)
                m_template = value
                m_template.GridControl = Me
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return m_dataSource
            End Get
            Set(ByVal value As Object)
                m_dataSource = value
                Bind()
                RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return m_dataMember
            End Get
            Set(ByVal value As String)
                m_dataMember = If(value, "")
                If m_dataSource IsNot Nothing Then Bind()
            End Set
        End Property

        Friend ReadOnly Property SourceList As IList
            Get
                Return m_list
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If m_initCount > 0 Then m_initCount -= 1
            If m_initCount = 0 Then
                Bind()
            End If
        End Sub

        Public Sub ApplyStyleSheet(ByVal sheet As StyleSheet)
            ' In this stub a style sheet changes only the background and selection back colors,
            ' while Xceed's style sheets set the look of many grid elements.
            Select Case sheet
                Case StyleSheet.TheBlues
                    BackColor = Color.AliceBlue
                    SelectionBackColor = Color.SteelBlue
                Case StyleSheet.Xceed
                    BackColor = Color.WhiteSmoke
                    SelectionBackColor = Color.DarkSlateBlue
                Case Else
                    BackColor = SystemColors.Window
                    SelectionBackColor = SystemColors.Highlight
            End Select
            m_signature = ""
            SyncView()
        End Sub

        '------------------------------------------------------------- current and selected
        Public Property CurrentRow As Row
            Get
                Return CurrentDataRow()
            End Get
            Set(ByVal value As Row)
                MakeCurrent(TryCast(value, DataRow), CurrentColumn)
            End Set
        End Property

        Public ReadOnly Property CurrentColumn As Column
            Get
                If m_view.CurrentCell Is Nothing Then Return Nothing
                Return TryCast(m_view.Columns(m_view.CurrentCell.ColumnIndex).Tag, Column)
            End Get
        End Property

        Public Property CurrentCell As Cell
            Get
                Dim r As DataRow = CurrentDataRow()
                Dim c As Column = CurrentColumn
                If r Is Nothing OrElse c Is Nothing Then Return Nothing
                Return r.Cells(c)
            End Get
            Set(ByVal value As Cell)
                If value IsNot Nothing Then MakeCurrent(TryCast(value.ParentRow, DataRow), value.ParentColumn)
            End Set
        End Property

        Private Sub MakeCurrent(ByVal r As DataRow, ByVal col As Column)
            Dim vr As DataGridViewRow = Nothing
            If r Is Nothing OrElse Not m_viewRows.TryGetValue(r, vr) Then Return
            For Each dc As DataGridViewColumn In m_view.Columns
                If dc.Tag Is col OrElse col Is Nothing Then
                    m_view.CurrentCell = vr.Cells(dc.Index)
                    Return
                End If
            Next
        End Sub

        Public ReadOnly Property SelectedRows As Collections.RowList
            Get
                Dim list As New Collections.RowList()
                Dim idx As New SortedSet(Of Integer)
                For Each vr As DataGridViewRow In m_view.SelectedRows
                    idx.Add(vr.Index)
                Next
                For Each vc As DataGridViewCell In m_view.SelectedCells
                    idx.Add(vc.RowIndex)
                Next
                For Each i As Integer In idx
                    If i >= 0 AndAlso i < m_display.Count Then list.Add(m_display(i))
                Next
                Return list
            End Get
        End Property

        ''' <summary>The data rows in the order in which the grid shows them.</summary>
        Public Function GetSortedDataRows(ByVal recursive As Boolean) As List(Of DataRow)
            ' This stub ignores the recursive argument and returns only this grid's shown rows,
            ' while Xceed also gathers the rows of detail grids when it is true.
            Return New List(Of DataRow)(m_display)
        End Function

        Private Function CurrentDataRow() As DataRow
            If m_view.CurrentCell Is Nothing Then Return Nothing
            Dim i As Integer = m_view.CurrentCell.RowIndex
            If i < 0 OrElse i >= m_display.Count Then Return Nothing
            Return m_display(i)
        End Function

        '------------------------------------------------------------- binding and rows
        Private Sub Bind()
            Dim bl As IBindingList = TryCast(m_list, IBindingList)
            If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf SourceListChanged
            m_list = Nothing
            If m_dataSource IsNot Nothing Then
                Try
                    m_list = TryCast(ListBindingHelper.GetList(m_dataSource, m_dataMember), IList)
                Catch ex As ArgumentException
                    m_list = Nothing
                End Try
            End If
            If m_list IsNot Nothing Then
                ' A new source replaces the columns made for an earlier source's fields that it lacks.
                Dim fields As PropertyDescriptorCollection = ListBindingHelper.GetListItemProperties(m_list)
                For Each col As Column In m_generated.Where(Function(c) fields.Find(c.FieldName, True) Is Nothing).ToList()
                    m_generated.Remove(col)
                    Columns.Remove(col)
                    SortedColumns.Remove(col)
                    If m_template IsNot Nothing Then m_template.Cells.Remove(m_template.Cells(col))
                Next
                For Each pd As PropertyDescriptor In fields
                    If GetType(IList).IsAssignableFrom(pd.PropertyType) Then Continue For
                    Dim col As Column = Columns(pd.Name)
                    If col Is Nothing Then
                        For Each c As Column In Columns
                            If TypeOf c Is DataBoundColumn AndAlso c.FieldName = "" AndAlso String.Equals(c.Title, pd.Name, StringComparison.OrdinalIgnoreCase) Then
                                c.FieldName = pd.Name
                                col = c
                                Exit For
                            End If
                        Next
                    End If
                    If col Is Nothing Then
                        col = New DataBoundColumn(pd.Name)
                        col.GridControl = Me
                        Columns.Insert(Columns.Count, col)
                        m_generated.Add(col)
                    End If
                    col.DataType = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                Next
                bl = TryCast(m_list, IBindingList)
                If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf SourceListChanged
            Else
                m_rowMap.Clear()
            End If
            If m_list IsNot Nothing Then DataRows.Clear()
            RefreshRows()
        End Sub

        Private Sub SourceListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso e.NewIndex >= 0 AndAlso e.NewIndex < m_list.Count Then
                Dim r As DataRow = Nothing
                If m_rowMap.TryGetValue(KeyOf(m_list(e.NewIndex)), r) Then ShowValues(r)
                Return
            End If
            If e.ListChangedType = ListChangedType.PropertyDescriptorChanged OrElse e.ListChangedType = ListChangedType.ItemChanged Then Return
            RefreshRows()
        End Sub

        Private Shared Function KeyOf(ByVal item As Object) As Object
            Dim drv As DataRowView = TryCast(item, DataRowView)
            If drv IsNot Nothing Then Return drv.Row
            Return item
        End Function

        ''' <summary>Gives every column a template cell: cells set up with Initialize go to their
        ''' field, the others to the columns in order.</summary>
        Private Sub AssignTemplateCells()
            If m_template Is Nothing Then Return
            Dim used As New HashSet(Of Column)
            For Each c As Cell In m_template.Cells
                If c.ParentColumn Is Nothing AndAlso c.InitializedFieldName <> "" Then c.ParentColumn = Columns(c.InitializedFieldName)
                If c.ParentColumn IsNot Nothing Then used.Add(c.ParentColumn)
            Next
            Dim free As New Queue(Of Column)
            For Each col As Column In Columns
                If Not used.Contains(col) Then free.Enqueue(col)
            Next
            For Each c As Cell In m_template.Cells
                If c.ParentColumn Is Nothing AndAlso free.Count > 0 Then c.ParentColumn = free.Dequeue()
            Next
            While free.Count > 0
                Dim cell As New DataCell()
                cell.ParentColumn = free.Dequeue()
                m_template.Cells.Add(cell)
            End While
        End Sub

        Private Function CreateRow(ByVal item As Object) As DataRow
            Dim r As New DataRow()
            r.GridControl = Me
            r.SourceItem = item
            r.Template = m_template
            r.ReadOnly = m_template.ReadOnly
            r.RowSelector = m_template.RowSelector
            EnsureCells(r)
            Return r
        End Function

        Private Sub EnsureCells(ByVal r As DataRow)
            If r.Cells.Count >= Columns.Count Then Return
            For Each col As Column In Columns
                If r.Cells(col) IsNot Nothing Then Continue For
                Dim cell As New DataCell()
                cell.GridControl = Me
                cell.ParentColumn = col
                cell.Template = m_template.Cells(col)
                If cell.Template IsNot Nothing Then cell.ReadOnly = cell.Template.ReadOnly
                r.Cells.Add(cell)
            Next
        End Sub

        Friend Function AddNewRow() As DataRow
            Dim r As DataRow
            Dim bl As IBindingList = TryCast(m_list, IBindingList)
            If bl IsNot Nothing Then
                Dim item As Object = bl.AddNew()
                If Not m_rowMap.TryGetValue(KeyOf(item), r) Then
                    r = CreateRow(item)
                    m_rowMap(KeyOf(item)) = r
                    DataRows.Add(r)
                End If
                r.IsNew = True
            Else
                AssignTemplateCells()
                r = CreateRow(Nothing)
                DataRows.Add(r)
                RefreshDisplay()
            End If
            Return r
        End Function

        Friend Sub RemoveRow(ByVal r As DataRow)
            If DataRows.Remove(r) Then RefreshDisplay()
        End Sub

        ''' <summary>Builds the rows again from the data source and shows them.</summary>
        Friend Sub RefreshRows()
            If m_initCount > 0 Then Return
            AssignTemplateCells()
            If m_list IsNot Nothing Then
                Dim map As New Dictionary(Of Object, DataRow)
                DataRows.Clear()
                For Each item As Object In m_list
                    Dim key As Object = KeyOf(item)
                    Dim r As DataRow = Nothing
                    If Not m_rowMap.TryGetValue(key, r) Then r = CreateRow(item)
                    r.SourceItem = item
                    EnsureCells(r)
                    map(key) = r
                    DataRows.Add(r)
                Next
                m_rowMap = map
            Else
                For Each r As DataRow In DataRows
                    EnsureCells(r)
                Next
            End If
            RefreshDisplay()
            RaiseEvent DataRowsChanged(Me, EventArgs.Empty)
        End Sub

        Private Function CompareRows(ByVal a As DataRow, ByVal b As DataRow) As Integer
            For Each col As Column In SortedColumns
                Dim x As Object = a.Cells(col)?.Value, y As Object = b.Cells(col)?.Value
                Dim res As Integer
                If x Is Nothing OrElse TypeOf x Is DBNull Then
                    res = If(y Is Nothing OrElse TypeOf y Is DBNull, 0, -1)
                ElseIf y Is Nothing OrElse TypeOf y Is DBNull Then
                    res = 1
                ElseIf x.GetType() Is y.GetType() AndAlso TypeOf x Is IComparable Then
                    res = CType(x, IComparable).CompareTo(y)
                Else
                    res = String.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCultureIgnoreCase)
                End If
                If col.SortDirection = SortDirection.Descending Then res = -res
                If res <> 0 Then Return res
            Next
            Return 0
        End Function

        Private Sub RefreshDisplay()
            If m_initCount > 0 Then Return
            Dim rows As New List(Of DataRow)
            For Each r As DataRow In DataRows
                If r.Visible Then rows.Add(r)
            Next
            If SortedColumns.Count > 0 Then
                ' A stable sort: rows with equal keys keep the order of the source.
                Dim order As New Dictionary(Of DataRow, Integer)
                For i As Integer = 0 To rows.Count - 1
                    order(rows(i)) = i
                Next
                rows.Sort(Function(a, b)
                              Dim c As Integer = CompareRows(a, b)
                              Return If(c <> 0, c, order(a).CompareTo(order(b)))
                          End Function)
            End If
            m_display = rows
            SyncView()
        End Sub

        '------------------------------------------------------------- the view
        Private Function VisibleColumns() As List(Of Column)
            Dim cols As New List(Of Column)
            For Each c As Column In Columns
                If c.Visible Then cols.Add(c)
            Next
            cols.Sort(Function(a, b)
                          Dim ia As Integer = If(a.VisibleIndex < 0, Integer.MaxValue, a.VisibleIndex)
                          Dim ib As Integer = If(b.VisibleIndex < 0, Integer.MaxValue, b.VisibleIndex)
                          If ia <> ib Then Return ia.CompareTo(ib)
                          Return Columns.IndexOf(a).CompareTo(Columns.IndexOf(b))
                      End Function)
            Return cols
        End Function

        Private Function ColumnSignature() As String
            Dim sb As New Text.StringBuilder()
            For Each c As Column In VisibleColumns()
                sb.Append(c.Title).Append("|"c).Append(c.Width).Append("|"c).Append(c.ReadOnly).Append("|"c) _
                  .Append(If(c.CellEditor Is Nothing, "", c.CellEditor.GetHashCode().ToString())).Append(";"c)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Shows the columns (when they changed) and the rows in the DataGridView.</summary>
        Private Sub SyncView()
            If m_initCount > 0 OrElse m_filling Then Return
            m_filling = True
            Try
                Dim sig As String = ColumnSignature()
                If sig <> m_signature Then
                    m_signature = sig
                    m_view.Rows.Clear()
                    m_view.Columns.Clear()
                    For Each col As Column In VisibleColumns()
                        Dim dc As DataGridViewColumn
                        Dim combo As Editors.GridComboBox = TryCast(col.CellEditor, Editors.GridComboBox)
                        If combo IsNot Nothing Then
                            Dim cc As New DataGridViewComboBoxColumn()
                            If combo.DataSource IsNot Nothing Then
                                cc.DataSource = ListBindingHelper.GetList(combo.DataSource)
                                cc.DisplayMember = combo.DisplayMember
                                cc.ValueMember = combo.ValueMember
                            End If
                            cc.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            dc = cc
                        ElseIf col.DataType Is GetType(Boolean) Then
                            dc = New DataGridViewCheckBoxColumn()
                        Else
                            dc = New DataGridViewTextBoxColumn()
                        End If
                        dc.HeaderText = col.Title
                        dc.Width = Math.Max(col.Width, 10)
                        dc.Tag = col
                        dc.SortMode = DataGridViewColumnSortMode.Programmatic
                        dc.ReadOnly = col.ReadOnly
                        dc.DefaultCellStyle.Format = col.FormatSpecifier
                        dc.DefaultCellStyle.FormatProvider = col.FormatProvider
                        If col.DataType IsNot Nothing AndAlso col.DataType IsNot GetType(Object) AndAlso combo Is Nothing Then dc.ValueType = col.DataType
                        m_view.Columns.Add(dc)
                    Next
                End If
                ApplyLook()
                m_viewRows.Clear()
                m_view.Rows.Clear()
                If m_view.Columns.Count = 0 Then Return
                For Each r As DataRow In m_display
                    Dim i As Integer = m_view.Rows.Add()
                    Dim vr As DataGridViewRow = m_view.Rows(i)
                    vr.Tag = r
                    m_viewRows(r) = vr
                    FillRow(r, vr)
                Next
            Finally
                m_filling = False
            End Try
        End Sub

        Private Sub FillRow(ByVal r As DataRow, ByVal vr As DataGridViewRow)
            For Each vc As DataGridViewCell In vr.Cells
                Dim cell As Cell = r.Cells(CType(m_view.Columns(vc.ColumnIndex).Tag, Column))
                Dim v As Object = If(cell Is Nothing, Nothing, cell.Value)
                vc.Value = If(TypeOf v Is DBNull, Nothing, v)
            Next
        End Sub

        Private Sub ShowValues(ByVal r As DataRow)
            Dim vr As DataGridViewRow = Nothing
            If m_filling OrElse Not m_viewRows.TryGetValue(r, vr) Then Return
            m_filling = True
            Try
                FillRow(r, vr)
            Finally
                m_filling = False
            End Try
        End Sub

        Private Sub ApplyLook()
            m_view.BackgroundColor = If(BackColor.IsEmpty, SystemColors.AppWorkspace, BackColor)
            m_view.GridColor = GridLineColor
            m_view.DefaultCellStyle.Font = Font
            m_view.DefaultCellStyle.ForeColor = ForeColor
            m_view.DefaultCellStyle.SelectionBackColor = SelectionBackColor
            m_view.DefaultCellStyle.SelectionForeColor = SelectionForeColor
            m_view.MultiSelect = SelectionMode = SelectionMode.MultiExtended OrElse SelectionMode = SelectionMode.MultiSimple
            m_view.EditMode = If(SingleClickEdit, DataGridViewEditMode.EditOnEnter, DataGridViewEditMode.EditOnKeystrokeOrF2)
            m_view.RowHeadersVisible = RowSelectorPane.Visible
            If Not RowSelectorPane.BackColor.IsEmpty Then m_view.RowHeadersDefaultCellStyle.BackColor = RowSelectorPane.BackColor
            Select Case ScrollBars
                Case GridScrollBars.None : m_view.ScrollBars = System.Windows.Forms.ScrollBars.None
                Case GridScrollBars.Horizontal : m_view.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
                Case GridScrollBars.Vertical : m_view.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                Case Else : m_view.ScrollBars = System.Windows.Forms.ScrollBars.Both
            End Select
            Dim manager As ColumnManagerRow = Nothing
            For Each r As Row In FixedHeaderRows
                If TypeOf r Is ColumnManagerRow Then manager = CType(r, ColumnManagerRow)
            Next
            For Each r As Row In HeaderRows
                If TypeOf r Is ColumnManagerRow Then manager = CType(r, ColumnManagerRow)
            Next
            m_view.ColumnHeadersVisible = manager Is Nothing OrElse manager.Visible
            If manager IsNot Nothing Then
                If Not manager.BackColor.IsEmpty Then m_view.ColumnHeadersDefaultCellStyle.BackColor = manager.BackColor
                If manager.Font IsNot Nothing Then m_view.ColumnHeadersDefaultCellStyle.Font = manager.Font
            End If
        End Sub

        Friend Sub InvalidateView()
            m_view.Invalidate()
        End Sub

        Friend Sub LayoutChanged()
            If m_initCount = 0 Then RefreshRows()
        End Sub

        Friend Sub SelectRow(ByVal r As DataRow, ByVal selected As Boolean)
            Dim vr As DataGridViewRow = Nothing
            If m_viewRows.TryGetValue(r, vr) Then vr.Selected = selected
        End Sub

        Friend Sub ShowRow(ByVal r As DataRow)
            Dim vr As DataGridViewRow = Nothing
            If m_viewRows.TryGetValue(r, vr) AndAlso m_view.Columns.Count > 0 Then
                m_view.FirstDisplayedScrollingRowIndex = vr.Index
            End If
        End Sub

        Public Overrides Sub Refresh()
            RefreshRows()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            AddHandler Application.Idle, AddressOf OnIdle
        End Sub

        Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
            RemoveHandler Application.Idle, AddressOf OnIdle
            MyBase.OnHandleDestroyed(e)
        End Sub

        ' Column settings changed by code after binding (titles, widths, editors) show at the next idle time.
        Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
            If m_initCount = 0 AndAlso Not m_view.IsCurrentCellInEditMode AndAlso ColumnSignature() <> m_signature Then SyncView()
        End Sub

        '------------------------------------------------------------- view events
        Private Function ViewCell(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As Cell
            If rowIndex < 0 OrElse rowIndex >= m_view.Rows.Count OrElse columnIndex < 0 Then Return Nothing
            Dim r As DataRow = TryCast(m_view.Rows(rowIndex).Tag, DataRow)
            If r Is Nothing Then Return Nothing
            Return r.Cells(CType(m_view.Columns(columnIndex).Tag, Column))
        End Function

        Private Sub m_view_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles m_view.CellBeginEdit
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse Me.ReadOnly OrElse cell.ReadOnly OrElse cell.ParentRow.ReadOnly OrElse cell.ParentColumn.ReadOnly Then e.Cancel = True
        End Sub

        Private Sub m_view_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles m_view.CellValidating
            If m_filling OrElse Not m_view.IsCurrentCellInEditMode Then Return
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            Dim le As New LeavingEditEventArgs(e.FormattedValue)
            cell.OnLeavingEdit(le)
            If le.Cancel Then e.Cancel = True
        End Sub

        Private Sub m_view_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_view.CellValueChanged
            If m_filling Then Return
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            Dim v As Object = m_view.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim old As Object = cell.Value
            ' The view also reports values that it only shows again; those are no change.
            If Object.Equals(If(TypeOf old Is DBNull, Nothing, old), If(TypeOf v Is DBNull, Nothing, v)) Then Return
            Try
                cell.Value = v
            Catch ex As Exception
                m_view.Rows(e.RowIndex).ErrorText = ex.Message
            End Try
            ShowValues(CType(cell.ParentRow, DataRow))
        End Sub

        Private Sub m_view_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles m_view.CellFormatting
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            Dim back As Color = cell.BackColor
            If back.IsEmpty Then back = cell.ParentRow.BackColor
            If back.IsEmpty AndAlso DataRowTemplateStyles.Count > 0 Then back = DataRowTemplateStyles(e.RowIndex Mod DataRowTemplateStyles.Count).BackColor
            If back.IsEmpty Then back = m_template.BackColor
            If Not back.IsEmpty Then e.CellStyle.BackColor = back
            Dim fore As Color = If(cell.ForeColor.IsEmpty, cell.ParentRow.ForeColor, cell.ForeColor)
            If Not fore.IsEmpty Then e.CellStyle.ForeColor = fore
            If cell.Font IsNot Nothing Then e.CellStyle.Font = cell.Font
            Dim row As CellRow = cell.ParentRow
            If row.ErrorDescription <> "" Then m_view.Rows(e.RowIndex).ErrorText = row.ErrorDescription Else m_view.Rows(e.RowIndex).ErrorText = ""
        End Sub

        Private Sub m_view_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_view.CurrentCellChanged
            If m_filling Then Return
            Dim r As DataRow = CurrentDataRow()
            Dim c As Column = CurrentColumn
            RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
            If c IsNot m_lastColumn Then
                m_lastColumn = c
                RaiseEvent CurrentColumnChanged(Me, EventArgs.Empty)
            End If
            If r IsNot m_lastRow Then
                Dim old As DataRow = m_lastRow
                m_lastRow = r
                If old IsNot Nothing Then old.OnIsCurrentChanged()
                If r IsNot Nothing Then r.OnIsCurrentChanged()
                RaiseEvent CurrentRowChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Private Sub m_view_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_view.SelectionChanged
            If Not m_filling Then RaiseEvent SelectedRowsChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub m_view_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_view.KeyDown
            OnKeyDown(e)
            Dim cell As Cell = CurrentCell
            If cell IsNot Nothing Then
                cell.OnKeyDown(e)
                CType(cell.ParentRow, DataRow).RowSelector.OnKeyDown(cell.ParentRow, e)
            End If
        End Sub

        Private Sub m_view_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles m_view.KeyPress
            OnKeyPress(e)
            Dim r As DataRow = CurrentDataRow()
            If r IsNot Nothing Then r.OnKeyPress(e)
        End Sub

        Private Sub m_view_CellMouseUp(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles m_view.CellMouseUp
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing Then cell.OnMouseUp(New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
        End Sub

        Private Sub m_view_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_view.CellClick
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing Then cell.OnClick(EventArgs.Empty)
        End Sub

        Private Sub m_view_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_view.CellDoubleClick
            Dim cell As Cell = ViewCell(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing Then cell.OnDoubleClick(EventArgs.Empty)
        End Sub

        Private Sub m_view_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles m_view.MouseDoubleClick
            OnMouseDoubleClick(e)
        End Sub

        Private Sub m_view_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles m_view.GotFocus
            OnGotFocus(e)
        End Sub

        Private Sub m_view_RowHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles m_view.RowHeaderMouseClick
            If e.RowIndex >= 0 AndAlso e.RowIndex < m_display.Count Then m_display(e.RowIndex).RowSelector.OnClick(m_display(e.RowIndex), e)
        End Sub

        Private Sub m_view_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles m_view.RowHeaderMouseDoubleClick
            If e.RowIndex >= 0 AndAlso e.RowIndex < m_display.Count Then m_display(e.RowIndex).RowSelector.OnDoubleClick(m_display(e.RowIndex), e)
        End Sub

        ' A click on a column title: the column manager row's Click handlers run, and when the row
        ' allows sorting the grid sorts by that column, turning the direction round on each click.
        Private Sub m_view_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles m_view.ColumnHeaderMouseClick
            Dim col As Column = CType(m_view.Columns(e.ColumnIndex).Tag, Column)
            Dim allowSort As Boolean = True
            For Each r As Row In FixedHeaderRows
                Dim manager As ColumnManagerRow = TryCast(r, ColumnManagerRow)
                If manager IsNot Nothing Then
                    manager.OnClick(e)
                    allowSort = manager.AllowSort
                End If
            Next
            If Not allowSort OrElse Not col.CanBeSorted Then Return
            If SortedColumns.Count = 1 AndAlso SortedColumns(0) Is col Then
                col.SortDirection = If(col.SortDirection = SortDirection.Descending, SortDirection.Ascending, SortDirection.Descending)
            Else
                col.SortDirection = SortDirection.Ascending
                SortedColumns.Clear()
                SortedColumns.Add(col)
            End If
            RefreshDisplay()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            RemoveHandler Application.Idle, AddressOf OnIdle
            Dim bl As IBindingList = TryCast(m_list, IBindingList)
            If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf SourceListChanged
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
