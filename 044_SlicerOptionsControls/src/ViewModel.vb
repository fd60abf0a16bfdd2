' Backs a WPF options dialog that reads one Excel slicer's formatting and writes the chosen
' settings back to slicers through Excel COM interop. The constructor picks a base slicer: the
' active one, or else the first one in the workbook. It copies that slicer's size, button,
' cross-filter and placement values into dependency properties that the window binds to, and lists
' the workbook's table style names. Three routed commands, registered once as class bindings on
' Window, apply those values to the selected shapes, to every shape on the active sheet, or to
' every slicer in the workbook. Each apply turns off ScreenUpdating and EnableEvents, then closes
' the owner window and turns both back on, and Dispose restores them again and releases the base
' slicer's COM object.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading
Imports System.Runtime.InteropServices.Marshal
Imports IXRERIA.Logs.Msg

Imports Ker = System.Runtime.InteropServices
Imports Win = System.Windows
Imports Xl = Microsoft.Office.Interop.Excel
Imports Mso = Microsoft.Office.Core


''' <summary>
''' Derives from DependencyObject so the settings can be dependency properties; the shared command
''' handlers reach this instance through the sender's DataContext, not through any instance
''' reference.
''' </summary>
Public Class ViewModel
    Inherits DependencyObject
    Implements IDisposable

    ''' <summary>
    ''' Excel instance every command handler works on; the Finally blocks and Dispose also use it to
    ''' turn ScreenUpdating and EnableEvents back on.
    ''' </summary>
    Property XLApp As Xl.Application = Nothing
    ''' <summary>
    ''' Slicer whose settings seed the dialog in the constructor; its COM wrapper is released in
    ''' Dispose.
    ''' </summary>
    Property BaseSlicer As Xl.Slicer = Nothing
    ''' <summary>
    ''' Window that the slicer and workbook apply handlers close from their Finally blocks, so it
    ''' goes away whether the apply succeeded or not.
    ''' </summary>
    Property Owner As WIN.Window = Nothing

#Region "Properties"
    ''' <summary>
    ''' Stays Nothing after the parameterless constructor; the constructor taking an Excel
    ''' application creates it empty and fills it only when app is given.
    ''' </summary>
    Public Shared ReadOnly StylesProperty As DependencyProperty =
        DependencyProperty.Register(
     "Styles", GetType(ObservableCollection(Of String)), GetType(ViewModel),
     New PropertyMetadata(Nothing,
     AddressOf OnStylesChanged))
    Public Property Styles As ObservableCollection(Of String)
        Get
            Return GetValue(StylesProperty)
        End Get
        Set(value As ObservableCollection(Of String))
            SetValue(StylesProperty, value)
        End Set
    End Property
    Private Shared Sub OnStylesChanged(
     ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Slicer style name, seeded from the base slicer's Style.Name and written to each target
    ''' slicer only when ApplyBasicPropertiesOnly is False.
    ''' </summary>
    Public Shared ReadOnly StyleProperty As DependencyProperty =
        DependencyProperty.Register(
     "Style", GetType(String), GetType(ViewModel),
     New PropertyMetadata("",
     AddressOf OnStyleChanged))
    Public Property Style As String
        Get
            Return GetValue(StyleProperty)
        End Get
        Set(value As String)
            SetValue(StyleProperty, value)
        End Set
    End Property
    Private Shared Sub OnStyleChanged(
     ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Left, Top, Width and Height are filled from the base slicer: Left and Top stay in points as
    ''' Excel reports them, while Width and Height pass through Helper.ConvertPointToCm first.
    ''' </summary>
    Public Shared ReadOnly LeftProperty As DependencyProperty =
        DependencyProperty.Register(
     "Left", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnLeftChanged))
    Public Shared ReadOnly TopProperty As DependencyProperty =
        DependencyProperty.Register(
     "Top", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnTopChanged))
    Public Shared ReadOnly WidthProperty As DependencyProperty =
        DependencyProperty.Register(
     "Width", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnWidthChanged))
    Public Shared ReadOnly HeightProperty As DependencyProperty =
        DependencyProperty.Register(
     "Height", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnHeightChanged))
    ''' <summary>
    ''' Held in the dialog's cm units and passed through Helper.ConvertCmToPoint before it reaches
    ''' ColumnWidth, so a value read and written unchanged goes through both conversions.
    ''' </summary>
    Public Shared ReadOnly ButtonWidthProperty As DependencyProperty =
        DependencyProperty.Register(
     "ButtonWidth", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnButtonWidthChanged))
    ''' <summary>
    ''' Percentages: the apply paths divide by 100, so the default 100 becomes a factor of 1.0 and
    ''' leaves the size as it is when scaling from the current size; 150 would give 1.5.
    ''' </summary>
    Public Shared ReadOnly ScaleWidthProperty As DependencyProperty =
        DependencyProperty.Register(
     "ScaleWidth", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(100.0,
     AddressOf OnScaleWidthChanged))
    Public Shared ReadOnly ScaleHeightProperty As DependencyProperty =
        DependencyProperty.Register(
     "ScaleHeight", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(100.0,
     AddressOf OnScaleHeightChanged))
    ''' <summary>
    ''' Picks which of the two cross-filter types the apply paths write, but only while
    ''' IsApplyButtonsHideNoData is True; otherwise the slicers' cross-filter setting is left alone.
    ''' </summary>
    Public Shared ReadOnly IsButtonsHideNoDataProperty As DependencyProperty =
        DependencyProperty.Register(
     "IsButtonsHideNoData", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnIsButtonsHideNoDataChanged))
    Public Shared ReadOnly IsApplyButtonsHideNoDataProperty As DependencyProperty =
        DependencyProperty.Register("IsApplyButtonsHideNoData", GetType(Boolean), GetType(ViewModel),
            New PropertyMetadata(True,
        AddressOf OnIsApplyButtonsHideNoDataChanged))
    ''' <summary>
    ''' Gate for ButtonHeight: when False, RowHeight on the target slicers is not touched at all.
    ''' </summary>
    Public Shared ReadOnly IsApplyButtonHeightProperty As DependencyProperty =
        DependencyProperty.Register(
     "IsApplyButtonHeight", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(True,
     AddressOf OnIsApplyButtonHeightChanged))
    Public Shared ReadOnly ButtonHeightProperty As DependencyProperty =
        DependencyProperty.Register(
     "ButtonHeight", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnButtonHeightChanged))
    ''' <summary>
    ''' Number of button columns, default 1, copied from the base slicer and written to
    ''' NumberOfColumns only in the full apply.
    ''' </summary>
    Public Shared ReadOnly ColumnsProperty As DependencyProperty =
        DependencyProperty.Register(
     "Columns", GetType(Integer), GetType(ViewModel),
     New PropertyMetadata(1,
     AddressOf OnTopChanged))
    ''' <summary>
    ''' Written to DisableMoveResizeUI on every target slicer, in both the basic and the full apply.
    ''' </summary>
    Public Shared ReadOnly NoMoveResizeProperty As DependencyProperty =
        DependencyProperty.Register(
     "NoMoveResize", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnMoveResizeChanged))
    ''' <summary>
    ''' The selection path sets it once on the whole Selection; the workbook path sets it per slicer
    ''' through the shape's DrawingObject.
    ''' </summary>
    Public Shared ReadOnly PrintObjectProperty As DependencyProperty =
        DependencyProperty.Register(
     "PrintObject", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnPrintObjectChanged))
    Public Shared ReadOnly IsLockedProperty As DependencyProperty =
        DependencyProperty.Register(
     "IsLocked", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnIsLockedChanged))
    ''' <summary>
    ''' Default True: the apply paths then write only row height, cross-filter, DisableMoveResizeUI
    ''' and placement. Style, column width, column count, aspect lock, the locked flag, scaling and
    ''' PrintObject are skipped.
    ''' </summary>
    Public Shared ReadOnly ApplyBasicPropertiesOnlyProperty As DependencyProperty =
        DependencyProperty.Register(
     "ApplyBasicPropertiesOnly", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(True,
     AddressOf OnApplyBasicPropertiesOnlyChanged))
    ''' <summary>
    ''' Written to the slicer's Shape as an MsoTriState in the full apply; seeded from the base
    ''' shape's current lock.
    ''' </summary>
    Public Shared ReadOnly LockAspectRatioProperty As DependencyProperty =
        DependencyProperty.Register(
     "LockAspectRatio", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(True,
     AddressOf OnLockAspectRatioChanged))
    Public Shared ReadOnly RotationProperty As DependencyProperty =
        DependencyProperty.Register(
     "Rotation", GetType(Double), GetType(ViewModel),
     New PropertyMetadata(0.0,
     AddressOf OnRotationChanged))
    ''' <summary>
    ''' Passed as the second argument of ScaleHeight and ScaleWidth, so the percentages apply to the
    ''' shape's original size when True and to its current size when False.
    ''' </summary>
    Public Shared ReadOnly RelativeToOriginalSizeProperty As DependencyProperty =
        DependencyProperty.Register(
     "RelativeToOriginalSize", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnRelativeToOriginalSizeChanged))
    ''' <summary>
    ''' FreeFloatPlacement, MoveOnlyPlacement and MoveSizePlacement form a three-way choice. The
    ''' apply paths test FreeFloat first, then MoveOnly, and otherwise fall back to move-and-size,
    ''' so when two flags are True the earlier one wins.
    ''' </summary>
    Public Shared ReadOnly FreeFloatPlacementProperty As DependencyProperty =
        DependencyProperty.Register(
     "FreeFloatPlacement", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnFreeFloatPlacementChanged))
    Public Shared ReadOnly MoveOnlyPlacementProperty As DependencyProperty =
        DependencyProperty.Register(
     "MoveOnlyPlacement", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(True,
     AddressOf OnMoveOnlyPlacementChanged))
    Public Shared ReadOnly MoveSizePlacementProperty As DependencyProperty =
        DependencyProperty.Register(
     "MoveSizePlacement", GetType(Boolean), GetType(ViewModel),
     New PropertyMetadata(False,
     AddressOf OnMoveSizePlacementChanged))

    Public Property Left As Double
        Get
            Return CDbl(GetValue(LeftProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(LeftProperty, value)
        End Set
    End Property
    Private Shared Sub OnLeftChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Private Shared Sub OnTopChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property Top As Double
        Get
            Return CDbl(GetValue(TopProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(TopProperty, value)
        End Set
    End Property
    Private Shared Sub OnWidthChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property Width As Double
        Get
            Return CDbl(GetValue(WidthProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(WidthProperty, value)
        End Set
    End Property
    Private Shared Sub OnHeightChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property Height As Double
        Get
            Return CDbl(GetValue(HeightProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(HeightProperty, value)
        End Set
    End Property
    Private Shared Sub OnButtonWidthChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property ButtonWidth As Double
        Get
            Return CDbl(GetValue(ButtonWidthProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(ButtonWidthProperty, value)
        End Set
    End Property
    Private Shared Sub OnScaleWidthChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property ScaleWidth As Double
        Get
            Return CDbl(GetValue(ScaleWidthProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(ScaleWidthProperty, value)
        End Set
    End Property
    Private Shared Sub OnScaleHeightChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property ScaleHeight As Double
        Get
            Return CDbl(GetValue(ScaleHeightProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(ScaleHeightProperty, value)
        End Set
    End Property
    Private Shared Sub OnIsButtonsHideNoDataChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property IsButtonsHideNoData As Boolean
        Get
            Return GetValue(IsButtonsHideNoDataProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(IsButtonsHideNoDataProperty, value)
        End Set
    End Property
    Private Shared Sub OnIsApplyButtonsHideNoDataChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property IsApplyButtonsHideNoData As Boolean
        Get
            Return GetValue(IsApplyButtonsHideNoDataProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(IsApplyButtonsHideNoDataProperty, value)
        End Set
    End Property
    Private Shared Sub OnIsApplyButtonHeightChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property IsApplyButtonHeight As Boolean
        Get
            Return GetValue(IsApplyButtonHeightProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(IsApplyButtonHeightProperty, value)
        End Set
    End Property
    Private Shared Sub OnButtonHeightChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property ButtonHeight As Double
        Get
            Return CDbl(GetValue(ButtonHeightProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(ButtonHeightProperty, value)
        End Set
    End Property
    Private Shared Sub OnColumnsChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property Columns As Integer
        Get
            Return CInt(GetValue(ColumnsProperty))
        End Get
        Set(ByVal value As Integer)
            SetValue(ColumnsProperty, value)
        End Set
    End Property
    Private Shared Sub OnMoveResizeChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property NoMoveResize As Boolean
        Get
            Return GetValue(NoMoveResizeProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(NoMoveResizeProperty, value)
        End Set
    End Property
    Private Shared Sub OnPrintObjectChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property PrintObject As Boolean
        Get
            Return GetValue(PrintObjectProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(PrintObjectProperty, value)
        End Set
    End Property
    Private Shared Sub OnIsLockedChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property IsLocked As Boolean
        Get
            Return GetValue(IsLockedProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(IsLockedProperty, value)
        End Set
    End Property
    Private Shared Sub OnApplyBasicPropertiesOnlyChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property ApplyBasicPropertiesOnly As Boolean
        Get
            Return GetValue(ApplyBasicPropertiesOnlyProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(ApplyBasicPropertiesOnlyProperty, value)
        End Set
    End Property
    Private Shared Sub OnLockAspectRatioChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property LockAspectRatio As Boolean
        Get
            Return GetValue(LockAspectRatioProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(LockAspectRatioProperty, value)
        End Set
    End Property
    Private Shared Sub OnRotationChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property Rotation As Double
        Get
            Return CDbl(GetValue(RotationProperty))
        End Get
        Set(ByVal value As Double)
            SetValue(RotationProperty, value)
        End Set
    End Property
    Private Shared Sub OnRelativeToOriginalSizeChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property RelativeToOriginalSize As Boolean
        Get
            Return GetValue(RelativeToOriginalSizeProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(RelativeToOriginalSizeProperty, value)
        End Set
    End Property
    Private Shared Sub OnFreeFloatPlacementChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property FreeFloatPlacement As Boolean
        Get
            Return CBool(GetValue(FreeFloatPlacementProperty))
        End Get
        Set(ByVal value As Boolean)
            SetValue(FreeFloatPlacementProperty, value)
        End Set
    End Property
    Private Shared Sub OnMoveOnlyPlacementChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property MoveOnlyPlacement As Boolean
        Get
            Return GetValue(MoveOnlyPlacementProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(MoveOnlyPlacementProperty, value)
        End Set
    End Property
    Private Shared Sub OnMoveSizePlacementChanged(ByVal d As DependencyObject,
     ByVal e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Public Property MoveSizePlacement As Boolean
        Get
            Return GetValue(MoveSizePlacementProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(MoveSizePlacementProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Owned by Window so RegisterBindings can attach their handlers as class bindings, which lets
    ''' any Window, the dialog included, route these commands to the shared handlers below.
    ''' </summary>
    Public Shared ApplyCurrentSlicerCommand As RoutedCommand =
        New RoutedCommand("ApplyCurrentSlicerCommand", GetType(Window))
    Public Shared ApplyCurrentSheetCommand As RoutedCommand =
       New RoutedCommand("ApplyCurrentSheetCommand", GetType(Window))
    Public Shared ApplyCurrentWorkbookCommand As RoutedCommand =
       New RoutedCommand("ApplyCurrentWorkbookCommand", GetType(Window))


#End Region

    ''' <summary>
    ''' Sets CanExecute to True for whichever command it is attached to, so that command is never
    ''' disabled by this handler.
    ''' </summary>
    Public Shared Sub AlwaysCanExecute(ByVal sender As Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    ''' <summary>
    ''' Applies the dialog values to each non-timeline slicer reachable from the current selection.
    ''' The sender must expose a DataContext holding this ViewModel; e is never read, which is why
    ''' ApplyCurrentSheetExecuted can pass Nothing for it.
    ''' </summary>
    Public Shared Sub ApplyCurrentSlicerExecuted(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

        Dim Context As ViewModel = Nothing
        Dim SList As List(Of Xl.Slicer) = Nothing
        Try
            ' Late-bound read of DataContext from the sender, so the sender is expected to be the
            ' window, or an element whose data context is this ViewModel.
            Context = sender.DataContext
            ' Screen updating and events stay off for the whole batch; the Finally block switches
            ' them back on, so a failure part-way through still restores them.
            Context.XLApp.ScreenUpdating = False
            Context.XLApp.EnableEvents = False
            SList = New List(Of Xl.Slicer)
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.XLApp) Then

                ' Each selected shape goes to Helper.GetSlicers and its results are collected. A
                ' shape that makes it throw gets only a debug message, so one such shape does not
                ' stop the others.
                For Each s As Xl.Shape In Context.XLApp.Selection.ShapeRange
                    Try
                        SList.AddRange(Helper.GetSlicers(s, Context.XLApp))
                    Catch ex2 As Exception
                        Debug.Print(ex2.Message)
                    End Try
                Next
                ' Per-slicer Try: an error on one slicer is logged and the loop carries on with
                ' the next one.
                For Each SCurrent As Xl.Slicer In SList
                    Try
                        ' Timelines come through the same Slicer type but are left untouched; only
                        ' entries whose cache type is not xlTimeline receive the settings.
                        If Not IsNothing(SCurrent) AndAlso Not SCurrent.SlicerCacheType = Xl.XlSlicerCacheType.xlTimeline Then
                            If Context.IsApplyButtonHeight Then
                                ' ButtonHeight is in the dialog's cm units; the conversion gives
                                ' the points RowHeight expects.
                                SCurrent.RowHeight = Helper.ConvertCmToPoint(Context.ButtonHeight)
                            End If
                            ' Outer flag decides whether cross-filter is written at all, inner
                            ' flag which type: outer True with inner False writes
                            ' ShowItemsWithDataAtTop, and outer False leaves it unchanged.
                            If Context.IsApplyButtonsHideNoData Then
                                If Context.IsButtonsHideNoData Then
                                    SCurrent.SlicerCacheLevel.CrossFilterType = Xl.XlSlicerCrossFilterType.xlSlicerCrossFilterHideButtonsWithNoData
                                Else
                                    SCurrent.SlicerCacheLevel.CrossFilterType = Xl.XlSlicerCrossFilterType.xlSlicerCrossFilterShowItemsWithDataAtTop
                                End If
                            End If
                            SCurrent.DisableMoveResizeUI = Context.NoMoveResize

                            ' Precedence example: FreeFloat True and MoveOnly True gives
                            ' xlFreeFloating; both False gives xlMoveAndSize, whatever
                            ' MoveSizePlacement holds.
                            If Context.FreeFloatPlacement Then
                                SCurrent.Shape.Placement = Xl.XlPlacement.xlFreeFloating
                            ElseIf Context.MoveOnlyPlacement Then
                                SCurrent.Shape.Placement = Xl.XlPlacement.xlMove
                            Else
                                SCurrent.Shape.Placement = Xl.XlPlacement.xlMoveAndSize

                            End If

                            ' Full apply only; with the default ApplyBasicPropertiesOnly of True
                            ' this whole block is skipped.
                            If Not Context.ApplyBasicPropertiesOnly Then
                                SCurrent.Style = Context.Style
                                SCurrent.ColumnWidth = Helper.ConvertCmToPoint(Context.ButtonWidth)
                                SCurrent.NumberOfColumns = Context.Columns
                                ' Aspect lock, like placement, lives on the slicer's Shape rather
                                ' than on the Slicer, and takes an MsoTriState rather than a
                                ' Boolean.
                                SCurrent.Shape.LockAspectRatio = If(Context.LockAspectRatio, Mso.MsoTriState.msoTrue, Mso.MsoTriState.msoFalse)
                                SCurrent.Locked = Context.IsLocked
                            End If
                        End If
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        Debug.Print(ex.Message)
                    End Try
                Next

                ' Runs once on the whole selection after the loop, so it reaches every selected
                ' shape, slicer or not. A ScaleHeight of 80 becomes a factor of 0.8.
                If Not Context.ApplyBasicPropertiesOnly Then
                    Context.XLApp.Selection.PrintObject = Context.PrintObject
                    Context.XLApp.Selection.ShapeRange.ScaleHeight(CSng(Context.ScaleHeight / 100), If(Context.RelativeToOriginalSize, Mso.MsoTriState.msoTrue, Mso.MsoTriState.msoFalse))
                    Context.XLApp.Selection.ShapeRange.ScaleWidth(CSng(Context.ScaleWidth / 100), If(Context.RelativeToOriginalSize, Mso.MsoTriState.msoTrue, Mso.MsoTriState.msoFalse))
                End If
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            ' Closes the dialog before restoring Excel, so the window goes away even after a
            ' failure.
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.Owner) Then
                Context.Owner.Close()
            End If
            If Not IsNothing(Context) AndAlso Not Context.XLApp Is Nothing Then
                Context.XLApp.ScreenUpdating = True
                Context.XLApp.EnableEvents = True
                ' Selecting A1 clears the shape selection left behind, including the select-all
                ' done by the sheet command.
                Context.XLApp.Range("A1").Select()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Selects every shape on the active sheet and hands over to ApplyCurrentSlicerExecuted, whose
    ''' Finally block then closes the dialog and restores Excel; this method's own cleanup runs only
    ''' in its Catch.
    ''' </summary>
    Public Shared Sub ApplyCurrentSheetExecuted(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Dim Context As ViewModel = Nothing
        Try
            Context = CType(sender.DataContext, ViewModel)
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.XLApp) AndAlso Not IsNothing(Context.XLApp.ActiveSheet) Then
                ' Switched off here before SelectAll; the selection handler switches them off
                ' again and restores both when it ends.
                Context.XLApp.EnableEvents = False
                Context.XLApp.ScreenUpdating = False
                ' SelectAll makes every shape on the sheet the selection, so the selection handler
                ' collects slicers from all of them and, in a full apply, scales every shape.
                Context.XLApp.ActiveSheet.Shapes.SelectAll()
                ApplyCurrentSlicerExecuted(sender, Nothing)
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.XLApp) Then
                Context.XLApp.ScreenUpdating = True
                Context.XLApp.EnableEvents = True
            End If
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.Owner) Then
                Context.Owner.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Walks every slicer cache of the active workbook instead of the selection, so it also reaches
    ''' slicers on sheets other than the active one. Unlike the selection path, scaling and
    ''' PrintObject are applied per slicer shape inside the loop.
    ''' </summary>
    Public Shared Sub ApplyCurrentWorkbookExecuted(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Dim Context As ViewModel = Nothing
        Try
            Context = CType(sender.DataContext, ViewModel)
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.XLApp) AndAlso Not IsNothing(Context.XLApp.ActiveWorkbook) Then
                Context.XLApp.ScreenUpdating = False
                Context.XLApp.EnableEvents = False


                ' Every cache and its slicers are enumerated; the type test sits inside the inner
                ' loop, so slicers of other cache types are visited but nothing is written to
                ' them.
                For Each sCache As Xl.SlicerCache In Context.XLApp.ActiveWorkbook.SlicerCaches
                    For Each s As Xl.Slicer In sCache.Slicers
                        If sCache.SlicerCacheType = Xl.XlSlicerCacheType.xlSlicer Then
                            ' Per-slicer Try: a slicer that rejects a setting is logged and the
                            ' rest of the workbook is still processed.
                            Try
                                If Context.IsApplyButtonHeight Then
                                    s.RowHeight = Helper.ConvertCmToPoint(Context.ButtonHeight)
                                End If
                                If Context.IsApplyButtonsHideNoData Then

                                    If Context.IsButtonsHideNoData Then
                                        s.SlicerCacheLevel.CrossFilterType = Xl.XlSlicerCrossFilterType.xlSlicerCrossFilterHideButtonsWithNoData
                                    Else
                                        s.SlicerCacheLevel.CrossFilterType = Xl.XlSlicerCrossFilterType.xlSlicerCrossFilterShowItemsWithDataAtTop
                                    End If
                                End If
                                s.DisableMoveResizeUI = Context.NoMoveResize

                                If Context.FreeFloatPlacement Then
                                    s.Shape.Placement = Xl.XlPlacement.xlFreeFloating
                                ElseIf Context.MoveOnlyPlacement Then
                                    s.Shape.Placement = Xl.XlPlacement.xlMove
                                Else
                                    s.Shape.Placement = Xl.XlPlacement.xlMoveAndSize

                                End If

                                If Not Context.ApplyBasicPropertiesOnly Then
                                    s.Style = Context.Style
                                    s.ColumnWidth = Helper.ConvertCmToPoint(Context.ButtonWidth)
                                    s.NumberOfColumns = Context.Columns
                                    ' -1 and 0 are the numeric values of msoTrue and msoFalse, the
                                    ' same values the selection path passes through the enum.
                                    s.Shape.LockAspectRatio = If(Context.LockAspectRatio, -1, 0)
                                    s.Locked = Context.IsLocked
                                    ' Scaling here acts on one slicer shape at a time, unlike the
                                    ' single call on the whole selection in the selection path.
                                    s.Shape.ScaleHeight(CSng(Context.ScaleHeight / 100), If(Context.RelativeToOriginalSize, Mso.MsoTriState.msoTrue, Mso.MsoTriState.msoFalse))
                                    s.Shape.ScaleWidth(CSng(Context.ScaleWidth / 100), If(Context.RelativeToOriginalSize, Mso.MsoTriState.msoTrue, Mso.MsoTriState.msoFalse))
                                    ' PrintObject is set through the shape's DrawingObject,
                                    ' because this path works on single slicers rather than on a
                                    ' Selection.
                                    s.Shape.DrawingObject.PrintObject = Context.PrintObject
                                End If

                            Catch ex As Exception
                                MsgLogBox.LogWrite(ex)
                                Debug.Print(ex.Message)
                            End Try
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(Context) AndAlso Not IsNothing(Context.Owner) Then
                Context.Owner.Close()
            End If
            If Not IsNothing(Context) AndAlso Not Context.XLApp Is Nothing Then
                Context.XLApp.ScreenUpdating = True
                Context.XLApp.EnableEvents = True
                ' Selecting A1 leaves Excel with a cell selection once the batch is over.
                Context.XLApp.Range("A1").Select()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds the three command bindings to the Window class through CommandManager. The shared
    ''' BindingsRegistered flag limits this to the first call across all ViewModel instances, since
    ''' class bindings stay for the life of the process and each repeat would add another copy.
    ''' </summary>
    Public Sub RegisterBindings()
        If BindingsRegistered Then Return
        BindingsRegistered = True
        Dim CB = New System.Windows.Input.CommandBinding(ApplyCurrentSlicerCommand, AddressOf ApplyCurrentSlicerExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), CB)
        CB = New System.Windows.Input.CommandBinding(ApplyCurrentSheetCommand, AddressOf ApplyCurrentSheetExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), CB)
        CB = New System.Windows.Input.CommandBinding(ApplyCurrentWorkbookCommand, AddressOf ApplyCurrentWorkbookExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), CB)
    End Sub
    ''' <summary>
    ''' Shared, so its value carries over from one instance to the next; both constructors reach
    ''' RegisterBindings through New().
    ''' </summary>
    Private Shared BindingsRegistered As Boolean = False
    ''' <summary>
    ''' Registers the bindings only, leaving every setting at its dependency-property default and
    ''' Styles at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        RegisterBindings()
    End Sub

    ''' <summary>
    ''' Seeds the dialog from Excel. Any exception, such as a workbook with no slicers, is logged;
    ''' settings read before it are kept and the rest stay at their defaults.
    ''' </summary>
    Public Sub New(app As Xl.Application, win As Window)
        Me.New()
        Try
            Styles = New ObservableCollection(Of String)
            Owner = win
            If Not IsNothing(app) Then
                XLApp = app
                ' Style names come from the workbook's TableStyles collection, in the order that
                ' collection enumerates them.
                For Each T As Xl.TableStyle In XLApp.ActiveWorkbook.TableStyles
                    Styles.Add(T.Name)
                Next
                ' Without an active slicer it takes the first slicer of the first slicer cache;
                ' COM collections are 1-based, and a workbook with no slicer caches throws here
                ' and lands in the Catch.
                If Not IsNothing(app.ActiveWorkbook.ActiveSlicer) Then
                    BaseSlicer = XLApp.ActiveWorkbook.ActiveSlicer
                Else
                    BaseSlicer = XLApp.ActiveWorkbook.SlicerCaches(1).Slicers(1)
                End If
                Me.Style = BaseSlicer.Style.Name
                If Not IsNothing(BaseSlicer) Then
                    Me.Left = BaseSlicer.Left
                    Me.Top = BaseSlicer.Top
                    ' Width, Height, ButtonHeight and ButtonWidth are converted from Excel points
                    ' into the dialog's cm units; Left and Top stay in points.
                    Me.Width = Helper.ConvertPointToCm(BaseSlicer.Width)
                    Me.Height = Helper.ConvertPointToCm(BaseSlicer.Height)
                    Me.NoMoveResize = BaseSlicer.DisableMoveResizeUI
                    Me.ButtonHeight = Helper.ConvertPointToCm(BaseSlicer.RowHeight)
                    Me.ButtonWidth = Helper.ConvertPointToCm(BaseSlicer.ColumnWidth)
                    ' True only for the hide-buttons type. Every other cross-filter type maps to
                    ' False, which the apply paths write back as ShowItemsWithDataAtTop when
                    ' IsApplyButtonsHideNoData is on.
                    Me.IsButtonsHideNoData = BaseSlicer.SlicerCacheLevel.CrossFilterType = Xl.XlSlicerCrossFilterType.xlSlicerCrossFilterHideButtonsWithNoData
                    Me.Columns = BaseSlicer.NumberOfColumns

                    ' Compared with msoTrue, so any other tri-state value, mixed included, reads
                    ' as False.
                    Me.LockAspectRatio = BaseSlicer.Shape.LockAspectRatio = Mso.MsoTriState.msoTrue
                    ' Each of the three known placements sets exactly one flag True and the other
                    ' two False; any other value leaves the defaults, where only MoveOnlyPlacement
                    ' is True.
                    Select Case BaseSlicer.Shape.Placement
                        Case Xl.XlPlacement.xlFreeFloating
                            FreeFloatPlacement = True
                            MoveOnlyPlacement = False
                            MoveSizePlacement = False
                        Case Xl.XlPlacement.xlMove
                            MoveOnlyPlacement = True
                            FreeFloatPlacement = False
                            MoveSizePlacement = False
                        Case Xl.XlPlacement.xlMoveAndSize
                            MoveSizePlacement = True
                            FreeFloatPlacement = False
                            MoveOnlyPlacement = False
                    End Select

                End If
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Releases the base slicer's COM wrapper and gives Excel back screen updating, events and
    ''' interactivity. The collect-and-wait pairs run pending finalizers, so unreferenced COM
    ''' wrappers let go of their Excel objects; the pair in Finally runs even when restoring Excel
    ''' throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not IsNothing(Me.BaseSlicer) Then
                ReleaseComObject(Me.BaseSlicer)
            End If

            If Not IsNothing(XLApp) Then
                XLApp.ScreenUpdating = True
                XLApp.EnableEvents = True
                XLApp.Interactive = True
            End If
            GC.Collect()
            GC.WaitForPendingFinalizers()

        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
End Class
