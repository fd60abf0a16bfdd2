' Stand-in for the Xceed.Grid assembly (Xceed Grid for .NET): the grid elements (rows, cells, columns,
' styles) and their collections, as the suite's designers and code use them. GridControl.vb shows them.
Imports System.Collections.Generic

Namespace Xceed.Grid
    ''' <summary>Base of every part of a grid: the look settings that the designers set.</summary>
    Public Class GridElement
        Implements ISupportInitialize
        Private m_backColor As Color = Color.Empty
        Public Event BackColorChanged As EventHandler
        Public Property BackColor As Color
            Get
                Return m_backColor
            End Get
            Set(ByVal value As Color)
                m_backColor = value
                Invalidate()
                RaiseEvent BackColorChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property ForeColor As Color = Color.Empty
        Public Property Font As Font
        Public Property [ReadOnly] As Boolean
        Public Property Visible As Boolean = True
        Public Property AccessibleName As String
        Public Property Tag As Object
        Public Property HorizontalAlignment As HorizontalAlignment
        ''' <summary>The grid that shows this element, once it is added to one.</summary>
        Public Property GridControl As GridControl

        Protected Sub Invalidate()
            If GridControl IsNot Nothing Then GridControl.InvalidateView()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class VisualGridElementStyle
        Inherits GridElement
    End Class

    Public Class Group
        Inherits GridElement
        Public Property Level As Integer
    End Class

    '--------------------------------------------------------------------- columns
    Public Class Column
        Inherits GridElement
        Public Sub New()
        End Sub
        Public Sub New(ByVal fieldName As String)
            Me.FieldName = fieldName
            Me.Title = fieldName
        End Sub
        Public Sub New(ByVal fieldName As String, ByVal dataType As Type)
            Me.New(fieldName)
            Me.DataType = dataType
        End Sub
        Public Property FieldName As String = ""
        Public Property Title As String = ""
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 80
        Public Property SortDirection As SortDirection
        Public Property CanBeSorted As Boolean = True
        Public Property DataType As Type = GetType(Object)
        Public Property CellEditor As Object
        Public Property CellViewer As Object
        Public Property CanBeGrouped As Boolean = True
        Public Property FormatSpecifier As String = ""
        Public Property FormatProvider As IFormatProvider
        ''' <summary>True when the values come from a field of the grid's data source.</summary>
        Public Overridable ReadOnly Property IsBound As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                If GridControl Is Nothing Then Return -1
                Return GridControl.Columns.IndexOf(Me)
            End Get
        End Property
        ''' <summary>The width that shows the title and every value of the column.</summary>
        Public Function GetFittedWidth() As Integer
            Dim f As Font = If(Font, If(GridControl IsNot Nothing, GridControl.Font, Control.DefaultFont))
            Dim w As Integer = TextRenderer.MeasureText(If(Title, ""), f).Width
            If GridControl IsNot Nothing Then
                For Each r As DataRow In GridControl.DataRows
                    Dim v As Object = r.Cells(Index).Value
                    w = Math.Max(w, TextRenderer.MeasureText(If(v Is Nothing, "", v.ToString()), f).Width)
                Next
            End If
            Return w + 8
        End Function
        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(Title), FieldName, Title)
        End Function
    End Class

    Public Class DataBoundColumn
        Inherits Column
        Public Sub New()
        End Sub
        Public Sub New(ByVal fieldName As String)
            MyBase.New(fieldName)
        End Sub
        Public Sub Initialize(ByVal fieldName As String)
            Me.FieldName = fieldName
        End Sub
        Public Overrides ReadOnly Property IsBound As Boolean
            Get
                Return FieldName <> ""
            End Get
        End Property
    End Class

    '--------------------------------------------------------------------- cells
    Public Class Cell
        Inherits GridElement
        Private m_value As Object
        Private m_fieldName As String = ""

        Public Event ValueChanging As ValueChangingEventHandler
        Public Event ValueChanged As EventHandler
        Public Event LeavingEdit As LeavingEditEventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event DoubleClick As EventHandler
        Public Event Click As EventHandler

        ''' <summary>The template cell whose handlers also get this cell's events.</summary>
        Friend Property Template As Cell
        Public Property ParentRow As CellRow
        Public Property ParentColumn As Column

        Public Sub Initialize(ByVal fieldName As String)
            m_fieldName = fieldName
        End Sub

        Public ReadOnly Property FieldName As String
            Get
                If ParentColumn IsNot Nothing Then Return ParentColumn.FieldName
                Return m_fieldName
            End Get
        End Property

        Friend ReadOnly Property InitializedFieldName As String
            Get
                Return m_fieldName
            End Get
        End Property

        ''' <summary>The value: a bound cell of a data row reads and writes its field of the source.</summary>
        Public Property Value As Object
            Get
                Dim dr As DataRow = TryCast(ParentRow, DataRow)
                If dr IsNot Nothing AndAlso dr.SourceItem IsNot Nothing AndAlso ParentColumn IsNot Nothing AndAlso ParentColumn.IsBound Then
                    Return dr.GetField(ParentColumn.FieldName)
                End If
                Return m_value
            End Get
            Set(ByVal value As Object)
                Dim e As New ValueChangingEventArgs(value)
                OnValueChanging(e)
                If e.Cancel Then Return
                Dim dr As DataRow = TryCast(ParentRow, DataRow)
                If dr IsNot Nothing AndAlso dr.SourceItem IsNot Nothing AndAlso ParentColumn IsNot Nothing AndAlso ParentColumn.IsBound Then
                    dr.SetField(ParentColumn.FieldName, e.NewValue)
                Else
                    m_value = e.NewValue
                End If
                OnValueChanged(EventArgs.Empty)
                Invalidate()
            End Set
        End Property

        Friend Sub OnValueChanging(ByVal e As ValueChangingEventArgs)
            RaiseEvent ValueChanging(Me, e)
            If Template IsNot Nothing Then Template.RaiseValueChanging(Me, e)
        End Sub
        Friend Sub RaiseValueChanging(ByVal sender As Object, ByVal e As ValueChangingEventArgs)
            RaiseEvent ValueChanging(sender, e)
        End Sub
        Friend Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
            If Template IsNot Nothing Then Template.RaiseValueChanged(Me, e)
            Dim dr As DataRow = TryCast(ParentRow, DataRow)
            If dr IsNot Nothing Then dr.OnCellValueChanged(Me)
        End Sub
        Friend Sub RaiseValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ValueChanged(sender, e)
        End Sub
        Friend Sub OnLeavingEdit(ByVal e As LeavingEditEventArgs)
            RaiseEvent LeavingEdit(Me, e)
            If Template IsNot Nothing Then Template.RaiseLeavingEdit(Me, e)
        End Sub
        Friend Sub RaiseLeavingEdit(ByVal sender As Object, ByVal e As LeavingEditEventArgs)
            RaiseEvent LeavingEdit(sender, e)
        End Sub
        Friend Sub OnKeyDown(ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
            If Template IsNot Nothing Then Template.RaiseKeyDown(Me, e)
        End Sub
        Friend Sub RaiseKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(sender, e)
        End Sub
        Friend Sub OnMouseUp(ByVal e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
            If Template IsNot Nothing Then Template.RaiseMouseUp(Me, e)
        End Sub
        Friend Sub RaiseMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            RaiseEvent MouseUp(sender, e)
        End Sub
        Friend Sub OnDoubleClick(ByVal e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
            If Template IsNot Nothing Then Template.RaiseDoubleClick(Me, e)
        End Sub
        Friend Sub RaiseDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DoubleClick(sender, e)
        End Sub
        Friend Sub OnClick(ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
            If Template IsNot Nothing Then Template.RaiseClick(Me, e)
        End Sub
        Friend Sub RaiseClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub

        Public Function GetFittedWidth() As Integer
            If ParentColumn IsNot Nothing Then Return ParentColumn.GetFittedWidth()
            Return 80
        End Function

        Public Overrides Function ToString() As String
            Dim v As Object = Value
            Return If(v Is Nothing, "", v.ToString())
        End Function
    End Class

    Public Class DataCell
        Inherits Cell
    End Class

    Public Class ColumnManagerCell
        Inherits Cell
    End Class

    Public Class CellList
        Inherits List(Of Cell)
        Private ReadOnly m_row As CellRow
        Friend Sub New(ByVal row As CellRow)
            m_row = row
        End Sub
        Public Shadows Sub Add(ByVal cell As Cell)
            cell.ParentRow = m_row
            MyBase.Add(cell)
        End Sub
        Public Shadows Sub AddRange(ByVal cells As Cell())
            For Each c As Cell In cells
                Add(c)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Cell
            Get
                For Each c As Cell In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("No cell for the field " & fieldName, NameOf(fieldName))
            End Get
        End Property
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Cell
            Get
                Return MyBase.Item(index)
            End Get
        End Property
        Default Public Overloads ReadOnly Property Item(ByVal column As Column) As Cell
            Get
                For Each c As Cell In Me
                    If c.ParentColumn Is column Then Return c
                Next
                Return Nothing
            End Get
        End Property
    End Class

    '--------------------------------------------------------------------- rows
    Public Class Row
        Inherits GridElement
        Public Property Height As Integer = 18
        Public Property CanBeCurrent As Boolean = True
        Public Property CanBeSelected As Boolean = True
        Public Property AllowDrop As Boolean
        ''' <summary>
        ''' In this stub the base row never reports itself selected and drops any value set, unlike
        ''' Xceed Grid, where IsSelected follows the grid's selection; only DataRow overrides it
        ''' here.
        ''' </summary>
        Public Overridable Property IsSelected As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property
        ''' <summary>
        ''' The empty body means that a row other than a DataRow never scrolls into view in this
        ''' stub, unlike Xceed Grid, where BringIntoView scrolls the grid to show the row.
        ''' </summary>
        Public Overridable Sub BringIntoView()
        End Sub
        ''' <summary>Takes the row out of its grid (a data row also out of its data source).</summary>
        Public Overridable Sub Remove()
        End Sub
    End Class

    Public Class TextRow
        Inherits Row
        Public Property Text As String = ""
    End Class

    Public Class GroupByRow
        Inherits Row
        Public Property CellBackColor As Color = Color.Empty
        Public Property CellFont As Font
        Public Property CellLayout As GroupByCellLayout
        Public Property Indented As Boolean
    End Class

    ''' <summary>The row header of a grid row; its handlers are called for every row of the grid.</summary>
    Public Class RowSelector
        Inherits GridElement
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Friend Sub OnClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub
        Friend Sub OnDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DoubleClick(sender, e)
        End Sub
        Friend Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(sender, e)
        End Sub
    End Class

    Public Class CellRow
        Inherits Row
        Private ReadOnly m_cells As CellList
        Public Sub New()
            m_cells = New CellList(Me)
        End Sub
        Public ReadOnly Property Cells As CellList
            Get
                Return m_cells
            End Get
        End Property
        Public Property RowSelector As New RowSelector()
        Public Property ErrorDescription As String = ""
        Public Overridable Sub BeginEdit()
        End Sub
        Public Overridable Sub EndEdit()
        End Sub
        Public Overridable Sub CancelEdit()
        End Sub
    End Class

    Public Class ColumnManagerRow
        Inherits CellRow
        Public Property AllowColumnReorder As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Event Click As EventHandler
        Friend Sub OnClick(ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    ''' <summary>A row of data. In a grid with a data source it reads and writes one item of the source.</summary>
    Public Class DataRow
        Inherits CellRow
        Public Event CellValueChanged As EventHandler
        Public Event IsCurrentChanged As EventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event SiblingDataRowsChanged As EventHandler
        Public Property FitHeightToEditors As Boolean
        ''' <summary>The template row whose handlers also get this row's events.</summary>
        Friend Property Template As DataRow
        ''' <summary>The item of the data source (a DataRowView for ADO.NET sources), or Nothing.</summary>
        Public Property SourceItem As Object
        Friend Property IsNew As Boolean

        Friend Function GetField(ByVal field As String) As Object
            Dim drv As DataRowView = TryCast(SourceItem, DataRowView)
            If drv IsNot Nothing Then
                If drv.Row.RowState = DataRowState.Deleted OrElse drv.Row.RowState = DataRowState.Detached AndAlso Not IsNew Then Return Nothing
                Return drv(field)
            End If
            Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(SourceItem).Find(field, True)
            Return If(pd Is Nothing, Nothing, pd.GetValue(SourceItem))
        End Function

        Friend Sub SetField(ByVal field As String, ByVal value As Object)
            Dim drv As DataRowView = TryCast(SourceItem, DataRowView)
            If drv IsNot Nothing Then
                If value Is Nothing Then value = DBNull.Value
                If IsNew Then
                    drv(field) = value
                Else
                    drv.Row(field) = value
                End If
                Return
            End If
            Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(SourceItem).Find(field, True)
            If pd IsNot Nothing Then pd.SetValue(SourceItem, value)
        End Sub

        Friend Sub OnCellValueChanged(ByVal cell As Cell)
            RaiseEvent CellValueChanged(cell, EventArgs.Empty)
            If Template IsNot Nothing Then Template.RaiseCellValueChanged(cell)
        End Sub
        Friend Sub RaiseCellValueChanged(ByVal cell As Cell)
            RaiseEvent CellValueChanged(cell, EventArgs.Empty)
        End Sub
        Friend Sub OnIsCurrentChanged()
            RaiseEvent IsCurrentChanged(Me, EventArgs.Empty)
            If Template IsNot Nothing Then Template.RaiseIsCurrentChanged(Me)
        End Sub
        Friend Sub RaiseIsCurrentChanged(ByVal row As DataRow)
            RaiseEvent IsCurrentChanged(row, EventArgs.Empty)
        End Sub
        Friend Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            RaiseEvent KeyPress(Me, e)
            If Template IsNot Nothing Then Template.RaiseKeyPress(Me, e)
        End Sub
        Friend Sub RaiseKeyPress(ByVal row As DataRow, ByVal e As KeyPressEventArgs)
            RaiseEvent KeyPress(row, e)
        End Sub

        Public Overrides Property IsSelected As Boolean
            Get
                Return GridControl IsNot Nothing AndAlso GridControl.SelectedRows.Contains(Me)
            End Get
            Set(ByVal value As Boolean)
                If GridControl IsNot Nothing Then GridControl.SelectRow(Me, value)
            End Set
        End Property

        Public ReadOnly Property IsCurrent As Boolean
            Get
                Return GridControl IsNot Nothing AndAlso GridControl.CurrentRow Is Me
            End Get
        End Property

        Public Overrides Sub BringIntoView()
            If GridControl IsNot Nothing Then GridControl.ShowRow(Me)
        End Sub

        ''' <summary>Commits the row's pending changes to its data source item.</summary>
        Public Overrides Sub EndEdit()
            Dim drv As DataRowView = TryCast(SourceItem, DataRowView)
            If drv IsNot Nothing AndAlso (drv.IsEdit OrElse drv.IsNew) Then drv.EndEdit()
            IsNew = False
            If GridControl IsNot Nothing Then GridControl.RefreshRows()
        End Sub

        Public Overrides Sub CancelEdit()
            Dim drv As DataRowView = TryCast(SourceItem, DataRowView)
            If drv IsNot Nothing AndAlso (drv.IsEdit OrElse drv.IsNew) Then drv.CancelEdit()
            If GridControl IsNot Nothing Then GridControl.RefreshRows()
        End Sub

        Public Overrides Sub Remove()
            Delete()
        End Sub

        ''' <summary>Removes the row, and its item from the data source.</summary>
        Public Sub Delete()
            Dim drv As DataRowView = TryCast(SourceItem, DataRowView)
            If drv IsNot Nothing Then
                drv.Delete()
            ElseIf SourceItem IsNot Nothing AndAlso GridControl IsNot Nothing AndAlso GridControl.SourceList IsNot Nothing Then
                GridControl.SourceList.Remove(SourceItem)
            End If
            If GridControl IsNot Nothing Then GridControl.RemoveRow(Me)
        End Sub
    End Class

    ''' <summary>The row in which the user types a new row: EndEdit adds it to the grid and its source.</summary>
    Public Class InsertionRow
        Inherits CellRow
        Public Event EndingEdit As CancelEventHandler
        Public Event RowInserted As RowInsertedEventHandler

        Public Overrides Sub EndEdit()
            Dim ce As New CancelEventArgs()
            RaiseEvent EndingEdit(Me, ce)
            If ce.Cancel OrElse GridControl Is Nothing Then Return
            Dim row As DataRow = GridControl.DataRows.AddNew()
            For Each c As Cell In Cells
                If c.ParentColumn IsNot Nothing Then
                    Dim target As Cell = row.Cells(c.ParentColumn)
                    If target IsNot Nothing AndAlso c.Value IsNot Nothing Then target.Value = c.Value
                End If
            Next
            row.EndEdit()
            For Each c As Cell In Cells
                c.Value = Nothing
            Next
            RaiseEvent RowInserted(Me, New RowInsertedEventArgs(row))
        End Sub
    End Class

    ''' <summary>A detail grid template: the settings of the child rows under each master row.</summary>
    Public Class DetailGrid
        Inherits GridElement
        Public Property Collapsed As Boolean
        Public Property DataMember As String
        Public Property DataSource As Object
        Public Property DataRowTemplate As DataRow
        Public Property InactiveSelectionBackColor As Color
        Public Property InactiveSelectionForeColor As Color
        Public Property SelectionBackColor As Color
        Public Property SelectionForeColor As Color
        Public ReadOnly Property Columns As New ColumnList(Nothing)
        Public ReadOnly Property DataRowTemplateStyles As New List(Of VisualGridElementStyle)
        Public ReadOnly Property HeaderRows As New RowCollection(Nothing)
    End Class

    '--------------------------------------------------------------------- collections
    Public Class ColumnList
        Inherits List(Of Column)
        Private ReadOnly m_grid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub
        Public Shadows Sub Add(ByVal column As Column)
            column.GridControl = m_grid
            MyBase.Add(column)
            If m_grid IsNot Nothing Then m_grid.LayoutChanged()
        End Sub
        Public Shadows Sub AddRange(ByVal columns As Column())
            For Each c As Column In columns
                Add(c)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Column
            Get
                For Each c As Column In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return MyBase.Item(index)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Inherits List(Of Row)
        Private ReadOnly m_grid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub
        Public Shadows Sub Add(ByVal row As Row)
            row.GridControl = m_grid
            MyBase.Add(row)
            If m_grid IsNot Nothing Then m_grid.LayoutChanged()
        End Sub
    End Class

    Public Class DataRowList
        Inherits List(Of DataRow)
        Private ReadOnly m_grid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub
        ''' <summary>Adds a new row (and a new item of the data source); EndEdit commits it.</summary>
        Public Function AddNew() As DataRow
            Return m_grid.AddNewRow()
        End Function
    End Class

    Public Class SortedColumnList
        Inherits List(Of Column)
        Private ReadOnly m_grid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub
        Public Shadows Sub Add(ByVal column As Column)
            MyBase.Add(column)
            m_grid.RefreshRows()
        End Sub
        Public Shadows Sub AddRange(ByVal columns As Column())
            MyBase.AddRange(columns)
            m_grid.RefreshRows()
        End Sub
        Public Shadows Sub Clear()
            MyBase.Clear()
            m_grid.RefreshRows()
        End Sub
    End Class
End Namespace

Namespace Xceed.Grid.Collections
    Public Class RowList
        Inherits List(Of Xceed.Grid.Row)
    End Class
End Namespace
