' Stand-in for the Xceed.Grid assembly (Xceed Grid for .NET): enumerations, event arguments and the
' licence holder that the suite's grids use. Written from the callers; see GridControl.vb for the control.
Namespace Xceed.Grid
    Public NotInheritable Class Licenser
        ' Keeps the key that the caller sets; the stand-in checks nothing.
        Public Shared Property LicenseKey As String
    End Class

    Public Enum SortDirection
        None
        Ascending
        Descending
    End Enum

    Public Enum HorizontalAlignment
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum GroupByCellLayout
        Standard
        Horizontal
    End Enum

    Public Enum GridScrollBars
        None
        Horizontal
        Vertical
        Both
    End Enum

    Public Enum StyleSheet
        Classic
        Xceed
        TheBlues
    End Enum

    Public Delegate Sub ValueChangingEventHandler(ByVal sender As Object, ByVal e As ValueChangingEventArgs)
    Public Delegate Sub LeavingEditEventHandler(ByVal sender As Object, ByVal e As LeavingEditEventArgs)
    Public Delegate Sub RowInsertedEventHandler(ByVal sender As Object, ByVal e As RowInsertedEventArgs)
    Public Delegate Sub GroupAddedEventHandler(ByVal sender As Object, ByVal e As GroupAddedEventArgs)

    ''' <summary>Raised before a cell takes a new value: a handler may change NewValue or cancel.</summary>
    Public Class ValueChangingEventArgs
        Inherits EventArgs
        Public Sub New(ByVal newValue As Object)
            Me.NewValue = newValue
        End Sub
        Public Property NewValue As Object
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Raised when the user leaves a cell editor with the value typed in it.</summary>
    Public Class LeavingEditEventArgs
        Inherits EventArgs
        Public Sub New(ByVal newValue As Object)
            Me.NewValue = newValue
        End Sub
        Public Property NewValue As Object
        Public Property Cancel As Boolean
    End Class

    Public Class RowInsertedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal row As DataRow)
            Me.Row = row
        End Sub
        Public ReadOnly Property Row As DataRow
    End Class

    Public Class GroupAddedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal group As Group)
            Me.Group = group
        End Sub
        Public ReadOnly Property Group As Group
    End Class
End Namespace
