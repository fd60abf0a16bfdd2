Namespace IXRERIA.COMtoolsExtension

    ''' <summary>
    ''' The window's commands: an action, with or without the command parameter, enabled while its
    ''' optional condition holds.
    ''' </summary>
    Public Class RelayCommand
        Implements System.Windows.Input.ICommand

        ''' <summary>
        ''' Kept in the object-parameter form; the parameterless constructor and RelayCommand(Of T)
        ''' both wrap their delegates into it.
        ''' </summary>
        Private ReadOnly execute As Action(Of Object)
        Private ReadOnly canExecute As Func(Of Object, Boolean)

        ''' <summary>
        ''' A Nothing canExecute leaves the command always enabled, as CanExecute1 shows.
        ''' </summary>
        Public Sub New(execute As Action(Of Object), Optional canExecute As Func(Of Object, Boolean) = Nothing)
            Me.execute = execute
            Me.canExecute = canExecute
        End Sub

        ''' <summary>
        ''' The condition is a Func(Of Object), so its result goes through CBool; both wrapped
        ''' delegates ignore the command parameter.
        ''' </summary>
        Public Sub New(execute As Action, Optional canExecute As Func(Of Object) = Nothing)
            Me.New(Sub(p) execute(), If(canExecute Is Nothing, Nothing, Function(p) CBool(canExecute())))
        End Sub

        ''' <summary>
        ''' Subscribers are handed to CommandManager.RequerySuggested, so WPF re-queries CanExecute
        ''' on its own triggers; the empty RaiseEvent means this class never raises the event
        ''' itself.
        ''' </summary>
        Public Custom Event CanExecuteChanged As EventHandler Implements System.Windows.Input.ICommand.CanExecuteChanged
            AddHandler(value As EventHandler)
                AddHandler System.Windows.Input.CommandManager.RequerySuggested, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler System.Windows.Input.CommandManager.RequerySuggested, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event

        Public Function CanExecute1(parameter As Object) As Boolean Implements System.Windows.Input.ICommand.CanExecute
            Return canExecute Is Nothing OrElse canExecute(parameter)
        End Function

        Public Sub Execute1(parameter As Object) Implements System.Windows.Input.ICommand.Execute
            execute(parameter)
        End Sub
    End Class

    ''' <summary>A command whose parameter is a T.</summary>
    Public Class RelayCommand(Of T)
        Inherits RelayCommand

        ''' <summary>
        ''' The parameter is cast to T with CType, so a parameter that cannot convert to T throws
        ''' when the command runs or is queried.
        ''' </summary>
        Public Sub New(execute As Action(Of T), Optional canExecute As Func(Of T, Boolean) = Nothing)
            MyBase.New(Sub(p) execute(CType(p, T)), If(canExecute Is Nothing, Nothing, Function(p) canExecute(CType(p, T))))
        End Sub
    End Class

End Namespace
