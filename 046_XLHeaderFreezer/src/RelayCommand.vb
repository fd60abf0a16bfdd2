''' <summary>
''' The command of the ViewModel's buttons: runs its action, with the command
''' parameter for an action that takes one; always enabled.
''' </summary>
Public Class RelayCommand
    Implements System.Windows.Input.ICommand

    Private ReadOnly action As Action(Of Object)

    Public Sub New(ByVal action As Action(Of Object))
        Me.action = action
    End Sub

    Public Event CanExecuteChanged As EventHandler Implements System.Windows.Input.ICommand.CanExecuteChanged

    Public Function CanExecute(ByVal parameter As Object) As Boolean Implements System.Windows.Input.ICommand.CanExecute
        Return True
    End Function

    Public Sub Execute(ByVal parameter As Object) Implements System.Windows.Input.ICommand.Execute
        action(parameter)
    End Sub
End Class
